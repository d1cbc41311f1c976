' Stores and reads proxy settings in a subkey of HKEY_CURRENT_USER, whose path comes from
' RegistryKey, so that property must be set before any other call. The settings are a first proxy,
' an optional second one, a UseNum that picks between them, and an Expect100Continue flag. Writing
' methods open or create the subkey, set values and dispose the key in Finally. Reading methods
' open it writable and create it if absent, then convert the raw registry values back into
' Booleans, Strings and an Integer. SetProxyInfo and GetProxyInfo must use the same value names,
' taken from ProxyRegistryName.
Namespace SysaLio
Public Class ProxyRegistry
    ''' <summary>
    ''' Holds the subkey path below HKEY_CURRENT_USER that every method opens or creates.
    ''' </summary>
    Private m_RegistryKey As String '実際のレジストリキー
    ''' <summary>
    ''' Used directly as the registry value name for the flag, since no entry for it comes from
    ''' ProxyRegistryName.
    ''' </summary>
    Friend Const Expect100Continue As String = "Expect100Continue" ' Expect：100 Continueヘッダー設定

    '対象となるレジストリキーを設定／取得
    Public Property RegistryKey() As String
        Set(ByVal Value As String)
            Me.m_RegistryKey = Value
        End Set
        Get
            Return Me.m_RegistryKey
        End Get
    End Property

    'レジストリに各種情報を設定（検索用設定Noは含まない）
    Sub SetProxyInfo(ByVal Use As Boolean, ByVal Address As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String, ByVal UserAuth As Boolean, _
        Optional ByVal Address2 As String = "", Optional ByVal Port2 As String = "", Optional ByVal UserName2 As String = "", Optional ByVal Password2 As String = "")
        ' レジストリキーを開く
        Dim objReg As Microsoft.Win32.RegistryKey
        ' CreateSubKey returns the existing subkey opened for writing, or creates it, so the
        ' SetValue calls below always have a writable key.
        objReg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Me.RegistryKey)
        Try
            ' 値を設定
            objReg.SetValue(ProxyRegistryName.UseName, CInt(Use), Microsoft.Win32.RegistryValueKind.DWord)
            objReg.SetValue(ProxyRegistryName.ProxyServer, Address, Microsoft.Win32.RegistryValueKind.String)
            objReg.SetValue(ProxyRegistryName.ProxyPort, Port, Microsoft.Win32.RegistryValueKind.String)
            objReg.SetValue(ProxyRegistryName.UserName, UserName, Microsoft.Win32.RegistryValueKind.String)
            objReg.SetValue(ProxyRegistryName.Password, Password, Microsoft.Win32.RegistryValueKind.String)
            ' CInt(True) is -1 and CInt(False) is 0, so Booleans are stored as DWord -1 or 0, and
            ' any nonzero value reads back as True.
            objReg.SetValue(ProxyRegistryName.UserAuth, CInt(UserAuth), Microsoft.Win32.RegistryValueKind.DWord)
            ' An empty Address2 also removes UseNum, so the next read returns 0. A missing value is
            ' passed over, so the other values are still removed.
            If Address2 = "" Then
                '2つ目のプロキシ情報が文字列０なら、2つ目情報は削除
                Try
                    objReg.DeleteValue(ProxyRegistryName.Address2, False)
                    objReg.DeleteValue(ProxyRegistryName.Port2, False)
                    objReg.DeleteValue(ProxyRegistryName.UserName2, False)
                    objReg.DeleteValue(ProxyRegistryName.Password2, False)
                    objReg.DeleteValue(ProxyRegistryName.UseNum, False)
                Catch ex As Exception
                End Try
            Else
                ' UseNum is not written here, so a previously chosen proxy number stays as it was
                ' until ChangeUseNum changes it.
                objReg.SetValue(ProxyRegistryName.Address2, Address2, Microsoft.Win32.RegistryValueKind.String)
                objReg.SetValue(ProxyRegistryName.Port2, Port2, Microsoft.Win32.RegistryValueKind.String)
                objReg.SetValue(ProxyRegistryName.UserName2, UserName2, Microsoft.Win32.RegistryValueKind.String)
                objReg.SetValue(ProxyRegistryName.Password2, Password2, Microsoft.Win32.RegistryValueKind.String)
            End If
        Finally
            ' Disposing in Finally releases the key handle even when one of the SetValue calls
            ' throws.
            If objReg IsNot Nothing Then
                objReg.Dispose()
            End If
        End Try
    End Sub

    'レジストリから各種情報を取得
    Sub GetProxyInfo(ByRef Use As Boolean, ByRef Address As String, ByRef Port As String, ByRef UserName As String, ByRef Password As String, ByRef UserAuth As Boolean, Optional ByRef Address2 As String = "", Optional ByRef Port2 As String = "", Optional ByRef UserName2 As String = "", Optional ByRef Password2 As String = "", Optional ByRef UseNum As Integer = 0)

        ' 設定内容を取得する
        Dim objReg As Microsoft.Win32.RegistryKey
        Dim regKey As Microsoft.Win32.RegistryKey

        objReg = Microsoft.Win32.Registry.CurrentUser
        'VB6にて Registry.CurrentUser.GetValue と記載した場合、レジストリを書き込みモードで開くため、ソフト起動者がメンバー（UserGroup）だと  [アクセスが拒否されました]　となる   regKey = objReg.GetValue(m_RegistryKey) ではダメ
        regKey = objReg.OpenSubKey(Me.RegistryKey, True)

        ' When the subkey does not exist yet it is created empty, so every GetValue below returns
        ' Nothing instead of failing on a missing key.
        If regKey Is Nothing Then
            '第二引数(True)をつけた場合、レジストリがなければ、ユーザーでも自動的に作成される
            regKey = objReg.CreateSubKey(Me.RegistryKey)
        End If

        ' 値を取得
        Use = regKey.GetValue(ProxyRegistryName.UseName)
        ' A missing value comes back as Nothing, which leaves the strings as Nothing, turns Use
        ' and UserAuth into False, and sets UseNum to 0.
        Address = regKey.GetValue(ProxyRegistryName.ProxyServer)
        Port = regKey.GetValue(ProxyRegistryName.ProxyPort)
        UserName = regKey.GetValue(ProxyRegistryName.UserName)
        Password = regKey.GetValue(ProxyRegistryName.Password)
        UserAuth = regKey.GetValue(ProxyRegistryName.UserAuth)
        Address2 = regKey.GetValue(ProxyRegistryName.Address2)
        Port2 = regKey.GetValue(ProxyRegistryName.Port2)
        UserName2 = regKey.GetValue(ProxyRegistryName.UserName2)
        Password2 = regKey.GetValue(ProxyRegistryName.Password2)
        ' A stored 0, or no value at all, means the proxy has never been switched, and
        ' ChangeUseNum treats that the same as 1.
        UseNum = regKey.GetValue(ProxyRegistryName.UseNum)

        regKey.Close()

    End Sub

    ' 使用中のプロキシ（1か2）の切り替え
    Sub ChangeUseNum(ByVal NowNum As Integer)
        Dim SetNO As Integer
        ' Toggles between the two proxies, for example 0 or 1 gives 2 and 2 gives 1. Any other
        ' input leaves SetNO at 0, and that 0 is written to the registry.
        Select Case NowNum
            Case 0, 1
                SetNO = 2
            Case 2
                SetNO = 1
            Case Else
        End Select

        ' レジストリキーを開く
        Dim objReg As Microsoft.Win32.RegistryKey
        objReg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Me.RegistryKey)
        Try
            ' 値を設定
            objReg.SetValue(ProxyRegistryName.UseNum, SetNO, Microsoft.Win32.RegistryValueKind.DWord)
        Finally
            If objReg IsNot Nothing Then
                objReg.Dispose()
            End If
        End Try
    End Sub

    ' Expect100Continue設定の取得
    Function GetExpect100Continue() As Boolean

        ' 設定内容を取得する
        Dim objReg As Microsoft.Win32.RegistryKey
        Dim regKey As Microsoft.Win32.RegistryKey

        objReg = Microsoft.Win32.Registry.CurrentUser
        regKey = objReg.OpenSubKey(Me.RegistryKey, True)

        If regKey Is Nothing Then
            regKey = objReg.CreateSubKey(Me.RegistryKey)
        End If

        Dim res As Boolean = False
        ' Before SetExpect100Continue has ever run, the value is absent and the method returns
        ' True as the default.
        If regKey.GetValue(Expect100Continue) Is Nothing Then
            ' 値の無い場合、デフォルト設定（有効）とする
            res = True
        Else
            ' The stored DWord is -1 or 0, and it converts to True or False.
            res = regKey.GetValue(Expect100Continue)
        End If
        regKey.Close()

        Return res
    End Function

    ' Expect100Continue設定の変更
    Sub SetExpect100Continue(ByVal Expect100ContinueFlg As Boolean)
        ' レジストリキーを開く
        Dim objReg As Microsoft.Win32.RegistryKey
        ' CreateSubKey makes the subkey if needed, so the flag can be saved even before any proxy
        ' information exists.
        objReg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Me.RegistryKey)
        Try
            ' 値を設定
            objReg.SetValue(Expect100Continue, CInt(Expect100ContinueFlg), Microsoft.Win32.RegistryValueKind.DWord)
        Finally
            If objReg IsNot Nothing Then
                objReg.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Holds in one value the same fields that GetProxyInfo and SetProxyInfo pass as separate
    ''' parameters.
    ''' </summary>
    Public Structure ProxyInformation
        Friend Use As Boolean
        Friend Address As String
        Friend Port As String
        Friend UserName As String
        Friend Password As String
        Friend UserAuth As Boolean
        '第二プロキシを追加
        Friend Address2 As String
        ''' <summary>
        ''' These second-proxy fields go with Address2, and UseNum below chooses 1 or 2.
        ''' </summary>
        Friend Port2 As String
        Friend UserName2 As String
        Friend Password2 As String
        '使用するプロキシ選択（1か2）
        Friend UseNum As Integer
    End Structure
End Class
End Namespace
