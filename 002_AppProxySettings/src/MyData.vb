''' <summary>
''' ProxySettingsForm が表示する文言
''' </summary>
Friend NotInheritable Class MyData
    ''' <summary>タイトルのうち、INI ファイルのタイトルに置き換える部分</summary>
    Friend Const title000 As String = "プロキシサーバ"
    Friend Shared ReadOnly msg153 As String = UiStrings.dx()
    Friend Shared ReadOnly msg154 As String = My.Resources.Message19
    Friend Shared ReadOnly msg156 As String = My.Resources.Message18
End Class
