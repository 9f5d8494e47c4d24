Public Class frmDlgUserBtnOneSet
    ''' <summary>
    ''' Raised with True once the dialog is shown and with False from FormClosing.
    ''' </summary>
    Public Event aaeDlgWnd_ShowTrue_HideFalse(ByRef ShowTrue_HideFalse As Boolean)
    ''' <summary>
    ''' Raised from FormClosed, after the FormClosing event.
    ''' </summary>
    Public Event aaeイベント_FormClosed_の最後に呼び出しています()

    ''' <summary>
    ''' The user cell the host's frame stands on; it starts on cell 2, the first cell not covered
    ''' by the host's * button.
    ''' </summary>
    Private mCurCell As Integer = 2

    ''' <summary>
    ''' Modeless and owned by rOwner. The host does the reading and writing itself when a user
    ''' button is clicked, by the two radio buttons and UserTextBox.
    ''' </summary>
    Friend Function aaユーザーテキストを設定_Show0(ByVal rOwner As Form, ByVal rMaxLen As Integer, ByVal rBackColor As Color, ByVal rForeColor As Color) As Boolean
        Try
            With UserTextBox
                .MaxLength = rMaxLen
                .BackColor = rBackColor
                .ForeColor = rForeColor
            End With
            gggint = aaCurCellIndex(1, mCurCell)

            Me.Icon = rOwner.Icon
            Me.Show(rOwner)

            If zzAppIniFileOp(0) = False Then
                gggint = MoveForm(gcoフォームを親フォームの中心に移動, Me, False, 0, 0, 0, 0, 0, False, rOwner)
            End If

            RaiseEvent aaeDlgWnd_ShowTrue_HideFalse(True)

        Catch ex As Exception
            ShowInfoMessage("aaユーザーテキストを設定_Show0()" & DoubleNewLine & ex.ToString)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The text as typed, every line break as vbCrLf (a TextBox under Mono breaks lines with vbLf
    ''' alone).
    ''' </summary>
    Friend Function aaTextCurrent() As String
        Return ReplaceString(ReplaceString(UserTextBox.Text, vbCrLf, vbLf), vbLf, vbCrLf)
    End Function

    ''' <summary>
    ''' 0 returns the current cell. 1 makes rCell current when it is a cell (above 0) and returns
    ''' the current cell.
    ''' </summary>
    Friend Function aaCurCellIndex(ByVal rGet0_Set1 As Integer, ByVal rCell As Integer) As Integer
        If rGet0_Set1 = 1 And rCell > 0 Then
            mCurCell = rCell
            ' Ten cells a row: cell 24 is row 3, column 4.
            lbl現在のセル.Text = "セル " & rCell & "  ( " & ((rCell - 1) \ 10 + 1) & " 行 " & ((rCell - 1) Mod 10 + 1) & " 列 )"
        End If
        Return mCurCell
    End Function

    Private Sub frmDlgUserBtnOneSet_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        gggint = zzAppIniFileOp(1)
        RaiseEvent aaeDlgWnd_ShowTrue_HideFalse(False)
    End Sub

    Private Sub frmDlgUserBtnOneSet_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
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
