Public Class frmDlgUserBtnAllSet
    ''' <summary>
    ''' Raised when another cell becomes current, with that cell's text, "~" shown as line breaks.
    ''' </summary>
    Public Event aaeDataGridCell_Changed(ByVal rColumnIndex_0Base As Integer, ByVal rRowIndex_0Base As Integer, ByVal 改行付き文 As String)
    ''' <summary>
    ''' Raised when an edit of a cell is committed, with the text in its stored form ("~").
    ''' </summary>
    Public Event aaeボタンTextChanged(ByVal rColumnIndex_0Base As Integer, ByVal rRowIndex_0Base As Integer, ByVal rNewText As String)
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
    ''' rAllText holds the 200 texts, each followed by rCutStr, row by row in a grid of 10 columns
    ''' and 20 rows. Modeless and owned by rOwner.
    ''' </summary>
    Friend Function Dlg_LoadShow0(ByVal rOwner As Form, ByVal rMaxLen As Integer, ByVal rAllText As String, ByVal rCutStr As String) As Boolean
        mLoading = True
        Try
            Dim ary() As String = {""}
            Dim cnt As Integer = SplitToArray(rAllText, rCutStr, ary, False)
            With dgvボタン文字
                For c As Integer = 0 To 9
                    ' Not sortable: a sorted row would no longer be the row of its buttons.
                    .Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = CStr(c + 1), .SortMode = DataGridViewColumnSortMode.NotSortable, .MaxInputLength = rMaxLen})
                Next
                .RowCount = 20
                For r As Integer = 0 To 19
                    .Rows(r).HeaderCell.Value = CStr(r + 1)
                    For c As Integer = 0 To 9
                        ' Cell r * 10 + c + 1 is the button of that row and column.
                        .Rows(r).Cells(c).Value = If(r * 10 + c + 1 <= cnt, ary(r * 10 + c + 1), "")
                    Next
                Next
                ' Cell 1 lies under the host's * button, and 100 and 200 hold the line-break marker.
                For Each i As Integer In {1, 100, 200}
                    With .Rows((i - 1) \ 10).Cells((i - 1) Mod 10)
                        .ReadOnly = True
                        .Style.BackColor = SystemColors.Control
                    End With
                Next
            End With

            Me.Icon = rOwner.Icon
            Me.Show(rOwner)

            If zzAppIniFileOp(0) = False Then
                gggint = MoveForm(gcoフォームを親フォームの中心に移動, Me, False, 0, 0, 0, 0, 0, False, rOwner)
            End If

            dgvボタン文字.CurrentCell = dgvボタン文字.Rows(0).Cells(1)
            mLoading = False

            RaiseEvent aaeDlgWnd_ShowTrue_HideFalse(True)
            zzCellChanged()

        Catch ex As Exception
            ShowInfoMessage("frmDlgUserBtnAllSet.Dlg_LoadShow0()" & DoubleNewLine & ex.ToString)
            mLoading = False
            Return False
        End Try
        Return True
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

    Private Sub zzCellChanged()
        Dim cc As DataGridViewCell = dgvボタン文字.CurrentCell
        If cc Is Nothing Then Exit Sub
        RaiseEvent aaeDataGridCell_Changed(cc.ColumnIndex, cc.RowIndex, ReplaceString(CStr(cc.Value), "~", vbCrLf))
    End Sub

    Private Sub dgvボタン文字_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgvボタン文字.CurrentCellChanged
        If mLoading Then Exit Sub
        zzCellChanged()
    End Sub

    Private Sub dgvボタン文字_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvボタン文字.CellValueChanged
        If mLoading Or e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        RaiseEvent aaeボタンTextChanged(e.ColumnIndex, e.RowIndex, CStr(dgvボタン文字.Rows(e.RowIndex).Cells(e.ColumnIndex).Value))
    End Sub

    Private Sub frmDlgUserBtnAllSet_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        gggint = zzAppIniFileOp(1)
        RaiseEvent aaeDlgWnd_ShowTrue_HideFalse(False)
    End Sub

    Private Sub frmDlgUserBtnAllSet_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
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
