''' <summary>
''' 共通処理
''' </summary>
Friend NotInheritable Class Vbucommon
    ''' <summary>
    ''' プログラムと同じフォルダの INI ファイルから、Title= の値を読む
    ''' </summary>
    Friend Shared Function ReadIniTitle() As String
        For Each line As String In System.IO.File.ReadAllLines(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "AppProxySettings.ini"))
            If line.StartsWith("Title=") Then Return line.Substring("Title=".Length)
        Next
        Return ""
    End Function
End Class
