Namespace SysaLio
''' <summary>
''' プロキシ情報を格納するレジストリの値の名前
''' </summary>
Friend NotInheritable Class ProxyRegistryName
    ''' <summary>
    ''' These are value names under the proxy registry key. AppProxySettings' UiStrings copies each
    ''' one into a KEYNAME_ constant, so a rename here changes what both the settings screens write
    ''' and what SysaLio's check reads.
    ''' </summary>
    Friend Const UseName As String = "ProxyUse"
    Friend Const ProxyServer As String = "ProxyServer"
    Friend Const ProxyPort As String = "ProxyPort"
    Friend Const UserName As String = "UserName"
    Friend Const Password As String = "Password"
    Friend Const UserAuth As String = "UserAuth"
    '第二プロキシ
    Friend Const Address2 As String = "ProxyServer2"
    Friend Const Port2 As String = "ProxyPort2"
    Friend Const UserName2 As String = "UserName2"
    Friend Const Password2 As String = "Password2"
    '使用するプロキシ選択（1か2）
    Friend Const UseNum As String = "UseNum"
End Class
End Namespace
