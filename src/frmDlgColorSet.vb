''' <summary>
''' A modeless dialog for editing two sample labels, an upper and a lower one, each with a back
''' color and a fore color. The owner supplies the menu texts and colors by handling events, and it
''' receives the edited colors back through 色を設定してください. The o色見本 chooser and the UP/DN and back/fore
''' radio buttons keep each other in step: selecting a label and a side loads that color into the
''' chooser, and a chooser change writes back into that label. The shared gggDlgColor_BtnCurReading
''' (0 idle, 1 armed, 2 armed after deactivation) coordinates an individual-color read with the main
''' window, which calls the Friend functions. aaダイアログ_色設定_Show0 must run first, because it creates
''' o色見本.
''' </summary>
Public Class frmDlgColorSet
    Public Event 設定メニューのテキストをください(ByRef wmnu00 As String, ByRef wmnu01 As String, ByRef wmnu02 As String, ByRef wmnu03 As String, ByRef wmnu04 As String, ByRef wmnu05 As String, ByRef wmnu06 As String, ByRef wmnu07 As String, ByRef wmnu08 As String, ByRef wmnu09 As String, ByRef wmnu10 As String)
    Public Event 色のデーターをください(ByRef wmnu00_10 As String, ByRef wBackColorUP As Integer, ByRef wForeColorUP As Integer, ByRef wBackColorDN As Integer, ByRef wForeColorDN As Integer)
    Public Event 色を設定してください(ByRef wmnu00_10 As String, rBackColorUP As Integer, rForeColorUP As Integer, rBackColorDN As Integer, rForeColorDN As Integer)
    Public Event aaeイベント_FormClosed_の最後に呼び出しています()

    ''' <summary>
    ''' Stays True until Show0 starts, so CheckedChanged events raised while the designer
    ''' initializes the radio buttons never reach o色見本 before it exists.
    ''' </summary>
    Private mNew実行中 As Boolean = True
    ''' <summary>
    ''' True while Show0 builds the chooser; the common CheckedChanged handler and the chooser
    ''' change handler both return early while it is set.
    ''' </summary>
    Private mLoading As Boolean = False
    ''' <summary>
    ''' Set to 0 by the read button and 1 by the set button before the shared popup opens;
    ''' mnu00_Click takes the read branch only for 0.
    ''' </summary>
    Private mnu色の読込 As Integer = 2

    ''' <summary>
    ''' Raises OnCboxColorChanged, which recolors the selected sample label.
    ''' </summary>
    Private WithEvents o色見本 As 五clsColorSetUa = Nothing
    ''' <summary>
    ''' While True, o色見本_OnCboxColorChanged ignores every event; it is handed to the chooser's
    ''' constructor.
    ''' </summary>
    Private flg_o色見本Loading As Boolean = True
    ''' <summary>
    ''' One-shot flag: when set, the next chooser change event is swallowed and the flag cleared.
    ''' </summary>
    Private m色の読み込み直後 As Boolean = False

    '****************************************************************************************************************************************************************
    '***   モーダレスのダイアログを表示
    '****************************************************************************************************************************************************************
    Friend Function aaダイアログ_色設定_Show0(ByVal rOwner As Form, Optional rDlgText As String = "", Optional rShowPosX As Integer = 0, Optional rShowPosY As Integer = 0) As Boolean
        ' Clearing mNew実行中 enables the common handler, but mLoading still blocks it until the
        ' chooser and panels are ready.
        mNew実行中 = False
        mLoading = True
        Try
            o色見本 = New 五clsColorSetUa(flg_o色見本Loading, Me, lblColorBoxTMP, True, 五clsColorSetUa.EnmCboxMainPich.Pich3, 五clsColorSetUa.EnmGradationBoxSize.GBS3, 五clsColorSetUa.EnmCboxGradationType.g2, 五clsColorSetUa.EnmFrameWidth.FRMW3, 五clsColorSetUa.EnmOutSideLineWidth.OSLW3, 16711680, 12632256)
            '-----------------------------------------------------
            pnl個別設定.Visible = False
            ' Only the location is copied, so the label appears where the hidden panel sits and
            ' keeps its own size.
            lbl個別色読込.SetBounds(pnl個別設定.Left, pnl個別設定.Top, 0, 0, BoundsSpecified.Location)
            lbl個別色読込.Visible = False
            '-----------------------------------------------------
            mLoading = False
            ' All eleven texts start empty and are filled ByRef by the owner; any of mnu00–mnu08
            ' left empty is hidden below.
            Dim wmnu00 As String = ""
            Dim wmnu01 As String = ""
            Dim wmnu02 As String = ""
            Dim wmnu03 As String = ""
            Dim wmnu04 As String = ""
            Dim wmnu05 As String = ""
            Dim wmnu06 As String = ""
            Dim wmnu07 As String = ""
            Dim wmnu08 As String = ""
            Dim wmnu09 As String = ""
            Dim wmnu10 As String = ""
            RaiseEvent 設定メニューのテキストをください(wmnu00, wmnu01, wmnu02, wmnu03, wmnu04, wmnu05, wmnu06, wmnu07, wmnu08, wmnu09, wmnu10)
            mnu00.Text = wmnu00
            mnu01.Text = wmnu01
            mnu02.Text = wmnu02
            mnu03.Text = wmnu03
            mnu04.Text = wmnu04
            mnu05.Text = wmnu05
            mnu06.Text = wmnu06
            mnu07.Text = wmnu07
            mnu08.Text = wmnu08
            mnu09.Text = wmnu09
            mnu10.Text = wmnu10

            mnu00.Visible = (mnu00.Text <> "")
            mnu01.Visible = (mnu01.Text <> "")
            mnu02.Visible = (mnu02.Text <> "")
            mnu03.Visible = (mnu03.Text <> "")
            mnu04.Visible = (mnu04.Text <> "")
            mnu05.Visible = (mnu05.Text <> "")
            mnu06.Visible = (mnu06.Text <> "")
            mnu07.Visible = (mnu07.Text <> "")
            mnu08.Visible = (mnu08.Text <> "")

            Dim wBackColorUP As Integer
            Dim wForeColorUP As Integer
            Dim wBackColorDN As Integer
            Dim wForeColorDN As Integer
            ' The initial colors are requested using the first menu item's text as the key, the
            ' same way a later menu click does.
            RaiseEvent 色のデーターをください(mnu00.Text, wBackColorUP, wForeColorUP, wBackColorDN, wForeColorDN)
            zz色の読込の後処理(wBackColorUP, wForeColorUP, wBackColorDN, wForeColorDN)

            ' Centers the dialog horizontally on the owner at the owner's top, e.g. owner Left
            ' 100, Right 900, dialog Width 400 gives x = 500 − 200 = 300.
            SetBounds((rOwner.Left + rOwner.Right) \ 2 - Width \ 2, rOwner.Top, 0, 0, BoundsSpecified.Location)
            Text = IIf(rDlgText <> "", rDlgText, "色の設定")
            Me.Icon = rOwner.Icon
            ' The position is then passed to MoveForm with the move-into-screen option before
            ' showing.
            gggint = MoveForm(gcoフォームをスクリーン内に移動, Me, False, 0, 0, 0, 0, 0, False, Nothing)
            ' Showing with an owner keeps the dialog modeless and above the owner.
            Me.Show(rOwner)
            ' Each show starts with no individual read armed.
            gggDlgColor_BtnCurReading = 0
        Catch ex As Exception
            ' On an exception the error is shown and False returned; if it happens before Show the
            ' dialog stays hidden.
            ShowInfoMessage("aaダイアログ_色とフォント設定_Show1()" & DoubleNewLine & ex.ToString)
            mLoading = False
            Return False
        End Try
        mLoading = False
        Return True
    End Function

    Private Sub frmDlgColorSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Mode 0 restores the saved size and position.
        gggint = zzAppIniFileOp(0)
    End Sub

    ''' <summary>
    ''' Clicking a button on the main window deactivates this dialog, so an armed read (1) moves to
    ''' 2; aaGet_CurRead_CurColors_個別色 accepts either, as the click may come first. Any other
    ''' deactivation cancels the read and restores the read button.
    ''' </summary>
    Private Sub frmDlgColorSet_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
        If gggDlgColor_BtnCurReading = 1 Then
            gggDlgColor_BtnCurReading = 2
        Else
            gggDlgColor_BtnCurReading = 0
            lbl個別色読込.Visible = False
            btn個別読込.Visible = True
        End If
    End Sub
    Private Sub frmDlgColorSet_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Mode 1 saves the size and position, then the chooser is disposed and any pending read
        ' cancelled.
        gggint = zzAppIniFileOp(1)
        Me.o色見本.Dispose()
        gggDlgColor_BtnCurReading = 0 '個別色の読込をキャンセル
    End Sub
    Private Sub frmDlgColorSet_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        RaiseEvent aaeイベント_FormClosed_の最後に呼び出しています()
    End Sub
    '*****************************************************************************************
    Private Sub frmDlgColorSet_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        TraceMessage("frmDlgColorSet_Disposed")
    End Sub
    Private Function zzAppIniFileOp(Load_0_QueryUnload_1_Resize_2_DoIniSave_3 As Long) As Boolean
        ' Without the shared ini object, size and position are neither restored nor saved.
        If gggAppIniFile Is Nothing Then Return False
        Return gggAppIniFile.aaAppIniFileOp_フォームサイズと位置だけ_共通処理(Load_0_QueryUnload_1_Resize_2_DoIniSave_3, Me, _
                                                "固有の識別文")
    End Function

    Private Sub btn閉じる_Click(sender As Object, e As EventArgs) Handles btn閉じる.Click
        Me.Close()
    End Sub

    Private Sub lblSmpUP_Click(sender As Object, e As EventArgs) Handles lblSmpUP.Click
        Me.radUP.Checked = True
    End Sub

    Private Sub lblSmpDN_Click(sender As Object, e As EventArgs) Handles lblSmpDN.Click
        Me.radDN.Checked = True
    End Sub

    Private Sub radDN_CheckedChanged(sender As Object, e As EventArgs) Handles radDN.CheckedChanged
        radDN_radUP_rbt文字の色_rbt背景の色_CheckedChanged_COM()
    End Sub

    Private Sub radUP_CheckedChanged(sender As Object, e As EventArgs) Handles radUP.CheckedChanged
        radDN_radUP_rbt文字の色_rbt背景の色_CheckedChanged_COM()
    End Sub

    Private Sub rbt背景の色_CheckedChanged(sender As Object, e As EventArgs) Handles rbt背景の色.CheckedChanged
        radDN_radUP_rbt文字の色_rbt背景の色_CheckedChanged_COM()
    End Sub

    Private Sub rbt文字の色_CheckedChanged(sender As Object, e As EventArgs) Handles rbt文字の色.CheckedChanged
        radDN_radUP_rbt文字の色_rbt背景の色_CheckedChanged_COM()
    End Sub

    Private Sub radDN_radUP_rbt文字の色_rbt背景の色_CheckedChanged_COM()
        ' Loads the chosen label's fore or back color into the chooser, e.g. radDN plus rbt文字の色
        ' loads lblSmpDN.ForeColor, so the chooser always shows the color about to be edited.
        If mLoading Or mNew実行中 Then Exit Sub
        Dim w As Label = IIf(Me.radDN.Checked, Me.lblSmpDN, Me.lblSmpUP)
        With Me
            If Me.rbt文字の色.Checked Then
                .o色見本.CboxCurMainColor = ColorToValue(w.ForeColor)
            Else
                .o色見本.CboxCurMainColor = ColorToValue(w.BackColor)
            End If
        End With
    End Sub

    Private Sub btn下へコピー_Click(sender As Object, e As EventArgs) Handles btn下へコピー.Click
        ' Copies the upper sample's color and font onto the lower sample; the next handler copies
        ' the other way.
        gggbol = CopyColorAndFont(Me.lblSmpUP, Me.lblSmpDN, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub
    Private Sub btn上へコピー_Click(sender As Object, e As EventArgs) Handles btn上へコピー.Click
        gggbol = CopyColorAndFont(Me.lblSmpDN, Me.lblSmpUP, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    Private Sub btn色の読込_Click(sender As Object, e As EventArgs) Handles btn色の読込.Click
        ' Both buttons share mnuPop; the mode and header text are set first so an item click knows
        ' the direction.
        mnu色の読込 = 0 '色の読込
        mnuOpStr.Text = "●ウインドウから色を読み込みます"
        btn色の読込.ContextMenuStrip = mnuPop
        mnuPop.Show(btn色の読込, 0, 0)
    End Sub
    Private Sub btn色の設定_Click(sender As Object, e As EventArgs) Handles btn色の設定.Click
        mnu色の読込 = 1 '色の設定
        mnuOpStr.Text = "●ウインドウに色を設定します"
        btn色の設定.ContextMenuStrip = mnuPop
        mnuPop.Show(btn色の設定, 0, 0)
    End Sub
    Private Sub mnu00_Click(sender As Object, e As EventArgs) Handles mnu00.Click, mnu01.Click, mnu02.Click, mnu03.Click, mnu04.Click, _
        mnu05.Click, mnu06.Click, mnu07.Click, mnu08.Click, mnu09.Click, mnu10.Click
        ' One handler serves all eleven items; the clicked item's text is the key passed to the
        ' owner.
        If TypeOf sender Is ToolStripMenuItem Then
            With CType(sender, ToolStripMenuItem)
                Dim wtxt As String = .Text
                If mnu色の読込 = 0 Then
                    '--- 色の読込
                    o色見本.CboxMainPich234 = 五clsColorSetUa.EnmCboxMainPich.Pich4
                    Dim wBackColorUP As Integer
                    Dim wForeColorUP As Integer
                    Dim wBackColorDN As Integer
                    Dim wForeColorDN As Integer
                    RaiseEvent 色のデーターをください(wtxt, wBackColorUP, wForeColorUP, wBackColorDN, wForeColorDN)
                    zz色の読込の後処理(wBackColorUP, wForeColorUP, wBackColorDN, wForeColorDN)
                Else
                    '--- 色の設定
                    Dim wBackColorUP As Integer
                    Dim wForeColorUP As Integer
                    Dim wBackColorDN As Integer
                    Dim wForeColorDN As Integer
                    ' Set mode reads the current colors from the two sample labels and sends them
                    ' under the item's text.
                    zz色の書き込みデーター取得処理(wBackColorUP, wForeColorUP, wBackColorDN, wForeColorDN)
                    RaiseEvent 色を設定してください(wtxt, wBackColorUP, wForeColorUP, wBackColorDN, wForeColorDN)
                End If
            End With
        End If
    End Sub
    '色の読み込み（にもとづく）個別色設定　呼び出し関数
    Friend Function aaGet_CurSetMode_CurColors(ByRef wCurMode_RetDef_0_SetCustm_1 As Integer, ByRef wBackColorUP As Integer, ByRef wForeColorUP As Integer, _
                                           ByRef wBackColorDN As Integer, ByRef wForeColorDN As Integer) As Boolean
        '-----------------------------------------------------------------------
        If pnl個別設定.Visible = False Then
            AppfMyBeep()
            gggDlgColor_BtnCurReading = 0
            lbl個別色読込.Visible = False
            btn個別読込.Visible = True
            Return False
        End If
        '-----------------------------------------------------------------------
        wCurMode_RetDef_0_SetCustm_1 = IIf(radボタンの色をグループの色に戻す.Checked, 0, 1)
        zz色の書き込みデーター取得処理(wBackColorUP, wForeColorUP, wBackColorDN, wForeColorDN)
        Return True
    End Function

    Private Sub btn個別設定_Click(sender As Object, e As EventArgs) Handles btn個別設定.Click
        ' Toggling the panel cancels a pending read, since the two modes exclude each other in
        ' aaボタンクリックできる状態です.
        pnl個別設定.Visible = Not pnl個別設定.Visible
        gggDlgColor_BtnCurReading = 0 '個別色の読込をキャンセル
        lbl個別色読込.Visible = False
        btn個別読込.Visible = True
    End Sub
    Private Sub btn個別読込_Click(sender As Object, e As EventArgs) Handles btn個別読込.Click
        ' Arming a read closes the panel first; the state then goes from 1 to 2 when the main
        ' window takes focus.
        If pnl個別設定.Visible Then btn個別設定_Click(Nothing, Nothing)
        gggDlgColor_BtnCurReading = 1 '個別色の読込
        lbl個別色読込.Visible = True
        btn個別読込.Visible = False

        o色見本.CboxMainPich234 = 五clsColorSetUa.EnmCboxMainPich.Pich4
    End Sub
    Private Sub o色見本_OnCboxColorChanged(rCurMainColor As Integer, rCurColor As Integer, rChangeMode As 五clsColorSetUa.EnmColorChangeMode, rEventMouseUp As Boolean) Handles o色見本.OnCboxColorChanged
        ' Consumes the one-shot skip before any other check.
        If m色の読み込み直後 Then
            m色の読み込み直後 = False
            Exit Sub
        End If
        If mLoading Then Exit Sub
        If flg_o色見本Loading Then Exit Sub
        ' Negative color values are ignored.
        If rCurColor < 0 Then Exit Sub
        Dim c As Control = IIf(radUP.Checked, lblSmpUP, lblSmpDN)
        With o色見本
            ' Writes the chosen color into the selected label's background unless 文字の色 is checked.
            gggbol = .CboxCurColorSetIntoControlBackOrFore(c, Not rbt文字の色.Checked, True)
        End With
    End Sub
    '色の読込の後処理
    Private Sub zz色の読込の後処理(rBackColorUP As Integer, rForeColorUP As Integer, rBackColorDN As Integer, rForeColorDN As Integer)
        ' ColorFromValue turns the integer values from the owner into Colors, the inverse of
        ' ColorToValue below.
        lblSmpUP.BackColor = ColorFromValue(rBackColorUP)
        lblSmpUP.ForeColor = ColorFromValue(rForeColorUP)
        lblSmpDN.BackColor = ColorFromValue(rBackColorDN)
        lblSmpDN.ForeColor = ColorFromValue(rForeColorDN)
        radUP.Checked = True
        rbt背景の色.Checked = True
        ' Called explicitly because checking an already-checked radio raises no CheckedChanged, so
        ' the chooser would otherwise keep a stale color.
        radDN_radUP_rbt文字の色_rbt背景の色_CheckedChanged_COM()
    End Sub
    '色の書き込みデーター取得処理=2セット
    Private Sub zz色の書き込みデーター取得処理(ByRef wBackColorUP As Integer, ByRef wForeColorUP As Integer, ByRef wBackColorDN As Integer, ByRef wForeColorDN As Integer)
        ' Converts both labels' colors back to integers for the owner.
        wBackColorUP = ColorToValue(lblSmpUP.BackColor)
        wForeColorUP = ColorToValue(lblSmpUP.ForeColor)
        wBackColorDN = ColorToValue(lblSmpDN.BackColor)
        wForeColorDN = ColorToValue(lblSmpDN.ForeColor)
    End Sub
    '個別色の読込中にエラークリック
    Friend Function aaErrorClick_Not_CellColorExUsing() As Boolean
        ' Ends read mode and restores the read button after the main window rejects the clicked
        ' target.
        gggDlgColor_BtnCurReading = 0 '個別色の読込をキャンセル
        lbl個別色読込.Visible = False
        btn個別読込.Visible = True
    End Function
    Friend Function aaボタンクリックできる状態です() As Boolean
        ' The main window may treat a button click as normal only when the panel is hidden and no
        ' read is pending.
        If pnl個別設定.Visible = True Then Return False
        If gggDlgColor_BtnCurReading <> 0 Then Return False
        Return True
    End Function
    '個別色の読み込み
    Friend Function aaGet_CurRead_CurColors_個別色(ByRef rBackColorUP As Integer, ByRef rForeColorUP As Integer, ByRef rBackColorDN As Integer, ByRef rForeColorDN As Integer) As Boolean
        '個別色の読込
        If gggDlgColor_BtnCurReading = 0 Then
            AppfMyBeep()
            gggDlgColor_BtnCurReading = 0 '個別色の読込をキャンセル
            lbl個別色読込.Visible = False
            btn個別読込.Visible = True
            Return False
        End If
        ' The given colors are loaded into both samples, then read mode ends.
        zz色の読込の後処理(rBackColorUP, rForeColorUP, rBackColorDN, rForeColorDN)
        gggDlgColor_BtnCurReading = 0 '個別色の読込をキャンセル
        lbl個別色読込.Visible = False
        btn個別読込.Visible = True
        Return True
    End Function

End Class
