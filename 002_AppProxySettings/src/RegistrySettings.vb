Imports Microsoft.Win32

''' <summary>
''' クライアント環境設定を管理するクラス
''' </summary>
Public Class RegistrySettings

    '概要：レジストリのサブキーのパス
    Private _registSubKey As String
    '概要：レジストリのサブキーのパス
    Public Property RegistryPath() As String
        Get
            ' Every method below opens or creates this path under HKEY_CURRENT_USER, so it must be
            ' set before any of them is called.
            Return Me._registSubKey
        End Get
        Set(ByVal value As String)
            Me._registSubKey = value
        End Set
    End Property

    '概要：Expect100Continueを保持するサブキー
    Private Const SUBKEY_EXPECT100CONTINUE As String = "Expect100Continue"

    '概要：レジストリ情報を保存する
    '引数：useProxy プロキシ使用の有無
    '引数：proxyAddress プロキシアドレス
    '引数：proxyPort プロキシポート
    '引数：proxyUserName プロキシユーザー名
    '引数：proxyPassword プロキシパスワード
    '引数：userAuth プロキシ認証の有無
    Public Sub SaveSettings(ByVal useProxy As Boolean, ByVal proxyAddress As String, _
                             ByVal proxyPort As String, ByVal proxyUserName As String, ByVal proxyPassword As String, ByVal userAuth As Boolean, _
                             Optional ByVal proxyAddress2 As String = "", Optional ByVal proxyPort2 As String = "", _
                             Optional ByVal proxyUserName2 As String = "", Optional ByVal proxyPassword2 As String = "")

        ' CreateSubKey opens the key for writing if it exists and creates it if it does not, so
        ' saving works on first run.
        Dim registKey As RegistryKey = Registry.CurrentUser.CreateSubKey(Me.RegistryPath)

        Try
            ' In VB, CInt(True) is -1, so an enabled flag is stored as DWORD -1 and a disabled one
            ' as 0. LoadSettings turns any nonzero value back into True.
            registKey.SetValue(UiStrings.KEYNAME_PROXYUSE, CInt(useProxy), RegistryValueKind.DWord)
            registKey.SetValue(UiStrings.KEYNAME_PROXYADDRESS, proxyAddress, RegistryValueKind.String)
            registKey.SetValue(UiStrings.KEYNAME_PROXYPORT, proxyPort, RegistryValueKind.String)
            registKey.SetValue(UiStrings.KEYNAME_PROXYUSERNAME, proxyUserName, RegistryValueKind.String)
            registKey.SetValue(UiStrings.KEYNAME_PROXYPASSWORD, proxyPassword, RegistryValueKind.String)
            registKey.SetValue(UiStrings.KEYNAME_USERAUTH, CInt(userAuth), RegistryValueKind.DWord)

            ' An empty second address removes the whole second proxy entry, including the UseNum
            ' selector. A later LoadSettings then returns Nothing for those strings and 0 for
            ' useNum.
            If proxyAddress2 = String.Empty Then
                Try
                    ' Passing False means a value that is already missing does not throw. The
                    ' surrounding Catch swallows any other failure, so the primary values written
                    ' above are kept.
                    registKey.DeleteValue(UiStrings.KEYNAME_PROXYADDRESS2, False)
                    registKey.DeleteValue(UiStrings.KEYNAME_PROXYPORT2, False)
                    registKey.DeleteValue(UiStrings.KEYNAME_PROXYUSERNAME2, False)
                    registKey.DeleteValue(UiStrings.KEYNAME_PROXYPASSWORD2, False)
                    registKey.DeleteValue(UiStrings.KEYNAME_USENUM, False)
                Catch ex As Exception

                End Try

            Else
                ' UseNum is not written here; only ChangeUseNum writes it.
                registKey.SetValue(UiStrings.KEYNAME_PROXYADDRESS2, proxyAddress2, RegistryValueKind.String)
                registKey.SetValue(UiStrings.KEYNAME_PROXYPORT2, proxyPort2, RegistryValueKind.String)
                registKey.SetValue(UiStrings.KEYNAME_PROXYUSERNAME2, proxyUserName2, RegistryValueKind.String)
                registKey.SetValue(UiStrings.KEYNAME_PROXYPASSWORD2, proxyPassword2, RegistryValueKind.String)
            End If

        Finally
            ' The Finally block releases the key handle even when a SetValue call throws.
            If registKey IsNot Nothing Then
                registKey.Dispose()
            End If
        End Try

    End Sub

    '概要：レジストリ情報を取得する
    '引数：useProxy プロキシ使用の有無
    '引数：proxyAddress プロキシアドレス
    '引数：proxyPort プロキシポート
    '引数：proxyUserName プロキシユーザー名
    '引数：proxyPassword プロキシパスワード
    '引数：userAuth プロキシ認証の有無
    Public Sub LoadSettings(ByRef useProxy As Boolean, ByRef proxyAddress As String, _
                             ByRef proxyPort As String, ByRef proxyUserName As String, ByRef proxyPassword As String, ByRef userAuth As Boolean, _
                             Optional ByRef proxyAddress2 As String = "", Optional ByRef proxyPort2 As String = "", _
                             Optional ByRef proxyUserName2 As String = "", Optional ByRef proxyPassword2 As String = "", Optional ByRef useNum As Integer = 0)

        Dim subKey As RegistryKey = Nothing

        ' The key is opened writable, and if it is missing it is created, so the first load
        ' returns empty results instead of failing.
        subKey = Registry.CurrentUser.OpenSubKey(Me.RegistryPath, True)

        If subKey Is Nothing Then
            subKey = Registry.CurrentUser.CreateSubKey(Me.RegistryPath)
        End If

        ' GetValue returns Nothing for an absent value, and implicit conversion turns that into
        ' False for Boolean, 0 for Integer and Nothing for String. A stored DWORD of -1 becomes
        ' True.
        useProxy = subKey.GetValue(UiStrings.KEYNAME_PROXYUSE)
        proxyAddress = subKey.GetValue(UiStrings.KEYNAME_PROXYADDRESS)
        proxyPort = subKey.GetValue(UiStrings.KEYNAME_PROXYPORT)
        proxyUserName = subKey.GetValue(UiStrings.KEYNAME_PROXYUSERNAME)
        proxyPassword = subKey.GetValue(UiStrings.KEYNAME_PROXYPASSWORD)
        userAuth = subKey.GetValue(UiStrings.KEYNAME_USERAUTH)

        ' These are Optional ByRef parameters, so callers that omit them simply do not receive the
        ' second proxy values.
        proxyAddress2 = subKey.GetValue(UiStrings.KEYNAME_PROXYADDRESS2)
        proxyPort2 = subKey.GetValue(UiStrings.KEYNAME_PROXYPORT2)
        proxyUserName2 = subKey.GetValue(UiStrings.KEYNAME_PROXYUSERNAME2)
        proxyPassword2 = subKey.GetValue(UiStrings.KEYNAME_PROXYPASSWORD2)
        useNum = subKey.GetValue(UiStrings.KEYNAME_USENUM)

        subKey.Close()

    End Sub
    Public Sub ChangeUseNum(ByVal useNum As Integer)
        Dim setNo As Integer

        ' This toggles the selector: 0 (never set) or 1 gives 2, and 2 gives 1. Any other value
        ' leaves setNo at its default of 0, and 0 is written.
        Select Case useNum
            Case 0, 1
                setNo = 2
            Case 2
                setNo = 1
        End Select

        ' The Using block disposes the key after the single write.
        Using registKey As RegistryKey = Registry.CurrentUser.CreateSubKey(Me.RegistryPath)

            registKey.SetValue(UiStrings.KEYNAME_USENUM, setNo, RegistryValueKind.DWord)

        End Using

    End Sub


    '  Expect100Continue
    Public Function GetExpect100Continue() As Boolean
        Dim result As Boolean

        Dim subKey As RegistryKey = Registry.CurrentUser.OpenSubKey(Me.RegistryPath, True)

        If subKey Is Nothing Then
            subKey = Registry.CurrentUser.CreateSubKey(Me.RegistryPath)
        End If

        ' A missing value counts as True, so the behaviour stays enabled until something
        ' explicitly stores 0.
        If subKey.GetValue(UiStrings.KEYNAME_EXPECT100CONTINUE) Is Nothing Then
            '互換性用にレジストリが存在しなかった場合、 True とする
            result = True
        Else
            ' A stored DWORD of 0 converts to False and -1 converts to True.
            result = subKey.GetValue(UiStrings.KEYNAME_EXPECT100CONTINUE)
        End If
        subKey.Close()

        Return result
    End Function


    Public Sub SetExpect100Continue(ByVal isEnabled As Boolean)
        Using registKey As RegistryKey = Registry.CurrentUser.CreateSubKey(Me.RegistryPath)

            ' The value is stored as a DWORD of -1 or 0, the same encoding SaveSettings uses for
            ' its flags.
            registKey.SetValue(UiStrings.KEYNAME_EXPECT100CONTINUE, CInt(isEnabled), RegistryValueKind.DWord)

        End Using

    End Sub

    '概要：全てのプロキシ設定
    Structure SettingsData

        '概要：プロキシ使用の有無
        Friend IsEnabled As Boolean

        '概要：プロキシアドレス
        Friend Address As String

        '概要：プロキシポート
        Friend Port As String

        '概要：プロキシユーザー名
        Friend UserName As String

        '概要：プロキシパスワード
        Friend Password As String

        '概要：プロキシ認証の有無
        Friend UserAuth As Boolean

        '概要：非常時プロキシアドレス
        Friend Address2 As String

        '概要：非常時プロキシポート
        Friend Port2 As String

        '概要：非常時プロキシユーザー名
        Friend UserName2 As String

        '概要：非常時プロキシパスワード
        Friend Password2 As String
        ''' <summary>
        ''' UseNum mirrors the registry selector that ChangeUseNum toggles between 1 and 2. It is 0
        ''' when no selector is stored.
        ''' </summary>
        Friend UseNum As Integer

    End Structure

End Class
