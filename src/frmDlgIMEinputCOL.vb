''' <summary>
''' Shows a colour swatch built on 五clsColorSetUa and passes the picked colour back to the
''' frmDlgIMEinput held in UserDlg. 初期化設定 must run before Load for a starting colour to be applied.
''' Load then builds the swatch, applies that colour and either restores the saved size and position
''' or centres the form. Colour-change events only repaint the lblSMP preview, while a mouse-up in
''' the colour boxes sends the colour to UserDlg.SetColor. Closing saves size and position, then
''' disposes the swatch.
''' </summary>
Public Class frmDlgIMEinputCOL
    Friend UserDlg As frmDlgIMEinput = Nothing
    ''' <summary>
    ''' -1 means no starting colour, so Load leaves the swatch and preview at their defaults.
    ''' </summary>
    Private mCurColor As Integer = -1
    Private WithEvents o色見本 As 五clsColorSetUa = Nothing 'カラーセットA
    ''' <summary>
    ''' All three swatch event handlers do nothing while this is True.
    ''' </summary>
    Private wflg_o色見本Loading As Boolean = True 'TRUEは初期処理中

    'フォームサイズ補正
    Private mFormOldWD As Integer = 0
    Private mFormOldHT As Integer = 0

    ''' <summary>
    ''' The mode is 0 on Load and 1 on closing. Returns False when gggAppIniFile is Nothing, so Load
    ''' falls back to centring the form.
    ''' </summary>
    Private Function zzAppIniFileOp(ByVal Load_0_QueryUnload_1_Resize_2_DoIniSave_3 As Integer) As Boolean
        'Loadイベントの場合、ファイルが存在しない場合にはデフォルト位置にセット、ファイルが存在する場合にはファイルからシーク
        'QueryUnloadイベントの場合には座標を保存
        If gggAppIniFile Is Nothing Then Return False
        Return gggAppIniFile.aaAppIniFileOp_フォームサイズと位置だけ_共通処理(Load_0_QueryUnload_1_Resize_2_DoIniSave_3, Me, "固有の識別文")
    End Function

    ''' <summary>
    ''' Only stores the colour; Load applies it, so a call after Load has no visible effect.
    ''' </summary>
    Friend Function 初期化設定(ByVal rOwner As Form, ByVal rCurColor As Integer) As Boolean
        mCurColor = rCurColor

    End Function

    Private Sub frmDlgIMEinputCOL_Load(sender As Object, e As EventArgs) Handles Me.Load
        If o色見本 Is Nothing Then
            o色見本 = New 五clsColorSetUa(wflg_o色見本Loading, Me, lblColorBoxSize, True,
                五clsColorSetUa.EnmCboxMainPich.Pich3, 五clsColorSetUa.EnmGradationBoxSize.GBS3, 五clsColorSetUa.EnmCboxGradationType.g2, 五clsColorSetUa.EnmFrameWidth.FRMW3, 五clsColorSetUa.EnmOutSideLineWidth.OSLW3,
                &HFF0000, &HC0C0C0)
        End If

        If mCurColor <> -1 Then
            o色見本.UaColorBox_DoPropsChange(True, 五clsColorSetUa.EnmCboxMainPich.Pich4, mCurColor)
            lblSMP.BackColor = ColorFromInt(mCurColor)
        End If

        ' False means nothing was restored, so the form is centred on the screen, or on UserDlg
        ' when one is set.
        If zzAppIniFileOp(0) = False Then
            If UserDlg Is Nothing Then
                gggbol = MoveForm(gcoフォームをスクリーン中心に移動, Me) '呼びもと（所定の位置に配置）
            Else
                gggbol = MoveForm(gcoフォームを親フォームの中心に移動, Me, , , , , , , , UserDlg) '呼びもと（所定の位置に配置）
            End If
        Else
            ' Runs the resize logic once so the swatch boxes match the restored form size.
            frmDlgIMEinputCOL_ResizeEnd(Nothing, Nothing)
        End If

    End Sub

    Private Sub frmDlgIMEinputCOL_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        ' Skips redrawing when the size is unchanged. Both fields start at 0, so the first call
        ' always draws.
        If mFormOldWD = Me.Width And mFormOldHT = Me.Height Then Exit Sub

        mFormOldWD = Me.Width
        mFormOldHT = Me.Height

        ' The left offset of lblColorBoxSize is used as both the width and the height of the
        ' swatch boxes.
        Dim z色見本BOXサイズ As Integer = lblColorBoxSize.Left

        o色見本.CboxReSizeDraw(z色見本BOXサイズ, z色見本BOXサイズ)

        TraceMessage("frmDlgIMEinputCOL_ResizeEnd")
    End Sub

    Private Sub frmDlgIMEinputCOL_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Size and position are saved before the swatch is disposed.
        gggbol = zzAppIniFileOp(1)

        If o色見本 IsNot Nothing Then
            o色見本.Dispose()
        End If

        o色見本 = Nothing

        UserDlg = Nothing

    End Sub

    Private Sub frmDlgIMEinputCOL_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
    End Sub

    Private Sub o色見本_OnCboxColorChanged(ByVal rCurMainColor As Integer, ByVal rCurColor As Integer, ByVal rChangeMode As 五clsColorSetUa.EnmColorChangeMode, ByVal rEventMouseUp As Boolean) Handles o色見本.OnCboxColorChanged
        If wflg_o色見本Loading Then Exit Sub

        ' Negative values are skipped, and only mouse-move or key-input changes repaint the
        ' preview.
        If rCurColor >= 0 Then
            If rChangeMode = 五clsColorSetUa.EnmColorChangeMode.マウス移動あるいはキー入力 Then
                lblSMP.BackColor = ColorFromInt(rCurColor)
                lblSMP.Refresh()
            End If
        End If
    End Sub

    Private Sub o色見本_OnCboxMainColorChanged(ByVal rCurMainColor As Integer, ByVal rCurColor As Integer, ByVal rChangeMode As 五clsColorSetUa.EnmColorChangeMode, ByVal rEventMouseUp As Boolean) Handles o色見本.OnCboxMainColorChanged
        If wflg_o色見本Loading Then Exit Sub

        If rCurMainColor >= 0 Then
            If rChangeMode = 五clsColorSetUa.EnmColorChangeMode.マウス移動あるいはキー入力 Then
                lblSMP.BackColor = ColorFromInt(rCurMainColor)
                lblSMP.Refresh()
            End If
        End If
    End Sub

    Private Sub o色見本_OnCboxMouseUpInColorChgBoxs(ByVal rCurMainColor As Integer, ByVal rCurColor As Integer) Handles o色見本.OnCboxMouseUpInColorChgBoxs
        If wflg_o色見本Loading Then Exit Sub

        ' Static locals keep the last colours pushed to UserDlg, so a mouse-up on the same colour
        ' is not sent again. Both start at -1, which is no colour, so the first pick is always sent.
        Static zOldMainColor As Integer = -1
        Static zOldColor As Integer = -1

        If zOldMainColor = rCurMainColor And zOldColor = rCurColor Then
            Exit Sub
        End If
        zOldMainColor = rCurMainColor
        zOldColor = rCurColor

        lblSMP.BackColor = ColorFromInt(rCurColor)

        If UserDlg IsNot Nothing Then
            ' Passes 1 when rad表面色 is checked and 2 otherwise, together with the picked colour.
            gggbol = UserDlg.SetColor(CInt(IIf(rad表面色.Checked, 1, 2)), rCurColor)
        End If
    End Sub
End Class
