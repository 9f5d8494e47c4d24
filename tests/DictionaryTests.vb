Imports System.IO
Imports Patapata

''' <summary>
''' The dictionary side: dictionary mode with its history, dictionary editing, kanji mode.
''' The words are those of the shipped dictionary (辞書\あ.txt).
''' </summary>
Public Class DictionaryTests

    ''' <summary>
    ''' Clicks the dictionary group's kana cells of the key, one by one.
    ''' </summary>
    Private Sub Keys(f As frmMain, key As String)
        ' Each character is looked up by its text in the dictionary kana group, so the test keeps
        ' working if the layout changes, and one click per character, in order, builds the key
        ' left to right.
        For Each c As Char In key
            ClickCell(f, "K辞書", Group(f, "K辞書").CellIndex_By_CellText(c))
        Next
    End Sub

    ''' <summary>
    ''' A click on a list item: the list selects it on the press, then reports the click there.
    ''' </summary>
    Private Sub ClickItem(lst As ListBox, index As Integer)
        ' The selection is made before the click is raised, the order a real list gives, so a
        ' handler that reads SelectedIndex on the click sees this item.
        lst.SelectedIndex = index
        Dim r As Rectangle = lst.GetItemRectangle(index)
        ' The protected OnMouseClick is reached through Raise, and the point lies two pixels
        ' inside the item's rectangle so a lookup by position lands on this item.
        Raise(lst, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0))
        Pump()
    End Sub

    ''' <summary>
    ''' Each item is turned into its text, so the assertions compare plain string arrays whatever
    ''' objects the list holds.
    ''' </summary>
    Private Function Items(lst As ListBox) As String()
        Return lst.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub DictionaryMode_KanaBuildTheKey_AClickedWordIsInserted_AndTheHistoryGivesTheKeyBack()
        Dim f As frmMain = StartMain()
        Try
            Keys(f, "あ")
            ' The key itself, a blank, then the words of the longer readings.
            Assert.Equal({"あ", "", "愛", "藍", "青"}, Items(f.JiLISTBOX).Take(5))
            ' Adding "い" narrows the list to the words of exactly "あい", with the key as row 0, so
            ' row 2 is 藍.
            Keys(f, "い")
            Assert.Equal("あい", f.JiKeyLbl.Text)
            Assert.Equal({"あい", "愛", "藍"}, Items(f.JiLISTBOX))
            ' A clicked word goes into TBOX, and the history records the key, not the word.
            ClickItem(f.JiLISTBOX, 2)
            Assert.Equal("藍", f.TBOX.Text)
            Assert.Equal({"あい"}, Items(f.JiHisList))

            ' Clearing empties both the key label and the word list, which leaves the history as
            ' the only way back to "あい".
            f.JiKeyLblClear.PerformClick()
            Assert.Equal("", f.JiKeyLbl.Text)
            Assert.Empty(f.JiLISTBOX.Items)

            f.JiHisBtn.PerformClick()
            Assert.True(f.JiHisList.Visible)
            ' Selecting a history entry restores the key and rebuilds the word list: three rows,
            ' the key and its two words.
            f.JiHisList.SelectedIndex = 0
            Assert.Equal("あい", f.JiKeyLbl.Text)
            Assert.Equal(3, f.JiLISTBOX.Items.Count)

            ' The history's menu deletes the entry under the pointer.
            Dim r As Rectangle = f.JiHisList.GetItemRectangle(0)
            ' The real cursor is moved to the row's vertical middle, because the shown menu finds
            ' its entry from the screen pointer and not from the selection.
            Cursor.Position = f.JiHisList.PointToScreen(New Point(r.X + 5, r.Y + r.Height \ 2))
            f.mnuJiHis.Show(f.JiHisList, Point.Empty)
            ' Pump lets the menu open and its items take their enabled state before the delete
            ' item is checked.
            Pump()
            Assert.True(f.mnuJiHis削除.Enabled)
            f.mnuJiHis削除.PerformClick()
            f.mnuJiHis.Close()
            ' Deleting the only entry empties the history and also clears the key label.
            Assert.Empty(f.JiHisList.Items)
            Assert.Equal("", f.JiKeyLbl.Text)
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub DictionaryHistory_MovesAKnownKeyToTheTop_AndKeepsAtMost200()
        Dim f As frmMain = StartMain()
        Try
            ' 199 filler entries plus the "あい" inserted below fill the history to exactly 200, its
            ' limit.
            For i As Integer = 1 To 199
                f.JiHisList.Items.Add("x" & i)
            Next
            ' Putting the entry at row 100 shows a known key being moved rather than duplicated:
            ' the count stays 200 and "x199" stays last.
            f.JiHisList.Items.Insert(100, "あい")
            Keys(f, "あい")
            ' Row 1 is the first word after the key row.
            ClickItem(f.JiLISTBOX, 1)
            Assert.Equal(200, f.JiHisList.Items.Count)
            Assert.Equal("あい", f.JiHisList.Items(0))
            Assert.Equal("x199", f.JiHisList.Items(199))

            f.JiKeyLblClear.PerformClick()
            ' "あお" is new, so it goes on top and the oldest row drops out: "x199" is gone and
            ' "x198" becomes row 199, keeping the count at 200.
            Keys(f, "あお")
            ClickItem(f.JiLISTBOX, 1)
            Assert.Equal(200, f.JiHisList.Items.Count)
            Assert.Equal({"あお", "あい"}, Items(f.JiHisList).Take(2))
            Assert.Equal("x198", f.JiHisList.Items(199))
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub DictionaryEditing_AddsAndDeletesWords_AndTheFileIsWrittenWithTheSettings()
        ' The test edits the shipped dictionary file, so its bytes are kept here and written back
        ' in Finally whatever happens.
        Dim txt As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "辞書", "あ.txt")
        Dim kept() As Byte = File.ReadAllBytes(txt)
        Dim f As frmMain = StartMain()
        Try
            Keys(f, "あい")
            ' Modal performs the click that shows the editor, hands the open frmDlgJishoEdit to
            ' the lambda, and closes it if the lambda left it open.
            Modal(Of frmDlgJishoEdit)(Sub() f.JiKeyLblEdit.PerformClick(),
                Sub(d)
                    ' The editor lists only the key's words and the trailing "*" row, not the key
                    ' itself.
                    Assert.Equal({"愛", "藍", "*"}, Items(d.mJiList))
                    ' The trailing "*" row opens an empty editor; its word goes in before the row.
                    d.mJiList.SelectedIndex = 2
                    Raise(d.mJiList, "OnClick", EventArgs.Empty)
                    d.mJiEditText.Text = "相"
                    d.mJiEditBtnADD.PerformClick()
                    ' After the add the rows are 愛, 藍, 相, *, so row 1 is 藍, and deleting it leaves
                    ' 愛, 相, *.
                    d.mJiList.SelectedIndex = 1
                    Raise(d.mJiList, "OnClick", EventArgs.Empty)
                    d.mJiEditBtnDEL.PerformClick()
                    Assert.Equal({"愛", "相", "*"}, Items(d.mJiList))
                    d.btn適用.PerformClick()
                End Sub)
            ' Applying updates the main window's list at once.
            Assert.Equal({"あい", "愛", "相"}, Items(f.JiLISTBOX))
            ' The file itself is unchanged until the program exits, when it is written along with
            ' the settings.
            Assert.Equal(kept, File.ReadAllBytes(txt))

            ' Closing writes the file: each entry is one line of the key and its words joined by
            ' commas, ending in a bare LF.
            CloseMain(f)
            Assert.Contains("あい,愛,相" & vbLf, File.ReadAllText(txt))
        Finally
            ' If an assertion failed before the close, the window is closed here first, so that
            ' the bytes restored next overwrite what the close wrote.
            If Not f.IsDisposed Then CloseMain(f)
            File.WriteAllBytes(txt, kept)
        End Try
    End Sub

    <Fact>
    Public Sub KanjiMode_AKatakanaKeyFillsTheList_AndAClickedKanjiIsInserted()
        Dim f As frmMain = StartMain()
        Try
            ' Cell 2 of the switch group shows the kanji list in place of the dictionary list.
            ClickCell(f, "K辞書漢字CHG", 2)
            Assert.True(f.KanLISTBOX.Visible)
            Assert.False(f.JiLISTBOX.Visible)
            ' A katakana key fills KanLISTBOX, where blank rows alternate with kanji in the first
            ' four rows, so row 2 is 化.
            ClickCell(f, "K漢字", Group(f, "K漢字").CellIndex_By_CellText("カ"))
            Assert.Equal({"下", "", "化", ""}, Items(f.KanLISTBOX).Take(4))
            ClickItem(f.KanLISTBOX, 2)
            Assert.Equal("化", f.TBOX.Text)

            ' btnJiKanListChg switches back to the dictionary list.
            f.btnJiKanListChg.PerformClick()
            Assert.True(f.JiLISTBOX.Visible)
            Assert.False(f.KanLISTBOX.Visible)
        Finally
            CloseMain(f)
        End Try
    End Sub

End Class
