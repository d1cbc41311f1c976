<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProxySettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProxySettingsForm))
        Me.ChkProxyUse = New System.Windows.Forms.CheckBox()
        Me.LblAddress = New System.Windows.Forms.Label()
        Me.LblPort = New System.Windows.Forms.Label()
        Me.TxtAddress = New System.Windows.Forms.TextBox()
        Me.TxtPort = New System.Windows.Forms.TextBox()
        Me.LblUserNAme = New System.Windows.Forms.Label()
        Me.LblPassword = New System.Windows.Forms.Label()
        Me.TxtUserName = New System.Windows.Forms.TextBox()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnEnd = New System.Windows.Forms.Button()
        Me.ChkUserAuth = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'ChkProxyUse
        '
        Me.ChkProxyUse.AutoSize = True
        Me.ChkProxyUse.Location = New System.Drawing.Point(12, 12)
        Me.ChkProxyUse.Name = "ChkProxyUse"
        Me.ChkProxyUse.Size = New System.Drawing.Size(130, 16)
        Me.ChkProxyUse.TabIndex = 0
        Me.ChkProxyUse.Text = "プロキシを使用する"
        Me.ChkProxyUse.UseVisualStyleBackColor = True
        '
        'LblAddress
        '
        Me.LblAddress.AutoSize = True
        Me.LblAddress.Location = New System.Drawing.Point(33, 47)
        Me.LblAddress.Name = "LblAddress"
        Me.LblAddress.Size = New System.Drawing.Size(41, 12)
        Me.LblAddress.TabIndex = 1
        Me.LblAddress.Text = "アドレス"
        '
        'LblPort
        '
        Me.LblPort.AutoSize = True
        Me.LblPort.Location = New System.Drawing.Point(290, 47)
        Me.LblPort.Name = "LblPort"
        Me.LblPort.Size = New System.Drawing.Size(33, 12)
        Me.LblPort.TabIndex = 2
        Me.LblPort.Text = "ＰＯＲＴ"
        '
        'TxtAddress
        '
        Me.TxtAddress.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtAddress.Location = New System.Drawing.Point(80, 44)
        Me.TxtAddress.MaxLength = 50
        Me.TxtAddress.Name = "TxtAddress"
        Me.TxtAddress.Size = New System.Drawing.Size(189, 19)
        Me.TxtAddress.TabIndex = 1
        '
        'TxtPort
        '
        Me.TxtPort.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPort.Location = New System.Drawing.Point(329, 44)
        Me.TxtPort.MaxLength = 10
        Me.TxtPort.Name = "TxtPort"
        Me.TxtPort.Size = New System.Drawing.Size(67, 19)
        Me.TxtPort.TabIndex = 2
        '
        'LblUserNAme
        '
        Me.LblUserNAme.AutoSize = True
        Me.LblUserNAme.Location = New System.Drawing.Point(17, 113)
        Me.LblUserNAme.Name = "LblUserNAme"
        Me.LblUserNAme.Size = New System.Drawing.Size(57, 12)
        Me.LblUserNAme.TabIndex = 3
        Me.LblUserNAme.Text = "ユーザ名"
        '
        'LblPassword
        '
        Me.LblPassword.AutoSize = True
        Me.LblPassword.Location = New System.Drawing.Point(22, 146)
        Me.LblPassword.Name = "LblPassword"
        Me.LblPassword.Size = New System.Drawing.Size(52, 12)
        Me.LblPassword.TabIndex = 4
        Me.LblPassword.Text = "パスワード"
        '
        'TxtUserName
        '
        Me.TxtUserName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtUserName.Location = New System.Drawing.Point(80, 110)
        Me.TxtUserName.MaxLength = 50
        Me.TxtUserName.Name = "TxtUserName"
        Me.TxtUserName.Size = New System.Drawing.Size(141, 19)
        Me.TxtUserName.TabIndex = 4
        '
        'TxtPassword
        '
        Me.TxtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPassword.Location = New System.Drawing.Point(80, 143)
        Me.TxtPassword.MaxLength = 50
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPassword.Size = New System.Drawing.Size(141, 19)
        Me.TxtPassword.TabIndex = 5
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(269, 138)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(61, 28)
        Me.BtnSave.TabIndex = 6
        Me.BtnSave.Text = "保存"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnEnd
        '
        Me.BtnEnd.Location = New System.Drawing.Point(335, 138)
        Me.BtnEnd.Name = "BtnEnd"
        Me.BtnEnd.Size = New System.Drawing.Size(61, 28)
        Me.BtnEnd.TabIndex = 7
        Me.BtnEnd.Text = "閉じる"
        Me.BtnEnd.UseVisualStyleBackColor = True
        '
        'ChkUserAuth
        '
        Me.ChkUserAuth.AutoSize = True
        Me.ChkUserAuth.Location = New System.Drawing.Point(12, 81)
        Me.ChkUserAuth.Name = "ChkUserAuth"
        Me.ChkUserAuth.Size = New System.Drawing.Size(78, 16)
        Me.ChkUserAuth.TabIndex = 3
        Me.ChkUserAuth.Text = "認証を行う"
        Me.ChkUserAuth.UseVisualStyleBackColor = True
        '
        'ProxySettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 181)
        Me.Controls.Add(Me.ChkUserAuth)
        Me.Controls.Add(Me.BtnEnd)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.TxtPassword)
        Me.Controls.Add(Me.TxtUserName)
        Me.Controls.Add(Me.TxtPort)
        Me.Controls.Add(Me.TxtAddress)
        Me.Controls.Add(Me.LblPassword)
        Me.Controls.Add(Me.LblUserNAme)
        Me.Controls.Add(Me.LblPort)
        Me.Controls.Add(Me.LblAddress)
        Me.Controls.Add(Me.ChkProxyUse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmProxyServer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "プロキシサーバの設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChkProxyUse As System.Windows.Forms.CheckBox
    Friend WithEvents LblAddress As System.Windows.Forms.Label
    Friend WithEvents LblPort As System.Windows.Forms.Label
    Friend WithEvents TxtAddress As System.Windows.Forms.TextBox
    Friend WithEvents TxtPort As System.Windows.Forms.TextBox
    Friend WithEvents LblUserNAme As System.Windows.Forms.Label
    Friend WithEvents LblPassword As System.Windows.Forms.Label
    Friend WithEvents TxtUserName As System.Windows.Forms.TextBox
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnEnd As System.Windows.Forms.Button
    Friend WithEvents ChkUserAuth As System.Windows.Forms.CheckBox
End Class
