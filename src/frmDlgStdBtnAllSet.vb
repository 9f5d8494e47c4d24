Public Class frmDlgStdBtnAllSet
    ''' <summary>
    ''' Raised when another cell becomes current, and after a group is shown.
    ''' </summary>
    Public Event aaeDataGridCell_Changed(ByVal BtnsKey As String, ByVal rColumnIndex_0Base As Integer, ByVal rRowIndex_0Base As Integer)
    ''' <summary>
    ''' The host fills in the group's texts, each followed by wCutStr.
    ''' </summary>
    Public Event aae基本ボタン文字データーをください(ByVal BtnsKey As String, ByRef w文字データーすべて As String, ByRef wCutStr As String)
    ''' <summary>
    ''' Raised when an edit of a cell is committed.
    ''' </summary>
    Public Event aaeボタンTextChanged(ByVal BtnsKey As String, ByVal rColumnIndex_0Base As Integer, ByVal rRowIndex_0Base As Integer, ByVal rNewText As String)
    Public Event aae基本ボタンを規定値に戻してください(ByVal BtnsKey As String)
    ''' <summary>
    ''' Raised with True once the dialog is shown and with False from FormClosing.
    ''' </summary>
    Public Event aaeDlgWnd_ShowTrue_HideFalse(ByRef ShowTrue_HideFalse As Boolean)
    ''' <summary>
    ''' Raised from FormClosed, after the FormClosing event.
    ''' </summary>
    Public Event aaeイベント_FormClosed_の最後に呼び出しています()

    ''' <summary>
    ''' True while the grid is filled, so filling it raises no event.
    ''' </summary>
    Private mLoading As Boolean
    ''' <summary>
    ''' The four groups' radio buttons, whose texts are the keys, and their default texts: one
    ''' character a cell, without separator.
    ''' </summary>
    Private mRad() As RadioButton
    Private mDefTexts() As String

    ''' <summary>
    ''' Modeless and owned by rOwner; the first group is shown.
    ''' </summary>
    Friend Function Dlg_LoadShow0(ByVal rOwner As Form,
                                  ByVal rKey1 As String, ByVal rKey2 As String, ByVal rKey3 As String, ByVal rKey4 As String,
                                  ByVal rDefTexts1 As String, ByVal rDefTexts2 As String, ByVal rDefTexts3 As String, ByVal rDefTexts4 As String) As Boolean
        mLoading = True
        Try
            mRad = {radボタン群1, radボタン群2, radボタン群3, radボタン群4}
            mDefTexts = {rDefTexts1, rDefTexts2, rDefTexts3, rDefTexts4}
            radボタン群1.Text = rKey1
            radボタン群2.Text = rKey2
            radボタン群3.Text = rKey3
            radボタン群4.Text = rKey4

            With dgvボタン文字
                For c As Integer = 0 To 9
                    ' Not sortable: a sorted row would no longer be the row of its buttons.
                    .Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = CStr(c + 1), .SortMode = DataGridViewColumnSortMode.NotSortable})
                Next
                .RowCount = 10
                For r As Integer = 0 To 9
                    .Rows(r).HeaderCell.Value = CStr(r + 1)
                Next
                ' Cell 100 holds the line-break marker, which the host keeps.
                With .Rows(9).Cells(9)
                    .ReadOnly = True
                    .Style.BackColor = SystemColors.Control
                End With
            End With

            Me.Icon = rOwner.Icon
            Me.Show(rOwner)

            If zzAppIniFileOp(0) = False Then
                gggint = MoveForm(gcoフォームを親フォームの中心に移動, Me, False, 0, 0, 0, 0, 0, False, rOwner)
            End If

            dgvボタン文字.CurrentCell = dgvボタン文字.Rows(0).Cells(0)
            mLoading = False

            RaiseEvent aaeDlgWnd_ShowTrue_HideFalse(True)
            ' Fills the grid through radボタン群_CheckedChanged.
            radボタン群1.Checked = True

        Catch ex As Exception
            ShowInfoMessage("frmDlgStdBtnAllSet.Dlg_LoadShow0()" & DoubleNewLine & ex.ToString)
            mLoading = False
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The key of the group shown, "" before one is.
    ''' </summary>
    Friend Function CurKey() As String
        Dim i As Integer = zzCurGroup()
        If i < 0 Then Return ""
        Return mRad(i).Text
    End Function

    ''' <summary>
    ''' False when the grid has no current cell.
    ''' </summary>
    Friend Function CurCellIndex_Column_Row_Base0(ByRef wColumnIndex_0Base As Integer, ByRef wRowIndex_0Base As Integer) As Boolean
        Dim cc As DataGridViewCell = dgvボタン文字.CurrentCell
        If cc Is Nothing Then Return False
        wColumnIndex_0Base = cc.ColumnIndex
        wRowIndex_0Base = cc.RowIndex
        Return True
    End Function

    ''' <summary>
    ''' 0 to 3 in the order the keys were handed in, -1 when no group is chosen.
    ''' </summary>
    Private Function zzCurGroup() As Integer
        If mRad Is Nothing Then Return -1
        For i As Integer = 0 To 3
            If mRad(i).Checked Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Asks the host for the chosen group's texts and shows them; the current cell stays.
    ''' </summary>
    Private Sub zzGridLoad()
        Dim allText As String = ""
        Dim cutStr As String = ""
        RaiseEvent aae基本ボタン文字データーをください(CurKey(), allText, cutStr)
        Dim ary() As String = {""}
        Dim cnt As Integer = SplitToArray(allText, cutStr, ary, False)

        mLoading = True
        For i As Integer = 1 To 100
            dgvボタン文字.Rows((i - 1) \ 10).Cells((i - 1) Mod 10).Value = If(i <= cnt, ary(i), "")
        Next
        mLoading = False

        zzDefBtnEnabled()
        zzCellChanged()
    End Sub

    ''' <summary>
    ''' The defaults button is enabled while a cell differs from the group's default text, spaces
    ''' trimmed as the groups trim them.
    ''' </summary>
    Private Sub zzDefBtnEnabled()
        Dim def As String = mDefTexts(zzCurGroup())
        Dim same As Boolean = True
        For i As Integer = 1 To 100
            If Trim(CStr(dgvボタン文字.Rows((i - 1) \ 10).Cells((i - 1) Mod 10).Value)) <> Trim(Mid(def, i, 1)) Then same = False
        Next
        btn規定値に戻す.Enabled = Not same
    End Sub

    Private Sub zzCellChanged()
        Dim cc As DataGridViewCell = dgvボタン文字.CurrentCell
        If cc Is Nothing Or zzCurGroup() < 0 Then Exit Sub
        RaiseEvent aaeDataGridCell_Changed(CurKey(), cc.ColumnIndex, cc.RowIndex)
    End Sub

    Private Sub radボタン群_CheckedChanged(sender As Object, e As EventArgs) Handles radボタン群1.CheckedChanged, radボタン群2.CheckedChanged, radボタン群3.CheckedChanged, radボタン群4.CheckedChanged
        If mLoading Or Not CType(sender, RadioButton).Checked Then Exit Sub
        zzGridLoad()
    End Sub

    Private Sub dgvボタン文字_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgvボタン文字.CurrentCellChanged
        If mLoading Then Exit Sub
        zzCellChanged()
    End Sub

    Private Sub dgvボタン文字_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvボタン文字.CellValueChanged
        If mLoading Or e.RowIndex < 0 Or e.ColumnIndex < 0 Or zzCurGroup() < 0 Then Exit Sub
        RaiseEvent aaeボタンTextChanged(CurKey(), e.ColumnIndex, e.RowIndex, CStr(dgvボタン文字.Rows(e.RowIndex).Cells(e.ColumnIndex).Value))
        zzDefBtnEnabled()
    End Sub

    Private Sub btn規定値に戻す_Click(sender As Object, e As EventArgs) Handles btn規定値に戻す.Click
        If zzCurGroup() < 0 Then Exit Sub
        If MsgBoxResult.Cancel = MsgBox("[ " & CurKey() & " ] のボタンを、規定値に戻しますか？",
                                        vbOKCancel + vbDefaultButton2 + vbQuestion, "規定値に戻す") Then Exit Sub
        RaiseEvent aae基本ボタンを規定値に戻してください(CurKey())
        zzGridLoad()
    End Sub

    Private Sub frmDlgStdBtnAllSet_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        gggint = zzAppIniFileOp(1)
        RaiseEvent aaeDlgWnd_ShowTrue_HideFalse(False)
    End Sub

    Private Sub frmDlgStdBtnAllSet_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        RaiseEvent aaeイベント_FormClosed_の最後に呼び出しています()
    End Sub

    'フォームのサイズや位置関係の処理
    Private Function zzAppIniFileOp(Load_0_QueryUnload_1 As Long) As Boolean
        If gggAppIniFile Is Nothing Then : Return False : End If
        Return gggAppIniFile.aaAppIniFileOp_フォームサイズと位置だけ_共通処理(CInt(Load_0_QueryUnload_1), Me, "固有の識別文")
    End Function

    Private Sub btn閉じる_Click(sender As Object, e As EventArgs) Handles btn閉じる.Click
        Me.Close()
    End Sub
End Class
