<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgIMEinputCOL
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rad表面色 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rad文字色 = New System.Windows.Forms.RadioButton()
        Me.lblColorBoxSize = New System.Windows.Forms.Label()
        Me.lblSMP = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'rad表面色
        '
        Me.rad表面色.AutoSize = True
        Me.rad表面色.Checked = True
        Me.rad表面色.Location = New System.Drawing.Point(16, 36)
        Me.rad表面色.Name = "rad表面色"
        Me.rad表面色.Size = New System.Drawing.Size(124, 28)
        Me.rad表面色.TabIndex = 0
        Me.rad表面色.TabStop = True
        Me.rad表面色.Text = "ボタン表面色"
        Me.rad表面色.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(263, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "IME入力専用ダイアログの色を設定"
        '
        'rad文字色
        '
        Me.rad文字色.AutoSize = True
        Me.rad文字色.Location = New System.Drawing.Point(151, 36)
        Me.rad文字色.Name = "rad文字色"
        Me.rad文字色.Size = New System.Drawing.Size(124, 28)
        Me.rad文字色.TabIndex = 2
        Me.rad文字色.Text = "ボタン文字色"
        Me.rad文字色.UseVisualStyleBackColor = True
        '
        'lblColorBoxSize
        '
        Me.lblColorBoxSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColorBoxSize.Location = New System.Drawing.Point(17, 68)
        Me.lblColorBoxSize.Name = "lblColorBoxSize"
        Me.lblColorBoxSize.Size = New System.Drawing.Size(350, 350)
        Me.lblColorBoxSize.TabIndex = 3
        Me.lblColorBoxSize.Text = "lblColorBoxSize"
        '
        'lblSMP
        '
        Me.lblSMP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSMP.Location = New System.Drawing.Point(298, 14)
        Me.lblSMP.Name = "lblSMP"
        Me.lblSMP.Size = New System.Drawing.Size(69, 40)
        Me.lblSMP.TabIndex = 4
        '
        'frmDlgIMEinputCOL
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(384, 435)
        Me.Controls.Add(Me.lblSMP)
        Me.Controls.Add(Me.lblColorBoxSize)
        Me.Controls.Add(Me.rad文字色)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rad表面色)
        Me.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1200, 1000)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 474)
        Me.Name = "frmDlgIMEinputCOL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "IME入力専用ダイアログのボタンの色を設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents rad表面色 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents rad文字色 As System.Windows.Forms.RadioButton
    Friend WithEvents lblColorBoxSize As System.Windows.Forms.Label
    Friend WithEvents lblSMP As System.Windows.Forms.Label
End Class
