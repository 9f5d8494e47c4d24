''' <summary>
''' Colour picker drawn on a PictureBox put where a placeholder label stands: a box of main colours
''' (every mix of Pich levels per channel) above a box of shades of the main colour. Pressing the
''' left button on a cell, or dragging over cells, picks a colour; the release raises
''' OnCboxMouseUpInColorChgBoxs. Colours are Win32 colour integers (&amp;HBBGGRR).
''' </summary>
Public Class 五clsColorSetUa
    ''' <summary>Levels per channel in the main box: Pich3 gives 0, 127, 255 and 27 colours.</summary>
    Public Enum EnmCboxMainPich
        Pich2 = 2
        Pich3 = 3
        Pich4 = 4
    End Enum
    ''' <summary>Rows of the shade box.</summary>
    Public Enum EnmGradationBoxSize
        GBS3 = 3
    End Enum
    ''' <summary>g2: the shades run from near black through the main colour to white.</summary>
    Public Enum EnmCboxGradationType
        g2 = 2
    End Enum
    ''' <summary>Width in pixels of the frame around the picked cells.</summary>
    Public Enum EnmFrameWidth
        FRMW3 = 3
    End Enum
    ''' <summary>Width in pixels of the grey lines around the two boxes.</summary>
    Public Enum EnmOutSideLineWidth
        OSLW3 = 3
    End Enum
    Public Enum EnmColorChangeMode
        マウス移動あるいはキー入力 = 1
    End Enum

    Public Event OnCboxMainColorChanged(rCurMainColor As Integer, rCurColor As Integer, rChangeMode As EnmColorChangeMode, rEventMouseUp As Boolean)
    Public Event OnCboxColorChanged(rCurMainColor As Integer, rCurColor As Integer, rChangeMode As EnmColorChangeMode, rEventMouseUp As Boolean)
    Public Event OnCboxMouseUpInColorChgBoxs(rCurMainColor As Integer, rCurColor As Integer)

    Private Const cShadeCols As Integer = 8
    Private WithEvents mPct As PictureBox
    Private mImg As Image = Nothing
    Private mPich As EnmCboxMainPich
    Private mShadeRows As Integer
    Private mFrameWD As Integer
    Private mLineWD As Integer
    Private mMainColor As Integer
    Private mCurColor As Integer
    ''' <summary>Shade cell framed while its colour is mCurColor; the centre one is the main colour.</summary>
    Private mShadeIdx As Integer
    ''' <summary>Cells of the last drawing; the first mMainCount are the main colours.</summary>
    Private mCellRc As New List(Of Rectangle)
    Private mCellColor As New List(Of Integer)
    Private mMainCount As Integer
    ''' <summary>Cell picked last during the current press, so a drag raises events once per cell.</summary>
    Private mLastCell As Integer = -1

    ''' <summary>
    ''' Puts the picker on the placeholder's parent at the placeholder's bounds and hides the
    ''' placeholder. rwLoading is False once the picker is built.
    ''' </summary>
    Public Sub New(ByRef rwLoading As Boolean, rForm As Form, rPlace As Label, rDraw As Boolean, rPich As EnmCboxMainPich, rShadeRows As EnmGradationBoxSize, rGradation As EnmCboxGradationType, rFrameWD As EnmFrameWidth, rLineWD As EnmOutSideLineWidth, rMainColor As Integer, rColor As Integer)
        rwLoading = True
        mPich = rPich
        mShadeRows = rShadeRows
        mFrameWD = rFrameWD
        mLineWD = rLineWD
        mMainColor = rMainColor
        mCurColor = rColor
        mShadeIdx = cShadeCols * mShadeRows \ 2 - 1
        mPct = New PictureBox()
        mPct.SetBounds(rPlace.Left, rPlace.Top, rPlace.Width, rPlace.Height)
        rPlace.Visible = False
        rPlace.Parent.Controls.Add(mPct)
        If rDraw Then zzDraw()
        rwLoading = False
    End Sub

    Public WriteOnly Property CboxMainPich234 As EnmCboxMainPich
        Set(value As EnmCboxMainPich)
            mPich = value
            zzDraw()
        End Set
    End Property

    ''' <summary>Setting it also makes it the picked colour.</summary>
    Public Property CboxCurMainColor As Integer
        Get
            Return mMainColor
        End Get
        Set(value As Integer)
            gggbol = UaColorBox_DoPropsChange(True, mPich, value)
        End Set
    End Property

    Public Function UaColorBox_DoPropsChange(rDraw As Boolean, rPich As EnmCboxMainPich, rMainColor As Integer) As Boolean
        mPich = rPich
        mMainColor = rMainColor
        mCurColor = rMainColor
        mShadeIdx = cShadeCols * mShadeRows \ 2 - 1
        If rDraw Then zzDraw()
        Return True
    End Function

    Public Function CboxCurColorSetIntoControlBackOrFore(rCont As Control, rBack As Boolean, rRefresh As Boolean) As Boolean
        If rBack Then
            rCont.BackColor = ColorFromInt(mCurColor)
        Else
            rCont.ForeColor = ColorFromInt(mCurColor)
        End If
        If rRefresh Then rCont.Refresh()
        Return True
    End Function

    ''' <summary>
    ''' Redraws after the parent is resized: the picker keeps rRightMargin to the parent's right edge
    ''' and rBottomMargin to its bottom edge.
    ''' </summary>
    Public Sub CboxReSizeDraw(rRightMargin As Integer, rBottomMargin As Integer)
        With mPct
            .Size = New Size(.Parent.ClientSize.Width - .Left - rRightMargin, .Parent.ClientSize.Height - .Top - rBottomMargin)
        End With
        zzDraw()
    End Sub

    Public Sub Dispose()
        mPct.Dispose()
        If mImg IsNot Nothing Then mImg.Dispose()
    End Sub

    ''' <summary>
    ''' Lays out and paints both boxes: mPich rows of main colours, a grey line, then mShadeRows rows
    ''' of shades, all rows of one height. The picked cells get a frame that contrasts with them.
    ''' </summary>
    Private Sub zzDraw()
        Dim wd As Integer = mPct.Width
        Dim ht As Integer = mPct.Height
        If Not RecreateImage(mImg, wd, ht) Then Exit Sub
        mCellRc.Clear()
        mCellColor.Clear()
        Dim n As Integer = mPich
        Dim lw As Integer = mLineWD
        Dim mainBottom As Integer = lw + (ht - 3 * lw) * n \ (n + mShadeRows)
        Dim i As Integer
        For i = 0 To n * n * n - 1
            zzAddCell(lw, lw, wd - lw, mainBottom, n * n, n, i, RGB(255 * (i Mod n) \ (n - 1), 255 * (i \ n Mod n) \ (n - 1), 255 * (i \ (n * n)) \ (n - 1)))
        Next
        mMainCount = mCellRc.Count
        Dim cnt As Integer = cShadeCols * mShadeRows
        Dim shades() As Integer = Nothing
        gggbol = BuildColorGradient("RGB", mMainColor, cnt \ 2, shades, cnt)
        For i = 1 To cnt
            zzAddCell(lw, mainBottom + lw, wd - lw, ht - lw, cShadeCols, mShadeRows, i - 1, shades(i))
        Next
        Dim g As Graphics = Graphics.FromImage(mImg)
        g.Clear(Color.Gray)
        Dim rr As Integer
        Dim gg As Integer
        Dim bb As Integer
        For i = 0 To mCellRc.Count - 1
            ' A one-pixel grey gap is left between cells.
            Dim rc As New Rectangle(mCellRc(i).X, mCellRc(i).Y, mCellRc(i).Width - 1, mCellRc(i).Height - 1)
            If If(i < mMainCount, mCellColor(i) = mMainColor, i - mMainCount = mShadeIdx And mCellColor(i) = mCurColor) Then
                gggbol = SplitColorRgb(mCellColor(i), rr, gg, bb)
                g.FillRectangle(If(rr + gg + bb > 382, Brushes.Black, Brushes.White), rc)
                rc.Inflate(-mFrameWD, -mFrameWD)
            End If
            Using br As New SolidBrush(ColorFromInt(mCellColor(i)))
                g.FillRectangle(br, rc)
            End Using
        Next
        g.Dispose()
        mPct.Image = mImg
        mPct.Refresh()
    End Sub

    ''' <summary>Adds cell idx of a cols x rows grid that fills the box from (x0, y0) to (x1, y1).</summary>
    Private Sub zzAddCell(x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer, cols As Integer, rows As Integer, idx As Integer, rColor As Integer)
        Dim c As Integer = idx Mod cols
        Dim r As Integer = idx \ cols
        Dim left As Integer = x0 + (x1 - x0) * c \ cols
        Dim top As Integer = y0 + (y1 - y0) * r \ rows
        mCellRc.Add(New Rectangle(left, top, x0 + (x1 - x0) * (c + 1) \ cols - left, y0 + (y1 - y0) * (r + 1) \ rows - top))
        mCellColor.Add(rColor)
    End Sub

    Private Sub mPct_MouseDown(sender As Object, e As MouseEventArgs) Handles mPct.MouseDown
        If e.Button <> MouseButtons.Left Then Exit Sub
        mLastCell = -1
        zzPick(e.X, e.Y)
    End Sub

    Private Sub mPct_MouseMove(sender As Object, e As MouseEventArgs) Handles mPct.MouseMove
        If e.Button = MouseButtons.Left Then zzPick(e.X, e.Y)
    End Sub

    Private Sub mPct_MouseUp(sender As Object, e As MouseEventArgs) Handles mPct.MouseUp
        If e.Button = MouseButtons.Left Then RaiseEvent OnCboxMouseUpInColorChgBoxs(mMainColor, mCurColor)
    End Sub

    ''' <summary>
    ''' A main cell becomes the main colour and the picked colour, raising both change events; a
    ''' shade cell becomes the picked colour.
    ''' </summary>
    Private Sub zzPick(x As Integer, y As Integer)
        Dim i As Integer = mCellRc.FindIndex(Function(rc) rc.Contains(x, y))
        If i < 0 Or i = mLastCell Then Exit Sub
        mLastCell = i
        If i < mMainCount Then
            gggbol = UaColorBox_DoPropsChange(True, mPich, mCellColor(i))
            RaiseEvent OnCboxMainColorChanged(mMainColor, mCurColor, EnmColorChangeMode.マウス移動あるいはキー入力, False)
        Else
            mCurColor = mCellColor(i)
            mShadeIdx = i - mMainCount
            zzDraw()
        End If
        RaiseEvent OnCboxColorChanged(mMainColor, mCurColor, EnmColorChangeMode.マウス移動あるいはキー入力, False)
    End Sub
End Class
