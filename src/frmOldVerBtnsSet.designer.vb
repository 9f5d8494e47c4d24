<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOldVerBtnsSet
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
        Me.btn実行 = New System.Windows.Forms.Button()
        Me.btn閉じる = New System.Windows.Forms.Button()
        Me.lblメッセージ = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnすべて解除 = New System.Windows.Forms.Button()
        Me.btnすべて選択 = New System.Windows.Forms.Button()
        Me.chk12 = New System.Windows.Forms.CheckBox()
        Me.chk11 = New System.Windows.Forms.CheckBox()
        Me.chk10 = New System.Windows.Forms.CheckBox()
        Me.chk8 = New System.Windows.Forms.CheckBox()
        Me.chk6 = New System.Windows.Forms.CheckBox()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.chk9 = New System.Windows.Forms.CheckBox()
        Me.chk7 = New System.Windows.Forms.CheckBox()
        Me.chk5 = New System.Windows.Forms.CheckBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.lblTopMsg = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn実行
        '
        Me.btn実行.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn実行.Location = New System.Drawing.Point(460, 241)
        Me.btn実行.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btn実行.Name = "btn実行"
        Me.btn実行.Size = New System.Drawing.Size(140, 40)
        Me.btn実行.TabIndex = 1
        Me.btn実行.Text = "再設定を実行  (&R)"
        Me.btn実行.UseVisualStyleBackColor = True
        '
        'btn閉じる
        '
        Me.btn閉じる.BackColor = System.Drawing.SystemColors.Control
        Me.btn閉じる.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn閉じる.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn閉じる.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn閉じる.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn閉じる.Location = New System.Drawing.Point(460, 365)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn閉じる.Size = New System.Drawing.Size(140, 40)
        Me.btn閉じる.TabIndex = 0
        Me.btn閉じる.Text = "閉 じ る  (&C)"
        Me.btn閉じる.UseVisualStyleBackColor = False
        '
        'lblメッセージ
        '
        Me.lblメッセージ.BackColor = System.Drawing.SystemColors.Control
        Me.lblメッセージ.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblメッセージ.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblメッセージ.ForeColor = System.Drawing.Color.Green
        Me.lblメッセージ.Location = New System.Drawing.Point(24, 57)
        Me.lblメッセージ.Name = "lblメッセージ"
        Me.lblメッセージ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblメッセージ.Size = New System.Drawing.Size(576, 142)
        Me.lblメッセージ.TabIndex = 3
        Me.lblメッセージ.Text = "過去に保存された　Patapata.AppIni　あるいは、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Patapata.AppIni__[BackUp]yyyy-dd-mm_hh-mm-ss__.AppIni　を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "メモ帳などで開いて、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "そのテキスト内" & _
    "容を、すべて選択して、コピーします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "そのあとで、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[ 再設定を実行 ]　ボタンをクリッ" & _
    "クしてください。"
        Me.lblメッセージ.UseMnemonic = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnすべて解除)
        Me.GroupBox1.Controls.Add(Me.btnすべて選択)
        Me.GroupBox1.Controls.Add(Me.chk12)
        Me.GroupBox1.Controls.Add(Me.chk11)
        Me.GroupBox1.Controls.Add(Me.chk10)
        Me.GroupBox1.Controls.Add(Me.chk8)
        Me.GroupBox1.Controls.Add(Me.chk6)
        Me.GroupBox1.Controls.Add(Me.chk4)
        Me.GroupBox1.Controls.Add(Me.chk9)
        Me.GroupBox1.Controls.Add(Me.chk7)
        Me.GroupBox1.Controls.Add(Me.chk5)
        Me.GroupBox1.Controls.Add(Me.chk3)
        Me.GroupBox1.Controls.Add(Me.chk2)
        Me.GroupBox1.Controls.Add(Me.chk1)
        Me.GroupBox1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(28, 206)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(406, 240)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "古い設定ファイルから、再設定する内容を、選択指定"
        '
        'btnすべて解除
        '
        Me.btnすべて解除.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnすべて解除.Location = New System.Drawing.Point(158, 192)
        Me.btnすべて解除.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btnすべて解除.Name = "btnすべて解除"
        Me.btnすべて解除.Size = New System.Drawing.Size(122, 32)
        Me.btnすべて解除.TabIndex = 13
        Me.btnすべて解除.Text = "すべて解除  (&U)"
        Me.btnすべて解除.UseVisualStyleBackColor = True
        '
        'btnすべて選択
        '
        Me.btnすべて選択.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnすべて選択.Location = New System.Drawing.Point(28, 192)
        Me.btnすべて選択.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btnすべて選択.Name = "btnすべて選択"
        Me.btnすべて選択.Size = New System.Drawing.Size(122, 32)
        Me.btnすべて選択.TabIndex = 12
        Me.btnすべて選択.Text = "すべて選択  (&S)"
        Me.btnすべて選択.UseVisualStyleBackColor = True
        '
        'chk12
        '
        Me.chk12.AutoSize = True
        Me.chk12.Location = New System.Drawing.Point(234, 159)
        Me.chk12.Name = "chk12"
        Me.chk12.Size = New System.Drawing.Size(66, 24)
        Me.chk12.TabIndex = 11
        Me.chk12.Text = "chk12"
        Me.chk12.UseVisualStyleBackColor = True
        '
        'chk11
        '
        Me.chk11.AutoSize = True
        Me.chk11.Location = New System.Drawing.Point(28, 159)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(66, 24)
        Me.chk11.TabIndex = 5
        Me.chk11.Text = "chk11"
        Me.chk11.UseVisualStyleBackColor = True
        '
        'chk10
        '
        Me.chk10.AutoSize = True
        Me.chk10.Location = New System.Drawing.Point(234, 132)
        Me.chk10.Name = "chk10"
        Me.chk10.Size = New System.Drawing.Size(66, 24)
        Me.chk10.TabIndex = 10
        Me.chk10.Text = "chk10"
        Me.chk10.UseVisualStyleBackColor = True
        '
        'chk8
        '
        Me.chk8.AutoSize = True
        Me.chk8.Location = New System.Drawing.Point(234, 105)
        Me.chk8.Name = "chk8"
        Me.chk8.Size = New System.Drawing.Size(58, 24)
        Me.chk8.TabIndex = 9
        Me.chk8.Text = "chk8"
        Me.chk8.UseVisualStyleBackColor = True
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Location = New System.Drawing.Point(234, 78)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(58, 24)
        Me.chk6.TabIndex = 8
        Me.chk6.Text = "chk6"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Location = New System.Drawing.Point(234, 51)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(58, 24)
        Me.chk4.TabIndex = 7
        Me.chk4.Text = "chk4"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk9
        '
        Me.chk9.AutoSize = True
        Me.chk9.Location = New System.Drawing.Point(28, 132)
        Me.chk9.Name = "chk9"
        Me.chk9.Size = New System.Drawing.Size(58, 24)
        Me.chk9.TabIndex = 4
        Me.chk9.Text = "chk9"
        Me.chk9.UseVisualStyleBackColor = True
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.Location = New System.Drawing.Point(28, 105)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(58, 24)
        Me.chk7.TabIndex = 3
        Me.chk7.Text = "chk7"
        Me.chk7.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Location = New System.Drawing.Point(28, 78)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(58, 24)
        Me.chk5.TabIndex = 2
        Me.chk5.Text = "chk5"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(28, 51)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(58, 24)
        Me.chk3.TabIndex = 1
        Me.chk3.Text = "chk3"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(234, 24)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(58, 24)
        Me.chk2.TabIndex = 6
        Me.chk2.Text = "chk2"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(28, 24)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(58, 24)
        Me.chk1.TabIndex = 0
        Me.chk1.Text = "chk1"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'lblTopMsg
        '
        Me.lblTopMsg.AutoSize = True
        Me.lblTopMsg.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTopMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTopMsg.Location = New System.Drawing.Point(24, 21)
        Me.lblTopMsg.Name = "lblTopMsg"
        Me.lblTopMsg.Size = New System.Drawing.Size(554, 24)
        Me.lblTopMsg.TabIndex = 4
        Me.lblTopMsg.Text = "過去の設定ファイルを使用して、ボタン群のテキストと色を再設定します。"
        '
        'frmOldVerBtnsSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(626, 465)
        Me.Controls.Add(Me.lblTopMsg)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblメッセージ)
        Me.Controls.Add(Me.btn閉じる)
        Me.Controls.Add(Me.btn実行)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOldVerBtnsSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "古い INI ファイルで選択ボタン群を再設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn実行 As System.Windows.Forms.Button
    Public WithEvents btn閉じる As System.Windows.Forms.Button
    Public WithEvents lblメッセージ As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk9 As System.Windows.Forms.CheckBox
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk10 As System.Windows.Forms.CheckBox
    Friend WithEvents chk8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk12 As System.Windows.Forms.CheckBox
    Friend WithEvents chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents btnすべて解除 As System.Windows.Forms.Button
    Friend WithEvents btnすべて選択 As System.Windows.Forms.Button
    Friend WithEvents lblTopMsg As System.Windows.Forms.Label
End Class
