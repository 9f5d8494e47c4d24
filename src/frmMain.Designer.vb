<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.SPRT = New System.Windows.Forms.SplitContainer()
        Me.SPRTUP = New System.Windows.Forms.SplitContainer()
        Me.TBOX = New System.Windows.Forms.TextBox()
        Me.btnJiKanListChg = New System.Windows.Forms.Button()
        Me.JiKeyLblEdit = New System.Windows.Forms.Button()
        Me.JiLISTBOX = New System.Windows.Forms.ListBox()
        Me.JiKeyLblinListBox = New System.Windows.Forms.Label()
        Me.KanLISTBOX = New System.Windows.Forms.ListBox()
        Me.PCTBOX = New System.Windows.Forms.PictureBox()
        Me.btnMENU = New System.Windows.Forms.Button()
        Me.JiKeyLblClear = New System.Windows.Forms.Button()
        Me.JiHisBtn = New System.Windows.Forms.Button()
        Me.JiKeyLbl = New System.Windows.Forms.Label()
        Me.JiHisList = New System.Windows.Forms.ListBox()
        Me.mnuJiHis = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuJiHis削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnUser = New System.Windows.Forms.Button()
        Me.lblUSER = New System.Windows.Forms.Label()
        Me.UserBoxPnl = New System.Windows.Forms.Panel()
        Me.UserBoxTxt = New System.Windows.Forms.TextBox()
        Me.UserBoxLbl1 = New System.Windows.Forms.Label()
        Me.UserBoxLbl2 = New System.Windows.Forms.Label()
        Me.UserBoxLbl3 = New System.Windows.Forms.Label()
        Me.UserBoxLbl4 = New System.Windows.Forms.Label()
        Me.UserBoxLbl5 = New System.Windows.Forms.Label()
        Me.UserBoxLbl6 = New System.Windows.Forms.Label()
        Me.UserBoxLbl7 = New System.Windows.Forms.Label()
        Me.UserBoxLbl9 = New System.Windows.Forms.Label()
        Me.UserBoxLbl10 = New System.Windows.Forms.Label()
        Me.UserBoxLbl11 = New System.Windows.Forms.Label()
        Me.UserBoxLbl12 = New System.Windows.Forms.Label()
        Me.UserBoxLbl13 = New System.Windows.Forms.Label()
        Me.UserBoxLbl14 = New System.Windows.Forms.Label()
        Me.UserBoxLbl15 = New System.Windows.Forms.Label()
        Me.IMEtimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SPRT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SPRT.Panel1.SuspendLayout()
        Me.SPRT.Panel2.SuspendLayout()
        Me.SPRT.SuspendLayout()
        CType(Me.SPRTUP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SPRTUP.Panel1.SuspendLayout()
        Me.SPRTUP.Panel2.SuspendLayout()
        Me.SPRTUP.SuspendLayout()
        CType(Me.PCTBOX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuJiHis.SuspendLayout()
        Me.UserBoxPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'SPRT
        '
        Me.SPRT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SPRT.Location = New System.Drawing.Point(0, 0)
        Me.SPRT.Name = "SPRT"
        Me.SPRT.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SPRT.Panel1
        '
        Me.SPRT.Panel1.Controls.Add(Me.SPRTUP)
        '
        'SPRT.Panel2
        '
        Me.SPRT.Panel2.Controls.Add(Me.PCTBOX)
        Me.SPRT.Size = New System.Drawing.Size(1100, 800)
        Me.SPRT.SplitterDistance = 300
        Me.SPRT.TabIndex = 0
        '
        'SPRTUP
        '
        Me.SPRTUP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SPRTUP.Location = New System.Drawing.Point(0, 0)
        Me.SPRTUP.Name = "SPRTUP"
        '
        'SPRTUP.Panel1
        '
        Me.SPRTUP.Panel1.Controls.Add(Me.TBOX)
        '
        'SPRTUP.Panel2
        '
        Me.SPRTUP.Panel2.Controls.Add(Me.btnJiKanListChg)
        Me.SPRTUP.Panel2.Controls.Add(Me.JiKeyLblEdit)
        Me.SPRTUP.Panel2.Controls.Add(Me.JiLISTBOX)
        Me.SPRTUP.Panel2.Controls.Add(Me.KanLISTBOX)
        Me.SPRTUP.Size = New System.Drawing.Size(1100, 300)
        Me.SPRTUP.SplitterDistance = 550
        Me.SPRTUP.TabIndex = 0
        '
        'TBOX
        '
        Me.TBOX.AllowDrop = True
        Me.TBOX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBOX.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TBOX.HideSelection = False
        Me.TBOX.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TBOX.Location = New System.Drawing.Point(0, 0)
        Me.TBOX.Multiline = True
        Me.TBOX.Name = "TBOX"
        Me.TBOX.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TBOX.Size = New System.Drawing.Size(550, 300)
        Me.TBOX.TabIndex = 0
        '
        'btnJiKanListChg
        '
        Me.btnJiKanListChg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnJiKanListChg.Location = New System.Drawing.Point(486, 0)
        Me.btnJiKanListChg.Name = "btnJiKanListChg"
        Me.btnJiKanListChg.Size = New System.Drawing.Size(60, 26)
        Me.btnJiKanListChg.TabIndex = 2
        Me.btnJiKanListChg.Text = "辞/漢"
        Me.btnJiKanListChg.UseVisualStyleBackColor = True
        '
        'JiKeyLblEdit
        '
        Me.JiKeyLblEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JiKeyLblEdit.Location = New System.Drawing.Point(450, 0)
        Me.JiKeyLblEdit.Name = "JiKeyLblEdit"
        Me.JiKeyLblEdit.Size = New System.Drawing.Size(34, 26)
        Me.JiKeyLblEdit.TabIndex = 1
        Me.JiKeyLblEdit.Text = "E"
        Me.JiKeyLblEdit.UseVisualStyleBackColor = True
        '
        'JiLISTBOX
        '
        Me.JiLISTBOX.Controls.Add(Me.JiKeyLblinListBox)
        Me.JiLISTBOX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JiLISTBOX.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.JiLISTBOX.IntegralHeight = False
        Me.JiLISTBOX.Location = New System.Drawing.Point(0, 0)
        Me.JiLISTBOX.MultiColumn = True
        Me.JiLISTBOX.Name = "JiLISTBOX"
        Me.JiLISTBOX.Size = New System.Drawing.Size(546, 300)
        Me.JiLISTBOX.TabIndex = 0
        '
        'JiKeyLblinListBox
        '
        Me.JiKeyLblinListBox.Location = New System.Drawing.Point(0, 0)
        Me.JiKeyLblinListBox.Name = "JiKeyLblinListBox"
        Me.JiKeyLblinListBox.Size = New System.Drawing.Size(100, 24)
        Me.JiKeyLblinListBox.TabIndex = 0
        '
        'KanLISTBOX
        '
        Me.KanLISTBOX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KanLISTBOX.Font = New System.Drawing.Font("メイリオ", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KanLISTBOX.IntegralHeight = False
        Me.KanLISTBOX.Location = New System.Drawing.Point(0, 0)
        Me.KanLISTBOX.MultiColumn = True
        Me.KanLISTBOX.Name = "KanLISTBOX"
        Me.KanLISTBOX.Size = New System.Drawing.Size(546, 300)
        Me.KanLISTBOX.TabIndex = 3
        '
        'PCTBOX
        '
        Me.PCTBOX.Controls.Add(Me.btnMENU)
        Me.PCTBOX.Controls.Add(Me.JiKeyLblClear)
        Me.PCTBOX.Controls.Add(Me.JiHisBtn)
        Me.PCTBOX.Controls.Add(Me.JiKeyLbl)
        Me.PCTBOX.Controls.Add(Me.JiHisList)
        Me.PCTBOX.Controls.Add(Me.btnUser)
        Me.PCTBOX.Controls.Add(Me.lblUSER)
        Me.PCTBOX.Controls.Add(Me.UserBoxPnl)
        Me.PCTBOX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PCTBOX.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PCTBOX.Location = New System.Drawing.Point(0, 0)
        Me.PCTBOX.Name = "PCTBOX"
        Me.PCTBOX.Size = New System.Drawing.Size(1100, 496)
        Me.PCTBOX.TabIndex = 0
        Me.PCTBOX.TabStop = False
        '
        'btnMENU
        '
        Me.btnMENU.Location = New System.Drawing.Point(0, 0)
        Me.btnMENU.Name = "btnMENU"
        Me.btnMENU.Size = New System.Drawing.Size(40, 26)
        Me.btnMENU.TabIndex = 0
        Me.btnMENU.Text = "●"
        Me.btnMENU.UseVisualStyleBackColor = True
        '
        'JiKeyLblClear
        '
        Me.JiKeyLblClear.Location = New System.Drawing.Point(0, 0)
        Me.JiKeyLblClear.Name = "JiKeyLblClear"
        Me.JiKeyLblClear.Size = New System.Drawing.Size(40, 26)
        Me.JiKeyLblClear.TabIndex = 1
        Me.JiKeyLblClear.Text = "C"
        Me.JiKeyLblClear.UseVisualStyleBackColor = True
        '
        'JiHisBtn
        '
        Me.JiHisBtn.Location = New System.Drawing.Point(0, 0)
        Me.JiHisBtn.Name = "JiHisBtn"
        Me.JiHisBtn.Size = New System.Drawing.Size(40, 26)
        Me.JiHisBtn.TabIndex = 2
        Me.JiHisBtn.Text = "履歴"
        Me.JiHisBtn.UseVisualStyleBackColor = True
        '
        'JiKeyLbl
        '
        Me.JiKeyLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.JiKeyLbl.Location = New System.Drawing.Point(0, 0)
        Me.JiKeyLbl.Name = "JiKeyLbl"
        Me.JiKeyLbl.Size = New System.Drawing.Size(40, 26)
        Me.JiKeyLbl.TabIndex = 3
        '
        'JiHisList
        '
        Me.JiHisList.ContextMenuStrip = Me.mnuJiHis
        Me.JiHisList.IntegralHeight = False
        Me.JiHisList.MultiColumn = True
        Me.JiHisList.Location = New System.Drawing.Point(0, 0)
        Me.JiHisList.Name = "JiHisList"
        Me.JiHisList.Size = New System.Drawing.Size(40, 26)
        Me.JiHisList.TabIndex = 4
        '
        'mnuJiHis
        '
        Me.mnuJiHis.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuJiHis削除})
        Me.mnuJiHis.Name = "mnuJiHis"
        Me.mnuJiHis.Size = New System.Drawing.Size(120, 26)
        '
        'mnuJiHis削除
        '
        Me.mnuJiHis削除.Name = "mnuJiHis削除"
        Me.mnuJiHis削除.Size = New System.Drawing.Size(120, 22)
        Me.mnuJiHis削除.Text = "削除 (&D)"
        '
        'btnUser
        '
        Me.btnUser.Location = New System.Drawing.Point(0, 0)
        Me.btnUser.Name = "btnUser"
        Me.btnUser.Size = New System.Drawing.Size(40, 26)
        Me.btnUser.TabIndex = 5
        Me.btnUser.Text = "*"
        Me.btnUser.UseVisualStyleBackColor = True
        '
        'lblUSER
        '
        Me.lblUSER.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUSER.UseMnemonic = False
        Me.lblUSER.Visible = False
        Me.lblUSER.Location = New System.Drawing.Point(0, 0)
        Me.lblUSER.Name = "lblUSER"
        Me.lblUSER.Size = New System.Drawing.Size(40, 26)
        Me.lblUSER.TabIndex = 6
        '
        'UserBoxPnl
        '
        Me.UserBoxPnl.Controls.Add(Me.UserBoxTxt)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl1)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl2)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl3)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl4)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl5)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl6)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl7)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl9)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl10)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl11)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl12)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl13)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl14)
        Me.UserBoxPnl.Controls.Add(Me.UserBoxLbl15)
        Me.UserBoxPnl.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxPnl.Name = "UserBoxPnl"
        Me.UserBoxPnl.Size = New System.Drawing.Size(420, 330)
        Me.UserBoxPnl.TabIndex = 7
        '
        'UserBoxTxt
        '
        Me.UserBoxTxt.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxTxt.Multiline = True
        Me.UserBoxTxt.Name = "UserBoxTxt"
        Me.UserBoxTxt.ReadOnly = True
        Me.UserBoxTxt.Size = New System.Drawing.Size(200, 100)
        Me.UserBoxTxt.TabIndex = 0
        '
        'UserBoxLbl1
        '
        Me.UserBoxLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl1.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl1.Name = "UserBoxLbl1"
        Me.UserBoxLbl1.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl1.TabIndex = 1
        Me.UserBoxLbl1.UseMnemonic = False
        '
        'UserBoxLbl2
        '
        Me.UserBoxLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl2.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl2.Name = "UserBoxLbl2"
        Me.UserBoxLbl2.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl2.TabIndex = 2
        Me.UserBoxLbl2.UseMnemonic = False
        '
        'UserBoxLbl3
        '
        Me.UserBoxLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl3.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl3.Name = "UserBoxLbl3"
        Me.UserBoxLbl3.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl3.TabIndex = 3
        Me.UserBoxLbl3.UseMnemonic = False
        '
        'UserBoxLbl4
        '
        Me.UserBoxLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl4.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl4.Name = "UserBoxLbl4"
        Me.UserBoxLbl4.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl4.TabIndex = 4
        Me.UserBoxLbl4.UseMnemonic = False
        '
        'UserBoxLbl5
        '
        Me.UserBoxLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl5.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl5.Name = "UserBoxLbl5"
        Me.UserBoxLbl5.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl5.TabIndex = 5
        Me.UserBoxLbl5.UseMnemonic = False
        '
        'UserBoxLbl6
        '
        Me.UserBoxLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl6.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl6.Name = "UserBoxLbl6"
        Me.UserBoxLbl6.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl6.TabIndex = 6
        Me.UserBoxLbl6.UseMnemonic = False
        '
        'UserBoxLbl7
        '
        Me.UserBoxLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl7.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl7.Name = "UserBoxLbl7"
        Me.UserBoxLbl7.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl7.TabIndex = 7
        Me.UserBoxLbl7.UseMnemonic = False
        '
        'UserBoxLbl9
        '
        Me.UserBoxLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl9.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl9.Name = "UserBoxLbl9"
        Me.UserBoxLbl9.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl9.TabIndex = 8
        Me.UserBoxLbl9.UseMnemonic = False
        '
        'UserBoxLbl10
        '
        Me.UserBoxLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl10.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl10.Name = "UserBoxLbl10"
        Me.UserBoxLbl10.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl10.TabIndex = 9
        Me.UserBoxLbl10.UseMnemonic = False
        '
        'UserBoxLbl11
        '
        Me.UserBoxLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl11.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl11.Name = "UserBoxLbl11"
        Me.UserBoxLbl11.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl11.TabIndex = 10
        Me.UserBoxLbl11.UseMnemonic = False
        '
        'UserBoxLbl12
        '
        Me.UserBoxLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl12.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl12.Name = "UserBoxLbl12"
        Me.UserBoxLbl12.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl12.TabIndex = 11
        Me.UserBoxLbl12.UseMnemonic = False
        '
        'UserBoxLbl13
        '
        Me.UserBoxLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl13.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl13.Name = "UserBoxLbl13"
        Me.UserBoxLbl13.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl13.TabIndex = 12
        Me.UserBoxLbl13.UseMnemonic = False
        '
        'UserBoxLbl14
        '
        Me.UserBoxLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl14.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl14.Name = "UserBoxLbl14"
        Me.UserBoxLbl14.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl14.TabIndex = 13
        Me.UserBoxLbl14.UseMnemonic = False
        '
        'UserBoxLbl15
        '
        Me.UserBoxLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserBoxLbl15.Location = New System.Drawing.Point(0, 0)
        Me.UserBoxLbl15.Name = "UserBoxLbl15"
        Me.UserBoxLbl15.Size = New System.Drawing.Size(100, 50)
        Me.UserBoxLbl15.TabIndex = 14
        Me.UserBoxLbl15.UseMnemonic = False
        '
        'IMEtimer
        '
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1100, 800)
        Me.Controls.Add(Me.SPRT)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.Text = "Patapata"
        Me.SPRT.Panel1.ResumeLayout(False)
        Me.SPRT.Panel2.ResumeLayout(False)
        CType(Me.SPRT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SPRT.ResumeLayout(False)
        Me.SPRTUP.Panel1.ResumeLayout(False)
        Me.SPRTUP.Panel1.PerformLayout()
        Me.SPRTUP.Panel2.ResumeLayout(False)
        CType(Me.SPRTUP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SPRTUP.ResumeLayout(False)
        CType(Me.PCTBOX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuJiHis.ResumeLayout(False)
        Me.UserBoxPnl.ResumeLayout(False)
        Me.UserBoxPnl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SPRT As System.Windows.Forms.SplitContainer
    Friend WithEvents SPRTUP As System.Windows.Forms.SplitContainer
    Friend WithEvents TBOX As System.Windows.Forms.TextBox
    Friend WithEvents btnJiKanListChg As System.Windows.Forms.Button
    Friend WithEvents JiKeyLblEdit As System.Windows.Forms.Button
    Friend WithEvents JiLISTBOX As System.Windows.Forms.ListBox
    Friend WithEvents JiKeyLblinListBox As System.Windows.Forms.Label
    Friend WithEvents KanLISTBOX As System.Windows.Forms.ListBox
    Friend WithEvents PCTBOX As System.Windows.Forms.PictureBox
    Friend WithEvents btnMENU As System.Windows.Forms.Button
    Friend WithEvents JiKeyLblClear As System.Windows.Forms.Button
    Friend WithEvents JiHisBtn As System.Windows.Forms.Button
    Friend WithEvents JiKeyLbl As System.Windows.Forms.Label
    Friend WithEvents JiHisList As System.Windows.Forms.ListBox
    Friend WithEvents mnuJiHis As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuJiHis削除 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUser As System.Windows.Forms.Button
    Friend WithEvents lblUSER As System.Windows.Forms.Label
    Friend WithEvents UserBoxPnl As System.Windows.Forms.Panel
    Friend WithEvents UserBoxTxt As System.Windows.Forms.TextBox
    Friend WithEvents UserBoxLbl1 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl2 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl3 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl4 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl5 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl6 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl7 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl9 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl10 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl11 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl12 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl13 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl14 As System.Windows.Forms.Label
    Friend WithEvents UserBoxLbl15 As System.Windows.Forms.Label
    Friend WithEvents IMEtimer As System.Windows.Forms.Timer
End Class
