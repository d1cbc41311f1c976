Namespace SysaLio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnvironmentTestForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EnvironmentTestForm))
        Me.LblInfo = New System.Windows.Forms.Label()
        Me.BtnAct = New System.Windows.Forms.Button()
        Me.BtnEnd = New System.Windows.Forms.Button()
        Me.TxtCheckResult = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'LblInfo
        '
        Me.LblInfo.AutoSize = True
        Me.LblInfo.Location = New System.Drawing.Point(12, 9)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(321, 36)
        Me.LblInfo.TabIndex = 0
        Me.LblInfo.Text = resources.GetString("LblInfo.Text")
        '
        'BtnAct
        '
        Me.BtnAct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnAct.Location = New System.Drawing.Point(14, 241)
        Me.BtnAct.Name = "BtnAct"
        Me.BtnAct.Size = New System.Drawing.Size(61, 28)
        Me.BtnAct.TabIndex = 1
        Me.BtnAct.Text = "実行"
        Me.BtnAct.UseVisualStyleBackColor = True
        '
        'BtnEnd
        '
        Me.BtnEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnEnd.Location = New System.Drawing.Point(359, 241)
        Me.BtnEnd.Name = "BtnEnd"
        Me.BtnEnd.Size = New System.Drawing.Size(61, 28)
        Me.BtnEnd.TabIndex = 2
        Me.BtnEnd.Text = "終了"
        Me.BtnEnd.UseVisualStyleBackColor = True
        '
        'TxtCheckResult
        '
        Me.TxtCheckResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtCheckResult.Location = New System.Drawing.Point(14, 59)
        Me.TxtCheckResult.Multiline = True
        Me.TxtCheckResult.Name = "TxtCheckResult"
        Me.TxtCheckResult.ReadOnly = True
        Me.TxtCheckResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtCheckResult.Size = New System.Drawing.Size(406, 165)
        Me.TxtCheckResult.TabIndex = 3
        '
        'EnvironmentTestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 282)
        Me.Controls.Add(Me.TxtCheckResult)
        Me.Controls.Add(Me.BtnEnd)
        Me.Controls.Add(Me.BtnAct)
        Me.Controls.Add(Me.LblInfo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(440, 316)
        Me.Name = "EnvironmentTestForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "環境チェック"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblInfo As System.Windows.Forms.Label
    Friend WithEvents BtnAct As System.Windows.Forms.Button
    Friend WithEvents BtnEnd As System.Windows.Forms.Button
    Friend WithEvents TxtCheckResult As System.Windows.Forms.TextBox
End Class
End Namespace
