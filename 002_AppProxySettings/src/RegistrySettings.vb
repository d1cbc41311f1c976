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
            Return Me._registSubKey
        End Get
        Set(ByVal value As String)
            Me._registSubKey = value
        End Set
    End Property

    '概要：Expect100Continueを保持するサブキー
    Private Const SUBKEY_EXPECT100CONTINUE As String = "Expect100Continue"

    '概要：レジストリ情報を保存する
    '引数：isEncrypt 暗号化の有無
    '引数：proxyAddress プロキシアドレス
    '引数：proxyUserName プロキシユーザー名
    '引数：proxyPassword プロキシパスワード
    '引数：authenticationType プロキシ認証タイプ
    '引数：proxyLoginErrorState プロキシログイン失敗時の通信終了の有無
    Public Sub SaveSettings(ByVal isEncrypt As Boolean, ByVal proxyAddress As String, _
                             ByVal proxyUserName As String, ByVal proxyPassword As String, ByVal authenticationType As String, ByVal proxyLoginErrorState As Boolean, _
                             Optional ByVal emergencyProxyAddress As String = "", Optional ByVal emergencyProxyUserName As String = "", _
                             Optional ByVal emergencyProxyPassword As String = "", Optional ByVal emergencyAuthenticationType As String = "")

        Dim registKey As RegistryKey = Registry.CurrentUser.CreateSubKey(Me.RegistryPath)

        Try
            registKey.SetValue(UiStrings.KEYNAME_ENCRYPT, CInt(isEncrypt), RegistryValueKind.DWord)
            registKey.SetValue(UiStrings.KEYNAME_PROXYADDRESS, proxyAddress, RegistryValueKind.String)
            registKey.SetValue(UiStrings.KEYNAME_PROXYUSERNAME, proxyUserName, RegistryValueKind.String)
            registKey.SetValue(UiStrings.KEYNAME_PROXYPASSWORD, proxyPassword, RegistryValueKind.String)
            registKey.SetValue(UiStrings.KEYNAME_AUTHENTICATIONTYPE, authenticationType, RegistryValueKind.String)
            registKey.SetValue(UiStrings.KEYNAME_PROXYLOGINERRORSTATE, CInt(proxyLoginErrorState), RegistryValueKind.DWord)

            If emergencyProxyAddress = String.Empty Then
                Try
                    registKey.DeleteValue(UiStrings.KEYNAME_EMERGENCYPROXYADDRESS, False)
                    registKey.DeleteValue(UiStrings.KEYNAME_EMERGENCYPROXYUSERNAME, False)
                    registKey.DeleteValue(UiStrings.KEYNAME_EMERGENCYPROXYPASSWORD, False)
                    registKey.DeleteValue(UiStrings.KEYNAME_EMERGENCYAUTHENTICATIONTYPE, False)
                    registKey.DeleteValue(UiStrings.KEYNAME_LOGLEVEL, False)
                Catch ex As Exception

                End Try

            Else
                registKey.SetValue(UiStrings.KEYNAME_EMERGENCYPROXYADDRESS, emergencyProxyAddress, RegistryValueKind.String)
                registKey.SetValue(UiStrings.KEYNAME_EMERGENCYPROXYUSERNAME, emergencyProxyUserName, RegistryValueKind.String)
                registKey.SetValue(UiStrings.KEYNAME_EMERGENCYPROXYPASSWORD, emergencyProxyPassword, RegistryValueKind.String)
                registKey.SetValue(UiStrings.KEYNAME_EMERGENCYAUTHENTICATIONTYPE, emergencyAuthenticationType, RegistryValueKind.String)
            End If

        Finally
            If registKey IsNot Nothing Then
                registKey.Dispose()
            End If
        End Try

    End Sub

    '概要：レジストリ情報を取得する
    '引数：isEncrypt 暗号化の有無
    '引数：proxyAddress プロキシアドレス
    '引数：proxyUserName プロキシユーザー名
    '引数：proxyPassword プロキシパスワード
    '引数：authenticationType プロキシ認証タイプ
    '引数：proxyLoginErrorState プロキシログイン失敗時の通信終了の有無
    Public Sub LoadSettings(ByRef isEncrypt As Boolean, ByRef proxyAddress As String, _
                             ByRef proxyUserName As String, ByRef proxyPassword As String, ByRef authenticationType As String, ByRef proxyLoginErrorState As Boolean, _
                             Optional ByRef emergencyProxyAddress As String = "", Optional ByRef emergencyProxyUserName As String = "", _
                             Optional ByRef emergencyProxyPassword As String = "", Optional ByRef emergencyAuthenticationType As String = "", Optional ByRef logLevel As Integer = 0)

        Dim subKey As RegistryKey = Nothing
        Dim temp_key As RegistryKey = Registry.CurrentUser

        subKey = temp_key.OpenSubKey(Me.RegistryPath, True)

        If subKey Is Nothing Then
            subKey = temp_key.CreateSubKey(Me.RegistryPath)
        End If

        isEncrypt = subKey.GetValue(UiStrings.KEYNAME_ENCRYPT)
        proxyAddress = subKey.GetValue(UiStrings.KEYNAME_PROXYADDRESS)
        proxyUserName = subKey.GetValue(UiStrings.KEYNAME_PROXYUSERNAME)
        proxyPassword = subKey.GetValue(UiStrings.KEYNAME_PROXYPASSWORD)
        authenticationType = subKey.GetValue(UiStrings.KEYNAME_AUTHENTICATIONTYPE)
        proxyLoginErrorState = subKey.GetValue(UiStrings.KEYNAME_PROXYLOGINERRORSTATE)

        emergencyProxyAddress = subKey.GetValue(UiStrings.KEYNAME_EMERGENCYPROXYADDRESS)
        emergencyProxyUserName = subKey.GetValue(UiStrings.KEYNAME_EMERGENCYPROXYUSERNAME)
        emergencyProxyPassword = subKey.GetValue(UiStrings.KEYNAME_EMERGENCYPROXYPASSWORD)
        emergencyAuthenticationType = subKey.GetValue(UiStrings.KEYNAME_EMERGENCYAUTHENTICATIONTYPE)
        logLevel = subKey.GetValue(UiStrings.KEYNAME_LOGLEVEL)

        Dim sub_keys() As String = subKey.GetSubKeyNames()

        For Each sub_key As String In sub_keys
        Next
        subKey.Close()

    End Sub
    Public Sub SetLevelValue(ByVal logLevel As Integer)
        Dim effectiveLogLevel As Integer

        Select Case logLevel
            Case 0, 1
                effectiveLogLevel = 2
            Case 2
                effectiveLogLevel = 1
        End Select

        Using registKey As RegistryKey = Registry.CurrentUser.CreateSubKey(Me.RegistryPath)

            registKey.SetValue(UiStrings.KEYNAME_LOGLEVEL, effectiveLogLevel, RegistryValueKind.DWord)

        End Using

    End Sub


    '  Expect100Continue
    Public Function ReadEnabledState() As Boolean
        Dim result As Boolean
        Dim temp_key As RegistryKey = Registry.CurrentUser

        Dim subKey As RegistryKey = temp_key.OpenSubKey(Me.RegistryPath, True)

        If subKey Is Nothing Then
            subKey = temp_key.CreateSubKey(Me.RegistryPath)
        End If

        If subKey.GetValue(UiStrings.KEYNAME_EXPECT100CONTINUE) Is Nothing Then
            '互換性用にレジストリが存在しなかった場合、 True とする
            result = True
        Else
            result = subKey.GetValue(UiStrings.KEYNAME_EXPECT100CONTINUE)
        End If
        subKey.Close()

        Return result
    End Function


    Public Sub SetEnabledFlag(ByVal isEnabled As Boolean)
        Using registKey As RegistryKey = Registry.CurrentUser.CreateSubKey(Me.RegistryPath)

            registKey.SetValue(UiStrings.KEYNAME_EXPECT100CONTINUE, CInt(isEnabled), RegistryValueKind.DWord)

        End Using

    End Sub

    '概要：全てのプロキシ設定
    Structure SettingsData

        '概要：暗号化の有無
        Friend IsEnabled As Boolean

        '概要：プロキシアドレス
        Friend Name As String

        '概要：プロキシユーザー名
        Friend Source As String

        '概要：プロキシパスワード
        Friend Version As String

        '概要：プロキシ認証タイプ
        Friend Url As String

        '概要：プロキシログイン失敗時の通信終了の有無
        Friend IsActive As Boolean

        '概要：非常時プロキシアドレス
        Friend Filter As String

        '概要：非常時プロキシユーザー名
        Friend Label As String

        '概要：非常時プロキシパスワード
        Friend Detail As String

        '概要：非常時プロキシ認証タイプ
        Friend Note As String
        Friend Level As Integer

    End Structure

End Class
