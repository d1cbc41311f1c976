''' <summary>
''' What the tests share: a thread for the forms, answers to the dialogs they open, and the registry
''' and settings that the two programs use.
''' </summary>
Friend Module TestHelpers

    ''' <summary>Runs body on a thread of its own, as a program's UI thread, and passes on its failure.</summary>
    Friend Sub OnUiThread(ByVal body As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim uiThread As New Threading.Thread(Sub()
                                                 Try
                                                     body()
                                                 Catch ex As Exception
                                                     failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                                                 End Try
                                             End Sub)
        uiThread.SetApartmentState(Threading.ApartmentState.STA)
        uiThread.Start()
        Assert.True(uiThread.Join(TimeSpan.FromMinutes(2)), "the UI thread did not finish")
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Answers each modal window (message box or dialog) that this thread shows from now on with the
    ''' next of answers (the last one repeats), and returns the texts of the message boxes it answered.
    ''' </summary>
    Friend Function AnswerDialogs(ByVal ParamArray answers() As DialogResult) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As Integer = 0
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None Then
                                           Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           If text IsNot Nothing Then seen.Add(CStr(text.GetValue(f)))
                                           f.DialogResult = answers(Math.Min(answered, answers.Length - 1))
                                           answered += 1
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return seen
    End Function

    ''' <summary>
    ''' Starts app as its exe does, hands the main form to inspect once it is shown, then closes it and
    ''' waits for the program to end.
    ''' </summary>
    Friend Sub RunProgram(ByVal app As ApplicationServices.WindowsFormsApplicationBase, ByVal args() As String, ByVal inspect As Action(Of Form))
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   If Application.OpenForms.Count = 0 OrElse Not Application.OpenForms(0).Visible Then Return
                                   timer.Stop()
                                   Dim main As Form = Application.OpenForms(0)
                                   Try
                                       inspect(main)
                                   Catch ex As Exception
                                       failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                                   End Try
                                   AnswerDialogs(DialogResult.Yes)
                                   main.Close()
                               End Sub
        timer.Start()
        app.Run(args)
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Removes every proxy value from the key that both programs use.</summary>
    Friend Sub ClearProxyRegistry()
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(EvvavoLicenseAdmin.ProductInfo.TempFilePath)
            For Each name As Reflection.FieldInfo In GetType(SysaLio.ProxyRegistryName).GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
                key.DeleteValue(CStr(name.GetValue(Nothing)), False)
            Next
            key.DeleteValue(SysaLio.ProxyRegistry.Expect100Continue, False)
        End Using
    End Sub

    ''' <summary>
    ''' Mono's settings provider reads the config of the entry assembly, which the test domain lacks; so
    ''' My.Settings is handed the server address of the program's App.config, which this project uses
    ''' as its own config. It is read once: after the first web request Mono no longer finds the section.
    ''' </summary>
    Friend Sub UseProgramSettings()
        Global.My.MySettings.Default("EnvironmentTest_evvavo_ServerIF") = ProgramServerAddress
    End Sub

    Private ReadOnly ProgramServerAddress As String = CType(Configuration.ConfigurationManager.GetSection("applicationSettings/My.MySettings"), Configuration.ClientSettingsSection).Settings.Get("EnvironmentTest_evvavo_ServerIF").Value.ValueXml.InnerText

    ''' <summary>SysaLio's ProxyRegistry at the key that both programs use, as the check sets it.</summary>
    Friend Function ProgramRegistry() As SysaLio.ProxyRegistry
        Return New SysaLio.ProxyRegistry With {.RegistryKey = EvvavoLicenseAdmin.ProductInfo.TempFilePath}
    End Function

    ''' <summary>Saves the first proxy, and a second one when address2 is given, as the programs store them.</summary>
    Friend Sub StoreProxy(ByVal address As String, ByVal port As String, Optional ByVal address2 As String = "", Optional ByVal port2 As String = "")
        ProgramRegistry().SetProxyInfo(True, address, port, "user", "pass", False, address2, port2, "user2", "pass2")
    End Sub

End Module

''' <summary>
''' A test class whose tests each start and end with no proxy stored, and with My.Settings as the
''' program has it.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Sub New()
        UseProgramSettings()
        ClearProxyRegistry()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ClearProxyRegistry()
    End Sub
End Class
