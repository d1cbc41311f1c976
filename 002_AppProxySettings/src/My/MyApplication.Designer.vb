Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            '引数があれば、プロキシサーバの設定画面を開く
            If Me.CommandLineArgs.Count > 0 Then
                Me.MainForm = Global.App.ProxySettings.ProxySettingsForm
            Else
                Me.MainForm = Global.App.ProxySettings.ProxySettingsForm2
            End If
        End Sub
    End Class
End Namespace
