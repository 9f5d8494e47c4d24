Imports System.IO
Imports Patapata

''' <summary>
''' What starts in the main window: start, character buttons, edit row, user buttons, the
''' window menu, the menu's folder and help items, settings kept across starts, the IME pad.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub Start_DrawsTheGroupsAtTheWindowsSize_AndTakesBackTheSavedBounds()
        ' The settings file is written before the start: its key ends in 固有の識別文, and its four
        ' tab-separated numbers end in the width and height asserted below. fresh:=False stops
        ' StartMain from deleting it.
        File.WriteAllText(IniFile, "frmMain 固有の識別文=30" & vbTab & "40" & vbTab & "1050" & vbTab & "760" & vbCrLf)
        Dim f As frmMain = StartMain(fresh:=False)
        Try
            Assert.Equal(New Size(1050, 760), f.Size)
            ' All groups are drawn on this image, so its size must follow the picture box once the
            ' saved bounds are applied.
            Dim img As Bitmap = f.PCTBOX.Image
            Assert.Equal(f.PCTBOX.Size, img.Size)
            For Each name As String In {"K編集", "KABCD", "KABCDBIG", "Kひらかな", "Kカタカナ", "K辞書漢字CHG", "K辞書", "KUSER"}
                Dim b As clsButtons = Group(f, name)
                ' Each group's right and bottom edges must lie inside the canvas, so no group is
                ' cut off or drawn at zero size.
                Assert.InRange(b.Right, 1, f.PCTBOX.Width)
                Assert.InRange(b.Bottom, 1, f.PCTBOX.Height)
                ' Cell 1 is painted in its group's colour, not left in the window's.
                Assert.NotEqual(img.GetPixel(0, f.PCTBOX.Height - 1), img.GetPixel(b.CellLeftByIndex(1) + 3, b.CellTopByIndex(1) + 3))
            Next
            ' The edit row reaches the right edge, the user grid stays inside it.
            Assert.InRange(f.PCTBOX.Width - Group(f, "K編集").Right, 0, 6)
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub CharacterButtons_InsertAtTheCaret_TheMarkerAndARightClickBreakTheLine_AndResizeRelays()
        Dim f As frmMain = StartMain()
        Try
            ' Cell 1 of each of the four character groups inserts A, Ａ, あ and ア in turn at the
            ' caret.
            ClickCell(f, "KABCD", 1)
            ClickCell(f, "KABCDBIG", 1)
            ClickCell(f, "Kひらかな", 1)
            ClickCell(f, "Kカタカナ", 1)
            ' Cell 100 of Kひらかな and a right click on KABCD cell 2 each break the line, which gives
            ' the two trailing CrLfs.
            ClickCell(f, "Kひらかな", 100)
            ClickCell(f, "KABCD", 2, MouseButtons.Right)
            Assert.Equal("AＡあア" & vbCrLf & vbCrLf, f.TBOX.Text)

            Dim w As Integer = Group(f, "KABCD").CellWidth
            ' The font is made italic first, so the check after the resize can show that its style
            ' is kept.
            f.PCTBOX.Font = New Font(f.PCTBOX.Font, FontStyle.Italic)
            ' Widening the window by 300 pixels makes the groups lay out again; Pump lets the
            ' resize run before the cell width is compared.
            f.Width += 300
            Pump()
            Assert.True(Group(f, "KABCD").CellWidth > w)
            ' The font is rebuilt at the new size in its own style.
            Assert.Equal(FontStyle.Italic, f.PCTBOX.Font.Style)
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub EditRow_InsertsAndDeletes_AndItsButtonsFollowTheTextAndCaret()
        Dim f As frmMain = StartMain()
        Try
            Dim ed As clsButtons = Group(f, "K編集")
            ' With empty text, Clear starts disabled.
            Assert.False(ed.CellEnabledByIndex(ed.CellIndex_By_CellText("Clear")))
            ClickCell(f, "KABCD", 1)
            ' 半角 inserts an ASCII space, 全角 an ideographic space, 改行 a CrLf, and ( its own
            ' character, as the assertion below shows.
            ClickCell(f, "K編集", ed.CellIndex_By_CellText("半角"))
            ClickCell(f, "K編集", ed.CellIndex_By_CellText("全角"))
            ClickCell(f, "K編集", ed.CellIndex_By_CellText("改行"))
            ClickCell(f, "K編集", ed.CellIndex_By_CellText("("))
            Assert.Equal("A 　" & vbCrLf & "(", f.TBOX.Text)
            ' The caret is at the end after the inserts, so BS is enabled while → and DEL, with
            ' nothing after the caret, are not.
            Assert.True(ed.CellEnabledByIndex(ed.CellIndex_By_CellText("BS")))
            Assert.False(ed.CellEnabledByIndex(ed.CellIndex_By_CellText("→")))
            Assert.False(ed.CellEnabledByIndex(ed.CellIndex_By_CellText("DEL")))

            ' DEL deletes the selection.
            f.TBOX.Select(1, 2)
            ' The mouse-up is raised after the selection so the edit row re-reads the selection,
            ' as after a drag in the box, and DEL is checked only after that.
            Raise(f.TBOX, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.True(ed.CellEnabledByIndex(ed.CellIndex_By_CellText("DEL")))
            ' The selection (1, 2) covers the two spaces, which leaves "A", a CrLf and "(".
            ClickCell(f, "K編集", ed.CellIndex_By_CellText("DEL"))
            Assert.Equal("A" & vbCrLf & "(", f.TBOX.Text)

            ' Clear empties the box, and BS goes disabled with nothing left to delete.
            ClickCell(f, "K編集", ed.CellIndex_By_CellText("Clear"))
            Assert.Equal("", f.TBOX.Text)
            Assert.False(ed.CellEnabledByIndex(ed.CellIndex_By_CellText("BS")))

            ' ○. puts the upper splitter in the middle and is disabled there.
            ClickCell(f, "K編集", ed.CellIndex_By_CellText("○."))
            ' Three pixels either side of the middle allow for rounding.
            Assert.InRange(f.SPRTUP.SplitterDistance, f.SPRTUP.Width \ 2 - 3, f.SPRTUP.Width \ 2 + 3)
            Assert.False(ed.CellEnabledByIndex(ed.CellIndex_By_CellText("○.")))
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub UserButtons_InsertTheirText_ShowItOnHover_AndTakeADroppedText()
        Dim f As frmMain = StartMain()
        Try
            Dim user As clsButtons = Group(f, "KUSER")
            ' Cell 31 of the user grid holds a #Region block, and its text goes in with its line
            ' breaks.
            ClickCell(f, "KUSER", 31)
            Assert.Equal("#Region ""xxxxxxx""" & vbCrLf & "#End Region" & vbCrLf, f.TBOX.Text)

            ' Hovering shows lblUSER with the cell's stored text.
            MoveOverCell(f, "KUSER", 32)
            Assert.True(f.lblUSER.Visible)
            Assert.Equal(user.CellButtonText(32), f.lblUSER.Text)
            ' After btnUser, hovering shows UserBoxPnl instead, with the cell's text in UserBoxTxt
            ' and its line breaks restored.
            f.btnUser.PerformClick()
            MoveOverCell(f, "KUSER", 32)
            Assert.True(f.UserBoxPnl.Visible)
            Assert.Equal("#If DEBUG Then" & vbCrLf & "#Else" & vbCrLf & "#End If" & vbCrLf, f.UserBoxTxt.Text)
            ' Cell text keeps line breaks as "~", and the label for cell 42 shows them as CrLf.
            Assert.Equal(ReplaceString(user.CellButtonText(42), "~", vbCrLf), f.UserBoxLbl11.Text)

            ' A drop lands on the cell under the pointer.
            Dim p As Point = f.PCTBOX.PointToScreen(CellPoint(user, 45))
            ' Pump lets the cursor move settle before the drop is raised at that screen point.
            Cursor.Position = p
            Pump()
            ' The dropped CrLf is stored as "~" in the cell, as the assertion shows.
            Raise(f.PCTBOX, "OnDragDrop", New DragEventArgs(New DataObject("落とした" & vbCrLf & "文"), 0, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.Copy))
            Assert.Equal("落とした~文", user.CellButtonText(45))
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub Menu_SetsTheWindowState_AndExitCloses()
        Dim f As frmMain = StartMain()
        ' Items are matched by the start of their text; ▼ minimises, ● restores and ■ maximises,
        ' and each step waits because the window manager answers later.
        MenuClick(f, "▼")
        WaitFor(Function() f.WindowState = FormWindowState.Minimized)
        MenuClick(f, "●")
        WaitFor(Function() f.WindowState = FormWindowState.Normal)
        ' Mono reports a maximised window as normal, so its bounds tell.
        MenuClick(f, "■")
        ' A width reaching the working area's width shows that the window was maximised.
        WaitFor(Function() f.Width >= Screen.PrimaryScreen.WorkingArea.Width)
        ' 終了 closes and disposes the window, and the settings file exists afterwards because it is
        ' written at exit.
        MenuClick(f, "終了")
        Assert.True(f.IsDisposed)
        Assert.True(File.Exists(IniFile))
    End Sub

    <Fact>
    Public Sub Menu_HandsTheHelpPageAndTheDictionaryFolderToTheOpener_AndShowsTheExesDate()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "patapata-opener")
        Directory.CreateDirectory(dir)
        Dim log As String = Path.Combine(dir, "log")
        ' A shell script named xdg-open in a temp folder put first on PATH appends each argument
        ' it gets to log, so the paths the program opens can be read back.
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> " & log & vbLf)
        ' chmod makes the script executable, and an old log is deleted so only this run's two
        ' lines count.
        Process.Start("chmod", "+x " & Path.Combine(dir, "xdg-open")).WaitForExit()
        If File.Exists(log) Then File.Delete(log)
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", dir & ":" & oldPath)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Patapata.exe")
        ' The exe's write time is kept so that Finally can restore it after the version check
        ' changes it.
        Dim exeDate As Date = File.GetLastWriteTime(exe)
        Dim f As frmMain = StartMain()
        Try
            MenuClick(f, "ヘルプ")
            MenuClick(f, "辞書フォルダーを表示")
            ' The log is polled up to 50 times at 100 ms for both lines, because the opener runs
            ' as a separate process.
            For i As Integer = 1 To 50
                If File.Exists(log) AndAlso File.ReadAllLines(log).Length = 2 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Dim lines() As String = File.ReadAllLines(log)
            Assert.Equal(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ヘルプファイル", "Patapataメインヘルプ.html"), lines(0))
            Assert.True(File.Exists(lines(0)))
            ' A trailing slash on the folder path is dropped before comparing.
            Assert.Equal(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "辞書"), lines(1).TrimEnd("/"c))

            ' The version box gives the date of the running exe.
            File.SetLastWriteTime(exe, #2/3/2001#)
            ' AnswerMsgBox returns the message text, in which the date appears as yyyy/MM/dd in
            ' parentheses.
            Assert.Contains("(2001/02/03)", AnswerMsgBox(Sub() MenuClick(f, "バージョン情報"), "OK"))
        Finally
            File.SetLastWriteTime(exe, exeDate)
            ' PATH is restored so later tests no longer reach the script.
            Environment.SetEnvironmentVariable("PATH", oldPath)
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub Settings_WrittenAtExit_ComeBackAtTheNextStart()
        Dim f As frmMain = StartMain()
        ' The size, a user cell's text and the hiragana colours are changed, and the font dialog
        ' is left open, all before exit writes the settings.
        f.Size = New Size(1080, 780)
        Group(f, "KUSER").CellButtonText(45) = "保存した~文"
        ' The first value, 255, is read back below as BackColorUP through
        ' ColorTranslator.FromWin32.
        Group(f, "Kひらかな").ColorsAllSet(255, 65535, 255, 65535, True)
        MenuClick(f, "フォントの設定")
        CloseMain(f)
        Assert.Contains("保存した~文", File.ReadAllText(IniFile))
        ' A dialog still open at exit keeps its place too.
        Assert.Contains("frmDlgListFont 固有の識別文=", File.ReadAllText(IniFile))

        ' fresh:=False keeps the file written at exit, so this start reads it.
        f = StartMain(fresh:=False)
        Try
            Assert.Equal(New Size(1080, 780), f.Size)
            Assert.Equal("保存した~文", Group(f, "KUSER").CellButtonText(45))
            Assert.Equal(ColorTranslator.FromWin32(255), Group(f, "Kひらかな").BackColorUP)
            ' The edit box starts with the IME off, in its standard colours.
            Assert.Equal(ColorFromInt(Field(Kbox(f), "mTBOXSTDc背")).ToArgb(), f.TBOX.BackColor.ToArgb())
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub ImePad_OpensWithTheImeButton_BuildsAReading_AndSendsItToTheText()
        Dim f As frmMain = StartMain()
        Try
            Dim ed As clsButtons = Group(f, "K編集")
            ' The IME cell opens the pad and switches the box to its IME colours.
            ClickCell(f, "K編集", ed.CellIndex_By_CellText("IME"))
            Dim pad As frmDlgIMEinput = OpenForm(Of frmDlgIMEinput)()
            Assert.True(pad.Visible)
            Assert.Equal(ColorFromInt(Field(Kbox(f), "mTBOXIMEc背")).ToArgb(), f.TBOX.BackColor.ToArgb())

            ' The pad's kana keys are read from their backing field so that cell centres can be
            ' computed.
            Dim keys As clsButtons = Field(pad, "_Kひらかな")
            ' Four presses on the pad build the reading asserted below, each a down and an up at
            ' the cell's centre.
            For Each cell As Integer In {11, 1, 78, 2}
                Dim p As Point = CellPoint(keys, cell)
                Raise(pad.pctKEY, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
                Raise(pad.pctKEY, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
            Next
            Assert.Equal("かい", pad.lblKEY.Text)

            ' A press and release on the reading label sends the reading to the main text and
            ' empties the label; WaitFor is used because the text arrives later.
            Raise(pad.lblKEY, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Raise(pad.lblKEY, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            WaitFor(Function() f.TBOX.Text = "かい")
            Assert.Equal("", pad.lblKEY.Text)

            ' The pad's Ｄ (cell 80) deletes after the caret in the edit box, again and again, also
            ' while another window is still the active one, as after a click on the pad.
            f.TBOX.SelectionStart = 0
            Dim other As New Form
            ' The other form is shown and waited for until it is the active window.
            other.Show()
            WaitFor(Function() Form.ActiveForm Is other)
            Dim d As Point = CellPoint(keys, 80)
            ' The first press deletes "か" and leaves "い", and the second leaves the box empty.
            For Each left As String In {"い", ""}
                Raise(pad.pctKEY, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, d.X, d.Y, 0))
                Raise(pad.pctKEY, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, d.X, d.Y, 0))
                WaitFor(Function() f.TBOX.Text = left)
            Next
            other.Close()

            ' Pressing IME again hides the pad and brings back the standard colours.
            ClickCell(f, "K編集", ed.CellIndex_By_CellText("IME"))
            Assert.False(pad.Visible)
            Assert.Equal(ColorFromInt(Field(Kbox(f), "mTBOXSTDc背")).ToArgb(), f.TBOX.BackColor.ToArgb())
        Finally
            CloseMain(f)
        End Try
    End Sub

    ''' <summary>
    ''' The pad's colour dialog hands its colour to SetColor, which recolours whole colour groups of
    ''' keys: the kana keys take the lightest shade, and their text colour is set apart.
    ''' </summary>
    <Fact>
    Public Sub ImePad_SetColor_RecoloursTheKanaKeyGroup()
        Dim f As frmMain = StartMain()
        Try
            ' The pad is the default instance from My.Forms, shown directly without the IME cell.
            Dim pad As frmDlgIMEinput = Global.Patapata.My.MyProject.Forms.frmDlgIMEinput
            pad.Show()
            Pump()
            Dim keys As clsButtons = Field(pad, "_Kひらかな")
            Dim shades() As Integer = Nothing
            ' BuildColorGradient fills shades from &H8000 in five steps, and shades(5) is the
            ' value expected on cell 2's up background.
            Assert.True(BuildColorGradient("RGB", &H8000, 5, shades, 5))
            pad.SetColor(1, &H8000)
            ' The second call, with &HFF, is read back as cell 2's up text colour, while its
            ' background keeps the shade from the first call.
            pad.SetColor(2, &HFF)
            Dim ub, uf, db, df As Integer
            ' With False the call fills the four colour variables, which are then read here.
            keys.CellColorExGetSet(0, 2, ub, uf, db, df, False)
            Assert.Equal(shades(5), ub)
            Assert.Equal(&HFF, uf)
            ' Cell 78 is not in that group, so its background differs from the kana shade.
            keys.CellColorExGetSet(0, 78, ub, uf, db, df, False)
            Assert.NotEqual(shades(5), ub)
        Finally
            CloseMain(f)
        End Try
    End Sub

End Class
