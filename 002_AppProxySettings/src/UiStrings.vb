''' <summary>
''' 画面とレジストリで使う名前とパス
''' </summary>
Friend NotInheritable Class UiStrings

    'レジストリの値の名前（SysaLio の ProxyRegistry と同じもの）
    Friend Const KEYNAME_PROXYUSE As String = SysaLio.ProxyRegistryName.UseName
    ''' <summary>
    ''' These are Consts taken from SysaLio.ProxyRegistryName, so both programs use identical value
    ''' names. The test WhatTheHttpsScreenSavesIsWhatTheCheckReadsAndUses relies on this: what the
    ''' HTTPS screen saves is what SysaLio's GetProxyInfo returns.
    ''' </summary>
    Friend Const KEYNAME_PROXYADDRESS As String = SysaLio.ProxyRegistryName.ProxyServer
    Friend Const KEYNAME_PROXYPORT As String = SysaLio.ProxyRegistryName.ProxyPort
    Friend Const KEYNAME_PROXYUSERNAME As String = SysaLio.ProxyRegistryName.UserName
    Friend Const KEYNAME_PROXYPASSWORD As String = SysaLio.ProxyRegistryName.Password
    Friend Const KEYNAME_USERAUTH As String = SysaLio.ProxyRegistryName.UserAuth
    ''' <summary>
    ''' The second-proxy names are grouped here. Saving without a second proxy removes all four, and
    ''' UseNum drops back to 0.
    ''' </summary>
    Friend Const KEYNAME_PROXYADDRESS2 As String = SysaLio.ProxyRegistryName.Address2
    Friend Const KEYNAME_PROXYPORT2 As String = SysaLio.ProxyRegistryName.Port2
    Friend Const KEYNAME_PROXYUSERNAME2 As String = SysaLio.ProxyRegistryName.UserName2
    Friend Const KEYNAME_PROXYPASSWORD2 As String = SysaLio.ProxyRegistryName.Password2
    Friend Const KEYNAME_USENUM As String = SysaLio.ProxyRegistryName.UseNum
    ''' <summary>
    ''' This name comes from SysaLio.ProxyRegistry, not ProxyRegistryName. A value set through
    ''' RegistrySettings.SetExpect100Continue is read back the same by the program's registry class.
    ''' </summary>
    Friend Const KEYNAME_EXPECT100CONTINUE As String = SysaLio.ProxyRegistry.Expect100Continue

    ''' <summary>ProxySettingsForm のタイトルのうち、INI ファイルのタイトルに置き換える部分</summary>
    Friend Const TitleIniPart As String = "プロキシサーバ"

    'プロキシ設定を保存するレジストリキー（SysaLio の環境チェックが読むキー）
    Friend Shared ReadOnly ArchiveFilePath As String = EvvavoLicenseAdmin.ProductInfo.TempFilePath

    ''' <summary>
    ''' InstallPath, UserDataFolder and UserDataRootFolder start with a backslash; the other names
    ''' don't. Passed as the second argument to Path.Combine, a leading backslash counts as rooted
    ''' and drops the first part, so these names have to be joined by concatenation.
    ''' </summary>
    Friend Const InstallPath As String = "\Client"
    Friend Const ClientFolderName As String = "Client"
    Friend Const ClientFolderPath As String = "Client"
    Friend Const LogFileName As String = "Client.log"
    Friend Const UserDataFolder As String = "\Client"
    Friend Const ConfigFileName As String = "Client.config"
    Friend Const ConfigFilePath As String = "Config"
    Friend Const BackupFileName As String = "Client.bak"
    Friend Const BackupFilePath As String = "Backup"
    Friend Const CacheFileName As String = "Client.cache"
    Friend Const CacheFilePath As String = "Cache"
    Friend Const TempFileName As String = "Client.tmp"
    Friend Const TempFilePath As String = "Temp"
    Friend Const UserDataRootFolder As String = "\Client"
    Friend Const StateFileName As String = "Client.state"
    Friend Const StateFilePath As String = "State"
    ''' <summary>
    ''' ArchiveFileName is a name, not a full path. The registry key itself is ArchiveFilePath
    ''' above.
    ''' </summary>
    Friend Const ArchiveFileName As String = "Proxy"
    Friend Const ExportFileName As String = "UserAgent.txt"
    Friend Const ExportFilePath As String = "Export"

    ''' <summary>
    ''' 未入力の項目を知らせるメッセージの結び
    ''' </summary>
    Friend Shared Function PleaseEnter() As String
        ' Messages are built as the field label followed by this ending. For example, "アドレス" gives
        ' "アドレスを入力してください。" and "HTTPのポート" gives "HTTPのポートを入力してください。".
        Return "を入力してください。"
    End Function

End Class
