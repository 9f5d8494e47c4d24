<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgColorSet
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
        Me.components = New System.ComponentModel.Container()
        Me.lblColorBoxTMP = New System.Windows.Forms.Label()
        Me.btn閉じる = New System.Windows.Forms.Button()
        Me.lblSmpUP = New System.Windows.Forms.Label()
        Me.btn色の読込 = New System.Windows.Forms.Button()
        Me.lblSmpDN = New System.Windows.Forms.Label()
        Me.btn下へコピー = New System.Windows.Forms.Button()
        Me.radUP = New System.Windows.Forms.RadioButton()
        Me.radDN = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbt背景の色 = New System.Windows.Forms.RadioButton()
        Me.rbt文字の色 = New System.Windows.Forms.RadioButton()
        Me.mnuPop = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpStr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu00 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu09 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn色の設定 = New System.Windows.Forms.Button()
        Me.btn上へコピー = New System.Windows.Forms.Button()
        Me.btn個別設定 = New System.Windows.Forms.Button()
        Me.pnl個別設定 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.radボタンの色をグループの色に戻す = New System.Windows.Forms.RadioButton()
        Me.radボタンに個別の色を設定 = New System.Windows.Forms.RadioButton()
        Me.lbl個別色読込 = New System.Windows.Forms.Label()
        Me.btn個別読込 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.mnuPop.SuspendLayout()
        Me.pnl個別設定.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblColorBoxTMP
        '
        Me.lblColorBoxTMP.BackColor = System.Drawing.Color.Lime
        Me.lblColorBoxTMP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColorBoxTMP.Location = New System.Drawing.Point(18, 18)
        Me.lblColorBoxTMP.Name = "lblColorBoxTMP"
        Me.lblColorBoxTMP.Size = New System.Drawing.Size(260, 260)
        Me.lblColorBoxTMP.TabIndex = 43
        Me.lblColorBoxTMP.Text = "lblColorBoxTMP"
        Me.lblColorBoxTMP.Visible = False
        '
        'btn閉じる
        '
        Me.btn閉じる.Location = New System.Drawing.Point(508, 190)
        Me.btn閉じる.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(90, 61)
        Me.btn閉じる.TabIndex = 0
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = True
        '
        'lblSmpUP
        '
        Me.lblSmpUP.AutoEllipsis = True
        Me.lblSmpUP.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSmpUP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSmpUP.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSmpUP.Location = New System.Drawing.Point(297, 18)
        Me.lblSmpUP.Name = "lblSmpUP"
        Me.lblSmpUP.Size = New System.Drawing.Size(195, 40)
        Me.lblSmpUP.TabIndex = 49
        Me.lblSmpUP.Text = "ABC あいう 漢字"
        Me.lblSmpUP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn色の読込
        '
        Me.btn色の読込.Location = New System.Drawing.Point(296, 160)
        Me.btn色の読込.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btn色の読込.Name = "btn色の読込"
        Me.btn色の読込.Size = New System.Drawing.Size(88, 30)
        Me.btn色の読込.TabIndex = 6
        Me.btn色の読込.Text = "色の読込"
        Me.btn色の読込.UseVisualStyleBackColor = True
        '
        'lblSmpDN
        '
        Me.lblSmpDN.AutoEllipsis = True
        Me.lblSmpDN.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSmpDN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSmpDN.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSmpDN.Location = New System.Drawing.Point(296, 95)
        Me.lblSmpDN.Name = "lblSmpDN"
        Me.lblSmpDN.Size = New System.Drawing.Size(196, 40)
        Me.lblSmpDN.TabIndex = 50
        Me.lblSmpDN.Text = "ABC あいう 漢字"
        Me.lblSmpDN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn下へコピー
        '
        Me.btn下へコピー.Location = New System.Drawing.Point(461, 23)
        Me.btn下へコピー.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btn下へコピー.Name = "btn下へコピー"
        Me.btn下へコピー.Size = New System.Drawing.Size(26, 30)
        Me.btn下へコピー.TabIndex = 2
        Me.btn下へコピー.Text = "▼"
        Me.btn下へコピー.UseVisualStyleBackColor = True
        '
        'radUP
        '
        Me.radUP.Appearance = System.Windows.Forms.Appearance.Button
        Me.radUP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radUP.Location = New System.Drawing.Point(508, 18)
        Me.radUP.Name = "radUP"
        Me.radUP.Size = New System.Drawing.Size(90, 40)
        Me.radUP.TabIndex = 3
        Me.radUP.TabStop = True
        Me.radUP.Text = "Up 色設定"
        Me.radUP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radUP.UseVisualStyleBackColor = True
        '
        'radDN
        '
        Me.radDN.Appearance = System.Windows.Forms.Appearance.Button
        Me.radDN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDN.Location = New System.Drawing.Point(508, 95)
        Me.radDN.Name = "radDN"
        Me.radDN.Size = New System.Drawing.Size(90, 40)
        Me.radDN.TabIndex = 5
        Me.radDN.TabStop = True
        Me.radDN.Text = "Down色設定"
        Me.radDN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radDN.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbt背景の色)
        Me.Panel1.Controls.Add(Me.rbt文字の色)
        Me.Panel1.Location = New System.Drawing.Point(296, 60)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(196, 32)
        Me.Panel1.TabIndex = 1
        '
        'rbt背景の色
        '
        Me.rbt背景の色.AutoSize = True
        Me.rbt背景の色.Location = New System.Drawing.Point(104, 6)
        Me.rbt背景の色.Name = "rbt背景の色"
        Me.rbt背景の色.Size = New System.Drawing.Size(74, 22)
        Me.rbt背景の色.TabIndex = 1
        Me.rbt背景の色.TabStop = True
        Me.rbt背景の色.Text = "背景の色"
        Me.rbt背景の色.UseVisualStyleBackColor = True
        '
        'rbt文字の色
        '
        Me.rbt文字の色.AutoSize = True
        Me.rbt文字の色.Location = New System.Drawing.Point(12, 6)
        Me.rbt文字の色.Name = "rbt文字の色"
        Me.rbt文字の色.Size = New System.Drawing.Size(74, 22)
        Me.rbt文字の色.TabIndex = 0
        Me.rbt文字の色.TabStop = True
        Me.rbt文字の色.Text = "文字の色"
        Me.rbt文字の色.UseVisualStyleBackColor = True
        '
        'mnuPop
        '
        Me.mnuPop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpStr, Me.mnu00, Me.mnu01, Me.mnu02, Me.mnu03, Me.mnu04, Me.mnu05, Me.mnu06, Me.mnu07, Me.mnu08, Me.mnu09, Me.mnu10})
        Me.mnuPop.Name = "mnuPop"
        Me.mnuPop.Size = New System.Drawing.Size(129, 268)
        '
        'mnuOpStr
        '
        Me.mnuOpStr.Name = "mnuOpStr"
        Me.mnuOpStr.Size = New System.Drawing.Size(291, 22)
        Me.mnuOpStr.Text = "mnuOpStr"
        '
        'mnu00
        '
        Me.mnu00.Name = "mnu00"
        Me.mnu00.Size = New System.Drawing.Size(291, 22)
        Me.mnu00.Text = "mnu00"
        '
        'mnu01
        '
        Me.mnu01.Name = "mnu01"
        Me.mnu01.Size = New System.Drawing.Size(291, 22)
        Me.mnu01.Text = "mnu01"
        '
        'mnu02
        '
        Me.mnu02.Name = "mnu02"
        Me.mnu02.Size = New System.Drawing.Size(291, 22)
        Me.mnu02.Text = "mnu02"
        '
        'mnu03
        '
        Me.mnu03.Name = "mnu03"
        Me.mnu03.Size = New System.Drawing.Size(291, 22)
        Me.mnu03.Text = "mnu03"
        '
        'mnu04
        '
        Me.mnu04.Name = "mnu04"
        Me.mnu04.Size = New System.Drawing.Size(291, 22)
        Me.mnu04.Text = "mnu04"
        '
        'mnu05
        '
        Me.mnu05.Name = "mnu05"
        Me.mnu05.Size = New System.Drawing.Size(291, 22)
        Me.mnu05.Text = "mnu05"
        '
        'mnu06
        '
        Me.mnu06.Name = "mnu06"
        Me.mnu06.Size = New System.Drawing.Size(291, 22)
        Me.mnu06.Text = "mnu06"
        '
        'mnu07
        '
        Me.mnu07.Name = "mnu07"
        Me.mnu07.Size = New System.Drawing.Size(291, 22)
        Me.mnu07.Text = "mnu07"
        '
        'mnu08
        '
        Me.mnu08.Name = "mnu08"
        Me.mnu08.Size = New System.Drawing.Size(291, 22)
        Me.mnu08.Text = "mnu08"
        '
        'mnu09
        '
        Me.mnu09.Name = "mnu09"
        Me.mnu09.Size = New System.Drawing.Size(291, 22)
        Me.mnu09.Text = "mnu09"
        '
        'mnu10
        '
        Me.mnu10.Name = "mnu10"
        Me.mnu10.Size = New System.Drawing.Size(291, 22)
        Me.mnu10.Text = "mnu10"
        '
        'btn色の設定
        '
        Me.btn色の設定.Location = New System.Drawing.Point(404, 160)
        Me.btn色の設定.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btn色の設定.Name = "btn色の設定"
        Me.btn色の設定.Size = New System.Drawing.Size(88, 30)
        Me.btn色の設定.TabIndex = 7
        Me.btn色の設定.Text = "色の設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btn色の設定.UseVisualStyleBackColor = True
        '
        'btn上へコピー
        '
        Me.btn上へコピー.Location = New System.Drawing.Point(460, 100)
        Me.btn上へコピー.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btn上へコピー.Name = "btn上へコピー"
        Me.btn上へコピー.Size = New System.Drawing.Size(26, 30)
        Me.btn上へコピー.TabIndex = 4
        Me.btn上へコピー.Text = "▲"
        Me.btn上へコピー.UseVisualStyleBackColor = True
        '
        'btn個別設定
        '
        Me.btn個別設定.Location = New System.Drawing.Point(296, 248)
        Me.btn個別設定.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btn個別設定.Name = "btn個別設定"
        Me.btn個別設定.Size = New System.Drawing.Size(195, 30)
        Me.btn個別設定.TabIndex = 8
        Me.btn個別設定.Text = "個別に設定する　ON / OFF"
        Me.btn個別設定.UseVisualStyleBackColor = True
        '
        'pnl個別設定
        '
        Me.pnl個別設定.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pnl個別設定.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl個別設定.Controls.Add(Me.Label1)
        Me.pnl個別設定.Controls.Add(Me.radボタンの色をグループの色に戻す)
        Me.pnl個別設定.Controls.Add(Me.radボタンに個別の色を設定)
        Me.pnl個別設定.Location = New System.Drawing.Point(18, 295)
        Me.pnl個別設定.Name = "pnl個別設定"
        Me.pnl個別設定.Size = New System.Drawing.Size(580, 80)
        Me.pnl個別設定.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(24, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(538, 24)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "本体のボタンをクリックして、選択色をそのボタンだけに設定できます。"
        '
        'radボタンの色をグループの色に戻す
        '
        Me.radボタンの色をグループの色に戻す.Appearance = System.Windows.Forms.Appearance.Button
        Me.radボタンの色をグループの色に戻す.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radボタンの色をグループの色に戻す.Location = New System.Drawing.Point(300, 36)
        Me.radボタンの色をグループの色に戻す.Name = "radボタンの色をグループの色に戻す"
        Me.radボタンの色をグループの色に戻す.Size = New System.Drawing.Size(250, 30)
        Me.radボタンの色をグループの色に戻す.TabIndex = 1
        Me.radボタンの色をグループの色に戻す.Text = "ボタンの色をグループの色に戻す"
        Me.radボタンの色をグループの色に戻す.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radボタンの色をグループの色に戻す.UseVisualStyleBackColor = True
        '
        'radボタンに個別の色を設定
        '
        Me.radボタンに個別の色を設定.Appearance = System.Windows.Forms.Appearance.Button
        Me.radボタンに個別の色を設定.Checked = True
        Me.radボタンに個別の色を設定.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radボタンに個別の色を設定.Location = New System.Drawing.Point(27, 36)
        Me.radボタンに個別の色を設定.Name = "radボタンに個別の色を設定"
        Me.radボタンに個別の色を設定.Size = New System.Drawing.Size(250, 30)
        Me.radボタンに個別の色を設定.TabIndex = 0
        Me.radボタンに個別の色を設定.TabStop = True
        Me.radボタンに個別の色を設定.Text = "ボタンに個別の色を設定"
        Me.radボタンに個別の色を設定.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radボタンに個別の色を設定.UseVisualStyleBackColor = True
        '
        'lbl個別色読込
        '
        Me.lbl個別色読込.AutoSize = True
        Me.lbl個別色読込.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl個別色読込.ForeColor = System.Drawing.Color.Red
        Me.lbl個別色読込.Location = New System.Drawing.Point(328, 284)
        Me.lbl個別色読込.Name = "lbl個別色読込"
        Me.lbl個別色読込.Size = New System.Drawing.Size(570, 24)
        Me.lbl個別色読込.TabIndex = 60
        Me.lbl個別色読込.Text = "本体の個別色設定のボタンをクリックして、そのボタンの色を読み込みます。"
        '
        'btn個別読込
        '
        Me.btn個別読込.Location = New System.Drawing.Point(297, 206)
        Me.btn個別読込.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btn個別読込.Name = "btn個別読込"
        Me.btn個別読込.Size = New System.Drawing.Size(195, 30)
        Me.btn個別読込.TabIndex = 61
        Me.btn個別読込.Text = "個別設定の色を読み込む"
        Me.btn個別読込.UseVisualStyleBackColor = True
        '
        'frmDlgColorSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(615, 390)
        Me.Controls.Add(Me.btn個別読込)
        Me.Controls.Add(Me.lbl個別色読込)
        Me.Controls.Add(Me.pnl個別設定)
        Me.Controls.Add(Me.lblColorBoxTMP)
        Me.Controls.Add(Me.btn個別設定)
        Me.Controls.Add(Me.btn上へコピー)
        Me.Controls.Add(Me.btn色の設定)
        Me.Controls.Add(Me.btn下へコピー)
        Me.Controls.Add(Me.radDN)
        Me.Controls.Add(Me.btn色の読込)
        Me.Controls.Add(Me.lblSmpDN)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblSmpUP)
        Me.Controls.Add(Me.btn閉じる)
        Me.Controls.Add(Me.radUP)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDlgColorSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "色の設定"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.mnuPop.ResumeLayout(False)
        Me.pnl個別設定.ResumeLayout(False)
        Me.pnl個別設定.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblColorBoxTMP As Label
    Friend WithEvents btn閉じる As Button
    Friend WithEvents lblSmpUP As Label
    Friend WithEvents btn色の読込 As Button
    Friend WithEvents lblSmpDN As Label
    Friend WithEvents btn下へコピー As Button
    Friend WithEvents radUP As RadioButton
    Friend WithEvents radDN As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents rbt背景の色 As RadioButton
    Friend WithEvents rbt文字の色 As RadioButton
    Friend WithEvents mnuPop As ContextMenuStrip
    Friend WithEvents mnu00 As ToolStripMenuItem
    Friend WithEvents mnu01 As ToolStripMenuItem
    Friend WithEvents mnu02 As ToolStripMenuItem
    Friend WithEvents mnu03 As ToolStripMenuItem
    Friend WithEvents mnu04 As ToolStripMenuItem
    Friend WithEvents mnu05 As ToolStripMenuItem
    Friend WithEvents mnu06 As ToolStripMenuItem
    Friend WithEvents mnu07 As ToolStripMenuItem
    Friend WithEvents mnu08 As ToolStripMenuItem
    Friend WithEvents btn色の設定 As Button
    Friend WithEvents mnu09 As ToolStripMenuItem
    Friend WithEvents mnu10 As ToolStripMenuItem
    Friend WithEvents mnuOpStr As ToolStripMenuItem
    Friend WithEvents btn上へコピー As Button
    Friend WithEvents btn個別設定 As Button
    Friend WithEvents pnl個別設定 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents radボタンの色をグループの色に戻す As RadioButton
    Friend WithEvents radボタンに個別の色を設定 As RadioButton
    Friend WithEvents lbl個別色読込 As Label
    Friend WithEvents btn個別読込 As Button
End Class
