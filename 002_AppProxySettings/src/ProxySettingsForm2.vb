' Edits two proxy server entries (address, port, user name, password) plus an on/off switch,
' reading and writing them through a RegistrySettings object. On load, SetData points that object
' at ProductInfo.ArchiveFilePath, loads the values into both the snapshot field and the text
' boxes, then syncs the enabled state of the inputs. Saving runs CheckInputValue first, which
' trims fields and may stop the save with a message; after a save the snapshot is refreshed.
' Closing compares the snapshot with the current controls and asks before discarding any
' difference.
Option Explicit On

''' <summary>
''' プロキシサーバ設定
''' </summary>
Public Class ProxySettingsForm2

    ''' <summary>
    ''' Setting_EVVAVOProxy holds the values last loaded or saved, for the unsaved-change check on
    ''' closing.
    ''' </summary>
    Dim ProxyControl As New RegistrySettings
    Dim Setting_EVVAVOProxy As RegistrySettings.SettingsData

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = SysaLio.CommonClass.SetFormIcon()
        ' Replaces the TitleVersionPart resource text in the designer title with the running
        ' assembly's version string.
        Me.Text = Me.Text.Replace(My.Resources.TitleVersionPart, My.Application.Info.Version.ToString)
        SetData()
    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any one of the nine values differing from the snapshot triggers the prompt; the
        ' comparison is on raw text, so, for example, a trailing space typed after an address
        ' counts as a change.
        If Setting_EVVAVOProxy.IsEnabled <> ChkProxyUse.Checked Or _
           Setting_EVVAVOProxy.Address <> TxtAddress.Text Or _
           Setting_EVVAVOProxy.Port <> TxtPort.Text Or _
           Setting_EVVAVOProxy.UserName <> TxtUserName.Text Or _
           Setting_EVVAVOProxy.Password <> TxtPassword.Text Or _
           Setting_EVVAVOProxy.Address2 <> TxtAddress2.Text Or _
           Setting_EVVAVOProxy.Port2 <> TxtPort2.Text Or _
           Setting_EVVAVOProxy.UserName2 <> TxtUserName2.Text Or _
           Setting_EVVAVOProxy.Password2 <> TxtPassword2.Text Then
            If MessageBox.Show(My.Resources.UnsavedCloseQuestion, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                ' Answering No keeps the form open; Yes lets the close proceed without saving
                ' anything.
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub BtnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEnd.Click
        Me.Close()
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' A False result means a message was already shown, so nothing is written.
        If CheckInputValue() = False Then Exit Sub
        ProxyControl.SaveSettings(ChkProxyUse.Checked, TxtAddress.Text, TxtPort.Text, TxtUserName.Text, TxtPassword.Text, True, TxtAddress2.Text, TxtPort2.Text, TxtUserName2.Text, TxtPassword2.Text)
        MessageBox.Show(My.Resources.SavedMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Refreshes the snapshot from the controls, which CheckInputValue may just have trimmed,
        ' so closing right after a save raises no prompt.
        Setting_EVVAVOProxy.IsEnabled = ChkProxyUse.Checked
        Setting_EVVAVOProxy.Address = TxtAddress.Text
        Setting_EVVAVOProxy.Port = TxtPort.Text
        Setting_EVVAVOProxy.UserName = TxtUserName.Text
        Setting_EVVAVOProxy.Password = TxtPassword.Text
        Setting_EVVAVOProxy.Address2 = TxtAddress2.Text
        Setting_EVVAVOProxy.Port2 = TxtPort2.Text
        Setting_EVVAVOProxy.UserName2 = TxtUserName2.Text
        Setting_EVVAVOProxy.Password2 = TxtPassword2.Text
    End Sub

    Private Sub ChkProxyUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkProxyUse.CheckedChanged
        SetProxyServerUseControl(ChkProxyUse.Checked)
    End Sub

    Private Sub TxtPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPort.KeyPress, TxtPort2.KeyPress
        ' Keys.D0 to Keys.D9 share their codes with the characters '0' to '9', and Keys.Back with
        ' the backspace character, so only digits and backspace reach the box; for example 'a' or
        ' '-' is swallowed by setting Handled.
        If (e.KeyChar < ChrW(Keys.D0) Or e.KeyChar > ChrW(Keys.D9)) And e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' データの読み込み
    ''' </summary>
    Private Sub SetData()

        ' The path must be set before LoadSettings; SaveSettings later uses this same instance and
        ' therefore the same path.
        ProxyControl.RegistryPath = ProductInfo.ArchiveFilePath

        'プロキシサーバー情報の読み込み
        ProxyControl.LoadSettings(Setting_EVVAVOProxy.IsEnabled, Setting_EVVAVOProxy.Address, Setting_EVVAVOProxy.Port, Setting_EVVAVOProxy.UserName, Setting_EVVAVOProxy.Password, Setting_EVVAVOProxy.UserAuth, Setting_EVVAVOProxy.Address2, Setting_EVVAVOProxy.Port2, Setting_EVVAVOProxy.UserName2, Setting_EVVAVOProxy.Password2, Setting_EVVAVOProxy.UseNum)
        ' Setting Checked raises CheckedChanged only when the value changes, so
        ' SetProxyServerUseControl is also called explicitly below to cover an unchanged state.
        ChkProxyUse.Checked = Setting_EVVAVOProxy.IsEnabled
        TxtAddress.Text = Setting_EVVAVOProxy.Address
        TxtPort.Text = Setting_EVVAVOProxy.Port
        TxtUserName.Text = Setting_EVVAVOProxy.UserName
        TxtPassword.Text = Setting_EVVAVOProxy.Password
        TxtAddress2.Text = Setting_EVVAVOProxy.Address2
        TxtPort2.Text = Setting_EVVAVOProxy.Port2
        TxtUserName2.Text = Setting_EVVAVOProxy.UserName2
        TxtPassword2.Text = Setting_EVVAVOProxy.Password2

        '有効・無効の制御
        SetProxyServerUseControl(ChkProxyUse.Checked)

    End Sub

    ''' <summary>
    ''' 画面上の有効・無効を変更する
    ''' </summary>
    Private Sub SetProxyServerUseControl(ByVal isEnabled As Boolean)

        ' Disabling only blocks editing; the text stays, is still passed to SaveSettings, and is
        ' still compared on close.
        TxtAddress.Enabled = isEnabled
        TxtPort.Enabled = isEnabled
        TxtUserName.Enabled = isEnabled
        TxtPassword.Enabled = isEnabled

        ' Both groups follow the one check box; there is no separate switch for the second group.
        TxtAddress2.Enabled = isEnabled
        TxtPort2.Enabled = isEnabled
        TxtUserName2.Enabled = isEnabled
        TxtPassword2.Enabled = isEnabled

    End Sub

    ''' <summary>
    ''' 入力データのチェック
    ''' </summary>
    Private Function CheckInputValue() As Boolean

        'プロキシを使用しなければ、保存へ
        If ChkProxyUse.Checked = False Then Return True

        '値の前処理　先頭と末尾の空白を取り除く
        TxtAddress.Text = Trim(TxtAddress.Text)
        TxtPort.Text = Trim(TxtPort.Text)
        TxtUserName.Text = Trim(TxtUserName.Text)
        TxtPassword.Text = Trim(TxtPassword.Text)
        TxtAddress2.Text = Trim(TxtAddress2.Text)
        TxtPort2.Text = Trim(TxtPort2.Text)
        TxtUserName2.Text = Trim(TxtUserName2.Text)
        TxtPassword2.Text = Trim(TxtPassword2.Text)

        '1つ目が全て入力済みで、2つ目に入力が無ければ、保存へ
        If TxtAddress.Text <> "" And _
           TxtPort.Text <> "" And _
           TxtUserName.Text <> "" And _
           TxtPassword.Text <> "" And _
           TxtAddress2.Text = "" And _
           TxtPort2.Text = "" And _
           TxtUserName2.Text = "" And _
           TxtPassword2.Text = "" Then
            ' Example: all four first fields filled and every second field empty passes with only
            ' one proxy defined; once any second field has text, all four second fields become
            ' required.
            Return True
        End If

        ' GroupNo stays 1 unless every first-group field is filled, in which case the search moves
        ' on to the second group.
        Dim GroupNo As Integer = 1
        Dim LabelText As String = ""


        '入力文字が無い項目があるかをチェック　1つ目
        If TxtAddress.Text = "" Then
            ' Fields are checked in screen order, so only the first empty one is reported; with
            ' Address filled and both Port and UserName empty, the message names the port label.
            LabelText = LblAddress.Text
        ElseIf TxtPort.Text = "" Then
            LabelText = LblPort.Text
        ElseIf TxtUserName.Text = "" Then
            LabelText = LblUserName.Text
        ElseIf TxtPassword.Text = "" Then
            LabelText = LblPassword.Text
        Else
            '入力文字が無い項目があるかをチェック　2つ目
            GroupNo = 2
            If TxtAddress2.Text = "" Then
                LabelText = LblAddress2.Text
            ElseIf TxtPort2.Text = "" Then
                LabelText = LblPort2.Text
            ElseIf TxtUserName2.Text = "" Then
                LabelText = LblUserName2.Text
            ElseIf TxtPassword2.Text = "" Then
                LabelText = LblPassword2.Text
            Else
                ' Reached only when all eight fields are filled, so both proxies are fully
                ' defined.
                Return True
            End If
        End If

        Dim msgText As String

        Select Case GroupNo
            Case 1
                ' The group box caption tells the user which proxy the missing field belongs to.
                msgText = GrpProxy1.Text
            Case 2
                msgText = GrpProxy2.Text
        End Select
        ' The message is the group title, then GroupFieldJoiner, then the field label, then
        ' PleaseEnter().
        msgText = msgText + My.Resources.GroupFieldJoiner
        msgText = msgText + LabelText
        msgText = msgText + UiStrings.PleaseEnter()

        MessageBox.Show(msgText, _
                        Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False

    End Function

End Class
