<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgBtnsPosSet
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
        Me.btnCAN = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PCT = New System.Windows.Forms.PictureBox()
        Me.pctDrag = New System.Windows.Forms.PictureBox()
        Me.lbl移動対象 = New System.Windows.Forms.Label()
        Me.lbl移動先 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl移動先HED = New System.Windows.Forms.Label()
        Me.lblカバー = New System.Windows.Forms.Label()
        CType(Me.PCT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctDrag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCAN
        '
        Me.btnCAN.BackColor = System.Drawing.SystemColors.Control
        Me.btnCAN.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCAN.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCAN.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCAN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCAN.Location = New System.Drawing.Point(15, 12)
        Me.btnCAN.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCAN.Name = "btnCAN"
        Me.btnCAN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCAN.Size = New System.Drawing.Size(107, 30)
        Me.btnCAN.TabIndex = 1
        Me.btnCAN.Text = "キャンセル"
        Me.btnCAN.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(137, 12)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(110, 30)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "変更を適用"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(268, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(451, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "ボタンをドラッグして、同一グループ内の別の位置に、ドロップできます。"
        '
        'PCT
        '
        Me.PCT.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PCT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PCT.Location = New System.Drawing.Point(15, 85)
        Me.PCT.Name = "PCT"
        Me.PCT.Size = New System.Drawing.Size(1118, 571)
        Me.PCT.TabIndex = 6
        Me.PCT.TabStop = False
        '
        'pctDrag
        '
        Me.pctDrag.BackColor = System.Drawing.Color.Red
        Me.pctDrag.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.pctDrag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pctDrag.Location = New System.Drawing.Point(302, 112)
        Me.pctDrag.Name = "pctDrag"
        Me.pctDrag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pctDrag.Size = New System.Drawing.Size(40, 40)
        Me.pctDrag.TabIndex = 20
        Me.pctDrag.TabStop = False
        Me.pctDrag.Visible = False
        '
        'lbl移動対象
        '
        Me.lbl移動対象.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl移動対象.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl移動対象.Location = New System.Drawing.Point(105, 50)
        Me.lbl移動対象.Name = "lbl移動対象"
        Me.lbl移動対象.Size = New System.Drawing.Size(472, 28)
        Me.lbl移動対象.TabIndex = 27
        Me.lbl移動対象.Text = "移動する、ユーザーボタンの出力テキストを表示します。"
        Me.lbl移動対象.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl移動対象.UseMnemonic = False
        '
        'lbl移動先
        '
        Me.lbl移動先.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl移動先.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl移動先.Location = New System.Drawing.Point(650, 50)
        Me.lbl移動先.Name = "lbl移動先"
        Me.lbl移動先.Size = New System.Drawing.Size(470, 28)
        Me.lbl移動先.TabIndex = 28
        Me.lbl移動先.Text = "移動先の、ユーザーボタンの出力テキストを表示します。"
        Me.lbl移動先.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl移動先.UseMnemonic = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 54)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 20)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "移動する対象"
        '
        'lbl移動先HED
        '
        Me.lbl移動先HED.AutoSize = True
        Me.lbl移動先HED.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl移動先HED.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl移動先HED.Location = New System.Drawing.Point(595, 54)
        Me.lbl移動先HED.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl移動先HED.Name = "lbl移動先HED"
        Me.lbl移動先HED.Size = New System.Drawing.Size(48, 20)
        Me.lbl移動先HED.TabIndex = 30
        Me.lbl移動先HED.Text = "移動先"
        '
        'lblカバー
        '
        Me.lblカバー.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblカバー.Location = New System.Drawing.Point(528, 112)
        Me.lblカバー.Name = "lblカバー"
        Me.lblカバー.Size = New System.Drawing.Size(203, 517)
        Me.lblカバー.TabIndex = 31
        '
        'frmDlgBtnsPosSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1153, 744)
        Me.Controls.Add(Me.lblカバー)
        Me.Controls.Add(Me.lbl移動先HED)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbl移動先)
        Me.Controls.Add(Me.lbl移動対象)
        Me.Controls.Add(Me.pctDrag)
        Me.Controls.Add(Me.PCT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCAN)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDlgBtnsPosSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ボタンの位置を変更"
        CType(Me.PCT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctDrag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents btnCAN As Button
    Public WithEvents btnOK As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents PCT As PictureBox
    Public WithEvents pctDrag As PictureBox
    Friend WithEvents lbl移動対象 As Label
    Friend WithEvents lbl移動先 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lbl移動先HED As Label
    Friend WithEvents lblカバー As Label
End Class
