<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' SysaLio: the 環境チェック window, its user-agent file, the proxy registry and the common calls.
''' </summary>
Public Class SysaLioTests
    Inherits ProgramTest

    ''' <summary>Runs 実行 on a shown 環境チェック window and returns its result lines and whether the button came back.</summary>
    Friend Shared Function RunCheck() As Tuple(Of String(), Boolean)
        ' The lambda below fills result, and OnUiThread joins that thread before returning, so
        ' result is set here unless the body threw, in which case that failure is rethrown
        ' instead.
        Dim result As Tuple(Of String(), Boolean) = Nothing
        OnUiThread(Sub()
                       Using form As New SysaLio.EnvironmentTestForm
                           ' The form is shown first because a button's PerformClick does nothing
                           ' unless the button can be selected, which needs a visible window.
                           form.Show()
                           form.BtnAct.PerformClick()
                           ' Blank lines are dropped so the indexes count only written results;
                           ' Item2 records whether the button is enabled again once the run is
                           ' over.
                           result = Tuple.Create(form.TxtCheckResult.Lines.Where(Function(l) l <> "").ToArray(), form.BtnAct.Enabled)
                       End Using
                   End Sub)
        Return result
    End Function

    <Fact>
    Public Sub StartOpensTheCheckWindowWithVersionIconAndLabel()
        OnUiThread(Sub()
                       ' RunProgram starts the application with no arguments, hands the first
                       ' visible form to the lambda on a timer tick, then closes it, answering any
                       ' dialog with Yes.
                       RunProgram(New Global.My.MyApplication, New String() {},
                                  Sub(main)
                                      Dim form = Assert.IsType(Of SysaLio.EnvironmentTestForm)(main)
                                      ' The expected caption is the window title followed by a
                                      ' four-part version, here built from 1, 0, 0 and 0.
                                      Assert.Equal("環境チェック" & String.Format("{0}.{1}.{2}.{3}", 1, 0, 0, 0), form.Text)
                                      Assert.NotNull(form.Icon)
                                      Assert.Contains("実行", form.LblInfo.Text)
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub CheckWithoutServerShowsTheErrorAndGivesTheButtonBack()
        Dim result = RunCheck()
        ' The base constructor cleared every proxy value, so the first line must report that no
        ' proxy is used.
        Assert.Equal("プロキシ：使用しない", result.Item1(0))
        Assert.StartsWith("接続エラー：", result.Item1(1))
        ' Exactly two result lines are expected, and the assertion after this one checks that the
        ' button was enabled again.
        Assert.Equal(2, result.Item1.Length)
        Assert.True(result.Item2)
    End Sub

    <Fact>
    Public Sub CheckThroughAProxyWithoutASecondTriesOnce()
        ' Only a first proxy is stored; address2 keeps its default "", so no second proxy is
        ' saved.
        StoreProxy("127.0.0.1", "9")
        Dim result = RunCheck()
        ' The first line shows the proxy as a URL built from the stored address and port.
        Assert.Equal({"プロキシ：http://127.0.0.1:9/"}, result.Item1.Take(1))
        Assert.StartsWith("接続エラー：", result.Item1(1))
        Assert.Equal(2, result.Item1.Length)
        ' After the failed attempt, the use-number value must still be absent, showing that the
        ' check did not switch to another proxy.
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(EvvavoLicenseAdmin.ProductInfo.TempFilePath)
            Assert.Null(key.GetValue(SysaLio.ProxyRegistryName.UseNum))
        End Using
    End Sub

    <Fact>
    Public Sub UserAgentFileGivesItsLastLineAndAMissingOrLockedFileAMessage()
        ' GetTempFileName creates an empty file, so the path exists before anything is saved.
        Dim path = IO.Path.GetTempFileName()
        Dim userAgent As String = ""
        OnUiThread(Sub()
                       Using form As New SysaLio.EnvironmentTestForm
                           ' Success comes back as the string "True"; reading gives the file's
                           ' last line, "Agent/2.0", not the first.
                           Assert.Equal("True", form.SaveUserAgentFile(path, "first" & vbCrLf & "Agent/2.0"))
                           Assert.Equal("True", form.ReadUserAgentFile(path, userAgent))
                           Assert.Equal("Agent/2.0", userAgent)
                           Assert.Equal("Agent/2.0", form.GetUserAgentFromFile(path))
                           ' FileShare.None holds the file exclusively, so saving and reading both
                           ' fail while this stream is open; the test checks only that neither
                           ' reports "True".
                           Using locked As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
                               Assert.NotEqual("True", form.SaveUserAgentFile(path, "Agent/3.0"))
                               Assert.NotEqual("True", form.ReadUserAgentFile(path, userAgent))
                           End Using
                           IO.File.Delete(path)
                           ' For a missing file the read returns the path followed by a "file does
                           ' not exist" text, and GetUserAgentFromFile returns an empty string.
                           Assert.Equal(path & "のファイルは存在しません。", form.ReadUserAgentFile(path, userAgent))
                           Assert.Equal("", form.GetUserAgentFromFile(path))
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub ProxyRegistryKeepsBothProxiesAndAnEmptySecondAddressRemovesIt()
        Dim registry = ProgramRegistry()
        Dim info As New SysaLio.ProxyRegistry.ProxyInformation
        ' With both proxies stored, ChangeUseNum(0) leaves a use number that reads back as 2.
        registry.SetProxyInfo(True, "proxy1", "8080", "u1", "p1", True, "proxy2", "8081", "u2", "p2")
        registry.ChangeUseNum(0)
        ' GetProxyInfo fills the fields of info through its arguments, which is how the assertion
        ' below sees the stored values.
        registry.GetProxyInfo(info.Use, info.Address, info.Port, info.UserName, info.Password, info.UserAuth, info.Address2, info.Port2, info.UserName2, info.Password2, info.UseNum)
        ' Every value is turned into a string, so one array assertion covers the booleans and the
        ' integer.
        Assert.Equal({"True", "proxy1", "8080", "u1", "p1", "True", "proxy2", "8081", "u2", "p2", "2"},
                     {CStr(info.Use), info.Address, info.Port, info.UserName, info.Password, CStr(info.UserAuth), info.Address2, info.Port2, info.UserName2, info.Password2, CStr(info.UseNum)})

        ' Given only six arguments, SetProxyInfo saves no second address; the checks below expect
        ' the second address and port to read back as Nothing and the use number as 0.
        registry.SetProxyInfo(False, "proxy1", "8080", "", "", False)
        registry.GetProxyInfo(info.Use, info.Address, info.Port, info.UserName, info.Password, info.UserAuth, info.Address2, info.Port2, info.UserName2, info.Password2, info.UseNum)
        Assert.False(info.Use)
        Assert.Null(info.Address2)
        Assert.Null(info.Port2)
        Assert.Equal(0, info.UseNum)
    End Sub

    <Fact>
    Public Sub ChangeUseNumSwitchesToTheOtherProxyAndSavingWithoutASecondClearsIt()
        Dim registry = ProgramRegistry()
        Dim useNum As Integer
        ' The traces here: ChangeUseNum(1) gives 2, ChangeUseNum(2) gives 1, and saving without a
        ' second proxy resets the number to 0.
        registry.ChangeUseNum(1)
        registry.GetProxyInfo(False, "", "", "", "", False, "", "", "", "", useNum)
        Assert.Equal(2, useNum)
        registry.ChangeUseNum(2)
        registry.GetProxyInfo(False, "", "", "", "", False, "", "", "", "", useNum)
        Assert.Equal(1, useNum)
        registry.SetProxyInfo(True, "proxy1", "8080", "", "", False)
        registry.GetProxyInfo(False, "", "", "", "", False, "", "", "", "", useNum)
        Assert.Equal(0, useNum)
    End Sub

    <Fact>
    Public Sub Expect100ContinueIsOnWhileUnsetAndKeepsWhatIsSet()
        Dim registry = ProgramRegistry()
        ' While the value is unset, GetExpect100Continue reports True; once set, it returns the
        ' last value saved.
        Assert.True(registry.GetExpect100Continue())
        registry.SetExpect100Continue(False)
        Assert.False(registry.GetExpect100Continue())
        registry.SetExpect100Continue(True)
        Assert.True(registry.GetExpect100Continue())
    End Sub

    <Fact>
    Public Sub ReleaseFileReadOnlyClearsTheFlagAndPassesOverAMissingFile()
        Dim path = IO.Path.GetTempFileName()
        ' The read-only flag is set first, so the call has a flag to clear.
        IO.File.SetAttributes(path, IO.FileAttributes.ReadOnly)
        SysaLio.CommonClass.ReleaseFileReadOnly(path)
        Assert.False(IO.File.GetAttributes(path).HasFlag(IO.FileAttributes.ReadOnly))
        IO.File.Delete(path)
        ' The file is already gone, so this call passes only if it raises no exception.
        SysaLio.CommonClass.ReleaseFileReadOnly(path)
    End Sub

    <Fact>
    Public Sub SetFormIconGivesTheProgramIcon()
        ' Only the icon's width of 16 is checked.
        Assert.Equal(16, SysaLio.CommonClass.SetFormIcon().Width)
    End Sub

    <Fact>
    Public Sub CancelledDialogsReturnFalseAndLeaveTheValue()
        OnUiThread(Sub()
                       ' The timer started here answers each modal dialog opened by the calls
                       ' below with Cancel, because it keeps ticking inside their message loops.
                       AnswerDialogs(DialogResult.Cancel)
                       Dim printer As Object = "unchanged"
                       Dim path As String = "unchanged"
                       Assert.False(SysaLio.CommonClass.ShowPrintDialog(printer))
                       Assert.False(SysaLio.CommonClass.ShowDirSelectDialog("info", path))
                       Assert.False(SysaLio.CommonClass.ShowSaveFileDialog("Text|*.txt|All|*.*", path))
                       Assert.False(SysaLio.CommonClass.OpenFileDialog("Text|*.txt", "", path))
                       ' The unchanged values show that a cancelled dialog writes nothing back
                       ' through its arguments.
                       Assert.Equal("unchanged", printer)
                       Assert.Equal("unchanged", path)
                   End Sub)
    End Sub

End Class
