''' <summary>
''' Shows a proxy settings dialog. It loads the saved values into FormDefValue and the controls,
''' lets the user edit them, validates and saves them, and warns before closing with unsaved edits.
''' FormDefValue holds the last loaded or saved values, and FormClosing compares the controls
''' against it. The enabled state of the controls follows two rules: the address and port boxes
''' follow the proxy checkbox, and the credential boxes need both checkboxes ticked.
''' </summary>
Public Class ProxySettingsForm
    ''' <summary>
    ''' BtnSave_Click uses this same instance, so it relies on the RegistryPath that SetData assigns
    ''' at load.
    ''' </summary>
    Dim ProxyControl As New RegistrySettings
    Dim FormDefValue As RegistrySettings.SettingsData

    Private Sub FrmProxyServer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '設定値読み込み
        Me.Icon = SysaLio.CommonClass.SetFormIcon
        ' Replaces the placeholder text in the designer title with the title read from the INI
        ' file.
        Me.Text = Me.Text.Replace(UiStrings.TitleIniPart, Vbucommon.ReadIniTitle)
        Call Me.SetData()
    End Sub

    Private Sub FrmProxyServer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The first test parses as (IsEnabled = Checked) = False, meaning the checkbox differs
        ' from the snapshot. Because Or is used rather than OrElse, every comparison is evaluated.
        If FormDefValue.IsEnabled = ChkProxyUse.Checked = False Or _
        FormDefValue.Address <> TxtAddress.Text Or _
        FormDefValue.Port <> TxtPort.Text Or _
        FormDefValue.UserName <> TxtUserName.Text Or _
        FormDefValue.Password <> TxtPassword.Text Or _
        FormDefValue.UserAuth <> ChkUserAuth.Checked Then
            ' Answering No cancels the close, so the form stays open with the edits intact.
            If MessageBox.Show(My.Resources.UnsavedCloseQuestion, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub SetData()
        ProxyControl.RegistryPath = ProductInfo.ArchiveFilePath
        ' After this call the controls are filled from FormDefValue's fields, so the load must
        ' come first.
        Call ProxyControl.LoadSettings(FormDefValue.IsEnabled, FormDefValue.Address, FormDefValue.Port, FormDefValue.UserName, FormDefValue.Password, FormDefValue.UserAuth, "", "", "", "", 0)
        ChkProxyUse.Checked = FormDefValue.IsEnabled
        TxtAddress.Text = FormDefValue.Address
        TxtPort.Text = FormDefValue.Port
        TxtUserName.Text = FormDefValue.UserName
        TxtPassword.Text = FormDefValue.Password

        Call setProxyServerUseControl(ChkProxyUse.Checked)
        ChkUserAuth.Checked = FormDefValue.UserAuth
        ' Setting ChkUserAuth.Checked fires its own handler, which enables the credential boxes
        ' even when the proxy is off. This block reapplies the full rule afterwards.
        If ChkProxyUse.Checked = True Then
            ChkUserAuth.Enabled = True
            If ChkUserAuth.Checked = True Then
                TxtUserName.Enabled = True
                TxtPassword.Enabled = True
            Else
                TxtUserName.Enabled = False
                TxtPassword.Enabled = False
            End If
        Else
            TxtUserName.Enabled = False
            TxtPassword.Enabled = False
            ChkUserAuth.Enabled = False
        End If
    End Sub

    Private Sub setProxyServerUseControl(ByVal b As Boolean)
        TxtAddress.Enabled = b
        TxtPort.Enabled = b
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        If CheckInputvalue() = True Then
            ProxyControl.SaveSettings(ChkProxyUse.Checked, TxtAddress.Text, TxtPort.Text, TxtUserName.Text, TxtPassword.Text, ChkUserAuth.Checked, "", "", "", "")
            MessageBox.Show(My.Resources.SavedMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Refreshes the snapshot so that closing right after a save does not raise the
            ' unsaved-changes prompt.
            FormDefValue.IsEnabled = ChkProxyUse.Checked
            FormDefValue.Address = TxtAddress.Text
            FormDefValue.Port = TxtPort.Text
            FormDefValue.UserName = TxtUserName.Text
            FormDefValue.Password = TxtPassword.Text
            FormDefValue.UserAuth = ChkUserAuth.Checked
        End If
    End Sub

    Private Sub BtnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEnd.Click
        Me.Close()
    End Sub

    Private Sub ChkProxyUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkProxyUse.CheckedChanged
        Call setProxyServerUseControl(ChkProxyUse.Checked)
        If ChkProxyUse.Checked = True Then
            ChkUserAuth.Enabled = True
            If ChkUserAuth.Checked = True Then
                TxtUserName.Enabled = True
                TxtPassword.Enabled = True
            Else
                TxtUserName.Enabled = False
                TxtPassword.Enabled = False
            End If
        Else
            TxtUserName.Enabled = False
            TxtPassword.Enabled = False
            ChkUserAuth.Enabled = False
        End If
    End Sub

    Private Sub ChkUserAuth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkUserAuth.CheckedChanged
        TxtUserName.Enabled = ChkUserAuth.Checked
        TxtPassword.Enabled = ChkUserAuth.Checked
    End Sub

    Private Sub TxtPort_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPort.KeyPress
        ' Keys.D0 through Keys.D9 convert to the characters "0" to "9". Typing "a" falls above "9"
        ' and is discarded, while Backspace is let through.
        If (e.KeyChar < Chr(Keys.D0) Or Chr(Keys.D9) < e.KeyChar) And _
            e.KeyChar <> Chr(Keys.Back) Then
            e.Handled = True
            Return
        End If
    End Sub

    Private Function CheckInputvalue() As Boolean
        ' When the proxy is disabled, nothing is validated and the fields are saved as they are.
        If ChkProxyUse.Checked = False Then
            Return True
        End If
        ' The trimmed text is written back into the controls, so the saved values carry no
        ' surrounding spaces.
        TxtAddress.Text = Trim(TxtAddress.Text)
        TxtPort.Text = Trim(TxtPort.Text)
        TxtUserName.Text = Trim(TxtUserName.Text)
        TxtPassword.Text = Trim(TxtPassword.Text)

        Dim msg As String = ""

        ' Only the first empty required field is reported. For example, a filled address with an
        ' empty port gives LblPort.Text followed by the prompt. The password is never required.
        If TxtAddress.Text = "" Then
            msg = LblAddress.Text
        ElseIf TxtPort.Text = "" Then
            msg = LblPort.Text
        ElseIf ChkUserAuth.Checked = True AndAlso TxtUserName.Text = "" Then
            msg = LblUserNAme.Text
        Else
            Return True
        End If
        msg = msg & UiStrings.PleaseEnter()
        MessageBox.Show(msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False
    End Function
End Class
