''' <summary>
''' AppProxySettings: its start, both screens, RegistrySettings, and what SysaLio makes of what it saves.
''' </summary>
Public Class AppProxySettingsTests
    Inherits ProgramTest

    ''' <summary>
    ''' Each call returns a new RegistrySettings aimed at ArchiveFilePath, the same key the screens
    ''' use. Every save or load in a test therefore goes through its own instance.
    ''' </summary>
    Private Shared Function Settings() As App.ProxySettings.RegistrySettings
        Return New App.ProxySettings.RegistrySettings With {.RegistryPath = App.ProxySettings.ProductInfo.ArchiveFilePath}
    End Function

    ''' <summary>What is stored, read as the screens read it.</summary>
    Private Shared Function Stored() As App.ProxySettings.RegistrySettings.SettingsData
        ' LoadSettings writes into d's members through its by-reference arguments, so d holds
        ' exactly what a screen would load. A value that was removed reads as Nothing.
        Dim d As New App.ProxySettings.RegistrySettings.SettingsData
        Settings().LoadSettings(d.IsEnabled, d.Address, d.Port, d.UserName, d.Password, d.UserAuth, d.Address2, d.Port2, d.UserName2, d.Password2, d.UseNum)
        Return d
    End Function

    ''' <summary>
    ''' Opens the HTTPS screen with the proxy on and, for each entry, types its eight fields (HTTP, then
    ''' HTTPS) and presses 設定; returns the messages the screen showed.
    ''' </summary>
    Private Shared Function SaveOnHttpsScreen(ByVal ParamArray entries()() As String) As List(Of String)
        ' seen is declared outside the lambda so it can be returned once OnUiThread has run the UI
        ' work.
        Dim seen As List(Of String) = Nothing
        OnUiThread(Sub()
                       ' The answerer is set up before any click, so every message box a save
                       ' opens is answered OK and its text is recorded in order.
                       seen = AnswerDialogs(DialogResult.OK)
                       Using form As New App.ProxySettings.ProxySettingsForm2
                           form.Show()
                           ' The proxy is switched on first because the eight boxes stay disabled
                           ' while ChkProxyUse is off.
                           form.ChkProxyUse.Checked = True
                           ' The box order matches the order of an entry: HTTP address, port,
                           ' user, password, then the same four for HTTPS. Every entry therefore
                           ' needs at least eight items.
                           Dim boxes = {form.TxtAddress, form.TxtPort, form.TxtUserName, form.TxtPassword, form.TxtAddress2, form.TxtPort2, form.TxtUserName2, form.TxtPassword2}
                           For Each entry In entries
                               For i = 0 To boxes.Length - 1
                                   boxes(i).Text = entry(i)
                               Next
                               ' Each press is a separate save attempt and adds one message. Two
                               ' entries give two messages.
                               form.BtnSave.PerformClick()
                           Next
                       End Using
                   End Sub)
        Return seen
    End Function

    ''' <summary>Whether the box swallows the key, as its KeyPress handler decides.</summary>
    Private Shared Function Swallows(ByVal box As TextBox, ByVal key As Char) As Boolean
        ' Control.OnKeyPress is protected, so reflection calls it to raise KeyPress and run the
        ' form's handler without a real keystroke. Handled then reports whether the character was
        ' refused.
        Dim e As New KeyPressEventArgs(key)
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {e})
        Return e.Handled
    End Function

    <Fact>
    Public Sub StartOpensTheHttpsScreenWithTheStoredSettings()
        ' The proxy is stored as off with both groups filled in, so the screen can be seen loading
        ' every value while keeping the boxes disabled.
        Settings().SaveSettings(False, "proxy1", "8080", "user", "pass", True, "proxy2", "8443", "user2", "pass2")
        OnUiThread(Sub()
                       RunProgram(New App.ProxySettings.My.MyApplication, New String() {},
                                  Sub(main)
                                      Dim form = Assert.IsType(Of App.ProxySettings.ProxySettingsForm2)(main)
                                      ' The title is "プロキシサーバ" followed by the assembly version.
                                      Assert.Equal("プロキシサーバ" & GetType(App.ProxySettings.ProxySettingsForm2).Assembly.GetName().Version.ToString(), form.Text)
                                      Dim boxes = {form.TxtAddress, form.TxtPort, form.TxtUserName, form.TxtPassword, form.TxtAddress2, form.TxtPort2, form.TxtUserName2, form.TxtPassword2}
                                      Assert.Equal({"proxy1", "8080", "user", "pass", "proxy2", "8443", "user2", "pass2"}, boxes.Select(Function(b) b.Text))
                                      Assert.False(form.ChkProxyUse.Checked)
                                      Assert.All(boxes, Sub(b) Assert.False(b.Enabled))
                                      form.ChkProxyUse.Checked = True
                                      Assert.All(boxes, Sub(b) Assert.True(b.Enabled))
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub StartWithAnArgumentOpensTheProxyScreenWhereAuthenticationEnablesUserAndPassword()
        ' This overload has no second group, so nothing for a second proxy is stored.
        Settings().SaveSettings(True, "proxy1", "8080", "", "", False)
        OnUiThread(Sub()
                       ' The "/proxy" argument opens ProxySettingsForm instead of the HTTPS
                       ' screen.
                       RunProgram(New App.ProxySettings.My.MyApplication, New String() {"/proxy"},
                                  Sub(main)
                                      Dim form = Assert.IsType(Of App.ProxySettings.ProxySettingsForm)(main)
                                      Assert.Equal("プロキシサーバの設定", form.Text)
                                      Assert.True(form.ChkProxyUse.Checked)
                                      Assert.Equal({"proxy1", "8080"}, {form.TxtAddress.Text, form.TxtPort.Text})
                                      Assert.True(form.TxtAddress.Enabled AndAlso form.ChkUserAuth.Enabled)
                                      ' User name and password follow ChkUserAuth, which was
                                      ' stored as off.
                                      Assert.False(form.TxtUserName.Enabled OrElse form.TxtPassword.Enabled)
                                      form.ChkUserAuth.Checked = True
                                      Assert.True(form.TxtUserName.Enabled AndAlso form.TxtPassword.Enabled)
                                      form.ChkProxyUse.Checked = False
                                      ' Switching the proxy off disables the authentication check
                                      ' box as well as the text boxes.
                                      Assert.False(form.TxtAddress.Enabled OrElse form.TxtUserName.Enabled OrElse form.ChkUserAuth.Enabled)
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub HttpsScreenSavesACompleteHttpGroupTrimmedBesideABlankHttpsGroup()
        Settings().SaveSettings(False, "", "", "", "", False, "old2", "1", "u", "p")
        ' Spaces are trimmed before checking and saving. The HTTPS address " " counts as blank, so
        ' the whole HTTPS group is treated as absent rather than incomplete.
        Assert.Equal({"設定を保存しました。"}, SaveOnHttpsScreen({" proxy1 ", "8080 ", " user", "pass ", " ", "", "", ""}))
        Dim d = Stored()
        Assert.True(d.IsEnabled)
        Assert.Equal({"proxy1", "8080", "user", "pass"}, {d.Address, d.Port, d.UserName, d.Password})
        Assert.Null(d.Address2)
    End Sub

    <Fact>
    Public Sub HttpsScreenSavesBothCompleteGroups()
        SaveOnHttpsScreen({"proxy1", "8080", "user", "pass", "proxy2", "8443", "user2", "pass2"})
        Dim d = Stored()
        Assert.Equal({"proxy1", "8080", "user", "pass", "proxy2", "8443", "user2", "pass2"}, {d.Address, d.Port, d.UserName, d.Password, d.Address2, d.Port2, d.UserName2, d.Password2})
    End Sub

    <Fact>
    Public Sub HttpsScreenNamesTheGroupAndFieldLeftBlankAndSavesNothing()
        ' The first entry lacks the HTTP port and the second lacks the HTTPS user name. Each
        ' raises one message, and neither saves.
        Dim seen = SaveOnHttpsScreen({"proxy1", "", "user", "pass", "", "", "", ""},
                                     {"proxy1", "8080", "user", "pass", "proxy2", "8443", "", "pass2"})
        Assert.Equal({"HTTPのポートを入力してください。", "HTTPSのユーザー名を入力してください。"}, seen)
        Assert.Null(Stored().Address)
    End Sub

    <Fact>
    Public Sub ProxyScreenNamesTheBlankFieldOrSavesAndDropsTheSecondProxy()
        Settings().SaveSettings(True, "proxy1", "1", "", "", False, "proxy2", "8443", "u2", "p2")
        Dim seen As List(Of String) = Nothing
        OnUiThread(Sub()
                       seen = AnswerDialogs(DialogResult.OK)
                       Using form As New App.ProxySettings.ProxySettingsForm
                           form.Show()
                           form.TxtAddress.Text = ""
                           form.BtnSave.PerformClick()
                           form.TxtAddress.Text = "proxy1"
                           ' A port of only a space is treated as blank.
                           form.TxtPort.Text = " "
                           form.BtnSave.PerformClick()
                           form.TxtPort.Text = "8080"
                           ' With authentication on, the user name becomes required. The password
                           ' does not, and it is saved as "".
                           form.ChkUserAuth.Checked = True
                           form.BtnSave.PerformClick()
                           ' The refused saves so far have left the stored port at "1".
                           Assert.Equal("1", Stored().Port)
                           ' " user " is stored trimmed, as "user".
                           form.TxtUserName.Text = " user "
                           form.BtnSave.PerformClick()
                       End Using
                   End Sub)
        Assert.Equal({"アドレスを入力してください。", "ＰＯＲＴを入力してください。", "ユーザ名を入力してください。", "設定を保存しました。"}, seen)
        Dim d = Stored()
        Assert.Equal({"proxy1", "8080", "user", ""}, {d.Address, d.Port, d.UserName, d.Password})
        Assert.True(d.UserAuth)
        Assert.Null(d.Address2)
        Assert.Null(d.Port2)
    End Sub

    <Fact>
    Public Sub ScreensAskBeforeClosingOnUnsavedChangesAndNoKeepsThemOpen()
        Dim seen As List(Of String) = Nothing
        OnUiThread(Sub()
                       ' The six answers are used in order, one per close. No keeps the screen
                       ' open and Yes closes it, for three screens with two clicks each.
                       seen = AnswerDialogs(DialogResult.No, DialogResult.Yes, DialogResult.No, DialogResult.Yes, DialogResult.No, DialogResult.Yes)
                       Dim https As New App.ProxySettings.ProxySettingsForm2
                       https.Show()
                       https.TxtAddress.Text = "changed"
                       https.BtnEnd.PerformClick()
                       Assert.False(https.IsDisposed)
                       https.BtnEnd.PerformClick()
                       Assert.True(https.IsDisposed)
                       Dim proxy As New App.ProxySettings.ProxySettingsForm
                       proxy.Show()
                       proxy.ChkProxyUse.Checked = True
                       proxy.BtnEnd.PerformClick()
                       Assert.False(proxy.IsDisposed)
                       proxy.BtnEnd.PerformClick()
                       Assert.True(proxy.IsDisposed)
                       Settings().SaveSettings(True, "proxy1", "8080", "", "", False)
                       proxy = New App.ProxySettings.ProxySettingsForm
                       proxy.Show()
                       proxy.ChkUserAuth.Checked = True
                       proxy.BtnEnd.PerformClick()
                       Assert.False(proxy.IsDisposed)
                       proxy.BtnEnd.PerformClick()
                   End Sub)
        Assert.Equal({"変更が保存されていません。閉じてもよろしいですか？"}, seen.Distinct())
        ' The close prompt was shown exactly six times, once per click.
        Assert.Equal(6, seen.Count)
    End Sub

    <Fact>
    Public Sub PortBoxesTakeDigitsAndBackspaceOnly()
        OnUiThread(Sub()
                       Using https As New App.ProxySettings.ProxySettingsForm2, proxy As New App.ProxySettings.ProxySettingsForm
                           ' The boxes tested are both port boxes of the HTTPS screen and the port
                           ' box of the proxy screen.
                           For Each box In {https.TxtPort, https.TxtPort2, proxy.TxtPort}
                               Assert.True(Swallows(box, "a"c))
                               Assert.True(Swallows(box, "-"c))
                               Assert.False(Swallows(box, "0"c))
                               Assert.False(Swallows(box, "9"c))
                               ' ChrW(8) is Backspace, which must still be let through.
                               Assert.False(Swallows(box, ChrW(8)))
                           Next
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub RegistrySettingsKeepsBothProxiesAndAnEmptySecondAddressRemovesIt()
        Settings().SaveSettings(True, "proxy1", "8080", "u1", "p1", True, "proxy2", "8443", "u2", "p2")
        Settings().ChangeUseNum(0)
        Dim d = Stored()
        Assert.Equal({"True", "proxy1", "8080", "u1", "p1", "True", "proxy2", "8443", "u2", "p2", "2"},
                     {CStr(d.IsEnabled), d.Address, d.Port, d.UserName, d.Password, CStr(d.UserAuth), d.Address2, d.Port2, d.UserName2, d.Password2, CStr(d.UseNum)})
        ' Saving without a second group deletes every second-proxy value and resets UseNum to 0.
        Settings().SaveSettings(False, "proxy1", "8080", "", "", False)
        d = Stored()
        Assert.False(d.IsEnabled)
        Assert.Null(d.Address2)
        Assert.Null(d.Password2)
        Assert.Equal(0, d.UseNum)
    End Sub

    <Fact>
    Public Sub ChangeUseNumSwitchesToTheOtherProxyAndSavingWithoutASecondClearsIt()
        Settings().ChangeUseNum(1)
        Assert.Equal(2, Stored().UseNum)
        Settings().ChangeUseNum(2)
        Assert.Equal(1, Stored().UseNum)
        Settings().SaveSettings(True, "proxy1", "8080", "", "", False)
        Assert.Equal(0, Stored().UseNum)
    End Sub

    <Fact>
    Public Sub Expect100ContinueIsOnWhileUnsetAndKeepsWhatIsSet()
        ' While the value is unset, GetExpect100Continue reads True.
        Assert.True(Settings().GetExpect100Continue())
        Settings().SetExpect100Continue(False)
        Assert.False(Settings().GetExpect100Continue())
        ' ProgramRegistry(), which is SysaLio's side, reads the same stored value.
        Assert.False(ProgramRegistry().GetExpect100Continue())
    End Sub

    <Fact>
    Public Sub WhatTheHttpsScreenSavesIsWhatTheCheckReadsAndUses()
        SaveOnHttpsScreen({"127.0.0.1", "9", "user", "pass", "", "", "", ""})
        Dim registry = ProgramRegistry()
        Dim info As New SysaLio.ProxyRegistry.ProxyInformation
        ' GetProxyInfo fills info through its by-reference arguments. UserAuth comes back True
        ' even though the HTTPS screen has no authentication box.
        registry.GetProxyInfo(info.Use, info.Address, info.Port, info.UserName, info.Password, info.UserAuth, info.Address2)
        Assert.Equal({"True", "127.0.0.1", "9", "user", "pass", "True", Nothing}, {CStr(info.Use), info.Address, info.Port, info.UserName, info.Password, CStr(info.UserAuth), info.Address2})
        ' The check's first line names the proxy as a URL built from the stored address and port.
        Assert.Equal("プロキシ：http://127.0.0.1:9/", SysaLioTests.RunCheck().Item1(0))
    End Sub

End Class
