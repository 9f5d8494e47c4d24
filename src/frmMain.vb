''' <summary>
''' The main window. It owns the controls that clsPatapata lays out and draws on, forwards their
''' events to it, answers its events, and keeps the settings in Patapata.AppIni.
''' </summary>
Public Class frmMain
    Private WithEvents KBOX As clsPatapata = Nothing

    ''' <summary>
    ''' Set by the IME pad while it switches TBOX's IME mode itself, so the change is not handled
    ''' as the user's.
    ''' </summary>
    Friend IMEModeChg無視せよ As Boolean = False
    ''' <summary>
    ''' The reading the IME pad hands over; IMEtimer types it into TBOX.
    ''' </summary>
    Friend CurIMEinpText As String = ""

    Private Const cIniID As String = "固有の識別文"

#Region " Start / Close "
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        gggAppMainForm = Me
        gggAppIniFile = New clsAppIniFile()
        gggbol = gggAppIniFile.Read()

        KBOX = New clsPatapata()
        gggbol = KBOX.AllContObjSetDel(1, SPRT, SPRTUP, TBOX, PCTBOX, btnMENU, JiKeyLblClear, JiKeyLblEdit, JiKeyLbl, JiKeyLblinListBox,
                                       JiHisList, JiHisBtn, JiLISTBOX, KanLISTBOX, btnJiKanListChg)
        gggbol = KBOX.AllContObjSetDelEX(1, btnUser, lblUSER, UserBoxPnl, UserBoxTxt,
                                         UserBoxLbl1, UserBoxLbl2, UserBoxLbl3, UserBoxLbl4, UserBoxLbl5, UserBoxLbl6, UserBoxLbl7,
                                         UserBoxLbl9, UserBoxLbl10, UserBoxLbl11, UserBoxLbl12, UserBoxLbl13, UserBoxLbl14, UserBoxLbl15)
        gggbol = KBOX.Make(PCTBOX)

        Dim s() As String = {""}
        If gggAppIniFile.OpenSaveStrAry(0, Name & " PropertysRW", Me, s) Then
            ScratchText = KBOX.PropertysRW(0, s(1))
        End If
        gggbol = gggAppIniFile.aaAppIniFileOp_フォームサイズと位置だけ_共通処理(0, Me, cIniID)

        ' clsPatapata draws on the picture box's image, resizing the one it finds.
        PCTBOX.Image = New Bitmap(PCTBOX.Width, PCTBOX.Height)
        KBOX.aapReSizeCallOK = True
        gggbol = KBOX.PCTBOX_Resize(PCTBOX, BackColor, True)
        gggbol = KBOX.firstShow()
        ' The buttons write into the text box, so it holds the focus from the start.
        ActiveControl = TBOX
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Mono does not close the owned dialogs before their owner, so they keep their places here.
        For Each dlg As Form In OwnedForms
            dlg.Close()
        Next
        Dim s() As String = {"", KBOX.PropertysRW(1, "")}
        gggbol = gggAppIniFile.OpenSaveStrAry(1, Name & " PropertysRW", Me, s)
        gggbol = gggAppIniFile.aaAppIniFileOp_フォームサイズと位置だけ_共通処理(1, Me, cIniID)
    End Sub

    ''' <summary>
    ''' The owned dialogs have kept their places by now, so the file is written last.
    ''' </summary>
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        gggbol = gggAppIniFile.Save()
    End Sub
#End Region

#Region " Forwarded to clsPatapata "
    Private Sub PCTBOX_SizeChanged(sender As Object, e As EventArgs) Handles PCTBOX.SizeChanged
        If KBOX Is Nothing Then Exit Sub
        gggbol = KBOX.PCTBOX_Resize(PCTBOX, BackColor, False)
    End Sub

    Private Sub SPRT_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SPRT.SplitterMoved, SPRTUP.SplitterMoved
        If KBOX Is Nothing Then Exit Sub
        KBOX.SPRT_or_SPRTUP_SplitterMoved()
    End Sub

    Private Sub PCTBOX_MouseDown(sender As Object, e As MouseEventArgs) Handles PCTBOX.MouseDown
        KBOX.PCTBOX_MouseDown(sender, e)
    End Sub

    Private Sub PCTBOX_MouseMove(sender As Object, e As MouseEventArgs) Handles PCTBOX.MouseMove
        KBOX.PCTBOX_MouseMove(sender, e)
    End Sub

    Private Sub PCTBOX_MouseUp(sender As Object, e As MouseEventArgs) Handles PCTBOX.MouseUp
        KBOX.PCTBOX_MouseUp(sender, e)
    End Sub

    Private Sub PCTBOX_MouseLeave(sender As Object, e As EventArgs) Handles PCTBOX.MouseLeave
        KBOX.PCTBOX_MouseLeave()
    End Sub

    Private Sub PCTBOX_DragOver(sender As Object, e As DragEventArgs) Handles PCTBOX.DragOver
        KBOX.PCTBOX_DragOver(sender, e)
    End Sub

    Private Sub PCTBOX_DragDrop(sender As Object, e As DragEventArgs) Handles PCTBOX.DragDrop
        KBOX.PCTBOX_DragDrop(sender, e)
    End Sub

    ''' <summary>
    ''' A caret move refreshes the edit row as a text change does.
    ''' </summary>
    Private Sub TBOX_TextChanged(sender As Object, e As EventArgs) Handles TBOX.TextChanged, TBOX.KeyUp, TBOX.MouseUp
        If KBOX Is Nothing Then Exit Sub
        KBOX.TBOX_TextChanged(sender, e)
    End Sub

    Private Sub TBOX_DragOver(sender As Object, e As DragEventArgs) Handles TBOX.DragOver
        KBOX.TBOX_DragOver(sender, e)
    End Sub

    Private Sub TBOX_DragDrop(sender As Object, e As DragEventArgs) Handles TBOX.DragDrop
        KBOX.TBOX_DragDrop(sender, e)
    End Sub

    Private Sub TBOX_ImeModeChanged(sender As Object, e As EventArgs) Handles TBOX.ImeModeChanged
        If KBOX Is Nothing Or IMEModeChg無視せよ Then Exit Sub
        KBOX.TBOX_ImeModeChanged()
    End Sub

    Private Sub JiLISTBOX_MouseClick(sender As Object, e As MouseEventArgs) Handles JiLISTBOX.MouseClick
        KBOX.JiLISTBOX_MouseClick(JiLISTBOX, e)
    End Sub

    Private Sub JiLISTBOX_MouseDown(sender As Object, e As MouseEventArgs) Handles JiLISTBOX.MouseDown
        KBOX.JiLISTBOX_MouseDown(sender, e)
    End Sub

    Private Sub JiLISTBOX_MouseUp(sender As Object, e As MouseEventArgs) Handles JiLISTBOX.MouseUp
        KBOX.JiLISTBOX_MouseUp(sender, e)
    End Sub

    Private Sub KanLISTBOX_MouseClick(sender As Object, e As MouseEventArgs) Handles KanLISTBOX.MouseClick
        KBOX.KanLISTBOX_MouseClick(KanLISTBOX, e)
    End Sub

    Private Sub KanLISTBOX_MouseDown(sender As Object, e As MouseEventArgs) Handles KanLISTBOX.MouseDown
        KBOX.KanLISTBOX_MouseDown(sender, e)
    End Sub

    Private Sub KanLISTBOX_MouseUp(sender As Object, e As MouseEventArgs) Handles KanLISTBOX.MouseUp
        KBOX.KanLISTBOX_MouseUp(sender, e)
    End Sub

    Private Sub JiKeyLbl_TextChanged(sender As Object, e As EventArgs) Handles JiKeyLbl.TextChanged
        If KBOX Is Nothing Then Exit Sub
        KBOX.JiKeyLbl_TextChanged()
    End Sub

    Private Sub JiKeyLbl_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles JiKeyLbl.MouseDoubleClick
        KBOX.JiKeyLbl_MouseDoubleClick()
    End Sub

    Private Sub JiKeyLbl_MouseDown(sender As Object, e As MouseEventArgs) Handles JiKeyLbl.MouseDown
        KBOX.JiKeyLbl_MouseDown(sender, e)
    End Sub

    Private Sub JiKeyLblinListBox_DoubleClick(sender As Object, e As EventArgs) Handles JiKeyLblinListBox.DoubleClick
        KBOX.JiKeyLblinListBox_DoubleClick()
    End Sub

    Private Sub btnMENU_Click(sender As Object, e As EventArgs) Handles btnMENU.Click
        KBOX.btnMENU_Click()
    End Sub

    Private Sub JiKeyLblClear_Click(sender As Object, e As EventArgs) Handles JiKeyLblClear.Click
        KBOX.JiKeyLblClear_Click()
    End Sub

    Private Sub JiKeyLblEdit_Click(sender As Object, e As EventArgs) Handles JiKeyLblEdit.Click
        KBOX.JiKeyLblEdit_Click()
    End Sub

    Private Sub JiHisBtn_Click(sender As Object, e As EventArgs) Handles JiHisBtn.Click
        KBOX.JiHisBtn_Click()
    End Sub

    Private Sub btnJiKanListChg_Click(sender As Object, e As EventArgs) Handles btnJiKanListChg.Click
        KBOX.btnJiKanListChg_Click()
    End Sub

    Private Sub btnUser_Click(sender As Object, e As EventArgs) Handles btnUser.Click
        KBOX.btnUser_Click()
    End Sub

    Private Sub btnUser_MouseEnter(sender As Object, e As EventArgs) Handles btnUser.MouseEnter
        KBOX.btnUser_MouseEnter()
    End Sub

    Private Sub JiHisList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles JiHisList.SelectedIndexChanged
        If KBOX Is Nothing Then Exit Sub
        KBOX.JiHisList_SelectedIndexChanged(JiHisList)
    End Sub

    Private Sub mnuJiHis_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuJiHis.Opening
        KBOX.JiHisList_DelMenuOP(0, mnuJiHis削除, JiHisList)
    End Sub

    Private Sub mnuJiHis削除_Click(sender As Object, e As EventArgs) Handles mnuJiHis削除.Click
        KBOX.JiHisList_DelMenuOP(1, mnuJiHis削除, JiHisList)
    End Sub
#End Region

#Region " clsPatapata's events "
    Private Sub KBOX_BtnEditClick(rCellCaption As String) Handles KBOX.BtnEditClick
        KBOX.TBOX_TextChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Opcode 0: the menu is opening, so each size item is enabled unless the window is already
    ''' in that state. Opcode 1: the window takes the state of the clicked item.
    ''' </summary>
    Private Sub KBOX_イベント_メインフォームのサイズメニュー_Op(op_Opening_0__Click_1 As Integer, rNewWindowState As FormWindowState,
                                                      ByRef wmnuフォームサイズ最大化 As ToolStripMenuItem,
                                                      ByRef wmnuフォームサイズ標準化 As ToolStripMenuItem,
                                                      ByRef wmnuフォームサイズ最小化 As ToolStripMenuItem) Handles KBOX.イベント_メインフォームのサイズメニュー_Op
        If op_Opening_0__Click_1 = 0 Then
            wmnuフォームサイズ最大化.Enabled = (WindowState <> FormWindowState.Maximized)
            wmnuフォームサイズ標準化.Enabled = (WindowState <> FormWindowState.Normal)
            wmnuフォームサイズ最小化.Enabled = (WindowState <> FormWindowState.Minimized)
        Else
            WindowState = rNewWindowState
        End If
    End Sub

    Private Sub KBOX_イベント_バージョン情報_DlgShow_Click() Handles KBOX.イベント_バージョン情報_DlgShow_Click
        MsgBox(Text & vbCrLf & vbCrLf & "Version " & GetAppVersionAndBuildDate(), MsgBoxStyle.Information, "バージョン情報")
    End Sub

    Private Sub KBOX_イベント_終了_Click() Handles KBOX.イベント_終了_Click
        Close()
    End Sub

    ''' <summary>
    ''' The IME button shows the one kana pad with the IME on and hides it with the IME off.
    ''' </summary>
    Private Sub KBOX_IMEChangedByBtnClick(rNewImeMode As ImeMode) Handles KBOX.IMEChangedByBtnClick
        If rNewImeMode = ImeMode.Hiragana Then
            frmDlgIMEinput.Show()
        Else
            frmDlgIMEinput.Hide()
        End If
    End Sub
#End Region

#Region " Called by the IME pad "
    ''' <summary>
    ''' Types the reading into TBOX at the caret, once.
    ''' </summary>
    Private Sub IMEtimer_Tick(sender As Object, e As EventArgs) Handles IMEtimer.Tick
        IMEtimer.Enabled = False
        TBOX.SelectedText = CurIMEinpText
        CurIMEinpText = ""
    End Sub

    Friend Function aaBtnsText改行コード文字() As String
        Return KBOX.BtnsText改行コード文字()
    End Function

    ''' <summary>
    ''' The main window's groups keep clsButtons' frame colour, which none of them changes.
    ''' </summary>
    Friend ReadOnly Property aaAllBtnsFrameColor As Color
        Get
            Return ColorTranslator.FromWin32(0)
        End Get
    End Property

    Friend Function aaBtnsText改行コード文字_ボタンがクリックされました() As Boolean
        TBOX.SelectedText = vbCrLf
        Return True
    End Function

    ''' <summary>
    ''' 1 BS, 2 DEL, 3 ←, 4 →, sent as keys to TBOX as the edit row does.
    ''' </summary>
    Friend Function aaBtnsText編集ボタンがクリックされました(ByVal op_BS1_DEL2_Left3_Right4 As Integer) As Boolean
        Dim keys() As String = {"", "{BS}", "{DEL}", "{LEFT}", "{RIGHT}"}
        Activate()
        TBOX.Focus()
        My.Computer.Keyboard.SendKeys(keys(op_BS1_DEL2_Left3_Right4), True)
        Return True
    End Function
#End Region
End Class
