' Shows a resizable 10 by 10 grid of hiragana or katakana buttons that builds a short reading in
' the label lblKEY and hands it to frmMain's text box for IME conversion. The grid is a clsButtons
' object drawn on pctKEY. A left click on a button raises BtnClickThisObj, which either appends to
' the label or forwards editing keys to frmMain. A right click on the grid, or a click on the
' label, calls lblKEY_ClickDo, which switches the text box's IME mode, stores the text in
' CurIMEinpText and starts frmMain's IMEtimer. Size and the two button colors are read from the
' app ini file before MakeKey builds the grid, and they are written back on every close request.
Imports Patapata.五basCOM
Imports System.Math
Imports Microsoft.VisualBasic.Interaction
Public Class frmDlgIMEinput

    ''' <summary>
    ''' Stored upper background color of the buttons and their text color, as passed to SetColor. -1
    ''' means nothing was loaded, and MakeKey then applies no stored colors. Both values are written
    ''' to the ini file on close.
    ''' </summary>
    Private mBtnDefUB As Integer = -1
    Private mBtnDefUF As Integer = -1
#Region "定数"
    Private Const CR1 As String = vbCrLf
    Private Const s使用方法 As String = CR1 & _
        "　文字ボタンを、マウス　★左★　クリックして、" & CR1 & _
        "　上のラベルに、変換用文字列を設定します。" & CR1 & _
        "　ラベルが黄色くなった状態で、" & CR1 & _
        "　ラベルをクリック、あるいは" & CR1 & _
        "　ボタン群を、マウス　★右★　クリックすれば、" & CR1 & _
        "　システムの、IME 変換候補メニューが表示されます。" & CR1 & _
        CR1 & _
        "　◆IME 変換メニューによる変換を、取り消したい場合は、" & CR1 & _
        "　◆このダイアログの、タイトルバーだけを、クリックします。" & CR1 & _
        "　◆他の部分をクリックすると、かな文字が、そのまま入力されます。" & CR1 & _
        "　　　◆かな文字を直接入力したい場合は、この手法が使えます。" & CR1 & _
        CR1 & _
        "　以下は、特別なコードボタンの説明。" & CR1 & _
        "　[ ｂ ] = 上のラベルの変換用文字列に、ＢＳコード を送ります。" & CR1 & _
        "　[ Ｂ ] = 本体のテキストに、ＢＳコード を送ります。" & CR1 & _
        "　[ Ｄ ] = 本体のテキストに、ＤＥＬコード を送ります。" & CR1 & _
        "　[ ← ] [ → ] = 本体のテキストのカーソル位置を移動します。" & CR1 & _
        "　[ ▼ ] = 本体のテキストに、改行コードを送ります。" & CR1 & _
        CR1 & _
        "　ラベル空白状態で、ボタン群を、マウス　★右★　クリックすれば、" & CR1 & _
        "　本体のテキストに、改行コードを送れます。" & CR1 & _
        CR1 & _
        "　このウインドウのサイズは変更できます。" & CR1 & _
        CR1

    Private Const Kひらかなstr As String = "ひらかなボタン"
    ''' <summary>
    ''' Background of lblKEY while it holds text. MakeKey also gives it to the ｂ button (cell 78).
    ''' </summary>
    Private mLblKeyONcolor As Color = Color.Yellow

#End Region
    ''' <summary>
    ''' Full-width button faces that also serve as Select Case keys in Kひらかな_BtnClickThisObj, so
    ''' each must match the character placed in both kana texts in MakeKey. ｂ edits the label; the
    ''' others act on frmMain.
    ''' </summary>
    Private btnBS As String = "Ｂ"
    Private btnDEL As String = "Ｄ"
    Private btnLeft As String = "←"
    Private btnRight As String = "→"
    Private MebtnBS As String = "ｂ"

    ''' <summary>
    ''' The two 100-character button texts, one character per cell of the 10 by 10 grid, built by
    ''' MakeKey and swapped by lblChrChg_Click.
    ''' </summary>
    Private かなtext As String = ""
    Private カナtext As String = ""

    Private WithEvents Kひらかな As clsButtons


#Region "App.ini 処理"
    ''' <summary>
    ''' Only modes 0 (load) and 1 (save) do anything; any other value leaves bolRet False. Both
    ''' modes first call OpenSaveMain for the window record and touch the array record only when
    ''' that succeeds, so an ini file that can't be opened leaves the defaults.
    ''' </summary>
    Private Function zzAppIniFileOp(ByVal Load_0_QueryUnload_1_Resize_2_DoIniSave_3 As Integer) As Boolean
        If gggAppIniFile Is Nothing Then Return False
        Try
            Dim bolRet As Boolean = False '開けなければスルー
            With gggAppIniFile
                Select Case Load_0_QueryUnload_1_Resize_2_DoIniSave_3
                    Case 0, 1
                        ' Slot 0 is a placeholder; slots 1 to 4 hold width, height, mBtnDefUB and
                        ' mBtnDefUF, in that order for both load and save.
                        Dim s123 As String() = {"*", "formWD", "formHT", "BtnUB", "BtnUF"}
                        bolRet = gggAppIniFile.OpenSaveMain(Load_0_QueryUnload_1_Resize_2_DoIniSave_3, Name & " 左上幅高", Me, 32, _
                                                            Nothing, 0, Nothing, 0, Nothing, 0, Nothing, 0, Nothing, 0, _
                                                            Nothing, 0, Nothing, 0, Nothing, 0, Nothing, 0, Nothing, 0)
                        If bolRet Then
                            If Load_0_QueryUnload_1_Resize_2_DoIniSave_3 = 0 Then
                                'データゲット
                                gggbol = gggAppIniFile.OpenSaveStrAry(Load_0_QueryUnload_1_Resize_2_DoIniSave_3, Name & " form_WD_HT--btn_UB_UF", Me, s123)
                                ' A record of any other length is ignored. Parse errors are
                                ' swallowed, which keeps whatever was assigned before the failing
                                ' line.
                                If s123.GetLength(0) = 5 Then
                                    Try
                                        ' Val turns a blank entry into 0, and the clamp to
                                        ' 0..16777215 keeps it there, so such a color is applied
                                        ' as 0 rather than skipped. Width and height are clamped
                                        ' to the form's minimum and maximum sizes and applied
                                        ' without moving the form.
                                        mBtnDefUB = ClampInt(0, 16777215, CInt(Val(s123(3))))
                                        mBtnDefUF = ClampInt(0, 16777215, CInt(Val(s123(4))))
                                        Dim WD As Integer = ClampInt(MinimumSize.Width, MaximumSize.Width, CInt(Val(s123(1))))
                                        Dim HT As Integer = ClampInt(MinimumSize.Height, MaximumSize.Height, CInt(Val(s123(2))))
                                        Me.SetBounds(0, 0, WD, HT, BoundsSpecified.Size)
                                    Catch ex As Exception
                                    End Try
                                End If
                            Else
                                'データセット
                                s123(1) = CStr(Width)
                                s123(2) = CStr(Height)
                                s123(3) = CStr(mBtnDefUB)
                                s123(4) = CStr(mBtnDefUF)
                                gggbol = gggAppIniFile.OpenSaveStrAry(Load_0_QueryUnload_1_Resize_2_DoIniSave_3, Name & " form_WD_HT--btn_UB_UF", Me, s123)
                            End If
                        End If '上段結果
                End Select
            End With
            Return bolRet
        Catch
            ' Any error in the ini handling is shown in a message box and reported as False.
            MsgBox(ErrorToString())
        End Try
        Return False

    End Function
#End Region


    Private Sub frmDlgIMEinput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' When the ini load fails, the form is centered over frmMain instead. The load must come
        ' before MakeKey so that the saved colors are already in the fields when the grid is
        ' built.
        If zzAppIniFileOp(0) = False Then
            gggbol = MoveForm(gcoフォームを親フォームの中心に移動, Me, False, 0, 0, 0, 0, 0, False, frmMain)
        End If

        Icon = frmMain.Icon
        Owner = frmMain
        StartPosition = FormStartPosition.Manual


        ' pctKEY_SizeChanged fills the grid image with pctKEY's back color, so the area outside
        ' the buttons matches the form.
        pctKEY.BackColor = Me.BackColor

        lblKEY.Text = ""
        With lblMSG
            .AutoSize = True
            .Text = s使用方法
        End With

        ' Kひらかな is created here. Until then pctKEY_SizeChanged returns early, so the size set by
        ' the ini load does not touch a grid that does not exist.
        gggbol = MakeKey()
        ' ResizeEnd only fires after the user finishes a drag, so it is called once here to lay
        ' out the controls for the starting size. It reads no arguments.
        frmDlgIMEinput_ResizeEnd(Nothing, Nothing)
        With lblKEY
            ' The help text is moved to lblKEY's top left corner, over the grid, and keeps its
            ' autosized size.
            lblMSG.SetBounds(.Left, .Top, 0, 0, BoundsSpecified.Location)
        End With


    End Sub
    Private Sub frmDlgIMEinput_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closes caused by shutdown, owner closing, application exit or Task Manager go ahead. Any
        ' other close, such as the user's, is canceled and the form is only hidden, so it can be
        ' shown again with its state intact.
        Select Case e.CloseReason
            Case CloseReason.WindowsShutDown '* シャットダウン時
            Case CloseReason.FormOwnerClosing '* 　所有者の閉じる
            Case CloseReason.ApplicationExitCall '* アプリケーション終了時
            Case CloseReason.ApplicationExitCall '* アプリケーション終了時
            Case CloseReason.TaskManagerClosing '* タスクマネージャ
            Case Else
                e.Cancel = True
                Me.Visible = False
                With frmMain

                    ' A Katakana mode set by lblKEY_ClickDo is put back to Hiragana, with
                    ' IMEModeChg無視せよ raised around the change as lblKEY_ClickDo does.
                    If .TBOX.ImeMode = Windows.Forms.ImeMode.Katakana Then
                        .IMEModeChg無視せよ = True
                        .TBOX.ImeMode = Windows.Forms.ImeMode.Hiragana
                        .IMEModeChg無視せよ = False
                    End If

                End With

        End Select
        ' Size and colors are saved on every close request, including those that only hide the
        ' form.
        gggint = zzAppIniFileOp(1)
    End Sub


    Private Sub frmDlgIMEinput_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub frmDlgIMEinput_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub


    ''' <summary>
    ''' Lays out the label row and the grid for the current client size. Static SavedW and SavedH
    ''' skip the work when the size has not changed since the last run.
    ''' </summary>
    Private Sub frmDlgIMEinput_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Static SavedW As Integer
        Static SavedH As Integer
        Dim X As Integer = Me.Width  '*** e はオブジェクト<システムイベント>のインスタンス
        Dim Y As Integer = Me.Height   '* パラメータのたびに呼びだす必要性はまったくない
        If (SavedW = X And SavedH = Y) Then Exit Sub
        '* だからコードはこうなるのだ
        SavedW = X
        SavedH = Y

        ' pctKEY's left offset from the designer is used as the margin on every side.
        Dim ScrollBarMARGIN As Integer = pctKEY.Left
        With lblKEY
            ' lblKEY spans the width less two margins and keeps its height; pctKEY fills the rest
            ' below it. Resizing pctKEY raises pctKEY_SizeChanged, which re-lays the grid.
            .SetBounds(ScrollBarMARGIN, ScrollBarMARGIN,
                       Me.ClientRectangle.Width - ScrollBarMARGIN - ScrollBarMARGIN, .Height, BoundsSpecified.All)
        End With
        Dim YY As Integer = lblKEY.Bottom

        With pctKEY
            .SetBounds(ScrollBarMARGIN, YY + ScrollBarMARGIN,
                        Me.ClientRectangle.Width - ScrollBarMARGIN - ScrollBarMARGIN,
                        Me.ClientRectangle.Height - YY - ScrollBarMARGIN - ScrollBarMARGIN, BoundsSpecified.All)
        End With
        With lblKEY
            Dim Y2 As Integer = .Top
            Dim X2 As Integer = .Right
            ' lblChrChg, lbl色 and lblMSGshow are lined up against lblKEY's right edge, each
            ' overlapping its right-hand neighbour by one pixel. Each is brought to front so that
            ' lblKEY does not cover it.
            With lblChrChg
                .SetBounds(X2 - lblMSGshow.Width - lbl色.Width - .Width + 1 + 1, Y2, 0, 0, BoundsSpecified.Location) : .BringToFront()
            End With
            With lbl色
                .SetBounds(X2 - lblMSGshow.Width - .Width + 1, Y2, 0, 0, BoundsSpecified.Location) : .BringToFront()
            End With
            With lblMSGshow
                .SetBounds(X2 - .Width, Y2, 0, 0, BoundsSpecified.Location) : .BringToFront()
            End With
        End With
        With lblMSG
            ' The requested help font size is the client height divided by 60, with 8 and 72 as
            ' the other arguments; for example, a 600-pixel client area gives 10.
            gggsng = ChangeFontSize(lblMSG, Me.ClientRectangle.Height / 60, 8, 72) '　フォントサイズ
            .BringToFront()
        End With


    End Sub
    ''' <summary>
    ''' Builds the two button texts and creates the clsButtons grid on pctKEY showing the hiragana
    ''' set. It then loads the grid's color table and adjusts single cells. It always returns True.
    ''' </summary>
    Private Function MakeKey() As Boolean

        ' Each text is ten rows of ten characters, numbered from 1 in reading order. On row 8,
        ' cells 76 and 77 hold ヵヶ or ［］, and 78 to 80 are ｂ, Ｂ and Ｄ. Cells 89 and 90 are ← and →,
        ' and the last cell is frmMain's line-break face. The special faces sit in the same cells
        ' in both sets.
        Const xyMargin As Single = 0.05
        Const FontSizePercent = 50

        カナtext = ""
        カナtext &= "アイウエオァィゥェォ"
        カナtext &= "カキクケコガギグゲゴ"
        カナtext &= "サシスセソザジズゼゾ"
        カナtext &= "タチツテトダヂヅデド"
        カナtext &= "ナニヌネノバビブベボ"
        カナtext &= "ハヒフヘホパピプペポ"
        カナtext &= "マミムメモ「」（）ヴ"
        カナtext &= "ラリルレロヵヶ" & MebtnBS & btnBS & btnDEL
        カナtext &= "ヤユヨャュョ！？" & btnLeft & btnRight
        カナtext &= "ワヲンッヮー～、。" & frmMain.aaBtnsText改行コード文字()

        かなtext = ""
        かなtext &= "あいうえおぁぃぅぇぉ"
        かなtext &= "かきくけこがぎぐげご"
        かなtext &= "さしすせそざじずぜぞ"
        かなtext &= "たちつてとだぢづでど"
        かなtext &= "なにぬねのばびぶべぼ"
        かなtext &= "はひふへほぱぴぷぺぽ"
        かなtext &= "まみむめも「」（）ヴ"
        かなtext &= "らりるれろ［］" & MebtnBS & btnBS & btnDEL
        かなtext &= "やゆよゃゅょ！？" & btnLeft & btnRight
        かなtext &= "わをんっゎー～、。" & frmMain.aaBtnsText改行コード文字()


        With pctKEY
            ' The starting grid area is pctKEY's client size clamped to 300..2000 pixels. The real
            ' pitch is set later by pctKEY_SizeChanged.
            Dim X As Integer = ClampInt(300, 2000, .ClientRectangle.Width)
            Dim Y As Integer = ClampInt(300, 2000, .ClientRectangle.Height)

            Kひらかな = New clsButtons(Kひらかなstr, pctKEY, False, 0, 0, X, Y, 10, 10, xyMargin, かなtext, FontSizePercent)

            With Kひらかな
                .New_ExDataSet(True, 4, True, 10543359, 0, 10543359, 0)

                'ひらかなボタン色
                Dim FUCHI_Y As String = "16763877"
                Dim FUCHI_R As String = "16746692"
                Dim FUCHI_T As String = "16753874"
                ' Color table in the format read by aafボタンの色データーの設定, split on ':' and '*'. mColors
                ' lists groups 1 to 10, of which 6 to 10 are -1. CellColorIdx assigns each of the
                ' 100 cells a group, row by row. Columns 1 to 5 are group 1 and the small and
                ' voiced kana are group 5. Brackets, symbols and arrows are group 4, and the last
                ' cell is group 3.
                Dim strData As String = "ひらかなボタン:" & _
                    "mColors(10)data□□□:" & _
                    "1*" & FUCHI_Y & "*0*11141205*16777215*:" & _
                    "2*6356896*0*8501975*0*:" & _
                    "3*14688384*16777215*14688384*16777215*:" & _
                    "4*" & FUCHI_R & "*0*21760*16777215*:" & _
                    "5*" & FUCHI_T & "*0*21760*16777215*:" & _
                    "6*-1*-1*-1*-1*:" & _
                    "7*-1*-1*-1*-1*:" & _
                    "8*-1*-1*-1*-1*:" & _
                    "9*-1*-1*-1*-1*:" & _
                    "10*-1*-1*-1*-1*:" & _
                    "mDT(100).CellColorIdx□□□:" & _
                    "1*1*1*1*1*5*5*5*5*5*" & _
                    "1*1*1*1*1*5*5*5*5*5*" & _
                    "1*1*1*1*1*5*5*5*5*5*" & _
                    "1*1*1*1*1*5*5*5*5*5*" & _
                    "1*1*1*1*1*5*5*5*5*5*" & _
                    "1*1*1*1*1*5*5*5*5*5*" & _
                    "1*1*1*1*1*4*4*4*4*4*" & _
                    "1*1*1*1*1*4*4*4*4*4*" & _
                    "1*1*1*5*5*5*4*4*4*4*" & _
                    "1*1*1*5*5*5*5*4*4*3*:"

                gggbol = .aafボタンの色データーの設定(strData, 14, ":", "*")

                Dim a背景色 As Integer : Dim a文字色 As Integer : Dim a左文字位置 As Integer : Dim a上文字位置 As Integer
                Dim aDmy1 As Integer : Dim aDmy2 As Integer
                ' Colors loaded from the ini file are applied through SetColor. Otherwise both
                ' fields are passed to ColorsAllGet and no stored color is applied.
                If mBtnDefUB >= 0 And mBtnDefUF >= 0 Then
                    gggbol = SetColor(1, mBtnDefUB)
                    gggbol = SetColor(2, mBtnDefUF)
                Else
                    gggbol = .ColorsAllGet(mBtnDefUB, mBtnDefUF, aDmy1, aDmy2)
                End If
                ' Each call with 0 shares its variables with the calls with 1 that follow it. Cell
                ' 100's settings go to Ｂ, Ｄ, ←, → (cells 79, 80, 89, 90). Cell 1's settings go to
                ' ｂ (cell 78), with mLblKeyONcolor as background and 0 as text color. Cell 60's
                ' settings go to cell 70.
                gggbol = .CellColorExGetSet(0, 100, a背景色, a文字色, a左文字位置, a上文字位置, False)

                gggbol = .CellColorExGetSet(1, 79, a背景色, a文字色, a左文字位置, a上文字位置, False)
                gggbol = .CellColorExGetSet(1, 80, a背景色, a文字色, a左文字位置, a上文字位置, False)
                gggbol = .CellColorExGetSet(1, 89, a背景色, a文字色, a左文字位置, a上文字位置, False)
                gggbol = .CellColorExGetSet(1, 90, a背景色, a文字色, a左文字位置, a上文字位置, False)
                gggbol = .CellColorExGetSet(0, 1, a背景色, a文字色, a左文字位置, a上文字位置, False)

                gggbol = .CellColorExGetSet(1, 78, ColorToInt(mLblKeyONcolor), 0, a左文字位置, a上文字位置, False)
                gggbol = .CellColorExGetSet(0, 60, a背景色, a文字色, a左文字位置, a上文字位置, False)
                gggbol = .CellColorExGetSet(1, 70, a背景色, a文字色, a左文字位置, a上文字位置, False)

                .FrameColor = frmMain.aaAllBtnsFrameColor

            End With
        End With


        Return True

    End Function

    ''' <summary>
    ''' Rebuilds the grid image and pitch for pctKEY's new size. It returns early while the grid
    ''' does not exist yet, or when the size matches the last one handled.
    ''' </summary>
    Private Sub pctKEY_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctKEY.SizeChanged
        If Kひらかな Is Nothing Then Exit Sub

        Try
            Static Saved_Xx As Integer
            Static Saved_Yy As Integer

            With pctKEY
                Dim Xx As Integer = .Width      '新しい幅
                Dim Yy As Integer = .Height     '新しい高さ

                If (Saved_Xx = Xx And Saved_Yy = Yy) Then : Exit Sub
                Else : Saved_Xx = Xx : Saved_Yy = Yy
                End If ':  '直前と異なるなら取り込む

                ' EnsureImageSizeAndFill gets the current image, the new size and the back color.
                ' Only when it returns True is the image assigned back and the grid re-laid.
                Dim ImgIn = .Image
                If EnsureImageSizeAndFill(ImgIn, Xx, Yy, ColorToInt(.BackColor)) Then

                    .Image = ImgIn

                    ' Pitch is the client size divided by the cell count with integer division,
                    ' clamped to 14..200. A 620-pixel width over 10 columns gives 62; a 100-pixel
                    ' width gives 10, which is raised to 14.
                    Dim PICH_X As Integer = ClampInt(14, 200, pctKEY.ClientRectangle.Width \ Kひらかな.CellCountColumn)
                    Dim PICH_Y As Integer = ClampInt(14, 200, pctKEY.ClientRectangle.Height \ Kひらかな.CellCountRow)
                    ' Drawing is switched off during the re-layout, then a single Draw(0) and a
                    ' Refresh show the result.
                    Kひらかな.DrawEnable = False
                    Kひらかな.PostSizeChangeByPich(0, 0, PICH_X, PICH_Y, True)
                    Kひらかな.DrawEnable = True
                    Kひらかな.Draw(0)
                    pctKEY.Refresh()


                End If


            End With
        Catch ex As Exception
            MsgBox("ERROR in pctKEY_SizeChanged()" & vbCrLf & ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Button set that received the last left MouseDown, so that MouseUp goes to the same one. It
    ''' is Nothing when the press was outside the grid.
    ''' </summary>
    Private mMoseDown現在 As clsButtons = Nothing
    ''' <summary>
    ''' Set by a right press on the grid; the action itself runs on MouseUp.
    ''' </summary>
    Private mRightBtnClick As Boolean = False

    Private Sub pctKEY_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctKEY.MouseDown
        ' Any press on the grid hides the help text.
        lblMSG.Visible = False
        Dim X As Integer = e.X
        Dim Y As Integer = e.Y

        If e.Button = Windows.Forms.MouseButtons.Right Then
            mRightBtnClick = True '** 右ボタンが押された場合の処理

        Else '*** 左ボタンが押された場合
            If Kひらかな.IsInSide(X, Y) Then
                mMoseDown現在 = Kひらかな : mMoseDown現在.PCTBOX_MouseDown(sender, e)
                Exit Sub
            End If

            mMoseDown現在 = Nothing
        End If

    End Sub

    Private Sub pctKEY_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctKEY.MouseUp
        ' On a right click, an empty label sends a line break to frmMain. Otherwise the label text
        ' is handed over just as a click on the label would.
        If mRightBtnClick Then
            If lblKEY.Text = "" Then
                gggbol = frmMain.aaBtnsText改行コード文字_ボタンがクリックされました()
            Else
                gggbol = lblKEY_ClickDo()
            End If

        ElseIf mMoseDown現在 Is Kひらかな Then
            mMoseDown現在.PCTBOX_MouseUp(sender, e)
        End If
        ' Both are cleared after every release, so each press starts fresh.
        mRightBtnClick = False : mMoseDown現在 = Nothing
    End Sub

    ''' <summary>
    ''' Raised by the grid for a clicked cell, with that cell's face text. The line break and Ｂ, Ｄ,
    ''' ←, → go to frmMain, the last four as edit codes 1 to 4. ｂ and the character buttons change
    ''' only lblKEY.
    ''' </summary>
    Private Sub Kひらかな_BtnClickThisObj(ByVal ThisObj As clsButtons, ByVal Index As Integer, ByVal BtnText As String) Handles Kひらかな.BtnClickThisObj
        With Me.lblKEY

            Select Case BtnText
                Case frmMain.aaBtnsText改行コード文字() : gggbol = frmMain.aaBtnsText改行コード文字_ボタンがクリックされました()
                Case btnBS : gggbol = frmMain.aaBtnsText編集ボタンがクリックされました(1)
                Case btnDEL : gggbol = frmMain.aaBtnsText編集ボタンがクリックされました(2)
                Case btnLeft : gggbol = frmMain.aaBtnsText編集ボタンがクリックされました(3)
                Case btnRight : gggbol = frmMain.aaBtnsText編集ボタンがクリックされました(4)
                Case MebtnBS
                    ' ｂ drops the label's last character. For 'かな', Xx is 1 and the label becomes
                    ' 'か'. A one-character or empty label gives 0 or -1 and becomes empty.
                    Dim Xx As Integer = Len(.Text) - 1
                    If Xx > 0 Then
                        .Text = Mid(.Text, 1, Xx)
                    Else
                        .Text = ""
                    End If

                Case Else
                    ' A character is appended while the label holds up to 20 characters, so the
                    ' label can reach 21. Beyond that, a click only beeps.
                    If Len(.Text) > 20 Then
                        Beep()
                    Else
                        .Text = .Text & BtnText
                    End If
            End Select

        End With
    End Sub


    'Windows側が反応してしまう対応
    Private mMsDN As Integer = 0
    ''' <summary>
    ''' Records which mouse button pressed the label so that the action runs on release; both
    ''' buttons act the same.
    ''' </summary>
    Private Sub lblKEY_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblKEY.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mMsDN = 1
        Else
            mMsDN = 2 '** 右ボタンが押された場合の処理
        End If
    End Sub
    Private Sub lblKEY_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblKEY.MouseUp
        If mMsDN = 1 Then
            gggbol = lblKEY_ClickDo()
        ElseIf mMsDN = 2 Then
            gggbol = lblKEY_ClickDo()
        End If
        ' Reset so that a release with no recorded press on the label does nothing.
        mMsDN = 0

    End Sub
    ''' <summary>
    ''' Hands lblKEY's text to frmMain for IME conversion and returns True. With an empty label it
    ''' does nothing and returns False.
    ''' </summary>
    Private Function lblKEY_ClickDo() As Boolean

        If lblKEY.Text = "" Then
            Return False
        Else
            With frmMain

                ' The IME mode follows the set on screen: katakana when cell 1 shows ア, hiragana
                ' otherwise. IMEModeChg無視せよ is raised only around the mode change.
                .IMEModeChg無視せよ = True

                If Kひらかな.CellButtonText(1) = "ア" Then
                    .TBOX.ImeMode = Windows.Forms.ImeMode.Katakana
                Else
                    .TBOX.ImeMode = Windows.Forms.ImeMode.Hiragana
                End If
                .IMEModeChg無視せよ = False

                ' The text is left in CurIMEinpText and the label is cleared, which turns it back
                ' to the form color. Focus then moves to the main text box before IMEtimer is
                ' started at 100 ms.
                .CurIMEinpText = lblKEY.Text
                lblKEY.Text = ""
                .Activate()
                .TBOX.Focus()

                .IMEtimer.Interval = 100
                .IMEtimer.Enabled = True

            End With

            Return True

        End If

    End Function

    Private Sub lblKEY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblKEY.TextChanged
        With Me.lblKEY
            ' The yellow mLblKeyONcolor marks a label that has text ready to send.
            .BackColor = IIf(Me.lblKEY.Text <> "", mLblKeyONcolor, Me.BackColor)
        End With
    End Sub

    Private Sub lblMSG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMSG.Click
        lblMSG.Visible = False
    End Sub

    Private Sub lblMSGshow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMSGshow.Click
        lblMSG.Visible = Not lblMSG.Visible
    End Sub

    Private Sub lbl色_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl色.Click
        lblMSG.Visible = False

        ' The color dialog gets this form as UserDlg and the current upper color. It runs modally
        ' and is disposed when it closes.
        Dim objDialog色 As New frmDlgIMEinputCOL
        With objDialog色

            .UserDlg = Me
            gggbol = .初期化設定(Me, Me.mBtnDefUB)
            .ShowDialog(Me)
            .Dispose()

        End With
    End Sub

    Private Sub lblChrChg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblChrChg.Click
        lblMSG.Visible = False

        With Kひらかな
            ' Toggles the set by cell 1's face: あ switches to katakana, anything else to hiragana.
            ' The redraw and Refresh show the new faces at once.
            Dim s As String = IIf(.CellButtonText(1) = "あ", カナtext, かなtext)
            .BtnsTextAllSet(s, 1)
            .Draw(0)
        End With
        pctKEY.Refresh()

    End Sub

#Region "色設定"
    ''' <summary>
    ''' Friend, so other forms can recolor the grid; it stores the color for saving on close. With
    ''' 1, BuildColorGradient spreads ccc into ci, and steps 5, 3 and 2 become backgrounds. Any
    ''' other value sets ccc as the text color. Cells 1, 6 and 76 lie in groups 1, 5 and 4 of
    ''' MakeKey's table, and -1 fills the other slots.
    ''' </summary>
    Friend Function SetColor(ByVal op1_背景___op2_文字 As Integer, ByVal ccc As Integer) As Boolean

        If op1_背景___op2_文字 = 1 Then '上色
            Dim ci(5) As Integer
            gggbol = BuildColorGradient("RGB", ccc, 5, ci, 5)
            gggbol = Kひらかな.CellグループColor変更(1, ci(5), -1, -1, -1)
            gggbol = Kひらかな.CellグループColor変更(6, ci(3), -1, -1, -1)
            gggbol = Kひらかな.CellグループColor変更(76, ci(2), -1, -1, -1)
            mBtnDefUB = ccc
        Else
            gggbol = Kひらかな.CellグループColor変更(1, -1, ccc, -1, -1)
            gggbol = Kひらかな.CellグループColor変更(6, -1, ccc, -1, -1)
            gggbol = Kひらかな.CellグループColor変更(76, -1, ccc, -1, -1)
            mBtnDefUF = ccc
        End If

        ' Redraws the grid and refreshes pctKEY so that the new colors show at once.
        Kひらかな.Draw(0)
        pctKEY.Refresh()

    End Function

#End Region
End Class
