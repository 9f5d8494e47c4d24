''' <summary>
''' A modal dialog shows twelve check boxes, which are set up and then applied through the
''' clsPatapata object handed to frmOldVerBtnsSet_Show1. That entry point stores the object and
''' calls 古いINIファイルからボタン群を設定Do in mode 1 with the boxes. It then syncs the buttons and shows the
''' dialog. Every box change runs chk1_CheckedChanged, which enables select-all, clear-all and run
''' from the current mix of ticks. Bulk select or clear mutes that handler through chkChgingFlg and
''' calls it once afterwards. The run button calls the same clsPatapata method in mode 2 with the
''' clipboard text.
''' </summary>
Public Class frmOldVerBtnsSet

    ''' <summary>
    ''' Set only in frmOldVerBtnsSet_Show1 and cleared on close, so the run button depends on the
    ''' dialog having been opened through that method.
    ''' </summary>
    Dim ooKBOX As clsPatapata = Nothing

    ''' <summary>
    ''' True only while btnすべて選択解除_COM is writing the boxes, so the shared handler skips each
    ''' intermediate event.
    ''' </summary>
    Dim chkChgingFlg As Boolean = False

    Friend Sub frmOldVerBtnsSet_Show1(rOwner As Form, KBOX As clsPatapata)
        ooKBOX = KBOX

        Me.Icon = rOwner.Icon

        ' Slot 0 is Nothing so that box N sits at index N, and every loop over this array runs
        ' from 1 to UBound, which is 12.
        Dim chkA() As CheckBox = {Nothing, _
                                  chk1, _
                                  chk2, _
                                  chk3, _
                                  chk4, _
                                  chk5, _
                                  chk6, _
                                  chk7, _
                                  chk8, _
                                  chk9, _
                                  chk10, _
                                  chk11, _
                                  chk12}

        ' Mode 1 with empty text runs before the first button sync and before ShowDialog.
        ooKBOX.古いINIファイルからボタン群を設定Do(1, "", chkA)

        ' Called directly so the three buttons match the boxes even if no CheckedChanged event
        ' fired during setup.
        chk1_CheckedChanged(Nothing, Nothing)

        Me.ShowDialog(rOwner)
    End Sub

    Private Sub chk1_CheckedChanged(sender As Object, e As EventArgs) _
            Handles _
                chk1.CheckedChanged, _
                chk2.CheckedChanged, _
                chk3.CheckedChanged, _
                chk4.CheckedChanged, _
                chk5.CheckedChanged, _
                chk6.CheckedChanged, _
                chk7.CheckedChanged, _
                chk8.CheckedChanged, _
                chk9.CheckedChanged, _
                chk10.CheckedChanged, _
                chk11.CheckedChanged, _
                chk12.CheckedChanged

        ' Set during bulk changes, so one recalculation afterwards replaces up to twelve.
        If chkChgingFlg = True Then Exit Sub

        Dim chkA() As CheckBox = {Nothing, _
                                  chk1, _
                                  chk2, _
                                  chk3, _
                                  chk4, _
                                  chk5, _
                                  chk6, _
                                  chk7, _
                                  chk8, _
                                  chk9, _
                                  chk10, _
                                  chk11, _
                                  chk12}


        ' With 3 of 12 ticked, both flags end true and all three buttons are enabled. With all 12
        ' ticked, select-all is disabled. With none ticked, clear-all and run are disabled.
        Dim flgCheck As Boolean = False
        Dim flgNoCheck As Boolean = False

        For indX = 1 To UBound(chkA)
            If chkA(indX).Checked = True Then
                flgCheck = True
            Else
                flgNoCheck = True
            End If
        Next

        btnすべて選択.Enabled = flgNoCheck
        btnすべて解除.Enabled = flgCheck
        btn実行.Enabled = flgCheck
    End Sub

    Private Sub btnすべて選択_Click(sender As Object, e As EventArgs) Handles btnすべて選択.Click
        btnすべて選択解除_COM(True)
    End Sub
    Private Sub btnすべて解除_Click(sender As Object, e As EventArgs) Handles btnすべて解除.Click
        btnすべて選択解除_COM(False)
    End Sub

    Private Sub btnすべて選択解除_COM(pChkFlg As Boolean)
        chkChgingFlg = True

        Dim chkA() As CheckBox = {Nothing, _
                                  chk1, _
                                  chk2, _
                                  chk3, _
                                  chk4, _
                                  chk5, _
                                  chk6, _
                                  chk7, _
                                  chk8, _
                                  chk9, _
                                  chk10, _
                                  chk11, _
                                  chk12}

        For indX = 1 To UBound(chkA)
            chkA(indX).Checked = pChkFlg
        Next

        ' The flag must be cleared before the refresh below, or the handler would exit without
        ' updating the buttons.
        chkChgingFlg = False

        chk1_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub btn実行_Click(sender As Object, e As EventArgs) Handles btn実行.Click
        Dim chkA() As CheckBox = {Nothing, _
                                  chk1, _
                                  chk2, _
                                  chk3, _
                                  chk4, _
                                  chk5, _
                                  chk6, _
                                  chk7, _
                                  chk8, _
                                  chk9, _
                                  chk10, _
                                  chk11, _
                                  chk12}

        ' The clipboard is read at click time, so its current text is passed as the mode 2 input.
        Dim strKeepINItext As String = My.Computer.Clipboard.GetText()

        ' The result of mode 2 is kept in gggbol.
        gggbol = ooKBOX.古いINIファイルからボタン群を設定Do(2, strKeepINItext, chkA)
    End Sub

    Private Sub btn閉じる_Click1(sender As Object, e As EventArgs) Handles btn閉じる.Click
        Call Me.Close()
        ' The reference is dropped after Close, so a later run would need frmOldVerBtnsSet_Show1
        ' again.
        ooKBOX = Nothing
    End Sub

    Private Sub frmOldVerBtnsSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TraceMessage(Me.Name & "--frmOldVerBtnsSet_Load")
    End Sub

    Private Sub frmOldVerBtnsSet_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        TraceMessage(Me.Name & "--frmOldVerBtnsSet_Disposed")
    End Sub


End Class
