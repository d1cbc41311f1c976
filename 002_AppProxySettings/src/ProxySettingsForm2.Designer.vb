<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProxySettingsForm2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BtnEnd = New System.Windows.Forms.Button
        Me.BtnSave = New System.Windows.Forms.Button
        Me.TxtPassword = New System.Windows.Forms.TextBox
        Me.TxtUserName = New System.Windows.Forms.TextBox
        Me.TxtPort = New System.Windows.Forms.TextBox
        Me.TxtAddress = New System.Windows.Forms.TextBox
        Me.LblPassword = New System.Windows.Forms.Label
        Me.LblUserName = New System.Windows.Forms.Label
        Me.LblPort = New System.Windows.Forms.Label
        Me.LblAddress = New System.Windows.Forms.Label
        Me.ChkProxyUse = New System.Windows.Forms.CheckBox
        Me.GrpProxy1 = New System.Windows.Forms.GroupBox
        Me.GrpProxy2 = New System.Windows.Forms.GroupBox
        Me.TxtPassword2 = New System.Windows.Forms.TextBox
        Me.TxtUserName2 = New System.Windows.Forms.TextBox
        Me.TxtPort2 = New System.Windows.Forms.TextBox
        Me.TxtAddress2 = New System.Windows.Forms.TextBox
        Me.LblPassword2 = New System.Windows.Forms.Label
        Me.LblUserName2 = New System.Windows.Forms.Label
        Me.LblPort2 = New System.Windows.Forms.Label
        Me.LblAddress2 = New System.Windows.Forms.Label
        Me.GrpProxy1.SuspendLayout()
        Me.GrpProxy2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnEnd
        '
        Me.BtnEnd.Location = New System.Drawing.Point(373, 297)
        Me.BtnEnd.Name = "BtnEnd"
        Me.BtnEnd.Size = New System.Drawing.Size(61, 28)
        Me.BtnEnd.TabIndex = 10
        Me.BtnEnd.Text = "閉じる"
        Me.BtnEnd.UseVisualStyleBackColor = True
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(307, 297)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(61, 28)
        Me.BtnSave.TabIndex = 9
        Me.BtnSave.Text = "設定"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'TxtPassword
        '
        Me.TxtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPassword.Location = New System.Drawing.Point(74, 85)
        Me.TxtPassword.MaxLength = 50
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPassword.Size = New System.Drawing.Size(141, 19)
        Me.TxtPassword.TabIndex = 4
        '
        'TxtUserName
        '
        Me.TxtUserName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtUserName.Location = New System.Drawing.Point(74, 52)
        Me.TxtUserName.MaxLength = 50
        Me.TxtUserName.Name = "TxtUserName"
        Me.TxtUserName.Size = New System.Drawing.Size(141, 19)
        Me.TxtUserName.TabIndex = 3
        '
        'TxtPort
        '
        Me.TxtPort.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPort.Location = New System.Drawing.Point(323, 18)
        Me.TxtPort.MaxLength = 10
        Me.TxtPort.Name = "TxtPort"
        Me.TxtPort.Size = New System.Drawing.Size(67, 19)
        Me.TxtPort.TabIndex = 2
        '
        'TxtAddress
        '
        Me.TxtAddress.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtAddress.Location = New System.Drawing.Point(74, 18)
        Me.TxtAddress.MaxLength = 50
        Me.TxtAddress.Name = "TxtAddress"
        Me.TxtAddress.Size = New System.Drawing.Size(189, 19)
        Me.TxtAddress.TabIndex = 1
        '
        'LblPassword
        '
        Me.LblPassword.AutoSize = True
        Me.LblPassword.Location = New System.Drawing.Point(16, 88)
        Me.LblPassword.Name = "LblPassword"
        Me.LblPassword.Size = New System.Drawing.Size(52, 12)
        Me.LblPassword.TabIndex = 15
        Me.LblPassword.Text = "パスワード"
        '
        'LblUserName
        '
        Me.LblUserName.AutoSize = True
        Me.LblUserName.Location = New System.Drawing.Point(11, 55)
        Me.LblUserName.Name = "LblUserName"
        Me.LblUserName.Size = New System.Drawing.Size(57, 12)
        Me.LblUserName.TabIndex = 12
        Me.LblUserName.Text = "ユーザー名"
        '
        'LblPort
        '
        Me.LblPort.AutoSize = True
        Me.LblPort.Location = New System.Drawing.Point(284, 21)
        Me.LblPort.Name = "LblPort"
        Me.LblPort.Size = New System.Drawing.Size(33, 12)
        Me.LblPort.TabIndex = 10
        Me.LblPort.Text = "ポート"
        '
        'LblAddress
        '
        Me.LblAddress.AutoSize = True
        Me.LblAddress.Location = New System.Drawing.Point(27, 21)
        Me.LblAddress.Name = "LblAddress"
        Me.LblAddress.Size = New System.Drawing.Size(41, 12)
        Me.LblAddress.TabIndex = 9
        Me.LblAddress.Text = "アドレス"
        '
        'ChkProxyUse
        '
        Me.ChkProxyUse.AutoSize = True
        Me.ChkProxyUse.Location = New System.Drawing.Point(12, 12)
        Me.ChkProxyUse.Name = "ChkProxyUse"
        Me.ChkProxyUse.Size = New System.Drawing.Size(130, 16)
        Me.ChkProxyUse.TabIndex = 0
        Me.ChkProxyUse.Text = "プロキシサーバーを使用"
        Me.ChkProxyUse.UseVisualStyleBackColor = True
        '
        'GrpProxy1
        '
        Me.GrpProxy1.Controls.Add(Me.TxtPassword)
        Me.GrpProxy1.Controls.Add(Me.TxtUserName)
        Me.GrpProxy1.Controls.Add(Me.TxtPort)
        Me.GrpProxy1.Controls.Add(Me.TxtAddress)
        Me.GrpProxy1.Controls.Add(Me.LblPassword)
        Me.GrpProxy1.Controls.Add(Me.LblUserName)
        Me.GrpProxy1.Controls.Add(Me.LblPort)
        Me.GrpProxy1.Controls.Add(Me.LblAddress)
        Me.GrpProxy1.Location = New System.Drawing.Point(14, 38)
        Me.GrpProxy1.Name = "GrpProxy1"
        Me.GrpProxy1.Size = New System.Drawing.Size(422, 122)
        Me.GrpProxy1.TabIndex = 1
        Me.GrpProxy1.TabStop = False
        Me.GrpProxy1.Text = "HTTP"
        '
        'GrpProxy2
        '
        Me.GrpProxy2.Controls.Add(Me.TxtPassword2)
        Me.GrpProxy2.Controls.Add(Me.TxtUserName2)
        Me.GrpProxy2.Controls.Add(Me.TxtPort2)
        Me.GrpProxy2.Controls.Add(Me.TxtAddress2)
        Me.GrpProxy2.Controls.Add(Me.LblPassword2)
        Me.GrpProxy2.Controls.Add(Me.LblUserName2)
        Me.GrpProxy2.Controls.Add(Me.LblPort2)
        Me.GrpProxy2.Controls.Add(Me.LblAddress2)
        Me.GrpProxy2.Location = New System.Drawing.Point(12, 166)
        Me.GrpProxy2.Name = "GrpProxy2"
        Me.GrpProxy2.Size = New System.Drawing.Size(422, 122)
        Me.GrpProxy2.TabIndex = 5
        Me.GrpProxy2.TabStop = False
        Me.GrpProxy2.Text = "HTTPS"
        '
        'TxtPassword2
        '
        Me.TxtPassword2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPassword2.Location = New System.Drawing.Point(74, 85)
        Me.TxtPassword2.MaxLength = 50
        Me.TxtPassword2.Name = "TxtPassword2"
        Me.TxtPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPassword2.Size = New System.Drawing.Size(141, 19)
        Me.TxtPassword2.TabIndex = 8
        '
        'TxtUserName2
        '
        Me.TxtUserName2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtUserName2.Location = New System.Drawing.Point(74, 52)
        Me.TxtUserName2.MaxLength = 50
        Me.TxtUserName2.Name = "TxtUserName2"
        Me.TxtUserName2.Size = New System.Drawing.Size(141, 19)
        Me.TxtUserName2.TabIndex = 7
        '
        'TxtPort2
        '
        Me.TxtPort2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPort2.Location = New System.Drawing.Point(323, 18)
        Me.TxtPort2.MaxLength = 10
        Me.TxtPort2.Name = "TxtPort2"
        Me.TxtPort2.Size = New System.Drawing.Size(67, 19)
        Me.TxtPort2.TabIndex = 6
        '
        'TxtAddress2
        '
        Me.TxtAddress2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtAddress2.Location = New System.Drawing.Point(74, 18)
        Me.TxtAddress2.MaxLength = 50
        Me.TxtAddress2.Name = "TxtAddress2"
        Me.TxtAddress2.Size = New System.Drawing.Size(189, 19)
        Me.TxtAddress2.TabIndex = 5
        '
        'LblPassword2
        '
        Me.LblPassword2.AutoSize = True
        Me.LblPassword2.Location = New System.Drawing.Point(16, 88)
        Me.LblPassword2.Name = "LblPassword2"
        Me.LblPassword2.Size = New System.Drawing.Size(52, 12)
        Me.LblPassword2.TabIndex = 15
        Me.LblPassword2.Text = "パスワード"
        '
        'LblUserName2
        '
        Me.LblUserName2.AutoSize = True
        Me.LblUserName2.Location = New System.Drawing.Point(11, 55)
        Me.LblUserName2.Name = "LblUserName2"
        Me.LblUserName2.Size = New System.Drawing.Size(57, 12)
        Me.LblUserName2.TabIndex = 12
        Me.LblUserName2.Text = "ユーザー名"
        '
        'LblPort2
        '
        Me.LblPort2.AutoSize = True
        Me.LblPort2.Location = New System.Drawing.Point(284, 21)
        Me.LblPort2.Name = "LblPort2"
        Me.LblPort2.Size = New System.Drawing.Size(33, 12)
        Me.LblPort2.TabIndex = 10
        Me.LblPort2.Text = "ポート"
        '
        'LblAddress2
        '
        Me.LblAddress2.AutoSize = True
        Me.LblAddress2.Location = New System.Drawing.Point(27, 21)
        Me.LblAddress2.Name = "LblAddress2"
        Me.LblAddress2.Size = New System.Drawing.Size(41, 12)
        Me.LblAddress2.TabIndex = 9
        Me.LblAddress2.Text = "アドレス"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 334)
        Me.Controls.Add(Me.GrpProxy2)
        Me.Controls.Add(Me.GrpProxy1)
        Me.Controls.Add(Me.BtnEnd)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.ChkProxyUse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "プロキシサーバ設定"
        Me.GrpProxy1.ResumeLayout(False)
        Me.GrpProxy1.PerformLayout()
        Me.GrpProxy2.ResumeLayout(False)
        Me.GrpProxy2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnEnd As System.Windows.Forms.Button
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents TxtUserName As System.Windows.Forms.TextBox
    Friend WithEvents TxtPort As System.Windows.Forms.TextBox
    Friend WithEvents TxtAddress As System.Windows.Forms.TextBox
    Friend WithEvents LblPassword As System.Windows.Forms.Label
    Friend WithEvents LblUserName As System.Windows.Forms.Label
    Friend WithEvents LblPort As System.Windows.Forms.Label
    Friend WithEvents LblAddress As System.Windows.Forms.Label
    Friend WithEvents ChkProxyUse As System.Windows.Forms.CheckBox
    Friend WithEvents GrpProxy1 As System.Windows.Forms.GroupBox
    Friend WithEvents GrpProxy2 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtUserName2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtPort2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents LblPassword2 As System.Windows.Forms.Label
    Friend WithEvents LblUserName2 As System.Windows.Forms.Label
    Friend WithEvents LblPort2 As System.Windows.Forms.Label
    Friend WithEvents LblAddress2 As System.Windows.Forms.Label
End Class
