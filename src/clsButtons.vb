' Paints a grid of push buttons into a PictureBox's image and turns the host's mouse and drag
' events into button presses and click events. Per-cell text, rectangle, pressed flag, enabled and
' visible flags and a colour-slot index live in the 1-based array mDT, which the constructor
' sizes. PostSizeChangeByPich then lays out the rectangles, and Draw paints one cell, or all of
' them for index 0, using shared brushes and pens. The PCTBOX_ handlers hit-test with
' CellIndexByXY, change pressed state, redraw and raise events. A press either springs back on
' mouse-up or, with BtnIsStatic, stays down, and ButtonPushOnlyOneSelect releases the other cells.
' Colours sit in ten slots of mColors, shared by every cell that points at a slot, and PropertysRW
' saves and reloads them as a delimited string.
Option Explicit On

Public Class clsButtons
    ''' <summary>
    ''' These brushes and pens are Shared, so every instance recolours the same objects just before
    ''' drawing with them.
    ''' </summary>
    Public Shared mBrsBack As New SolidBrush(Color.White)
    ''' <summary>
    ''' Index 0 is unused. Slot n owns the eight brushes 8n-7 to 8n: up back, up text, down back,
    ''' down text, then the same four passed through BlurColorIfDisabled for disabled cells. Slot 10
    ''' ends at 80, the array's upper bound.
    ''' </summary>
    Public Shared mBrsBtn(80) As SolidBrush
    Public Shared mPen枠 As New Pen(Color.Black, 1)
    ''' <summary>
    ''' mPen明 and mPen暗 draw the two bevel edges inside each cell frame and swap sides between the
    ''' up and down states.
    ''' </summary>
    Public Shared mPen明 As New Pen(Color.White, 1)
    Public Shared mPen暗 As New Pen(Color.Gray, 1)
#Region "クラス内定数・構造体"
    ''' <summary>
    ''' State of one cell. mDT holds one per cell at indices 1 to mDTmax, and index 0 is not used by
    ''' any loop.
    ''' </summary>
    Private Structure CellState
        Dim text As String
        ''' <summary>
        ''' Cell rectangle in PictureBox pixels, set by PostSizeChangeByPich and read by Draw and
        ''' the hit tests.
        ''' </summary>
        Public rcag As Rectangle
        ''' <summary>
        ''' True while the cell is pressed: Draw then uses the down colours and shifts the text one
        ''' pixel.
        ''' </summary>
        Public updn As Boolean
        Public CellEnabled As Boolean
        Public CellVisible As Boolean
        ''' <summary>
        ''' Index into mColors; several cells may point at the same slot and so share its colours.
        ''' </summary>
        Public CellColorIdx As Integer    '1-10
    End Structure
    ''' <summary>
    ''' One colour slot held as four Win32 colour integers. UB below zero marks the slot as free.
    ''' </summary>
    Private Structure btncolor
        'ボタンの色設定データ 表示時に色データー設定を作る
        Public UB As Integer
        Public UF As Integer
        Public DB As Integer
        Public DF As Integer
    End Structure
    Private mName As String = "clsButtons..."
    Private mPct As PictureBox = Nothing
    ''' <summary>
    ''' Cell count, Column times Row. The constructor re-dimensions mDT to it, so cell indices run
    ''' from 1.
    ''' </summary>
    Private mDTmax As Integer = 0
    Private mDT(mDTmax) As CellState
    Private Const cColorMax As Integer = 10
    ''' <summary>
    ''' Slot 1 is the default every cell starts on. Slots 2 to 10 are filled per cell by
    ''' CellColorExGetSet and freed again when no cell uses them.
    ''' </summary>
    Private mColors(cColorMax) As btncolor
    Private mMouseDN As Boolean = False
    Private mVisble As Boolean
    ''' <summary>
    ''' Grid bounds in PictureBox pixels. PostSizeChangeByPich keeps mRIGHT and mBOTTOM equal to
    ''' origin plus size, and IsInSide reads them.
    ''' </summary>
    Private mLEFT As Integer
    Private mTOP As Integer
    Private mRIGHT As Integer
    Private mBOTTOM As Integer
    Private mAllWD As Integer
    Private mAllHT As Integer
    Private mColumn As Integer
    Private mRow As Integer

    Private WithEvents mfrmDlgColorSet As frmDlgColorSet
    ''' <summary>
    ''' Separator between cell texts in AllButtonText, used both when joining and when splitting.
    ''' </summary>
    Public Const CutStr As String = "|,.|"
    ''' <summary>
    ''' Longest text kept for one cell; longer text is cut with LeftString before it is stored.
    ''' </summary>
    Public Const cボタンテキストMax As Integer = 500
    Private mDrawEnable As Boolean = True
    Private mBtnIsUserText As Boolean = False
    ''' <summary>
    ''' Gap between cells as a fraction of the smaller cell pitch, held within 0 and 0.5 by
    ''' SpaceHilitu.
    ''' </summary>
    Private mSpaSize As Single = 0.1
    ''' <summary>
    ''' Gap in pixels from the last layout. CellIndexByXY uses it to give clicks that land in a gap
    ''' to a neighbouring cell.
    ''' </summary>
    Private mSpaceCurValXY As Integer = 2
    Private mBtnIsStatic As Boolean = False
    Private mButtonPushOnlyOneSelect As Boolean = True
    Private mDoTrimText As Boolean = False
    ''' <summary>
    ''' 16777215 is the highest 24-bit value, the same ceiling used when colour integers are loaded.
    ''' </summary>
    Private mBackColorMain As Integer = 16777215
    Private mFrameColor As Integer
    Private mCellColorSetEnabled As Boolean = False
    Private mEnabled As Boolean = True
    ''' <summary>
    ''' Percent of the smaller cell side used as the font size, held within 30 to 70.
    ''' </summary>
    Private mFontSizePercent As Integer = 80
    ''' <summary>
    ''' Percent of the cell height by which text is drawn lower, held within 0 to 20.
    ''' </summary>
    Private mTextVposOffSetPercent As Integer = 8
    ''' <summary>
    ''' 0 means no cell. MouseDown sets it, and MouseUp reads it to finish the click. In static mode
    ''' it also marks the cell whose repeated press raises StaticBtnClickInDownState.
    ''' </summary>
    Private mCurBtn As Integer = 0  'ユーザー操作しているボタン番号１～
    ''' <summary>
    ''' The mouse handlers set this around writes to ButtonPushUpDown, so that its setter raises
    ''' StaticStateChanged even when the state is unchanged.
    ''' </summary>
    Private mIsMoseEvent As Boolean = False  '発生中にtrueになる
#End Region
#Region "イベント"
    Public Event BtnMouseDown(ByRef wTipTextDoClose As Boolean, Index As Integer, BtnText As String)
    Public Event BtnClick(Index As Integer, BtnText As String)
    Public Event BtnClickThisObj(ThisObj As clsButtons, Index As Integer, BtnText As String)
    Public Event BtnStaticClick(Index As Integer, BtnText As String)
    ''' <summary>
    ''' Raised only from the ButtonPushUpDown setter, which passes False for OnColorChgFromDlg.
    ''' </summary>
    Public Event StaticStateChanged(Index As Integer, BtnText As String, UpFalse_DownTrue As Boolean, OnColorChgFromDlg As Boolean)
    Public Event StaticBtnClickInDownState(Index As Integer, BtnText As String)
    Public Event ReSizeEnd(Left As Integer, Top As Integer, Width As Integer, Height As Integer)
    Public Event VibleChanged(NewVisible As Boolean)    '変更があったばあいイベント
    Public Event EnabledChanged(NewEnabled As Boolean)    '変更があった場合イベント
    Public Event CellVisibleChanged(VisiblesStr As String)  'idx=1-で指定
    Public Event CellVisibleByIndexChanged(Index As Integer, NewVisible As Boolean)
    Public Event CellEnabledChanged(EnabledsStr As String)  'idx=1-で指定
    Public Event CellEnabledByIndexChanged(Index As Integer, NewEnabled As Boolean)
    Public Event CellTextByIndexChanged(Index As Integer, NewText As String)
    Public Event IMEmodeColorを設定してください(ByRef wTextBox As TextBox)
    Public Event ユーザー定義ボタンの選択がマウス異動で変更されました(rUserCont As Control, rText As String)
#End Region

#Region "公開メソッド"
    ''' <summary>
    ''' Copies cell data to or from a BtnCellDatas snapshot, chosen by the mode argument. Mode 0
    ''' fills d with the name, grid bounds and a copy of every cell. Mode 1 only reports whether any
    ''' cell text differs. Mode 2 writes d's cells back into mDT, but only for cells whose text
    ''' differs, so a cell with equal text keeps its flags and slot. Any other value, including the
    ''' 10 to 12 named in the parameter, returns False. Modes 1 and 2 index d.Cell up to CellCount,
    ''' as mode 0 sizes it.
    ''' </summary>
    Friend Function aafボタンデーターの設定変更(Read0_Write1_MsDn10_MsMv11_MsUp12 As Integer, ByRef d As BtnCellDatas) As Boolean
        Select Case Read0_Write1_MsDn10_MsMv11_MsUp12
            Case 0  '←読んでNot■を設定して返す
                d.mChanged = False
                d.Name = mName
                d.rcagAll = Rectangle.FromLTRB(Left, Top, Right, Bottom)
                ' CellCount+1 entries, so d.Cell uses the same 1-based indices as mDT.
                ReDim d.Cell(CellCount)
                For i = 1 To CellCount
                    With d.Cell(i)
                        .text = mDT(i).text
                        .rcag = mDT(i).rcag
                        .IsUpDown = mDT(i).updn
                        .CellEnabled = mDT(i).CellEnabled
                        .CellVisible = mDT(i).CellVisible
                        .CellColorIdx = mDT(i).CellColorIdx
                    End With
                Next
                Return True
            Case 1  'Notがある場合 返す to True
                d.mChanged = False
                For i = 1 To CellCount
                    With d.Cell(i)
                        If .text <> mDT(i).text Then
                            d.mChanged = True
                            Return True
                        End If
                    End With
                Next
                Return False
            Case 2  'Notを書き込み
                d.mChanged = False
                For i = 1 To CellCount
                    With d.Cell(i)
                        If .text <> mDT(i).text Then
                            mDT(i).text = .text
                            mDT(i).updn = .IsUpDown
                            mDT(i).CellEnabled = .CellEnabled
                            mDT(i).CellVisible = .CellVisible
                            mDT(i).CellColorIdx = .CellColorIdx
                            d.mChanged = True
                        End If
                    End With
                Next
                Return d.mChanged
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Reads the string PropertysRW writes. The SplitToArray result must equal arymax. Parts 3 to
    ''' 12 are the ten slots, whose fields 2 to 5 are UB, UF, DB and DF. Part 14 lists one slot
    ''' index per cell. Returns False only when the part count does not match.
    ''' </summary>
    Friend Function aafボタンの色データーの設定(mColors_CellColorIdx_Str As String, arymax As Integer, Optional cut As String = ":", Optional cccut As String = "*") As Boolean
        'mColors_CellColorIdx_Str = property save string
        Dim ary() As String = {""}, aryS() As String = {""}
        Dim id1 As Integer
        id1 = SplitToArray(mColors_CellColorIdx_Str, cut, ary, False)
        ' A mismatched count rejects the whole string and leaves every slot and cell as it was.
        If id1 <> arymax Then Return False
        '初期データーを設定
        For i = 3 To 12
            id1 = SplitToArray(ary(i), cccut, aryS, False)
            ' A slot part that does not split into five fields is skipped, and that slot keeps its
            ' current colours.
            If id1 = 5 Then
                With mColors(i - 2)
                    ' Each value is held within -1 to 16777215, so -1 still marks a free slot
                    ' after loading.
                    .UB = Math.Min(16777215, Math.Max(-1, Val(aryS(2))))
                    .UF = Math.Min(16777215, Math.Max(-1, Val(aryS(3))))
                    .DB = Math.Min(16777215, Math.Max(-1, Val(aryS(4))))
                    .DF = Math.Min(16777215, Math.Max(-1, Val(aryS(5))))
                End With
            End If
        Next
        id1 = SplitToArray(ary(14), cccut, aryS, False)
        ' Slot indices are applied only when their count equals the current cell count, so a
        ' string saved from a grid of another size keeps the present assignments. Each index is
        ' held within 1 to cColorMax.
        If id1 = mDTmax Then
            For i = 1 To mDTmax
                mDT(i).CellColorIdx = Math.Min(cColorMax, Math.Max(1, Val(aryS(i))))
            Next
        End If
        Return True
    End Function
    ''' <summary>
    ''' Mode 0 loads dstr through aafボタンの色データーの設定 and returns an empty string. Any other mode builds
    ''' the save string, with ':' between parts and '*' between fields: the name, a slot header, ten
    ''' parts 'i*UB*UF*DB*DF*', a cell header, then each cell's CellColorIdx followed by '*'. An
    ''' exception shows a message box and returns an empty string.
    ''' </summary>
    Friend Function PropertysRW(Open0_Save1 As Integer, dstr As String) As String
        Try
            Dim ans As String = ""
            If Open0_Save1 = 0 Then
                gggbol = aafボタンの色データーの設定(dstr, cColorMax + 4)
            Else
                ans = mName & ":"
                ans = ans & "mColors(" & cColorMax & ")data□□□" & ":"
                For i = 1 To cColorMax
                    With mColors(i)
                        Dim s As String = i & "*" & .UB & "*" & .UF & "*" & .DB & "*" & .DF & "*"
                        ans = ans & s & ":"
                    End With
                Next
                Dim ts As String = "mDT" & "(" & mDTmax & ")" & ".CellColorIdx□□□" & ":"
                For i = 1 To mDTmax
                    With mDT(i)
                        ts = ts & .CellColorIdx & "*"
                    End With
                Next
                ans = ans & ts & ":"
            End If
            Return ans
        Catch ex As Exception
            MsgBox("ERROR in PropertysRW()" & vbCrLf & ex.ToString)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Lays out every cell on a regular grid whose pitch is rPichX by rPichY pixels, starting at
    ''' rLeft, rTop. The gap ss is SpaceHilitu times the smaller pitch and is taken off each cell's
    ''' width and height, so cells stay ss apart. Example: pitch 40 by 30 with SpaceHilitu 0.1 gives
    ''' ss 3, cells 37 by 27, and with 4 columns an overall width of 4*40-3 = 157. Draw and the hit
    ''' tests read the rectangles set here.
    ''' </summary>
    Friend Function PostSizeChangeByPich(rLeft As Integer, rTop As Integer, rPichX As Integer, rPichY As Integer, rフォントサイズを決定する As Boolean) As Boolean
        Dim ax As Integer = rPichX
        Dim ay As Integer = rPichY
        Dim ss As Integer = Math.Min(ax, ay) * SpaceHilitu
        Dim WD As Integer = ax - ss
        Dim HT As Integer = ay - ss

        mLEFT = rLeft : mTOP = rTop

        Dim i As Integer
        For i = 1 To mDTmax
            Dim Index As Integer = i - 1
            Dim r, c As Integer
            ' r is the row and c the column, counted from zero. With 4 columns, cell 6 has Index
            ' 5, so row 1, column 1.
            r = Index \ mColumn : c = Index - (r * mColumn)

            With mDT(i).rcag
                .X = mLEFT + c * ax
                .Y = mTOP + r * ay
                .Width = WD : .Height = HT
            End With
        Next
        mAllWD = mColumn * ax - ss
        mAllHT = mRow * ay - ss
        mRIGHT = mLEFT + mAllWD : mBOTTOM = mTOP + mAllHT
        SpaceCurValXY = ss
        'フォントの大きさをセットする
        If rフォントサイズを決定する Then FontSizePercent = FontSizePercent

        ' The event carries the PictureBox's own Left and Top, not mLEFT and mTOP.
        RaiseEvent ReSizeEnd(mPct.Left, mPct.Top, mAllWD, mAllHT)
        Return True
    End Function
    ''' <summary>
    ''' Cuts AllText into slices of CellTextLen characters, one per cell from cell 1, and returns
    ''' how many cells got text. Example: 'ABCDEFG' with length 3 gives 'ABC', 'DEF', 'G' and
    ''' returns 3. Text beyond the last cell is ignored, and cells after the last slice keep their
    ''' old text. Empty text or a length below 1 returns 0 and changes nothing.
    ''' </summary>
    Friend Function BtnsTextAllSet(AllText As String, CellTextLen As Integer) As Integer
        Dim i As Integer, cnt As Integer, rr As String

        If AllText = "" Or CellTextLen < 1 Then Return 0
        cnt = 0
        For i = 1 To Len(AllText) Step CellTextLen
            cnt = cnt + 1
            rr = Mid(AllText, i, CellTextLen)
            If mDoTrimText Then rr = Trim(rr)
            mDT(cnt).text = rr
            If cnt = mDTmax Then Exit For
        Next
        Return cnt              'Button Countを返す
    End Function
    ''' <summary>
    ''' Records up to five cells that show a marker text. Set mode writes the marker into the given
    ''' cell and records its index, reusing a matching entry or else the first zero entry. It
    ''' returns the marker, or an empty string when all five entries are taken. Get mode returns
    ''' vbCrLf when the cell is recorded and still shows the latest marker, otherwise an empty
    ''' string. Only one marker text is remembered, so a new marker applies to every recorded cell.
    ''' The Static locals keep their values between calls.
    ''' </summary>
    Friend Function BtnsText改行コードGetSet(rGet0_Set1 As Integer, rCurCellIndex As Integer, r改行コード文字CellIndex As Integer, r改行コード文字 As String) As String
        'rCurCell 現在のセルindex
        'r改行コード文字CellIndex文字をおいているか？調べてセットしたセルテキスト＝改行コード文字
        Static ㄱ値改行コード As String = ""
        Static cr(5) As Integer     '5個改行コード文字が表示できる
        Dim i, MAX As Integer
        MAX = UBound(cr)
        If rGet0_Set1 = 0 Then
            If rCurCellIndex < 1 Or rCurCellIndex > mDTmax Then Return ""
            For i = 1 To MAX
                If cr(i) = rCurCellIndex Then
                    If CellButtonText(rCurCellIndex) = ㄱ値改行コード Then Return vbCrLf
                End If
            Next
            Return ""
        Else
            ' An empty marker changes nothing.
            If r改行コード文字 = "" Then Return ""
            ㄱ値改行コード = r改行コード文字
            CellButtonText(r改行コード文字CellIndex) = r改行コード文字
            For i = 1 To MAX
                If cr(i) = r改行コード文字CellIndex Then
                    Return r改行コード文字
                End If
            Next
            ' The loop above leaves early only through Return, so i is MAX+1 here whenever no
            ' entry matched.
            If i > MAX Then
                For i = 1 To MAX
                    If cr(i) = 0 Then
                        cr(i) = r改行コード文字CellIndex
                        Return r改行コード文字
                    End If
                Next
            End If
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Paints into mPct.Image, not onto the screen, so callers call mPct.Refresh afterwards. rIndex
    ''' 0 clears the grid area and paints every cell; 1 to mDTmax paints one cell. Returns False
    ''' without drawing when DrawEnable is False, when the PictureBox is missing, hidden or has no
    ''' image, or when the index is out of range.
    ''' </summary>
    Friend Function Draw(rIndex As Integer) As Boolean
        If mDrawEnable = False Then Return False
        If mPct Is Nothing Then Return False
        If mPct.Visible = False Then Return False
        If mPct.Image Is Nothing Then Return False
        If rIndex < 0 Or rIndex > mDTmax Then Return False

        Dim g As Graphics
        g = Graphics.FromImage(mPct.Image)
        If g Is Nothing Then
            Return False
        End If
        Dim nn As Integer
        Try
            If rIndex = 0 Then
                ' The full repaint first clears the grid area to BackColorMain.
                gggbol = ClearPictureBoxRegion(mPct, mLEFT, mTOP, mAllWD, mAllHT, BackColorMain)
            End If
            mBrsBack.Color = mPct.BackColor

            '色切り替えインデックスの 設定
            If mBrsBtn(1) Is Nothing Then
                ' The shared brushes are created once, on the first draw by any instance.
                For i = 1 To UBound(mBrsBtn)
                    mBrsBtn(i) = New SolidBrush(Color.White)
                Next
            End If
            ' cidx marks slots whose brushes were already loaded in this call, so each used slot
            ' is loaded once.
            Dim cidx(cColorMax) As Boolean
            For i = 1 To cColorMax : cidx(i) = False : Next
            Dim nnF As Integer
            ' n0 to n9 is the range of cells to paint: 1 to mDTmax for rIndex 0, otherwise just
            ' rIndex.
            Dim n0 As Integer = IIf(rIndex = 0, 1, rIndex), n9 As Integer = IIf(rIndex = 0, mDTmax, rIndex)
            For n = n0 To n9
                nn = Math.Max(1, Math.Min(cColorMax, mDT(n).CellColorIdx))
                If cidx(nn) Then
                    nnF = nnF + 1
                Else
                    ' A free slot, with UB below zero, gets no brushes loaded.
                    If mColors(nn).UB < 0 Then
                        TraceMessage("mColors(n).UB < 0")
                    Else

                        cidx(nn) = True
                        ' The brushes of slot nn start at 8*nn-7; for example, slot 2 loads
                        ' brushes 9 to 16.
                        nnF = 8 * nn - 8

                        nnF = nnF + 1
                        mBrsBtn(nnF).Color = ColorFromInt(mColors(nn).UB)
                        nnF = nnF + 1
                        mBrsBtn(nnF).Color = ColorFromInt(mColors(nn).UF)
                        nnF = nnF + 1
                        mBrsBtn(nnF).Color = ColorFromInt(mColors(nn).DB)
                        nnF = nnF + 1
                        mBrsBtn(nnF).Color = ColorFromInt(mColors(nn).DF)
                        nnF = nnF + 1
                        ' The second four brushes hold the same colours passed through
                        ' BlurColorIfDisabled with False, and Draw picks them for disabled cells.
                        mBrsBtn(nnF).Color = ColorFromInt(BlurColorIfDisabled(False, mColors(nn).UB))
                        nnF = nnF + 1
                        mBrsBtn(nnF).Color = ColorFromInt(BlurColorIfDisabled(False, mColors(nn).UF))
                        nnF = nnF + 1
                        mBrsBtn(nnF).Color = ColorFromInt(BlurColorIfDisabled(False, mColors(nn).DB))
                        nnF = nnF + 1
                        mBrsBtn(nnF).Color = ColorFromInt(BlurColorIfDisabled(False, mColors(nn).DF))

                    End If
                End If
            Next

            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            sf.FormatFlags = StringFormatFlags.NoWrap
            ' The text offset is mTextVposOffSetPercent of cell 1's height; 8% of a 25-pixel cell
            ' moves text 2 pixels down.
            Dim offs As Integer = mDT(1).rcag.Height * mTextVposOffSetPercent / 100
            Dim bb As Boolean
            For n = n0 To n9
                With mDT(n)
                    ' Hidden cells, or every cell while the grid is hidden, are blanked with the
                    ' PictureBox back colour only when one cell is drawn. A full repaint already
                    ' cleared the area.
                    If (.CellVisible = False Or Visible = False) Then
                        If n0 = n9 Then
                            With .rcag
                                g.FillRectangle(mBrsBack, .Left, .Top, .Width, .Height)
                            End With
                        End If
                    Else
                        nn = mDT(n).CellColorIdx
                        nnF = 8 * nn - 8
                        'ボタンの四角を描く  
                        bb = (mEnabled And .CellEnabled)
                        ' Enabled brushes are chosen only when both the grid and the cell are
                        ' enabled. Offsets +1 and +3 fill up and down cells, +5 and +7 are their
                        ' disabled forms, and +2, +4, +6 and +8 are the matching text brushes.
                        Dim br As SolidBrush
                        If .updn = False Then
                            If bb Then
                                br = mBrsBtn(nnF + 1)
                            Else
                                br = mBrsBtn(nnF + 5)
                            End If
                        Else
                            If bb Then
                                br = mBrsBtn(nnF + 3)
                            Else
                                br = mBrsBtn(nnF + 7)
                            End If
                        End If
                        If Not (br Is Nothing) Then g.FillRectangle(br, .rcag.Left, .rcag.Top, .rcag.Width, .rcag.Height)

                        'ボタンの文字を描く 
                        If .text <> "" Then
                            If .updn = False Then
                                If bb Then
                                    br = mBrsBtn(nnF + 2)
                                Else
                                    br = mBrsBtn(nnF + 6)
                                End If
                            Else
                                If bb Then
                                    br = mBrsBtn(nnF + 4)
                                Else
                                    br = mBrsBtn(nnF + 8)
                                End If
                            End If
                            Dim rT As Rectangle = .rcag
                            rT.Offset(0, offs)  'vposのバランスをとる
                            ' A pressed cell's text moves one more pixel right and down, so the
                            ' button looks sunk.
                            If .updn Then rT.Offset(1, 1)
                            If br IsNot Nothing Then g.DrawString(.text, mPct.Font, br, rT, sf)
                        End If
                        'ボタンのフレームを描く
                        Dim UB, DB As Color
                        ' Frame bevel colours start from the slot's up and down backgrounds and
                        ' pass through BlurColorIfDisabled with the cell's enabled state.
                        UB = ColorFromInt(BlurColorIfDisabled(bb, mColors(nn).UB))
                        DB = ColorFromInt(BlurColorIfDisabled(bb, mColors(nn).DB))
                        gggbol = zzDrawFrame(g, .rcag, .updn, UB, DB)
                    End If
                End With
            Next

            ' The Graphics from FromImage is disposed on both the normal path and the error path.
            g.Dispose() : g = Nothing
            Return True
        Catch ex As Exception
            If g IsNot Nothing Then g.Dispose()
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Draws a 1-pixel outer frame in FrameColor, then a bevel one pixel inside it. When the cell
    ''' is up, mPen明 draws top and left and mPen暗 draws right and bottom; when it is down, the pens
    ''' swap sides so the cell looks pressed. The bevel pens take BrightenColorStruct of the up or
    ''' down background, with True for mPen明 and False for mPen暗.
    ''' </summary>
    Private Function zzDrawFrame(g As Graphics, rcg As Rectangle, updn As Boolean, UP背 As Color, DN背 As Color) As Boolean
        If g Is Nothing Then Return False


        With mPen枠
            .Color = BrightenColorStruct(FrameColor, Not mEnabled)
            ' DrawRectangle covers width+1 by height+1 pixels, so one is taken off to keep the
            ' frame inside the cell.
            g.DrawRectangle(mPen枠, rcg.Left, rcg.Top, rcg.Width - 1, rcg.Height - 1)
        End With

        Dim rr As Rectangle = rcg
        rr.Inflate(-1, -1)
        If updn = False Then
            mPen明.Color = BrightenColorStruct(UP背, True)
            mPen暗.Color = BrightenColorStruct(UP背, False)
            g.DrawLine(mPen明, rr.Left, rr.Top, rr.Right - 1, rr.Top)   '上
            g.DrawLine(mPen明, rr.Left, rr.Top, rr.Left, rr.Bottom - 1) '左

            g.DrawLine(mPen暗, rr.Right - 1, rr.Top + 1, rr.Right - 1, rr.Bottom - 1)    '右
            g.DrawLine(mPen暗, rr.Left + 1, rr.Bottom - 1, rr.Right - 1, rr.Bottom - 1)  '下
        Else
            mPen明.Color = BrightenColorStruct(DN背, True)                '明
            mPen暗.Color = BrightenColorStruct(DN背, False)               '暗
            g.DrawLine(mPen暗, rr.Left, rr.Top, rr.Right - 1, rr.Top)   '上
            g.DrawLine(mPen暗, rr.Left, rr.Top, rr.Left, rr.Bottom - 1) '左

            g.DrawLine(mPen明, rr.Right - 1, rr.Top + 1, rr.Right - 1, rr.Bottom - 1)    '右
            g.DrawLine(mPen明, rr.Left + 1, rr.Bottom - 1, rr.Right - 1, rr.Bottom - 1)  '下
        End If
        Return True
    End Function

    ''' <summary>
    ''' Draw returns at once while this is False. The constructor sets it False, and nothing in this
    ''' class sets it back, so the host turns drawing on.
    ''' </summary>
    Public Property DrawEnable As Boolean
        Get
            Return mDrawEnable
        End Get
        Set(rDrawEnable As Boolean)
            mDrawEnable = rDrawEnable
        End Set
    End Property


    ''' <summary>
    ''' Shows the system font dialog. On OK it keeps only the face name and bold flag, and passes
    ''' Nothing, which is 0 for a Single, as the size, so FontGetSet derives the size from the
    ''' cells.
    ''' </summary>
    Friend Function FontNewSet_Use_SysDlg() As Boolean
        Dim waa As Boolean = False
        Dim dlg As New FontDialog
        If dlg.ShowDialog() = DialogResult.OK Then
            With dlg.Font
                gggbol = FontGetSet(1, .Name, Nothing, .Bold)
            End With
            waa = True
        End If
        dlg.Dispose()
        Return waa
    End Function
    Public Shadows Property BtnIsUserText As Boolean
        Get
            Return mBtnIsUserText
        End Get
        Set(rBtnIsUserText As Boolean)
            If mBtnIsUserText = rBtnIsUserText Then Exit Property
            mBtnIsUserText = rBtnIsUserText
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the PictureBox's AllowDrop directly. Dropped text reaches a cell through
    ''' PCTBOX_DragDrop.
    ''' </summary>
    Public Property DropTextEnabled As Boolean
        Get
            Return mPct.AllowDrop
        End Get
        Set(value As Boolean)
            If mPct.AllowDrop = value Then Exit Property
            mPct.AllowDrop = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the lowest-index cell whose text equals rCellText exactly; later duplicates are
    ''' never returned.
    ''' </summary>
    Friend Function CellIndex_By_CellText(rCellText As String) As Integer
        For i = 1 To mDTmax
            With mDT(i)
                If .text = rCellText Then Return i
            End With
        Next
        Return 0  '指定セルテキストは存在しない
    End Function
    Friend Function CellIndex_By_Column_Row_Base1(rColumnIndex_Base1 As Integer, rRowIndex_Base1 As Integer) As Integer
        ' The index runs row by row: 4 columns, column 2, row 3 gives 10.
        Dim i As Integer = (rRowIndex_Base1 - 1) * mColumn + rColumnIndex_Base1
        ' A column outside 1 to mColumn is rejected even when the formula lands on a real cell; on
        ' a 4-column grid, column 5 row 1 would give 5.
        If rColumnIndex_Base1 < 1 Or rColumnIndex_Base1 > mColumn Or i < 1 Or i > mDTmax Then Return 0
        Return i
    End Function

    Public ReadOnly Property CellCountColumn As Integer
        Get
            'x軸のセルの数
            Return mColumn
        End Get
    End Property
    Public ReadOnly Property CellCountRow As Integer
        Get
            Return mRow
        End Get
    End Property
    Public ReadOnly Property CellCount As Integer
        Get
            Return mDTmax
        End Get
    End Property
    ''' <summary>
    ''' Default property, so obj(i) returns a cell's left edge. Out-of-range indices give 0 here and
    ''' in the other edge properties.
    ''' </summary>
    Default Public ReadOnly Property CellLeftByIndex(Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mDTmax Then
                Return mDT(Index).rcag.Left
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property CellTopByIndex(Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mDTmax Then
                Return mDT(Index).rcag.Top
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property CellRightByIndex(Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mDTmax Then
                Return mDT(Index).rcag.Right
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property CellBottomByIndex(Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mDTmax Then
                Return mDT(Index).rcag.Bottom
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Read from cell 1, since PostSizeChangeByPich gives every cell the same size.
    ''' </summary>
    Public ReadOnly Property CellWidth As Integer
        Get
            Return mDT(1).rcag.Width
        End Get
    End Property
    Public ReadOnly Property CellHeight As Integer
        Get
            Return mDT(1).rcag.Height
        End Get
    End Property

    Public Shadows Property Width As Integer
        Get
            Return mAllWD
        End Get
        Set(value As Integer)
            If mAllWD = value Then Exit Property
        End Set
    End Property
    Public Shadows Property Height As Integer
        Get
            Return mAllHT
        End Get
        Set(value As Integer)
            If mAllHT = value Then Exit Property
        End Set
    End Property
    ''' <summary>
    ''' Setting Left or Top only moves the stored origin. Cell rectangles, mRIGHT and mBOTTOM change
    ''' on the next PostSizeChangeByPich.
    ''' </summary>
    Public Shadows Property Left As Integer
        Get
            Return mLEFT
        End Get
        Set(value As Integer)
            If mLEFT = value Then Exit Property
            mLEFT = value
        End Set
    End Property
    Public Shadows Property Top As Integer
        Get
            Return mTOP
        End Get
        Set(value As Integer)
            If mTOP = value Then Exit Property
            mTOP = value
        End Set
    End Property
    ''' <summary>
    ''' Computed from origin and size on each read, unlike mRIGHT and mBOTTOM, which hold the values
    ''' from the last layout.
    ''' </summary>
    Public ReadOnly Property Right As Integer
        Get
            Return mLEFT + mAllWD
        End Get
    End Property

    Public ReadOnly Property Bottom As Integer
        Get
            Return mTOP + mAllHT
        End Get
    End Property

    ''' <summary>
    ''' New values pass through ClampFloat with the bounds 0 and 0.5. The cells move only on the
    ''' next layout.
    ''' </summary>
    Public Property SpaceHilitu As Single
        Get
            Return mSpaSize
        End Get
        Set(ByVal Value As Single)
            If mSpaSize = Value Then Exit Property
            mSpaSize = ClampFloat(0, 0.5, Value)
        End Set
    End Property
    ''' <summary>
    ''' PostSizeChangeByPich writes the gap in pixels here. Setting it records the value and does
    ''' not move cells.
    ''' </summary>
    Public Property SpaceCurValXY As Integer
        Get
            Return mSpaceCurValXY
        End Get
        Set(ByVal Value As Integer)
            If mSpaceCurValXY = Value Then Exit Property
            mSpaceCurValXY = ClampFloat(0, 100, Value)
        End Set
    End Property
    ''' <summary>
    ''' Turning static mode off releases every cell through zzPushOneDownOthersUp(0) and redraws the
    ''' cells that were down.
    ''' </summary>
    Public Property BtnIsStatic As Boolean
        Get
            Return mBtnIsStatic
        End Get
        Set(ByVal Value As Boolean)
            If mBtnIsStatic = Value Then Exit Property
            mBtnIsStatic = Value
            If mBtnIsStatic = False Then
                gggbol = zzPushOneDownOthersUp(0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' In static one-select mode, returns the lowest-index cell that is down, or 0 when none is.
    ''' Other modes return 0.
    ''' </summary>
    Friend Function BtnIsStatic_OneSelect_CurIndex() As Integer
        'returm > 0 ならダウン状態の番号 返す
        If BtnIsStatic = False Then Return 0
        If ButtonPushOnlyOneSelect = False Then Return 0
        For i = 1 To mDTmax
            If mDT(i).updn Then Return i
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Turning one-select on keeps the lowest-index pressed cell down and releases the rest.
    ''' </summary>
    Public Property ButtonPushOnlyOneSelect As Boolean
        Get
            Return mButtonPushOnlyOneSelect
        End Get
        Set(ByVal Value As Boolean)
            If mButtonPushOnlyOneSelect = Value Then Exit Property
            mButtonPushOnlyOneSelect = Value
            If mButtonPushOnlyOneSelect Then
                '選択状態を抜いたベースにする
                For i = 1 To mDTmax
                    If mDT(i).updn Then
                        gggbol = zzPushOneDownOthersUp(i)
                        Exit For
                    End If
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' Leaves only cell OneDown pressed, or none for 0, and makes it mCurBtn. Only cells that were
    ''' down before the call are redrawn, so a cell that goes from up to pressed here is not
    ''' repainted. The screen is not refreshed.
    ''' </summary>
    Private Function zzPushOneDownOthersUp(OneDown As Integer) As Boolean
        For i = 1 To mDTmax
            Dim a = mDT(i).updn
            mDT(i).updn = (i = OneDown)
            If a Then gggbol = Draw(i)
        Next
        mCurBtn = OneDown

        Return Nothing
    End Function
    Public Property DoTrimText As Boolean
        Get
            Return mDoTrimText
        End Get
        Set(ByVal Value As Boolean)
            If mDoTrimText = Value Then Exit Property
            mDoTrimText = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter puts CutStr after every cell's text, the last one included, so two cells give
    ''' 'A|,.|B|,.|'.
    ''' </summary>
    Public Property AllButtonText As String
        Get
            Dim des As String = "" : Dim tt As String = CutStr
            For i = 1 To mDTmax
                des = des & mDT(i).text & tt
            Next
            Return des
        End Get
        Set(ByVal Value As String)
            ' The setter first clears every text. Without CutStr, the value is spread one
            ' character per cell, so 'ABC' gives A, B and C. With CutStr, each split part goes to
            ' the next cell, trimmed when DoTrimText is set. Parts beyond the cell count are
            ' dropped, and nothing is redrawn.
            If mDTmax = 0 Then Exit Property
            Dim ary() As String = {""}, i As Integer
            'すべてのテキストクリア
            For i = 1 To mDTmax
                mDT(i).text = ""
            Next
            If InStr(Value, CutStr) = 0 Then
                Dim WTmax As Integer = Len(Value)
                For i = 1 To mDTmax
                    If i > WTmax Then Exit For
                    mDT(i).text = Mid(Value, i, 1)
                Next
            Else
                Dim WTmax As Integer
                WTmax = SplitToArray(Value, CutStr, ary, False)
                For i = 1 To mDTmax
                    If i > WTmax Then Exit For
                    mDT(i).text = IIf(mDoTrimText, Trim(ary(i)), ary(i))
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter cuts the text to cボタンテキストMax characters, trims it when DoTrimText is set, and
    ''' leaves an equal text alone. It does not redraw.
    ''' </summary>
    Public Shadows Property CellButtonText(index As Integer) As String
        Get
            If mDTmax = 0 Or index < 1 Or index > mDTmax Then Return ""
            Return mDT(index).text
        End Get
        Set(value As String)
            If mDTmax = 0 Or index < 1 Or index > mDTmax Then Exit Property
            Dim sVBStr As String = LeftString(value, cボタンテキストMax)
            If mDoTrimText Then sVBStr = Trim(sVBStr)
            If mDT(index).text = sVBStr Then Exit Property
            mDT(index).text = sVBStr
        End Set
    End Property
    ''' <summary>
    ''' The setter raises StaticStateChanged on every real change. While mIsMoseEvent is set, it
    ''' raises it on every write. Pressing a cell in one-select mode releases the others through
    ''' zzPushOneDownOthersUp, which also redraws the pressed cell, since it is already down by
    ''' then.
    ''' </summary>
    Public Shadows Property ButtonPushUpDown(index As Integer) As Boolean   'ボタンが押しているか？を返す
        Get
            If mDTmax = 0 Or index < 1 Or index > mDTmax Then Return False
            Return mDT(index).updn
        End Get
        Set(value As Boolean)
            If mDTmax = 0 Or index < 1 Or index > mDTmax Then Exit Property
            ' The equal-value shortcut applies only outside the mouse handlers.
            If mIsMoseEvent = False Then If mDT(index).updn = value Then Exit Property
            mDT(index).updn = value
            If value Then If ButtonPushOnlyOneSelect Then gggbol = zzPushOneDownOthersUp(index)
            RaiseEvent StaticStateChanged(index, mDT(index).text, value, False)
        End Set
    End Property
    ''' <summary>
    ''' Kept as a Win32 colour integer through ColorTranslator, like every colour in this class.
    ''' Draw(0) clears the grid area with it.
    ''' </summary>
    Public Property BackColorMain As Color
        Get
            Return Drawing.ColorTranslator.FromWin32(mBackColorMain)
        End Get
        Set(ByVal value As Color)
            Dim w As Integer = Drawing.ColorTranslator.ToWin32(value)
            If mBackColorMain = w Then Exit Property
            mBackColorMain = w
        End Set
    End Property
    ''' <summary>
    ''' Writes the default slot 1 only, without redrawing. Cells moved to other slots keep their
    ''' colours.
    ''' </summary>
    Friend Function ColorsAllSetByInteger(UP背 As Integer, UP字 As Integer, DN背 As Integer, DN字 As Integer) As Boolean
        With mColors(1)
            .UB = UP背
            .UF = UP字
            .DB = DN背
            .DF = DN字
        End With
        Return True

    End Function
    ''' <summary>
    ''' This and the next three properties read and write the four colours of slot 1 as Win32
    ''' integers.
    ''' </summary>
    Public Shadows Property BackColorUP As Color
        Get
            Return Drawing.ColorTranslator.FromWin32(mColors(1).UB)
        End Get
        Set(ByVal Value As Color)
            Dim w As Integer = Drawing.ColorTranslator.ToWin32(Value)
            If mColors(1).UB = w Then Exit Property
            mColors(1).UB = w
        End Set
    End Property
    Public Shadows Property ForeColorUP As Color
        Get
            Return Drawing.ColorTranslator.FromWin32(mColors(1).UF)
        End Get
        Set(ByVal Value As Color)
            Dim w As Integer = Drawing.ColorTranslator.ToWin32(Value)
            If mColors(1).UF = w Then Exit Property
            mColors(1).UF = w
        End Set
    End Property
    Public Shadows Property BackColorDN As Color
        Get
            Return Drawing.ColorTranslator.FromWin32(mColors(1).DB)
        End Get
        Set(ByVal Value As Color)
            Dim w As Integer = Drawing.ColorTranslator.ToWin32(Value)
            If mColors(1).DB = w Then Exit Property
            mColors(1).DB = w
        End Set
    End Property
    Public Shadows Property ForeColorDN As Color
        Get
            Return Drawing.ColorTranslator.FromWin32(mColors(1).DF)
        End Get
        Set(ByVal Value As Color)
            Dim w As Integer = Drawing.ColorTranslator.ToWin32(Value)
            If mColors(1).DF = w Then Exit Property
            mColors(1).DF = w
        End Set
    End Property
    ''' <summary>
    ''' Starts at 0, which FromWin32 turns into black. Draw also takes it through
    ''' BrightenColorStruct while the grid is disabled.
    ''' </summary>
    Public Property FrameColor As Color
        Get
            Return Drawing.ColorTranslator.FromWin32(mFrameColor)
        End Get
        Set(ByVal Value As Color)
            Dim w As Integer = Drawing.ColorTranslator.ToWin32(Value)
            If mFrameColor = w Then Exit Property
            mFrameColor = w
        End Set
    End Property
    ''' <summary>
    ''' Gates per-cell colours. CellColorExGetSet does nothing while this is False, and
    ''' PCTBOX_MouseDown passes right-clicks to CheckMouseEvent only while it is False.
    ''' </summary>
    Public Property CellColorSetEnabled As Boolean
        Get
            Return mCellColorSetEnabled
        End Get
        Set(ByVal Value As Boolean)
            If mCellColorSetEnabled = Value Then Exit Property
            mCellColorSetEnabled = Value
        End Set
    End Property
    Friend Function ColorsAllGet(ByRef UB As Integer, ByRef UF As Integer, ByRef DB As Integer, ByRef DF As Integer) As Boolean
        With mColors(1)
            UB = .UB
            UF = .UF
            DB = .DB
            DF = .DF
        End With
    End Function
    Friend Function ColorsAllSet(ByRef UB As Integer, ByRef UF As Integer, ByRef DB As Integer, ByRef DF As Integer, DoDraw As Boolean) As Boolean
        With mColors(1)
            .UB = UB
            .UF = UF
            .DB = DB
            .DF = DF
        End With
        If DoDraw Then gggbol = Draw(0)
    End Function
    ''' <summary>
    ''' Get copies the colours of the slot the cell uses. Set first moves the cell to slot 1 when UB
    ''' is -1, then frees every slot from 2 up that no cell points at, and stops there for UB -1.
    ''' Otherwise it reuses the first slot whose four colours all match, or fills the first free
    ''' slot with the colours held within 0 to 16777215. With all ten slots in use and none
    ''' matching, the cell keeps its slot. Freeing runs before the cell moves, so its old slot still
    ''' counts as used in this call.
    ''' </summary>
    Friend Function CellColorExGetSet(Get0_Set1 As Integer, index As Integer, ByRef UB As Integer, ByRef UF As Integer, ByRef DB As Integer, ByRef DF As Integer, DoDraw As Boolean) As Boolean
        If mDTmax = 0 Then Return False
        If index < 1 Or index > mDTmax Then Return False
        If mCellColorSetEnabled = False Then Return False
        Select Case Get0_Set1
            Case 0
                Dim rcci As Integer = ClampInt(1, cColorMax, mDT(index).CellColorIdx)
                With mColors(rcci)
                    UB = .UB : UF = .UF : DB = .DB : DF = .DF
                End With
            Case Else
                If UB = -1 Then mDT(index).CellColorIdx = 1
                Dim i As Integer, a(cColorMax) As Boolean
                For i = 1 To cColorMax : a(i) = False : Next
                For i = 1 To mDTmax
                    ' Marks each slot that at least one cell points at.
                    a(mDT(i).CellColorIdx) = True
                Next
                ' Any slot after the default slot 1 that no cell uses is freed by setting it to -1.
                For i = 2 To cColorMax
                    If a(i) = False Then
                        With mColors(i)
                            .UB = -1 : .UF = -1 : .DB = -1 : .DF = -1
                        End With
                    End If
                Next
                If UB = -1 Then
                    Exit Select
                End If
                For i = 1 To cColorMax
                    With mColors(i)
                        If (UB = .UB) And (UF = .UF) And (DB = .DB) And (DF = .DF) Then
                            mDT(index).CellColorIdx = i
                            Exit For
                        End If
                    End With
                Next
                ' i is cColorMax+1 only when the search above found no matching slot.
                If i > cColorMax Then
                    For i = 1 To cColorMax
                        With mColors(i)
                            If (.UB = -1) Then
                                .UB = ClampInt(0, 16777215, UB)
                                .UF = ClampInt(0, 16777215, UF)
                                .DB = ClampInt(0, 16777215, DB)
                                .DF = ClampInt(0, 16777215, DF)
                                mDT(index).CellColorIdx = i
                                Exit For
                            End If
                        End With
                    Next
                End If
        End Select
        Return True
    End Function
    ''' <summary>
    ''' True when the cell uses any slot other than the default slot 1.
    ''' </summary>
    Friend Function CellColorExUsing(index As Integer) As Boolean
        If mDTmax = 0 Then Return False
        If index < 1 Or index > mDTmax Then Return False
        Return mDT(index).CellColorIdx > 1
    End Function
    ''' <summary>
    ''' Recolours the colour slot the cell uses, so every cell on that slot changes; -1 keeps a
    ''' value as it is.
    ''' </summary>
    Friend Function CellグループColor変更(index As Integer, UB As Integer, UF As Integer, DB As Integer, DF As Integer) As Boolean
        If index < 1 Or index > mDTmax Then Return False
        ' The slot index is clamped, so a stray index edits slot 1 or slot 10. Nothing is redrawn.
        With mColors(ClampInt(1, cColorMax, mDT(index).CellColorIdx))
            If UB <> -1 Then .UB = UB
            If UF <> -1 Then .UF = UF
            If DB <> -1 Then .DB = DB
            If DF <> -1 Then .DF = DF
        End With
        Return True
    End Function

    ''' <summary>
    ''' Grid-wide: Draw combines it with each cell's flag, and the mouse handlers ignore the mouse
    ''' while it is False. A change raises EnabledChanged but does not redraw.
    ''' </summary>
    Public Shadows Property Enabled As Boolean
        Get
            Return mEnabled
        End Get
        Set(ByVal Value As Boolean)
            If mEnabled = Value Then Exit Property
            mEnabled = Value
            RaiseEvent EnabledChanged(Value)    '変更があった場合イベント
        End Set
    End Property
    ''' <summary>
    ''' A string of '1' and '0', one character per cell in index order; '1101' means cell 3 is
    ''' disabled. The setter reads at most mDTmax characters, treats any character other than '0' as
    ''' enabled, and leaves cells past the string's end unchanged. CellEnabledChanged fires once,
    ''' with the full new string, when anything changed.
    ''' </summary>
    Public Property CellEnabled As String
        Get
            Dim s As New String("1", mDTmax)
            For i = 1 To mDTmax
                If mDT(i).CellEnabled = False Then
                    Mid(s, i, 1) = "0"
                End If
            Next
            Return s
        End Get
        Set(value As String)
            Dim bb As Boolean = False
            For i = 1 To Math.Min(mDTmax, Len(value))
                With mDT(i)
                    Dim bnf As Boolean = .CellEnabled
                    .CellEnabled = IIf(Mid(value, i, 1) = "0", False, True)
                    If bnf <> .CellEnabled Then bb = True
                End With
            Next
            If bb Then
                RaiseEvent CellEnabledChanged(CellEnabled)
            End If
        End Set
    End Property

    Public Shadows Property CellEnabledByIndex(Index As Integer) As Boolean
        Get
            If Index > 0 And Index <= mDTmax Then
                Return mDT(Index).CellEnabled
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Index > 0 And Index <= mDTmax Then
                If mDT(Index).CellEnabled = Value Then Exit Property
                mDT(Index).CellEnabled = Value
                RaiseEvent CellEnabledByIndexChanged(Index, Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' While False, Draw blanks or skips every cell and IsInSide reports False.
    ''' </summary>
    Public Shadows Property Visible As Boolean
        Get
            Return mVisble
        End Get
        Set(ByVal Value As Boolean)
            If mVisble = Value Then Exit Property
            mVisble = Value
            RaiseEvent VibleChanged(Value)    '変更があったばあいイベント
        End Set
    End Property
    ''' <summary>
    ''' Same '1' and '0' format and rules as CellEnabled, applied to visibility, with
    ''' CellVisibleChanged fired once on any change.
    ''' </summary>
    Public Property CellVisible As String
        Get
            Dim s As New String("1", mDTmax)
            For i = 1 To mDTmax
                If mDT(i).CellVisible = False Then
                    Mid(s, i, 1) = "0"
                End If
            Next
            Return s
        End Get
        Set(value As String)
            Dim bb As Boolean = False
            For i = 1 To Math.Min(mDTmax, Len(value))
                With mDT(i)

                    Dim bnf As Boolean = .CellVisible
                    .CellVisible = IIf(Mid(value, i, 1) = "0", False, True)
                    If bnf <> .CellVisible Then bb = True
                End With
            Next
            If bb Then
                RaiseEvent CellVisibleChanged(CellVisible)
            End If
        End Set
    End Property

    Public Shadows Property CellVisibleByIndex(Index As Integer) As Boolean
        Get
            If Index > 0 And Index <= mDTmax Then
                Return mDT(Index).CellVisible
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Index > 0 And Index <= mDTmax Then
                If mDT(Index).CellVisible = Value Then Exit Property
                mDT(Index).CellVisible = Value
                RaiseEvent CellVisibleByIndexChanged(Index, Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The value is clamped to 30 to 70, and the font is rebuilt at once. FontGetSet gets size 0,
    ''' so it computes the size from the cells. The rebuild runs even when the value is unchanged,
    ''' and PostSizeChangeByPich relies on that.
    ''' </summary>
    Public Property FontSizePercent As Integer
        Get
            Return mFontSizePercent
        End Get
        Set(ByVal Value As Integer)
            mFontSizePercent = Math.Max(30, Math.Min(70, Value))
            gggbol = FontGetSet(1, "", 0, mPct.Font.Bold)
        End Set
    End Property
    ''' <summary>
    ''' Maps between a size and a step 0 to 4 on the scale 35 times 1.15 to the powers 1 to 5,
    ''' rounded to about 40, 46, 53, 61 and 70. Mode 0 returns the highest step whose size the value
    ''' exceeds. Other modes return the size one step up, so 50 gives step 2, and step 2 gives 53.
    ''' </summary>
    Private Function zzFontSizePercent_to_0_4(SizeToIndex_0_IndexToSize_1 As Integer, SizeOrIndex As Integer) As Integer
        Const 倍 As Single = 1.15
        Const ベースsize As Single = 35
        Dim s1 As Integer = ベースsize * 倍 ^ 1
        Dim s2 As Integer = ベースsize * 倍 ^ 2
        Dim s3 As Integer = ベースsize * 倍 ^ 3
        Dim s4 As Integer = ベースsize * 倍 ^ 4
        Dim s5 As Integer = ベースsize * 倍 ^ 5

        Select Case SizeToIndex_0_IndexToSize_1
            Case 0  'フォント基本倍率パーセント%

                Select Case SizeOrIndex
                    Case > s4 : Return 4
                    Case > s3 : Return 3
                    Case > s2 : Return 2
                    Case > s1 : Return 1
                    Case Else : Return 0
                End Select
            Case Else  'フォント基本倍率パーセント%
                Select Case SizeOrIndex
                    Case 4 : Return s5
                    Case 3 : Return s4
                    Case 2 : Return s3
                    Case 1 : Return s2
                    Case Else : Return s1
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Clamped to 0 to 20 percent of the cell height and used at the next draw.
    ''' </summary>
    Public Property TextVposOffSetPercent As Integer
        Get
            Return mTextVposOffSetPercent
        End Get
        Set(ByVal Value As Integer)
            If mTextVposOffSetPercent = Value Then Exit Property
            mTextVposOffSetPercent = Math.Max(0, Math.Min(20, Value))
        End Set
    End Property

    ''' <summary>
    ''' Mode 0 fills the ByRef values from mPct.Font. Any other mode rebuilds the PictureBox font:
    ''' an empty name keeps the current face, and bold comes from rwBold. A size of 0 means
    ''' FontSizePercent of the smaller side of cell 1; cells of 37 by 27 at 60% give 27*60\100 = 16.
    ''' The size is held within 7 to 64, and then the whole grid is redrawn. Errors show a message
    ''' box and return False.
    ''' </summary>
    Friend Function FontGetSet(Get0_Set1 As Integer, ByRef rwFontName As String, ByRef rwFontSize As Single, ByRef rwBold As Boolean) As Boolean
        '色々いじったら、たまに大文字と小文字のいかんで大きさが変わる不具合発生対応
        Try

            Dim f As Font = mPct.Font

            Select Case Get0_Set1
                Case 0
                    rwFontName = f.Name : rwFontSize = f.Size
                    rwBold = f.Bold
                    Return True
                Case 1
            End Select
            Dim fn As String = rwFontName
            If fn = "" Then fn = mPct.Font.Name
            'フォントスタイルの決定
            Dim fs As FontStyle
            ' The Or keeps the italic and underline bits of the current style.
            fs = IIf(rwBold, FontStyle.Bold, FontStyle.Regular) Or (f.Style And (FontStyle.Italic Or FontStyle.Underline))
            Dim ButtonHT As Integer = Math.Min(mDT(1).rcag.Width, mDT(1).rcag.Height)    '一つのボタンの高さ

            Dim rs As Single = IIf(rwFontSize = 0, ButtonHT * FontSizePercent \ 100, rwFontSize)
            With mPct.Font
                gggbol = ChangeControlFontStyled(mPct, fn, Math.Max(7, Math.Min(64, rs)), fs)
            End With

            gggbol = Draw(0)
            f = Nothing
            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Presses one cell from code in static mode and, in one-select mode, releases any other
    ''' pressed cell. Returns OnIndex, or 0 when the PictureBox is hidden, the mode is not static,
    ''' or the index is out of range. It raises no events, leaves mCurBtn as it is, and redraws only
    ''' the changed cells when DoDraw is set.
    ''' </summary>
    Friend Function CellStateSetON_OnlyStaticType(OnIndex As Integer, DoDraw As Boolean) As Integer
        If mPct.Visible = False Then Return 0
        If BtnIsStatic = False Then Return 0
        If OnIndex < 1 Or OnIndex > mDTmax Then Return 0
        With mDT(OnIndex)
            If .updn Then Return OnIndex       '既に設定されているインデックス 

        End With


        Dim chgIdx(mDTmax) As Boolean, i As Integer
        For i = 0 To mDTmax : chgIdx(i) = False : Next
        With mDT(OnIndex)
            'インデックス設定
            .updn = True
            chgIdx(OnIndex) = True
        End With
        If ButtonPushOnlyOneSelect Then

            For i = 1 To mDTmax
                If i <> OnIndex And mDT(i).updn Then
                    'インデックス解除
                    mDT(i).updn = False
                    chgIdx(i) = True
                End If
            Next
        End If
        If DoDraw Then
            For i = 1 To mDTmax
                If chgIdx(i) Then gggbol = Draw(i)
            Next
        End If
        Return OnIndex
    End Function
    ''' <summary>
    ''' Strict comparisons leave the border pixels outside. The bounds come from the last layout.
    ''' </summary>
    Friend Function IsInSide(x As Integer, y As Integer) As Boolean
        If Visible = False Then Return False
        '座標 x, y はフレーム内にあるか?
        Return x > mLEFT And x < mRIGHT And y > mTOP And y < mBOTTOM
    End Function
    ''' <summary>
    ''' Hands the drag-over straight to HandleDragDropText in mode 2.
    ''' </summary>
    Friend Sub PCTBOX_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs)
        gggbol = HandleDragDropText(2, mPct, e, "", 0, 0) '2-DragOver

        Exit Sub


    End Sub

    ''' <summary>
    ''' When HandleDragDropText accepts the drop and fills the text and point, the cell containing
    ''' that point gets the text; gaps do not count. CellTextByIndexChanged fires here with the raw
    ''' text, and again inside UserKeyText_NewSet with the cut and replaced text.
    ''' </summary>
    Friend Sub PCTBOX_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs)
        Dim sss As String = "", x As Integer, y As Integer
        If HandleDragDropText(3, mPct, e, sss, x, y) Then
            Dim idx As Integer = CellIndexByXY(x, y, False)
            If idx = 0 Then Exit Sub
            RaiseEvent CellTextByIndexChanged(idx, sss)

            gggbol = UserKeyText_NewSet(idx, sss)


        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Cuts the text to cボタンテキストMax, replaces each CR-LF with '~', and raises
    ''' CellTextByIndexChanged. The cell is stored, redrawn and refreshed only when its text
    ''' differs; an equal text returns False.
    ''' </summary>
    Friend Function UserKeyText_NewSet(index As Integer, sss As String) As Boolean
        Try

            If index < 1 Then Return False
            Dim s1 = LeftString(sss, cボタンテキストMax)
            Dim s2 = ReplaceString(s1, vbCrLf, "~")   '2024-03-19追加
            RaiseEvent CellTextByIndexChanged(index, s2)     '2024-03-19
            If CellButtonText(index) <> s2 Then
                CellButtonText(index) = s2
                gggbol = Draw(index)
                mPct.Refresh()
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A right-click goes to CheckMouseEvent only while per-cell colours are off; other non-left
    ''' buttons are ignored. A left press on an enabled, visible cell works by mode. In momentary
    ''' mode the cell is pressed, drawn and made current. In static mode a press on the current down
    ''' cell in one-select mode raises StaticBtnClickInDownState. A press on another down cell
    ''' releases it. A press on an up cell presses it and makes it current, and mouse-up releases
    ''' the other cells.
    ''' </summary>
    Friend Sub PCTBOX_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim x As Integer = e.X, y As Integer = e.Y

        If mPct.Visible = False Then Exit Sub
        If mEnabled = False Then Exit Sub       '2024-03-02
        If mCellColorSetEnabled = False And e.Button = MouseButtons.Right Then '右クリックイベント 


            gggbol = CheckMouseEvent(gcoMsDown, e)
            Exit Sub
        End If
        If e.Button <> MouseButtons.Left Then Exit Sub
        ' In momentary mode any earlier current cell is forgotten, so a press outside every cell
        ' leaves mCurBtn at 0 and the next mouse-up does nothing.
        If BtnIsStatic = False Then
            mCurBtn = 0
        End If

        Dim idx As Integer = CellIndexByXY(x, y, False)
        If idx = 0 Then Exit Sub
        With mDT(idx)
            If .CellEnabled = False Then Exit Sub
            If .CellVisible = False Then Exit Sub

            If BtnIsStatic Then
                If ButtonPushOnlyOneSelect Then
                    Dim wTipTextDoClose As Boolean = False
                    '戻値でtrueの場合クローズ
                    If idx > 0 Then RaiseEvent BtnMouseDown(wTipTextDoClose, idx, mDT(idx).text)
                End If

                If .updn Then

                    If (idx = mCurBtn) And mButtonPushOnlyOneSelect Then
                        '選択状態してあるボタンを再度ボタンを押した時のイベント
                        RaiseEvent StaticBtnClickInDownState(idx, .text)
                        Exit Sub
                    End If
                    ' Clearing mCurBtn makes the following mouse-up return early, so the released
                    ' cell raises no click.
                    mCurBtn = 0

                    .updn = False
                    gggbol = Draw(idx)

                    ' The flag makes the setter raise StaticStateChanged even though updn is
                    ' already False.
                    mIsMoseEvent = True
                    ButtonPushUpDown(idx) = False  'イベント発生
                    mIsMoseEvent = False
                    mPct.Refresh()

                    Exit Sub
                End If
                .updn = True

                mCurBtn = idx
                gggbol = Draw(mCurBtn)
                mPct.Refresh()
            Else
                .updn = True
                mCurBtn = idx
                gggbol = Draw(mCurBtn)
                mPct.Refresh()

            End If

        End With

    End Sub

    Friend Sub PCTBOX_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs, UserCurText As TextBox)
    End Sub

    ''' <summary>
    ''' Finishes the press begun in PCTBOX_MouseDown, with no hit test, so the release happens even
    ''' after the pointer has left the cell. In static mode with one-select, the current cell stays
    ''' down and the others are released; then, if it is down, StaticStateChanged and BtnStaticClick
    ''' fire. In momentary mode the cell pops up, is redrawn and stops being current, and BtnClick
    ''' and BtnClickThisObj report it.
    ''' </summary>
    Friend Sub PCTBOX_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        If mPct.Visible = False Then Exit Sub
        If mEnabled = False Then Exit Sub       '2024-03-02
        If e.Button <> MouseButtons.Left Then Exit Sub
        If mCurBtn = 0 Then Exit Sub            '2024-06-18

        If BtnIsStatic Then
            If mButtonPushOnlyOneSelect Then
                gggbol = zzPushOneDownOthersUp(mCurBtn) ''2024-08-13'2023-08-25
                mPct.Refresh()

            End If
            With mDT(mCurBtn)   'ボタンダウン時同じボタンでない場合がある 2025-05-05
                If .updn Then
                    mIsMoseEvent = True
                    ButtonPushUpDown(mCurBtn) = True
                    mIsMoseEvent = False
                    Dim n = mCurBtn
                    RaiseEvent BtnStaticClick(n, mDT(n).text)
                End If

            End With
        Else
            mDT(mCurBtn).updn = False
            gggbol = Draw(mCurBtn)
            Dim n = mCurBtn
            mCurBtn = 0
            Dim a As String = mDT(n).text
            ' A cell recorded by BtnsText改行コードGetSet that still shows the marker is reported with
            ' vbCrLf as its text.
            If vbCrLf = BtnsText改行コードGetSet(0, n, 0, "") Then a = vbCrLf

            RaiseEvent BtnClick(n, a)
            RaiseEvent BtnClickThisObj(Me, n, a)

        End If
        mPct.Refresh()

    End Sub


    ''' <summary>
    ''' Returns the 1-based cell whose rectangle contains the point, or 0. Rectangle.Contains counts
    ''' the left and top edges but not the right and bottom ones.
    ''' </summary>
    Friend Function CellIndexByXY(x As Integer, y As Integer, ボタン間隔も含む As Boolean) As Integer
        If ボタン間隔も含む Then
            '最初にボタン範囲内を全部とにかく検査する
            Dim ii As Integer
            For ii = 1 To mDTmax
                If mDT(ii).rcag.Contains(x, y) Then
                    Return ii
                End If
            Next

            ' A point that misses every cell is tried again, shifted right and down by the gap, so
            ' a click in the gap counts for the cell after it. With a gap of 3 and a cell starting
            ' at x 40, x 38 becomes 41 and hits.
            Dim xx As Integer = x + SpaceCurValXY, yy As Integer = y + SpaceCurValXY
            For i = 1 To mDTmax
                If mDT(i).rcag.Contains(xx, yy) Then
                    Return i
                End If
            Next
        Else
            For i = 1 To mDTmax
                If mDT(i).rcag.Contains(x, y) Then
                    Return i
                End If
            Next
        End If
        Return 0
    End Function


#End Region
#Region "New()"
    ''' <summary>
    ''' Shows a message only. No grid is set up, so mDT keeps its single unused entry and mPct stays
    ''' Nothing.
    ''' </summary>
    Sub New()
        MsgBox("データーが必要です")
    End Sub
    ''' <summary>
    ''' Builds a Column by Row grid, with both counts held within 1 to 50. Every cell starts
    ''' enabled, visible, up and on slot 1; slot 1 gets its starting colours, and slots 2 to 10 are
    ''' marked free. rTexts is then loaded through AllButtonText. The cell rectangles stay empty
    ''' until PostSizeChangeByPich runs.
    ''' </summary>
    Sub New(rName As String, PCTBOX As PictureBox, rBtnIsStatic As Boolean, rLeft As Integer, rTop As Integer, rAllWD As Integer, rAllHT As Integer, rXko As Integer, rYko As Integer, rSpaSize As Single, rTexts As String, rFontSizePercent As Integer)
        '取りあえず全部一時描画しない状態でセット
        mDrawEnable = False
        mPct = PCTBOX : mName = rName
        ' Runs while mDTmax is still 0, so turning static mode off here touches no cells.
        BtnIsStatic = rBtnIsStatic
        mColumn = ClampInt(1, 50, rXko)                 'ボタン数Column=X
        mRow = ClampInt(1, 50, rYko)                   'ボタン数Row=Y
        SpaceHilitu = rSpaSize              'ボタン外枠間隔の比率

        mDTmax = mColumn * mRow             'ボタン数
        ReDim mDT(mDTmax)

        For i = 1 To mDTmax
            With mDT(i)
                .CellEnabled = True : .CellVisible = True : .updn = False
                .CellColorIdx = 1
            End With

        Next
        For i = 1 To UBound(mColors)
            With mColors(i)
                If i = 1 Then
                    ' Slot 1 starts with one colour value for both the up and down backgrounds,
                    ' and 0 for both text colours.
                    .UB = 12632256 : .UF = 0 : .DB = 12632256 : .DF = 0
                Else
                    .UB = -1 : .UF = -1 : .DB = -1 : .DF = -1

                End If

            End With
        Next

        ' Must follow the ReDim, since the setter writes into mDT up to mDTmax.
        AllButtonText = rTexts          'テキストセット

        ' Visible starts False, so this raises VibleChanged; Enabled is already True and raises
        ' nothing.
        Enabled = True : Visible = True     '有効 可視
        ' Stored directly: the property setter would rebuild the font from cell rectangles that
        ' are still empty at this point.
        mFontSizePercent = ClampInt(30, 70, rFontSizePercent)

    End Sub
    ''' <summary>
    ''' Second setup step after the constructor, setting trimming, the text offset, the per-cell
    ''' colour gate and the slot 1 colours. Trimming set here applies only to later text writes, not
    ''' to the texts the constructor loaded.
    ''' </summary>
    Sub New_ExDataSet(rDoTrimText As Boolean, rTextVposOffSetPercent As Integer, rCellColorSetEnabled As Boolean, UpBK As Integer, UpFR As Integer, DnBK As Integer, DnFR As Integer)
        DoTrimText = rDoTrimText
        TextVposOffSetPercent = rTextVposOffSetPercent
        CellColorSetEnabled = rCellColorSetEnabled
        gggbol = ColorsAllSetByInteger(UpBK, UpFR, DnBK, DnFR)

    End Sub


#End Region
#Region "色設定---------------------------------"
    Friend Sub DlgColorSet_色のデーターをください(ByRef wmnu00_10 As String, ByRef wBackColorUP As Integer, ByRef wForeColorUP As Integer, ByRef wBackColorDN As Integer, ByRef wForeColorDN As Integer)
        '説明　ユーザー定義ボタン大項目色設定
        If wmnu00_10 <> mName Then Exit Sub
        ' Responds only when the requested name equals mName, filling the ByRef values with the
        ' slot 1 colours.
        gggbol = ColorsAllGet(wBackColorUP, wForeColorUP, wBackColorDN, wForeColorDN)
    End Sub
    'ユーザー定義ボタン項目色設定----------------------------------

    Friend Sub DlgColorSet_色を設定してください(ByRef wmnu00_10 As String, rBackColorUP As Integer, rForeColorUP As Integer, rBackColorDN As Integer, rForeColorDN As Integer)
        '説明　ユーザー定義ボタン大項目色設定変更された場合
        If wmnu00_10 <> mName Then Exit Sub
        ' Responds only for a matching name, writing slot 1 and repainting the whole grid.
        gggbol = ColorsAllSet(rBackColorUP, rForeColorUP, rBackColorDN, rForeColorDN, True)
    End Sub
#End Region
End Class
