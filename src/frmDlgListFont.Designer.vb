<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgListFont
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboフォントサイズ = New System.Windows.Forms.ComboBox()
        Me.chk太字 = New System.Windows.Forms.CheckBox()
        Me.lstフォント名 = New System.Windows.Forms.ListBox()
        Me.btn閉じる = New System.Windows.Forms.Button()
        Me.lblSmpUP = New System.Windows.Forms.Label()
        Me.btn設定 = New System.Windows.Forms.Button()
        Me.mnuPop = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuメインテキストに設定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu辞書リストに設定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuユーザーボタンの表示テキストに設定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuすべてのボタン群に設定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu漢字リストに設定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPop.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(251, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 18)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "サイズ"
        Me.Label1.UseMnemonic = False
        '
        'cboフォントサイズ
        '
        Me.cboフォントサイズ.FormattingEnabled = True
        Me.cboフォントサイズ.Items.AddRange(New Object() {"小さい", "すこし小さい", "ふつう", "すこし大きい", "大きい"})
        Me.cboフォントサイズ.Location = New System.Drawing.Point(301, 20)
        Me.cboフォントサイズ.Name = "cboフォントサイズ"
        Me.cboフォントサイズ.Size = New System.Drawing.Size(88, 26)
        Me.cboフォントサイズ.TabIndex = 2
        '
        'chk太字
        '
        Me.chk太字.AutoSize = True
        Me.chk太字.Location = New System.Drawing.Point(301, 55)
        Me.chk太字.Name = "chk太字"
        Me.chk太字.Size = New System.Drawing.Size(51, 22)
        Me.chk太字.TabIndex = 3
        Me.chk太字.Text = "太字"
        Me.chk太字.UseVisualStyleBackColor = True
        '
        'lstフォント名
        '
        Me.lstフォント名.FormattingEnabled = True
        Me.lstフォント名.ItemHeight = 18
        Me.lstフォント名.Location = New System.Drawing.Point(22, 20)
        Me.lstフォント名.Name = "lstフォント名"
        Me.lstフォント名.Size = New System.Drawing.Size(209, 202)
        Me.lstフォント名.TabIndex = 1
        '
        'btn閉じる
        '
        Me.btn閉じる.Location = New System.Drawing.Point(253, 190)
        Me.btn閉じる.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(171, 30)
        Me.btn閉じる.TabIndex = 0
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = True
        '
        'lblSmpUP
        '
        Me.lblSmpUP.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSmpUP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSmpUP.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSmpUP.Location = New System.Drawing.Point(253, 88)
        Me.lblSmpUP.Name = "lblSmpUP"
        Me.lblSmpUP.Size = New System.Drawing.Size(171, 48)
        Me.lblSmpUP.TabIndex = 49
        Me.lblSmpUP.Text = "ABC あいう 漢字"
        Me.lblSmpUP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn設定
        '
        Me.btn設定.Location = New System.Drawing.Point(253, 150)
        Me.btn設定.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btn設定.Name = "btn設定"
        Me.btn設定.Size = New System.Drawing.Size(171, 30)
        Me.btn設定.TabIndex = 4
        Me.btn設定.Text = "フォント設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btn設定.UseVisualStyleBackColor = True
        '
        'mnuPop
        '
        Me.mnuPop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuメインテキストに設定, Me.mnu辞書リストに設定, Me.mnu漢字リストに設定, Me.mnuユーザーボタンの表示テキストに設定, Me.ToolStripSeparator1, Me.mnuすべてのボタン群に設定})
        Me.mnuPop.Name = "ContextMenuStrip1"
        Me.mnuPop.Size = New System.Drawing.Size(275, 120)
        '
        'mnuメインテキストに設定
        '
        Me.mnuメインテキストに設定.Name = "mnuメインテキストに設定"
        Me.mnuメインテキストに設定.Size = New System.Drawing.Size(274, 22)
        Me.mnuメインテキストに設定.Text = "メインテキストに設定"
        '
        'mnu辞書リストに設定
        '
        Me.mnu辞書リストに設定.Name = "mnu辞書リストに設定"
        Me.mnu辞書リストに設定.Size = New System.Drawing.Size(274, 22)
        Me.mnu辞書リストに設定.Text = "辞書リストに設定"
        '
        'mnuユーザーボタンの表示テキストに設定
        '
        Me.mnuユーザーボタンの表示テキストに設定.Name = "mnuユーザーボタンの表示テキストに設定"
        Me.mnuユーザーボタンの表示テキストに設定.Size = New System.Drawing.Size(274, 22)
        Me.mnuユーザーボタンの表示テキストに設定.Text = "ユーザーボタンの表示テキストに設定"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(271, 6)
        '
        'mnuすべてのボタン群に設定
        '
        Me.mnuすべてのボタン群に設定.Name = "mnuすべてのボタン群に設定"
        Me.mnuすべてのボタン群に設定.Size = New System.Drawing.Size(274, 22)
        Me.mnuすべてのボタン群に設定.Text = "すべてのボタン群に設定　( サイズは無効 )"
        '
        'mnu漢字リストに設定
        '
        Me.mnu漢字リストに設定.Name = "mnu漢字リストに設定"
        Me.mnu漢字リストに設定.Size = New System.Drawing.Size(274, 22)
        Me.mnu漢字リストに設定.Text = "漢字リストに設定"
        '
        'frmDlgListFont
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 243)
        Me.Controls.Add(Me.btn閉じる)
        Me.Controls.Add(Me.btn設定)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSmpUP)
        Me.Controls.Add(Me.cboフォントサイズ)
        Me.Controls.Add(Me.lstフォント名)
        Me.Controls.Add(Me.chk太字)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDlgListFont"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "フォントの設定"
        Me.mnuPop.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboフォントサイズ As System.Windows.Forms.ComboBox
    Friend WithEvents chk太字 As System.Windows.Forms.CheckBox
    Friend WithEvents lstフォント名 As System.Windows.Forms.ListBox
    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents lblSmpUP As System.Windows.Forms.Label
    Friend WithEvents btn設定 As System.Windows.Forms.Button
    Friend WithEvents mnuPop As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuメインテキストに設定 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu辞書リストに設定 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuユーザーボタンの表示テキストに設定 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuすべてのボタン群に設定 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu漢字リストに設定 As System.Windows.Forms.ToolStripMenuItem
End Class
