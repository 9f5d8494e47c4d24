''' <summary>
''' Runs a modal dialog for editing a list of dictionary entries: the caller's array fills mJiList,
''' a trailing "*" row stands for a new entry, and a hidden copy in aaoJiListBK holds the starting
''' state for change checks. Clicking a row lays a text box and Add/Delete/Cancel buttons over that
''' row. Each add or delete re-enables the apply button only when the list differs from the copy. On
''' apply, the edited entries, minus the "*" row, are copied into the list the caller passed in, and
''' LoadShow1 returns whether anything changed.
''' </summary>
Public Class frmDlgJishoEdit
    ''' <summary>
    ''' Target list supplied by the caller; it is written only when apply finds changes.
    ''' </summary>
    Dim wUsersRetList As ListBox = Nothing
    Dim mChanged As Boolean = False
    ''' <summary>
    ''' The list is filled and "*" is appended before the snapshot is copied, so the snapshot
    ''' includes the "*" row and an unedited list compares equal. The editor controls are parented
    ''' to mJiList so they can be positioned in its item coordinates. Any exception returns False,
    ''' as if nothing changed.
    ''' </summary>
    Friend Function frmDlgJishoEdit_LoadShow1(ByVal rOwner As Form, ByVal ary() As String, ByVal rFontColorData As ListBox, ByVal rJiKeyLblBox As Label, ByRef wRetList As ListBox) As Boolean
        Try
            wUsersRetList = wRetList
            With rJiKeyLblBox
                aaoKeyLbl.BackColor = .BackColor
                aaoKeyLbl.ForeColor = .ForeColor
                aaoKeyLbl.Text = .Text
            End With
            gggbol = CopyColorAndFont(rFontColorData, mJiList, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            mJiList.ColumnWidth = ClampInt(150, 300, rFontColorData.ColumnWidth)
            gggint = FillListBoxFromArray(mJiList, ary, True, 2, -1)
            mJiList.Items.Add("*")
            gggint = CopyListBoxItems(aaoJiListBK, mJiList)
            aaoJiListBK.Visible = False
            mJiEditText.Parent = mJiList
            Dim BColor = BackColor
            Dim FColor = Me.ForeColor
            mJiEditBtnADD.Parent = mJiList
            mJiEditBtnADD.BackColor = BColor
            mJiEditBtnADD.ForeColor = FColor
            mJiEditBtnDEL.Parent = mJiList
            mJiEditBtnDEL.BackColor = BColor
            mJiEditBtnDEL.ForeColor = FColor
            mJiEditBtnCAN.Parent = mJiList
            mJiEditBtnCAN.BackColor = BColor
            mJiEditBtnCAN.ForeColor = FColor
            btn適用.Enabled = False
            Icon = rOwner.Icon
            ' zzAppIniFileOp returns False when no settings object exists or the stored size and
            ' position were not applied, so the form is centred on its owner only in that case.
            If zzAppIniFileOp(0) = False Then
                gggint = CInt(MoveForm(gcoフォームを親フォームの中心に移動, Me, False, 0, 0, 0, 0, 0, False, rOwner))
            End If
            ShowDialog(rOwner)
            ' Runs after ShowDialog returns, so it reports the value set by apply or cancel.
            frmDlgJishoEdit_LoadShow1 = mChanged
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub frmDlgJishoEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' sender・e は使用しませんでした
        frmDlgJishoEdit_ResizeEnd(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' The list's Left offset is used as the margin on the right and bottom. For example, Left 8,
    ''' Top 30 and a 400x300 client area give a list 384 wide and 262 high. An open editor is
    ''' cancelled because its bounds came from the old item rectangle.
    ''' </summary>
    Private Sub frmDlgJishoEdit_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        ' sender・e は使用しませんでした
        With mJiList
            Dim topleft As Integer = .Left
            .SetBounds(0, 0, ClientRectangle.Width - topleft - topleft, ClientRectangle.Height - topleft - .Top, BoundsSpecified.Size)
        End With
        ' Load also calls this handler with Nothing arguments, before the editor has been opened.
        If mJiEditText.Visible Then
            mJiEditBtnCAN_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub frmDlgJishoEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' sender・e は使用しませんでした
        gggint = CInt(zzAppIniFileOp(1))
    End Sub
    ''' <summary>
    ''' Mode 0 is used on load and mode 1 on closing. With no settings object it returns False,
    ''' which triggers the centring in LoadShow1.
    ''' </summary>
    Private Function zzAppIniFileOp(ByVal Load_0_QueryUnload_1_Resize_2_DoIniSave_3 As Long) As Boolean
        If gggAppIniFile Is Nothing Then
            Return False
        End If
        Return gggAppIniFile.aaAppIniFileOp_フォームサイズと位置だけ_共通処理(CInt(Load_0_QueryUnload_1_Resize_2_DoIniSave_3), Me, "固有の識別文")
    End Function
    ''' <summary>
    ''' Hides any editor that is already open and repaints the list before placing a new editor over
    ''' the clicked row. The "*" row opens with empty text, so a new entry can be typed.
    ''' </summary>
    Private Sub mJiList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mJiList.Click
        ' sender・e は使用しませんでした
        Dim ind As Integer = mJiList.SelectedIndex
        If 0 <= ind Then
            Try
                Dim rect As Rectangle
                If mJiEditText.Visible Then
                    zmJiEditText_OnOff(False)
                    mJiList.Refresh()
                End If
                rect = mJiList.GetItemRectangle(ind)
                With mJiEditText
                    .BorderStyle = BorderStyle.FixedSingle
                    .SetBounds(rect.Left - 1, rect.Top, rect.Width + 1, rect.Height, BoundsSpecified.All)
                    .Visible = True
                    .BringToFront()
                    Dim str As String = Trim(aaggリストボックスのテキスト(mJiList, ind))
                    If str <> "*" Then
                        .Text = str
                    Else
                        .Text = ""
                    End If
                    mJiEditText.Focus()
                End With
                zmJiEditText_OnOff(True)
            Catch ex As Exception
                Return
            End Try
        End If
    End Sub
    Private Sub btn適用_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn適用.Click
        ' sender・e は使用しませんでした
        mChanged = Not CompareListBoxItems(aaoJiListBK, mJiList, False, False)
        ' Drops the last row, the "*" placeholder, before copying the list to the caller's
        ' ListBox. mChanged stays True even when no return list was given.
        If mChanged And wUsersRetList IsNot Nothing Then
            mJiList.Items.RemoveAt(mJiList.Items.Count - 1)
            Dim TemOut = CopyListBoxItems(wUsersRetList, mJiList)
        End If
        Me.Close()
    End Sub
    Private Sub btnキャンセル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnキャンセル.Click
        ' sender・e は使用しませんでした
        mChanged = False
        Me.Close()
    End Sub
    Private Sub mJiEditBtnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mJiEditBtnADD.Click
        mJiEditbtns_Click_COM(0)
        With btn適用
            ' Compares against the snapshot after every edit, so undoing an edit by hand disables
            ' apply again.
            .Enabled = Not CompareListBoxItems(aaoJiListBK, mJiList, False, False)
        End With
    End Sub
    Private Sub mJiEditBtnDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mJiEditBtnDEL.Click
        mJiEditbtns_Click_COM(1)
        With btn適用
            .Enabled = Not CompareListBoxItems(aaoJiListBK, mJiList, False, False)
        End With
    End Sub
    Private Sub mJiEditBtnCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mJiEditBtnCAN.Click
        mJiEditbtns_Click_COM(2)
    End Sub
    ''' <summary>
    ''' 0 adds, 1 deletes, 2 only closes the editor. An add or delete that fails the text check
    ''' beeps and leaves the editor open.
    ''' </summary>
    Private Function mJiEditbtns_Click_COM(ByVal Index As Integer) As Boolean
        On Error GoTo L3
        Dim str As String
        Select Case Index
            Case 0, 1
                Dim bAdd As Boolean
                Dim bDel As Boolean
                zKbxTipTxtTextCheck(bAdd, bDel)
                If Index = 0 And Not bAdd Or Index = 1 And Not bDel Then
                    GoTo L0
                End If
                With mJiList
                    Select Case Index
                        Case 0
                            ' The text is cut to 100 characters, and CRLF and comma are replaced
                            ' with "~" and "、". It is inserted before the selected row, so an
                            ' entry added from the "*" row lands above it and "*" stays last.
                            str = Mid$(Trim(mJiEditText.Text), 1, 100)
                            str = ReplaceString(str, vbCrLf, "~")
                            str = ReplaceString(str, ",", "、")
                            .Items.Insert(.SelectedIndex, str)
                        Case 1
                            .Items.RemoveAt(.SelectedIndex)
                    End Select
                    .Refresh()
                End With
            Case 2
        End Select
        zmJiEditText_OnOff(False)
        Return True
L0:
        AppfMyBeep()
        Return False
L3:

        If Err.Number <> 0 Then
            MsgBox("""mJiEditbtns_Click_COM"" でエラー" & vbCrLf _
                   & Err.Description)
        End If
        Return False
    End Function
    Private Sub mJiEditText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mJiEditText.TextChanged
        ' sender・e は使用しませんでした
        If mJiEditText.Visible Then
            Dim bAdd As Boolean
            Dim bDel As Boolean
            zKbxTipTxtTextCheck(bAdd, bDel)
            mJiEditBtnADD.Enabled = bAdd
            mJiEditBtnDEL.Enabled = bDel
            ' While the IME is active, focus moves to the Add button once the text becomes
            ' addable.
            If mJiEditText.ImeMode <> ImeMode.Off Then
                If mJiEditBtnADD.Enabled Then
                    mJiEditBtnADD.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Blank text, or any text containing "*", disables both actions because "*" marks the
    ''' placeholder row. Add needs text not already in the list; Delete needs text equal to the
    ''' selected row. For example, with "abc" selected and "abc" typed, Add is False and Delete is
    ''' True.
    ''' </summary>
    Private Function zKbxTipTxtTextCheck(ByRef eAdd As Boolean, ByRef eDel As Boolean) As Boolean
        Dim etxt = Trim(mJiEditText.Text)
        If etxt = "" Or etxt = "*" Or InStr(etxt, "*") > 0 Then
            eAdd = False
            eDel = False
        Else
            If mJiList.FindStringExact(etxt) = -1 Then
                eAdd = True
            Else
                eAdd = False
            End If
            If etxt = aaggリストボックスのテキスト(mJiList, mJiList.SelectedIndex) Then
                eDel = True
            Else
                eDel = False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Places the three buttons in a row under the text box, each a third of its width, with Cancel
    ''' taking the remainder. For example, width 200 gives buttons of 66, 66 and 68. Height 20 gives
    ''' buttons 25 high, and they move above the box if they would pass the list's bottom.
    ''' </summary>
    Private Function zmJiEditText_OnOff(ByRef mJiEditTextVisible As Boolean) As Boolean
        mJiEditText.Visible = mJiEditTextVisible
        If mJiEditTextVisible Then
            Dim x As Integer
            Dim y As Integer
            Dim w As Integer
            Dim h As Integer
            Dim wh As Integer
            With mJiEditText
                .Font = mJiList.Font
                x = .Left
                y = .Bottom
                w = .Width \ 3
                h = .Height + 5
                wh = .Width - w - w
                If y + h > mJiList.ClientRectangle.Height Then
                    y = .Top - h
                End If
            End With
            mJiEditBtnADD.SetBounds(x, y, w, h, BoundsSpecified.All)
            mJiEditBtnDEL.SetBounds(x + w, y, w, h, BoundsSpecified.All)
            mJiEditBtnCAN.SetBounds(x + w + w, y, wh, h, BoundsSpecified.All)
            ' Refreshes the Add and Delete enabled states for the text just loaded.
            mJiEditText_TextChanged(Nothing, Nothing)
        Else
            ' Hidden controls are also moved off the top edge of the list.
            mJiEditText.Top = -100
            mJiEditBtnADD.Top = -100
            mJiEditBtnDEL.Top = -100
            mJiEditBtnCAN.Top = -100
        End If
        mJiEditText.Visible = mJiEditTextVisible
        mJiEditBtnADD.Visible = mJiEditTextVisible
        mJiEditBtnDEL.Visible = mJiEditTextVisible
        mJiEditBtnCAN.Visible = mJiEditTextVisible
    End Function
End Class
