<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgJishoEdit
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
        Me.mJiList = New System.Windows.Forms.ListBox()
        Me.btnキャンセル = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn適用 = New System.Windows.Forms.Button()
        Me.mJiEditText = New System.Windows.Forms.TextBox()
        Me.mJiEditBtnADD = New System.Windows.Forms.Button()
        Me.mJiEditBtnDEL = New System.Windows.Forms.Button()
        Me.mJiEditBtnCAN = New System.Windows.Forms.Button()
        Me.aaoKeyLbl = New System.Windows.Forms.Label()
        Me.aaoJiListBK = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'mJiList
        '
        Me.mJiList.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.mJiList.ColumnWidth = 50
        Me.mJiList.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mJiList.FormattingEnabled = True
        Me.mJiList.HorizontalScrollbar = True
        Me.mJiList.IntegralHeight = False
        Me.mJiList.ItemHeight = 20
        Me.mJiList.Items.AddRange(New Object() {"辞書リスト"})
        Me.mJiList.Location = New System.Drawing.Point(16, 54)
        Me.mJiList.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.mJiList.MultiColumn = True
        Me.mJiList.Name = "mJiList"
        Me.mJiList.ScrollAlwaysVisible = True
        Me.mJiList.Size = New System.Drawing.Size(501, 206)
        Me.mJiList.TabIndex = 1
        '
        'btnキャンセル
        '
        Me.btnキャンセル.BackColor = System.Drawing.SystemColors.Control
        Me.btnキャンセル.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnキャンセル.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnキャンセル.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnキャンセル.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnキャンセル.Location = New System.Drawing.Point(231, 12)
        Me.btnキャンセル.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnキャンセル.Name = "btnキャンセル"
        Me.btnキャンセル.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnキャンセル.Size = New System.Drawing.Size(75, 30)
        Me.btnキャンセル.TabIndex = 0
        Me.btnキャンセル.Text = "取消"
        Me.btnキャンセル.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(320, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 40)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "リストをクリックして、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "編集テキストを表示できます。"
        '
        'btn適用
        '
        Me.btn適用.BackColor = System.Drawing.SystemColors.Control
        Me.btn適用.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn適用.Enabled = False
        Me.btn適用.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn適用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn適用.Location = New System.Drawing.Point(148, 12)
        Me.btn適用.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn適用.Name = "btn適用"
        Me.btn適用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn適用.Size = New System.Drawing.Size(75, 30)
        Me.btn適用.TabIndex = 6
        Me.btn適用.Text = "適用"
        Me.btn適用.UseVisualStyleBackColor = False
        '
        'mJiEditText
        '
        Me.mJiEditText.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mJiEditText.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.mJiEditText.Location = New System.Drawing.Point(167, 94)
        Me.mJiEditText.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.mJiEditText.MaxLength = 100
        Me.mJiEditText.Name = "mJiEditText"
        Me.mJiEditText.Size = New System.Drawing.Size(185, 27)
        Me.mJiEditText.TabIndex = 2
        Me.mJiEditText.Visible = False
        Me.mJiEditText.WordWrap = False
        '
        'mJiEditBtnADD
        '
        Me.mJiEditBtnADD.AutoEllipsis = True
        Me.mJiEditBtnADD.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mJiEditBtnADD.Location = New System.Drawing.Point(167, 129)
        Me.mJiEditBtnADD.Name = "mJiEditBtnADD"
        Me.mJiEditBtnADD.Size = New System.Drawing.Size(59, 26)
        Me.mJiEditBtnADD.TabIndex = 3
        Me.mJiEditBtnADD.Text = "追加"
        Me.mJiEditBtnADD.UseVisualStyleBackColor = True
        Me.mJiEditBtnADD.Visible = False
        '
        'mJiEditBtnDEL
        '
        Me.mJiEditBtnDEL.AutoEllipsis = True
        Me.mJiEditBtnDEL.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mJiEditBtnDEL.Location = New System.Drawing.Point(232, 129)
        Me.mJiEditBtnDEL.Name = "mJiEditBtnDEL"
        Me.mJiEditBtnDEL.Size = New System.Drawing.Size(59, 26)
        Me.mJiEditBtnDEL.TabIndex = 4
        Me.mJiEditBtnDEL.Text = "削除"
        Me.mJiEditBtnDEL.UseVisualStyleBackColor = True
        Me.mJiEditBtnDEL.Visible = False
        '
        'mJiEditBtnCAN
        '
        Me.mJiEditBtnCAN.AutoEllipsis = True
        Me.mJiEditBtnCAN.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mJiEditBtnCAN.Location = New System.Drawing.Point(298, 129)
        Me.mJiEditBtnCAN.Name = "mJiEditBtnCAN"
        Me.mJiEditBtnCAN.Size = New System.Drawing.Size(59, 26)
        Me.mJiEditBtnCAN.TabIndex = 5
        Me.mJiEditBtnCAN.Text = "取消"
        Me.mJiEditBtnCAN.UseVisualStyleBackColor = True
        Me.mJiEditBtnCAN.Visible = False
        '
        'aaoKeyLbl
        '
        Me.aaoKeyLbl.AutoEllipsis = True
        Me.aaoKeyLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.aaoKeyLbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.aaoKeyLbl.Location = New System.Drawing.Point(16, 14)
        Me.aaoKeyLbl.Name = "aaoKeyLbl"
        Me.aaoKeyLbl.Size = New System.Drawing.Size(123, 27)
        Me.aaoKeyLbl.TabIndex = 7
        Me.aaoKeyLbl.Text = "Key"
        Me.aaoKeyLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'aaoJiListBK
        '
        Me.aaoJiListBK.BackColor = System.Drawing.Color.Yellow
        Me.aaoJiListBK.ColumnWidth = 50
        Me.aaoJiListBK.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.aaoJiListBK.FormattingEnabled = True
        Me.aaoJiListBK.HorizontalScrollbar = True
        Me.aaoJiListBK.IntegralHeight = False
        Me.aaoJiListBK.ItemHeight = 20
        Me.aaoJiListBK.Items.AddRange(New Object() {"辞書リスト"})
        Me.aaoJiListBK.Location = New System.Drawing.Point(45, 163)
        Me.aaoJiListBK.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.aaoJiListBK.MultiColumn = True
        Me.aaoJiListBK.Name = "aaoJiListBK"
        Me.aaoJiListBK.ScrollAlwaysVisible = True
        Me.aaoJiListBK.Size = New System.Drawing.Size(181, 107)
        Me.aaoJiListBK.TabIndex = 9
        '
        'frmDlgJishoEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 276)
        Me.Controls.Add(Me.aaoJiListBK)
        Me.Controls.Add(Me.aaoKeyLbl)
        Me.Controls.Add(Me.mJiEditBtnCAN)
        Me.Controls.Add(Me.mJiEditBtnDEL)
        Me.Controls.Add(Me.mJiEditBtnADD)
        Me.Controls.Add(Me.mJiEditText)
        Me.Controls.Add(Me.btn適用)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnキャンセル)
        Me.Controls.Add(Me.mJiList)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(2000, 1000)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "frmDlgJishoEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "辞書の編集"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mJiList As System.Windows.Forms.ListBox
    Public WithEvents btnキャンセル As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents btn適用 As System.Windows.Forms.Button
    Friend WithEvents mJiEditText As System.Windows.Forms.TextBox
    Friend WithEvents mJiEditBtnADD As System.Windows.Forms.Button
    Friend WithEvents mJiEditBtnDEL As System.Windows.Forms.Button
    Friend WithEvents mJiEditBtnCAN As System.Windows.Forms.Button
    Friend WithEvents aaoKeyLbl As System.Windows.Forms.Label
    Friend WithEvents aaoJiListBK As System.Windows.Forms.ListBox
End Class
