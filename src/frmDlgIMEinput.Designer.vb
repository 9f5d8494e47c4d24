<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgIMEinput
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDlgIMEinput))
        Me.lblKEY = New System.Windows.Forms.Label()
        Me.pctKEY = New System.Windows.Forms.PictureBox()
        Me.lblMSG = New System.Windows.Forms.Label()
        Me.lblMSGshow = New System.Windows.Forms.Label()
        Me.lbl色 = New System.Windows.Forms.Label()
        Me.lblChrChg = New System.Windows.Forms.Label()
        CType(Me.pctKEY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblKEY
        '
        Me.lblKEY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblKEY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKEY.Font = New System.Drawing.Font("メイリオ", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKEY.ForeColor = System.Drawing.Color.Navy
        Me.lblKEY.Location = New System.Drawing.Point(12, 9)
        Me.lblKEY.Name = "lblKEY"
        Me.lblKEY.Size = New System.Drawing.Size(543, 42)
        Me.lblKEY.TabIndex = 0
        Me.lblKEY.Text = "あいう"
        Me.lblKEY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pctKEY
        '
        Me.pctKEY.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pctKEY.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctKEY.Image = CType(resources.GetObject("pctKEY.Image"), System.Drawing.Image)
        Me.pctKEY.Location = New System.Drawing.Point(12, 64)
        Me.pctKEY.Name = "pctKEY"
        Me.pctKEY.Size = New System.Drawing.Size(542, 435)
        Me.pctKEY.TabIndex = 6
        Me.pctKEY.TabStop = False
        '
        'lblMSG
        '
        Me.lblMSG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMSG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMSG.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMSG.Location = New System.Drawing.Point(12, 31)
        Me.lblMSG.Name = "lblMSG"
        Me.lblMSG.Size = New System.Drawing.Size(440, 471)
        Me.lblMSG.TabIndex = 7
        '
        'lblMSGshow
        '
        Me.lblMSGshow.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMSGshow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMSGshow.Font = New System.Drawing.Font("メイリオ", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMSGshow.Location = New System.Drawing.Point(523, 9)
        Me.lblMSGshow.Name = "lblMSGshow"
        Me.lblMSGshow.Size = New System.Drawing.Size(32, 42)
        Me.lblMSGshow.TabIndex = 8
        Me.lblMSGshow.Text = "？"
        Me.lblMSGshow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl色
        '
        Me.lbl色.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl色.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl色.Font = New System.Drawing.Font("メイリオ", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl色.Image = CType(resources.GetObject("lbl色.Image"), System.Drawing.Image)
        Me.lbl色.Location = New System.Drawing.Point(492, 9)
        Me.lbl色.Name = "lbl色"
        Me.lbl色.Size = New System.Drawing.Size(32, 42)
        Me.lbl色.TabIndex = 9
        Me.lbl色.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChrChg
        '
        Me.lblChrChg.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblChrChg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChrChg.Font = New System.Drawing.Font("メイリオ", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChrChg.ForeColor = System.Drawing.Color.White
        Me.lblChrChg.Location = New System.Drawing.Point(451, 9)
        Me.lblChrChg.Name = "lblChrChg"
        Me.lblChrChg.Size = New System.Drawing.Size(42, 42)
        Me.lblChrChg.TabIndex = 10
        Me.lblChrChg.Text = "●"
        Me.lblChrChg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmDlgIMEinput
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(578, 532)
        Me.Controls.Add(Me.lblChrChg)
        Me.Controls.Add(Me.lbl色)
        Me.Controls.Add(Me.lblMSGshow)
        Me.Controls.Add(Me.lblMSG)
        Me.Controls.Add(Me.pctKEY)
        Me.Controls.Add(Me.lblKEY)
        Me.Font = New System.Drawing.Font("メイリオ", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(2000, 2000)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "frmDlgIMEinput"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "IME　変換　かな入力用"
        CType(Me.pctKEY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblKEY As Label
    Friend WithEvents pctKEY As PictureBox
    Friend WithEvents lblMSG As Label
    Friend WithEvents lblMSGshow As Label
    Friend WithEvents lbl色 As Label
    Friend WithEvents lblChrChg As Label
End Class
