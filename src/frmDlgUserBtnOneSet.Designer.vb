<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgUserBtnOneSet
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
        Me.radボタンから読み込み = New System.Windows.Forms.RadioButton()
        Me.radボタンに書き込み = New System.Windows.Forms.RadioButton()
        Me.rad読み書きしない = New System.Windows.Forms.RadioButton()
        Me.lbl現在のセル = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn閉じる = New System.Windows.Forms.Button()
        Me.UserTextBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'radボタンから読み込み
        '
        Me.radボタンから読み込み.AutoSize = True
        Me.radボタンから読み込み.Checked = True
        Me.radボタンから読み込み.Location = New System.Drawing.Point(15, 12)
        Me.radボタンから読み込み.Name = "radボタンから読み込み"
        Me.radボタンから読み込み.Size = New System.Drawing.Size(135, 22)
        Me.radボタンから読み込み.TabIndex = 1
        Me.radボタンから読み込み.TabStop = True
        Me.radボタンから読み込み.Text = "ボタンから読み込み"
        Me.radボタンから読み込み.UseVisualStyleBackColor = True
        '
        'radボタンに書き込み
        '
        Me.radボタンに書き込み.AutoSize = True
        Me.radボタンに書き込み.Location = New System.Drawing.Point(15, 38)
        Me.radボタンに書き込み.Name = "radボタンに書き込み"
        Me.radボタンに書き込み.Size = New System.Drawing.Size(123, 22)
        Me.radボタンに書き込み.TabIndex = 2
        Me.radボタンに書き込み.Text = "ボタンに書き込み"
        Me.radボタンに書き込み.UseVisualStyleBackColor = True
        '
        'rad読み書きしない
        '
        Me.rad読み書きしない.AutoSize = True
        Me.rad読み書きしない.Location = New System.Drawing.Point(15, 64)
        Me.rad読み書きしない.Name = "rad読み書きしない"
        Me.rad読み書きしない.Size = New System.Drawing.Size(111, 22)
        Me.rad読み書きしない.TabIndex = 3
        Me.rad読み書きしない.Text = "読み書きしない"
        Me.rad読み書きしない.UseVisualStyleBackColor = True
        '
        'lbl現在のセル
        '
        Me.lbl現在のセル.AutoSize = True
        Me.lbl現在のセル.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl現在のセル.Location = New System.Drawing.Point(185, 14)
        Me.lbl現在のセル.Name = "lbl現在のセル"
        Me.lbl現在のセル.Size = New System.Drawing.Size(35, 20)
        Me.lbl現在のセル.TabIndex = 5
        Me.lbl現在のセル.Text = "セル"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(185, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 46)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "ユーザーボタンをクリックすると、選んだ向きに、ボタンの文字を読み込み、あるいは書き込みます。"
        '
        'btn閉じる
        '
        Me.btn閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn閉じる.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn閉じる.Location = New System.Drawing.Point(495, 10)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(100, 30)
        Me.btn閉じる.TabIndex = 4
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = True
        '
        'UserTextBox
        '
        Me.UserTextBox.AcceptsReturn = True
        Me.UserTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserTextBox.Font = New System.Drawing.Font("メイリオ", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UserTextBox.Location = New System.Drawing.Point(15, 95)
        Me.UserTextBox.Multiline = True
        Me.UserTextBox.Name = "UserTextBox"
        Me.UserTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.UserTextBox.Size = New System.Drawing.Size(580, 220)
        Me.UserTextBox.TabIndex = 0
        '
        'frmDlgUserBtnOneSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 330)
        Me.Controls.Add(Me.UserTextBox)
        Me.Controls.Add(Me.btn閉じる)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl現在のセル)
        Me.Controls.Add(Me.rad読み書きしない)
        Me.Controls.Add(Me.radボタンに書き込み)
        Me.Controls.Add(Me.radボタンから読み込み)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(480, 240)
        Me.Name = "frmDlgUserBtnOneSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ユーザーボタン文字の設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents radボタンから読み込み As System.Windows.Forms.RadioButton
    Friend WithEvents radボタンに書き込み As System.Windows.Forms.RadioButton
    Friend WithEvents rad読み書きしない As System.Windows.Forms.RadioButton
    Friend WithEvents lbl現在のセル As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents UserTextBox As System.Windows.Forms.TextBox
End Class
