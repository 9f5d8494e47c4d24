Imports System.IO
Imports Patapata

''' <summary>
''' The ● menu's dialogs: user button texts one at a time and all at once, the standard
''' groups, button positions, colours, fonts; and the re-set of groups from an old settings text.
''' </summary>
Public Class DialogTests

    ''' <summary>
    ''' The four lines of the red frame the program draws around the cell a dialog edits.
    ''' </summary>
    Private Function Frame(f As frmMain) As Label()
        Return Field(Field(Kbox(f), "aao選択枠"), "mLines")
    End Function

    ''' <summary>
    ''' Closes the dialogs the test opened, then the main window: under Mono a closing owner leaves
    ''' the forms it owns open.
    ''' </summary>
    Private Sub CloseAll(f As frmMain)
        For Each o As Form In f.OwnedForms
            o.Close()
        Next
        CloseMain(f)
    End Sub

    <Fact>
    Public Sub UserButtonOneSet_ReadsACell_WritesAClickedCell_AndTheFrameFollowsThePointer()
        Dim f As frmMain = StartMain()
        Try
            ' KUSER holds the user buttons, which the one-at-a-time dialog reads and writes.
            Dim user As clsButtons = Group(f, "KUSER")
            MenuClick(f, "ユーザーボタン文字の設定")
            Dim d As frmDlgUserBtnOneSet = OpenForm(Of frmDlgUserBtnOneSet)()
            ' In read mode a click on a button copies its text into the dialog.
            d.radボタンから読み込み.Checked = True
            ClickCell(f, "KUSER", 32)
            ' The three lines of cell 32 arrive each ended by CrLf.
            Assert.Equal("#If DEBUG Then" & vbCrLf & "#Else" & vbCrLf & "#End If" & vbCrLf, d.aaTextCurrent())

            d.UserTextBox.Text = "書いた" & vbCrLf & "文"
            d.radボタンに書き込み.Checked = True
            ClickCell(f, "KUSER", 45)
            ' The dialog's two lines are stored in cell 45, with "~" where the line break was.
            Assert.Equal("書いた~文", user.CellButtonText(45))
            ' Writing a button does not insert anything into the main text box.
            Assert.Equal("", f.TBOX.Text)

            MoveOverCell(f, "KUSER", 45)
            Assert.True(Frame(f)(0).Visible)
            ' Hovering shows the frame 3 pixels up and left of cell 45's corner, grown around the
            ' cell.
            Assert.Equal(New Point(user.CellLeftByIndex(45) - 3, user.CellTopByIndex(45) - 3), Frame(f)(0).Location)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub UserButtonOneSet_DoesNotWriteTheStarCellOrTheMarkerCells()
        Dim f As frmMain = StartMain()
        Try
            Dim user As clsButtons = Group(f, "KUSER")
            ' Clicking each of these cells in write mode has to leave their texts as they were.
            Dim cells() As Integer = {1, 100, 200}
            Dim before() As String = cells.Select(Function(c) user.CellButtonText(c)).ToArray()
            MenuClick(f, "ユーザーボタン文字の設定")
            Dim d As frmDlgUserBtnOneSet = OpenForm(Of frmDlgUserBtnOneSet)()
            d.UserTextBox.Text = "書いた"
            d.radボタンに書き込み.Checked = True
            For Each c As Integer In cells
                ClickCell(f, "KUSER", c)
            Next
            Assert.Equal(before, cells.Select(Function(c) user.CellButtonText(c)))
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub UserButtonAllSet_ShowsTheTextsInTheGrid_AnEditChangesTheButton_AndTheFrameFollowsTheCell()
        Dim f As frmMain = StartMain()
        Try
            Dim user As clsButtons = Group(f, "KUSER")
            MenuClick(f, "ユーザーボタン文字をまとめて設定")
            Dim g As DataGridView = OpenForm(Of frmDlgUserBtnAllSet)().dgvボタン文字
            ' Grid row r and column c, both from 0, show cell 10r + c + 1, so cell 32 sits at row
            ' 3, column 1.
            Assert.Equal(user.CellButtonText(32), g.Rows(3).Cells(1).Value)

            ' Row 4, column 4 is cell 45, so selecting it moves the frame there.
            g.CurrentCell = g.Rows(4).Cells(4)
            Pump()
            Assert.Equal(New Point(user.CellLeftByIndex(45) - 3, user.CellTopByIndex(45) - 3), Frame(f)(0).Location)
            ' An edit in the grid reaches the button straight away, with no OK.
            g.Rows(4).Cells(4).Value = "まとめた~文"
            Assert.Equal("まとめた~文", user.CellButtonText(45))
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub StdBtnAllSet_EditsAGroupsCell_ShowsAnotherGroup_AndGoesBackToTheDefaults()
        Dim f As frmMain = StartMain()
        Try
            Dim abc As clsButtons = Group(f, "KABCD")
            MenuClick(f, "基本ボタン群の再設定")
            Dim d As frmDlgStdBtnAllSet = OpenForm(Of frmDlgStdBtnAllSet)()
            Dim g As DataGridView = d.dgvボタン文字
            ' Grid row 0, column 0 shows cell 1 of the first group.
            Assert.Equal("A", g.Rows(0).Cells(0).Value)
            ' Column and row name a cell only inside the 10 × 10 grid.
            Assert.Equal(23, abc.CellIndex_By_Column_Row_Base1(3, 3))
            Assert.Equal(0, abc.CellIndex_By_Column_Row_Base1(3, 11))
            ' Back to the defaults stays disabled until a cell has been edited.
            Assert.False(d.btn規定値に戻す.Enabled)
            ' Row 0, column 1 is cell 2; the edit changes the group and enables the button.
            g.Rows(0).Cells(1).Value = "Ω"
            Assert.Equal("Ω", abc.CellButtonText(2))
            Assert.True(d.btn規定値に戻す.Enabled)

            ' Choosing group 3 refills the grid with that group's texts.
            d.radボタン群3.Checked = True
            Assert.Equal("あ", g.Rows(0).Cells(0).Value)
            d.radボタン群1.Checked = True
            ' The confirming message box is answered OK, and cell 2 goes back to "B" in the group
            ' and in the grid.
            Assert.NotNull(AnswerMsgBox(Sub() d.btn規定値に戻す.PerformClick(), "OK"))
            Assert.Equal("B", abc.CellButtonText(2))
            Assert.Equal("B", g.Rows(0).Cells(1).Value)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub StdBtnAllSet_KeepsTheMarkerCell100()
        Dim f As frmMain = StartMain()
        Try
            MenuClick(f, "基本ボタン群の再設定")
            ' Row 9, column 9 is cell 100; writing "x" there leaves its "▼".
            OpenForm(Of frmDlgStdBtnAllSet)().dgvボタン文字.Rows(9).Cells(9).Value = "x"
            Assert.Equal("▼", Group(f, "KABCD").CellButtonText(100))
        Finally
            CloseAll(f)
        End Try
    End Sub

    ''' <summary>
    ''' A press, a move and a release on the dialog's picture, from one point to another.
    ''' </summary>
    Private Sub Drag(pct As PictureBox, a As Point, b As Point)
        Raise(pct, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, a.X, a.Y, 0))
        ' One move goes straight from a to b, so no cells are crossed in between.
        Raise(pct, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, b.X, b.Y, 0))
        Raise(pct, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, b.X, b.Y, 0))
    End Sub

    <Fact>
    Public Sub BtnsPosSet_ADragSwapsTwoButtons_AndOkWritesTheSwapBack()
        Dim f As frmMain = StartMain()
        Try
            Dim abc As clsButtons = Group(f, "KABCD")
            ' This collects each value raised by aaeDlgWnd_ShowTrue_HideFalse after the handler is
            ' added.
            Dim shown As New List(Of Boolean)
            Modal(Of frmDlgBtnsPosSet)(Sub() MenuClick(f, "ボタンの位置を変更"),
                Sub(d)
                    ' Once open, the dialog tells only of its closing.
                    AddHandler d.aaeDlgWnd_ShowTrue_HideFalse, Sub(ByRef s As Boolean) shown.Add(s)
                    Drag(d.PCT, CellPoint(abc, 1), CellPoint(abc, 2))
                    ' The drag of cell 1 onto cell 2 enables OK, but the group keeps "A" in cell 1
                    ' until OK is pressed.
                    Assert.True(d.btnOK.Enabled)
                    Assert.Equal("A", abc.CellButtonText(1))
                    Assert.NotNull(AnswerMsgBox(Sub() d.btnOK.PerformClick(), "OK"))
                End Sub)
            ' After OK, cells 1 and 2 have traded texts.
            Assert.Equal("B", abc.CellButtonText(1))
            Assert.Equal("A", abc.CellButtonText(2))
            ' The one value raised is False, from the close.
            Assert.Equal({False}, shown)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub BtnsPosSet_DoesNotSwapWithTheMarkerCell()
        Dim f As frmMain = StartMain()
        Try
            Dim abc As clsButtons = Group(f, "KABCD")
            Modal(Of frmDlgBtnsPosSet)(Sub() MenuClick(f, "ボタンの位置を変更"),
                Sub(d)
                    ' Cell 100 can't take part in a swap in either direction, so OK stays disabled
                    ' each time.
                    Drag(d.PCT, CellPoint(abc, 99), CellPoint(abc, 100))
                    Assert.False(d.btnOK.Enabled)
                    Drag(d.PCT, CellPoint(abc, 100), CellPoint(abc, 99))
                    Assert.False(d.btnOK.Enabled)
                End Sub)
            Assert.Equal("▼", abc.CellButtonText(100))
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub ColorSet_ReadsAGroupsColours_SetsThemOnAnother_AndColoursAndReadsOneClickedButton()
        Dim f As frmMain = StartMain()
        Try
            Dim abc As clsButtons = Group(f, "KABCD")
            MenuClick(f, "色の設定")
            Dim d As frmDlgColorSet = OpenForm(Of frmDlgColorSet)()
            ' mnu05 is the hiragana group, mnu03 the ABC group.
            d.btn色の読込.PerformClick()
            d.mnu05.PerformClick()
            d.mnuPop.Close()
            ' Reading from the hiragana group sets the sample's back colour to that group's
            ' BackColorUP.
            Assert.Equal(Group(f, "Kひらかな").BackColorUP.ToArgb(), d.lblSmpUP.BackColor.ToArgb())

            ' The colour picker paints the sample; its colour is what is set.
            Dim green As Color = Color.FromArgb(0, 128, 0)
            d.lblSmpUP.BackColor = green
            d.btn色の設定.PerformClick()
            d.mnu03.PerformClick()
            d.mnuPop.Close()
            ' Setting the ABC group gives it the sample's back colour.
            Assert.Equal(green.ToArgb(), abc.BackColorUP.ToArgb())

            ' With the panel of per-button colours open, a click colours that button and inserts nothing.
            d.lblSmpUP.BackColor = Color.Red
            d.btn個別設定.PerformClick()
            d.radボタンに個別の色を設定.Checked = True
            ' Cell 5 takes the sample's red as its own colour, and cell 6 keeps no colour of its
            ' own.
            ClickCell(f, "KABCD", 5)
            Dim ub, uf, db, df As Integer
            Assert.True(abc.CellColorExUsing(5))
            ' With False, ub, uf, db and df receive cell 5's own colours, ub being the sample's
            ' red.
            abc.CellColorExGetSet(0, 5, ub, uf, db, df, False)
            Assert.Equal(ColorToInt(Color.Red), ub)
            Assert.False(abc.CellColorExUsing(6))
            Assert.Equal("", f.TBOX.Text)

            ' One click on a button, after 個別設定の色を読み込む, reads that button's own colours.
            d.lblSmpUP.BackColor = green
            d.btn個別読込.PerformClick()
            ClickCell(f, "KABCD", 5)
            ' Reading cell 5 brings its red back into the sample, replacing the green.
            Assert.Equal(Color.Red.ToArgb(), d.lblSmpUP.BackColor.ToArgb())
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub ListFont_SetsTheFontOfTheDictionaryList_AndOfTheButtonGroups()
        Dim f As frmMain = StartMain()
        Try
            MenuClick(f, "フォントの設定")
            Dim d As frmDlgListFont = OpenForm(Of frmDlgListFont)()
            d.lstフォント名.SelectedItem = "DejaVu Sans Mono"
            d.cboフォントサイズ.SelectedItem = "14"
            ' The chosen name and size are set on the dictionary list only.
            d.mnu辞書リストに設定.PerformClick()
            Assert.Equal("DejaVu Sans Mono", f.JiLISTBOX.Font.Name)
            Assert.Equal(14, f.JiLISTBOX.Font.Size)

            ' For all groups, the name lands on PCTBOX.
            d.mnuすべてのボタン群に設定.PerformClick()
            Assert.Equal("DejaVu Sans Mono", f.PCTBOX.Font.Name)
            ' A group hands its font back.
            Dim name As String = "", size As Single, bold As Boolean = True
            Assert.True(Group(f, "KABCD").FontGetSet(0, name, size, bold))
            ' The size given back is PCTBOX's, and bold comes back False although it started True.
            Assert.Equal({"DejaVu Sans Mono", f.PCTBOX.Font.Size.ToString(), "False"}, {name, size.ToString(), bold.ToString()})
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub OldIniReset_AppliesOnlyTheCheckedSectionsOfTheCopiedSettingsText()
        Dim f As frmMain = StartMain()
        ' Three groups are changed before the close, so the settings text copied next holds those
        ' changes.
        Group(f, "KABCD").CellButtonText(2) = "Ω"
        Group(f, "Kひらかな").ColorsAllSet(255, 65535, 255, 65535, True)
        Group(f, "KUSER").CellButtonText(45) = "古い~文"
        CloseMain(f)
        ' IniFile's text after the close goes onto the clipboard as the copied settings text.
        Clipboard.SetText(File.ReadAllText(IniFile))

        f = StartMain()
        Try
            Modal(Of frmOldVerBtnsSet)(Sub() Call New frmOldVerBtnsSet().frmOldVerBtnsSet_Show1(f, Kbox(f)),
                Sub(d)
                    ' Box 2k-1 holds the colours and box 2k the texts of the k-th group.
                    Assert.Equal("ABCDボタン の文字", d.chk4.Text)
                    Assert.Equal("ひらかなボタン の色", d.chk7.Text)
                    ' Only the ABC texts and the hiragana colours are checked.
                    d.chk4.Checked = True
                    d.chk7.Checked = True
                    d.btn実行.PerformClick()
                End Sub)
            Assert.Equal("Ω", Group(f, "KABCD").CellButtonText(2))
            ' Win32 colour 255 is pure red, the colour written into the hiragana group.
            Assert.Equal(ColorTranslator.FromWin32(255), Group(f, "Kひらかな").BackColorUP)
            ' The user texts were not checked, so "古い~文" does not come back.
            Assert.NotEqual("古い~文", Group(f, "KUSER").CellButtonText(45))
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub OldIniReset_RefusesATextWithoutSettings()
        Dim f As frmMain = StartMain()
        Try
            ' All 13 boxes are checked, so a refusal can't come from a box left unchecked.
            Dim chk() As CheckBox = Enumerable.Range(0, 13).Select(Function(i) New CheckBox With {.Checked = True}).ToArray()
            Dim done As Boolean = True
            ' A text with no settings is answered by a message box, answered OK here, and the call
            ' returns False.
            Assert.NotNull(AnswerMsgBox(Sub() done = Kbox(f).古いINIファイルからボタン群を設定Do(2, "frmMain PropertysRW=a●●●●b", chk), "OK"))
            Assert.False(done)
            ' Cell 2 keeps its default "B", so nothing was applied.
            Assert.Equal("B", Group(f, "KABCD").CellButtonText(2))
        Finally
            CloseAll(f)
        End Try
    End Sub

End Class
