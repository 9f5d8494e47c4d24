<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgStdBtnAllSet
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
        Me.btn規定値に戻す = New System.Windows.Forms.Button()
        Me.radボタン群1 = New System.Windows.Forms.RadioButton()
        Me.radボタン群2 = New System.Windows.Forms.RadioButton()
        Me.radボタン群3 = New System.Windows.Forms.RadioButton()
        Me.radボタン群4 = New System.Windows.Forms.RadioButton()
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
        'btn規定値に戻す
        '
        Me.btn規定値に戻す.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn規定値に戻す.Location = New System.Drawing.Point(130, 10)
        Me.btn規定値に戻す.Name = "btn規定値に戻す"
        Me.btn規定値に戻す.Size = New System.Drawing.Size(130, 30)
        Me.btn規定値に戻す.TabIndex = 2
        Me.btn規定値に戻す.Text = "規定値に戻す"
        Me.btn規定値に戻す.UseVisualStyleBackColor = True
        '
        'radボタン群1
        '
        Me.radボタン群1.AutoSize = True
        Me.radボタン群1.Location = New System.Drawing.Point(15, 52)
        Me.radボタン群1.Name = "radボタン群1"
        Me.radボタン群1.Size = New System.Drawing.Size(85, 22)
        Me.radボタン群1.TabIndex = 3
        Me.radボタン群1.Text = "ボタン群1"
        Me.radボタン群1.UseVisualStyleBackColor = True
        '
        'radボタン群2
        '
        Me.radボタン群2.AutoSize = True
        Me.radボタン群2.Location = New System.Drawing.Point(135, 52)
        Me.radボタン群2.Name = "radボタン群2"
        Me.radボタン群2.Size = New System.Drawing.Size(85, 22)
        Me.radボタン群2.TabIndex = 4
        Me.radボタン群2.Text = "ボタン群2"
        Me.radボタン群2.UseVisualStyleBackColor = True
        '
        'radボタン群3
        '
        Me.radボタン群3.AutoSize = True
        Me.radボタン群3.Location = New System.Drawing.Point(255, 52)
        Me.radボタン群3.Name = "radボタン群3"
        Me.radボタン群3.Size = New System.Drawing.Size(85, 22)
        Me.radボタン群3.TabIndex = 5
        Me.radボタン群3.Text = "ボタン群3"
        Me.radボタン群3.UseVisualStyleBackColor = True
        '
        'radボタン群4
        '
        Me.radボタン群4.AutoSize = True
        Me.radボタン群4.Location = New System.Drawing.Point(375, 52)
        Me.radボタン群4.Name = "radボタン群4"
        Me.radボタン群4.Size = New System.Drawing.Size(85, 22)
        Me.radボタン群4.TabIndex = 6
        Me.radボタン群4.Text = "ボタン群4"
        Me.radボタン群4.UseVisualStyleBackColor = True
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
        Me.dgvボタン文字.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgvボタン文字.Location = New System.Drawing.Point(15, 84)
        Me.dgvボタン文字.MultiSelect = False
        Me.dgvボタン文字.Name = "dgvボタン文字"
        Me.dgvボタン文字.RowHeadersWidth = 50
        Me.dgvボタン文字.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvボタン文字.Size = New System.Drawing.Size(530, 370)
        Me.dgvボタン文字.TabIndex = 0
        '
        'frmDlgStdBtnAllSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 470)
        Me.Controls.Add(Me.dgvボタン文字)
        Me.Controls.Add(Me.radボタン群4)
        Me.Controls.Add(Me.radボタン群3)
        Me.Controls.Add(Me.radボタン群2)
        Me.Controls.Add(Me.radボタン群1)
        Me.Controls.Add(Me.btn規定値に戻す)
        Me.Controls.Add(Me.btn閉じる)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "frmDlgStdBtnAllSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "基本ボタン群の再設定"
        CType(Me.dgvボタン文字, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn閉じる As System.Windows.Forms.Button
    Friend WithEvents btn規定値に戻す As System.Windows.Forms.Button
    Friend WithEvents radボタン群1 As System.Windows.Forms.RadioButton
    Friend WithEvents radボタン群2 As System.Windows.Forms.RadioButton
    Friend WithEvents radボタン群3 As System.Windows.Forms.RadioButton
    Friend WithEvents radボタン群4 As System.Windows.Forms.RadioButton
    Friend WithEvents dgvボタン文字 As System.Windows.Forms.DataGridView
End Class
