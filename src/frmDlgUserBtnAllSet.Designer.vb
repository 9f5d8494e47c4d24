<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgUserBtnAllSet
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
        Me.btn閉じる = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvボタン文字 = New System.Windows.Forms.DataGridView()
        CType(Me.dgvボタン文字, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn閉じる
        '
        Me.btn閉じる.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn閉じる.Location = New System.Drawing.Point(15, 10)
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(100, 30)
        Me.btn閉じる.TabIndex = 1
        Me.btn閉じる.Text = "閉じる"
        Me.btn閉じる.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(130, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(560, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "セルを編集すると、同じ位置のユーザーボタンの文字が変わります。改行は半角の ~ で書きます。"
        Me.Label1.UseMnemonic = False
        '
        'dgvボタン文字
        '
        Me.dgvボタン文字.AllowUserToAddRows = False
        Me.dgvボタン文字.AllowUserToDeleteRows = False
        Me.dgvボタン文字.AllowUserToResizeRows = False
        Me.dgvボタン文字.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvボタン文字.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvボタン文字.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvボタン文字.Location = New System.Drawing.Point(15, 50)
        Me.dgvボタン文字.MultiSelect = False
        Me.dgvボタン文字.Name = "dgvボタン文字"
        Me.dgvボタン文字.RowHeadersWidth = 50
        Me.dgvボタン文字.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvボタン文字.Size = New System.Drawing.Size(870, 520)
        Me.dgvボタン文字.TabIndex = 0
        '
        'frmDlgUserBtnAllSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 585)
        Me.Controls.Add(Me.dgvボタン文字)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn閉じる)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "frmDlgUserBtnAllSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ユーザーボタン文字をまとめて設定"
        CType(Me.dgvボタン文字, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvボタン文字 As System.Windows.Forms.DataGridView
End Class
