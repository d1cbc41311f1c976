''' <summary>
''' 画面のアイコン（SysaLio のアイコンを使う）
''' </summary>
Friend NotInheritable Class AppIcons
    Friend Shared Function MAIN() As System.Drawing.Icon
        Return SysaLio.CommonClass.SetFormIcon()
    End Function

    Friend Shared Function ar() As System.Drawing.Icon
        Return MAIN()
    End Function
End Class
