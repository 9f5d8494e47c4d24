''' <summary>
''' A modal dialog for rearranging buttons by drag and drop on a private copy of the caller's
''' picture. Dlg_LoadShow1 copies the image, sizes the form and labels around PCT, places the cover
''' label and then blocks in ShowDialog. While it is shown, MouseDown looks up the button under the
''' cursor and copies its region into pctDrag, MouseMove slides that copy and names the button under
''' the cursor, and MouseUp copies image regions and reports the swap to the user class through
''' aafボタンデーターの設定変更. All three handlers share the mDown/mDownX/mCurBtnIDX/mOfst fields, which
''' zzMousEventsFlagsClear resets. OK asks for confirmation before the final call.
''' </summary>
Public Class frmDlgBtnsPosSet
    Public Event aaeDlgWnd_ShowTrue_HideFalse(ByRef ShowTrue_HideFalse As Boolean)    '☆20201001
    '--------------------------------------------------------------------------
    'note   標準ボタンの再配置ができるコードです。

    Private mUserPtr As clsPatapata = Nothing     'ユーザークラスのポインタへの参照

    ''' <summary>
    ''' True only between a MouseDown that found a button and the next reset; MouseMove moves
    ''' pctDrag only while this is set.
    ''' </summary>
    Private mDown As Boolean = False                 '2022-07-20
    Private mDownX As Integer = -1                   '移動元が決まった時点の座標
    Private mDownY As Integer = -1
    Private mBtnGrupIndex As Integer = 0             'グループのインデックス
    Private mCurBtnIDX As Integer = 0                '現在、移動させるボタンとして処理中のボタンの、インデックス
    ''' <summary>
    ''' Rectangle of the dragged button in PCT coordinates, filled by the user-class call on
    ''' MouseDown and reused on MouseUp as the copy source.
    ''' </summary>
    Private mDownrcag As Rectangle
    ''' <summary>
    ''' Distance from the dragged button's top-left corner to the press point, so pctDrag keeps the
    ''' same grip position while it moves.
    ''' </summary>
    Private mOfstX As Integer
    Private mOfstY As Integer


    ''' <summary>
    ''' rPct must carry an Image, or the With block throws and the Catch shows the message instead
    ''' of the dialog. X, Y, WD and HT are in PCT coordinates and place only the cover label.
    ''' </summary>
    Friend Function Dlg_LoadShow1(ByVal rOwner As Form, ByVal rPct As PictureBox, ByVal rPtrUser As clsPatapata, ByVal rBackColorMain As Color,
                                  ByVal X As Integer, ByVal Y As Integer, ByVal WD As Integer, ByVal HT As Integer) As Boolean

        Try
            mUserPtr = rPtrUser     'ユーザークラスのポインタへの参照を覚える
            '---------------転送--SETUP------------------------------------------------------
            '----------------------------------------------------------------------------------
            'START                                                                      ☆20201204 muncher?  A
            Dim ctlLftBGap As Integer       'コントロールの余白（左BDと）
            Dim ctlTopBGap As Integer       'コントロールの余白（上BDと）
            Dim ctlRgtBGap As Integer       'コントロールの余白（右BDと）
            Dim ctlBtmBGap As Integer       'コントロールの余白（下BDと）

            Dim frmWidth As Integer         '画面サイズ（横幅）
            Dim frmHeight As Integer        '画面サイズ（高さ）

            With rPct.Image                                         '☆20201204 muncher?  イメージだけコピー
                ' PCT is sized to the image before the clone is assigned, so later region copies
                ' use the same coordinates as the caller's picture; edits during drops go to the
                ' clone.
                PCT.SetBounds(0, 0, .Width, .Height, BoundsSpecified.Size)
                PCT.Image = .Clone()                                                   '先にサイズを変更してからイメージをクローン。
            End With
            With Me.pctDrag
                ' pctDrag gets a fixed 400x100 bitmap and PCT as its parent, so SetBounds with
                ' mDownrcag positions it in the picture's own coordinates.
                .Image = New Bitmap(400, 100)
                .Parent = Me.PCT
                .Visible = False
                .Enabled = False
            End With

            ' Width minus client width is the whole non-client frame. For example, a width of 816
            ' with a client width of 800 gives 16.
            ctlLftBGap = Me.Width - Me.ClientRectangle.Width
            ctlTopBGap = Me.Height - Me.ClientRectangle.Height

            ' The right and bottom margins copy PCT.Left, so the picture has the same margin on
            ' the left, right and bottom.
            ctlRgtBGap = Me.PCT.Left
            ctlBtmBGap = ctlRgtBGap

            ' Example: frame 16, PCT.Left 12, PCT.Width 600 gives 16 + 12 + 600 + 12 = 640.
            frmWidth = ctlLftBGap + Me.PCT.Left + Me.PCT.Width + ctlRgtBGap     '☆20201204 muncher?
            frmHeight = ctlTopBGap + Me.PCT.Top + Me.PCT.Height + ctlBtmBGap    '☆20201204 muncher?

            Me.SetBounds(0, 0, frmWidth, frmHeight, BoundsSpecified.Size)  '☆20201204 muncher?   HERE SIZE

            Dim lbl移動先HED_Gap As Integer             '移動先とのギャップ
            Dim lbl移動中央ギャップ As Integer          '移動する対象と移動先との間のGapです。
            Dim lbl移動先幅 As Integer

            '-----------------------------------------------------------------------
            '移動するオブジェクト間の幅を設定
            '-----------------------------------------------------------------------
            lbl移動中央ギャップ = (lbl移動先.Left - lbl移動対象.Right)
            ' The space right of the source label's left edge, minus the middle gap, is split
            ' evenly. Example: PCT.Right 800, source left 20, gap 40 gives (800 - 20 - 40) \ 2 =
            ' 370.
            lbl移動先幅 = PCT.Right - lbl移動対象.Left - lbl移動中央ギャップ
            lbl移動先幅 = lbl移動先幅 \ 2
            ' The header gap is measured before the source label is resized, so the header keeps
            ' its distance from the label's new right edge.
            lbl移動先HED_Gap = lbl移動先HED.Left - lbl移動対象.Right

            lbl移動対象.Width = lbl移動先幅
            lbl移動先HED.Left = lbl移動対象.Right + lbl移動先HED_Gap
            lbl移動先.Left = lbl移動対象.Right + lbl移動中央ギャップ
            lbl移動先.Width = PCT.Right - lbl移動先.Left

            '-----------------------------------------------------------------------
            '--muncher? カバーする。外枠を設定
            '-----------------------------------------------------------------------
            With lblカバー
                ' The cover label is parented to PCT and drawn in the caller's main back colour
                ' over the given rectangle.
                .Parent = PCT
                .BackColor = rBackColorMain
                .SetBounds(X, Y, WD, HT, BoundsSpecified.All)
            End With

            'END                                                                        ☆20201204  muncher?  A


            '----------------------------------------------------------------------------------
            '----------------------------------------------------------------------------------

            btnOK.Enabled = False

            Me.Text = "ボタンの位置を変更"
            Me.Icon = rOwner.Icon
            ' ShowDialog blocks until the dialog closes, so the shown event is raised before it,
            ' and FormClosing raises it with False.
            RaiseEvent aaeDlgWnd_ShowTrue_HideFalse(True)
            ' Control returns here only after the dialog closes.
            Me.ShowDialog(rOwner)         'MODALで表示

        Catch ex As Exception
            ' Any exception from setup or from the modal session ends here; the function assigns
            ' no return value.
            MsgBox("ERROR in frmDlgBtnsPosSet.Dlg_LoadShow1()" & vbCrLf & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Raised after the FormClosing event has already sent False, so listeners see the hide notice
    ''' first and this one last.
    ''' </summary>
    Public Event aaeイベント_FormClosed_の最後に呼び出しています()
    Private Sub frmDlgBtnsPosSet_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs for every close path: Cancel, OK and the title-bar close.
        RaiseEvent aaeDlgWnd_ShowTrue_HideFalse(False)
    End Sub
    Private Sub frmDlgBtnsPosSet_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        RaiseEvent aaeイベント_FormClosed_の最後に呼び出しています()
    End Sub


    Private Sub frmDlgBtnsPosSet_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
    End Sub

    Private Sub btnCAN_Click(sender As Object, e As EventArgs) Handles btnCAN.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Without a user class, nothing can be saved, so OK does nothing and the dialog stays
        ' open.
        If mUserPtr Is Nothing Then Exit Sub
        ' Cancel is the default button, so Enter backs out; a Cancel answer keeps the dialog open
        ' with the drops already made.
        If MsgBoxResult.Cancel = MsgBox("ボタンの位置を変更します。" & vbCrLf & vbCrLf &
                            "変更した状態を元に戻すには、複雑な作業が必要になる場合もあります。" & vbCrLf & vbCrLf &
                            "ヘルプファイルの " & Chr(32) & "[ ボタンの位置を変更 ]" & Chr(32) & " を参照してください。" & vbCrLf & vbCrLf &
                            "ボタンの位置を変更しますか？",
                            vbOKCancel + vbDefaultButton2 + vbQuestion, "ボタンの位置を変更します") Then Exit Sub
        With mUserPtr
            Dim gIndex As Integer = 0
            ' Called with operation 300 and zero arguments; the result is not checked before the
            ' dialog closes.
            .aafボタンデーターの設定変更(300, 0, 0, gIndex, Nothing, "")
        End With
        Me.Close()
    End Sub

    Private Sub PCT_MouseDown(sender As Object, e As MouseEventArgs) Handles PCT.MouseDown
        Dim con As Boolean          '制約値
        Dim mIDx As Integer         'マウスイベントのインデックス
        Dim X As Integer            'マウスイベントから受け取る
        Dim Y As Integer            'マウスイベントから受け取る

        Dim txt As String       'ボタンのTEXT
        Dim btn As Integer      '見つかったボタンのインデックス

        If mUserPtr Is Nothing Then Exit Sub

        ' Clears any earlier drag state first, so a press that misses every button leaves nothing
        ' to move.
        gggbol = zzMousEventsFlagsClear()

        'WinAPIの制約（同時にWM_MOUSEHOVERを使うことではオーバーラップしない）から2種類検査する。
        'パターン１）連続する +50以上のMOVEイベントを省く
        'START                                                                      ☆muncher途中
        mIDx = gcoMsDown '汎用コードは1100番台
        gggbol = CheckMouseSequence(mIDx, e.Button, e.X, e.Y, 3, 3, 3, 3, con)

        '-----------------------------------------------------------------------
        'pctDrag  に画像をコピーする。
        'Callの1行目は、ユーザー定義のオリジナル関数へ返す値のため、下記では何もしない。
        'パタパタの場合””で大丈夫。
        '-----------------------------------------------------------------------
        '指定座標のユーザーボタンを仮登録する。
        '起点となる座標を特定してコピーするため、一旦登録する。
        '-----------------------------------------------------------------------
        X = e.X
        Y = e.Y

        txt = ""
        ' A result above zero is treated as a hit; the same call fills mDownrcag and txt, which
        ' the next lines read.
        btn = mUserPtr.aafボタンデーターの設定変更(10, X, Y, mBtnGrupIndex, mDownrcag, txt)
        With Me.pctDrag
            If btn > 0 Then
                '-----------------------------------------------------------------------
                '移動の起点を表示し、範囲をとらえた画像をコピーし、表示
                '-----------------------------------------------------------------------
                .SetBounds(mDownrcag.Left, mDownrcag.Top, mDownrcag.Width, mDownrcag.Height, System.Windows.Forms.BoundsSpecified.All)         'ｼｬｯﾄﾞｳ機能を表示するためのサイズと位置
                ' Copies the button's region of the picture into the top-left corner of pctDrag's
                ' bitmap, so the moving copy looks like the button.
                gggbol = CopyImageRegion(.Image, PCT.Image, 0, 0, mDownrcag.Width, mDownrcag.Height, mDownrcag.Left, mDownrcag.Top, mDownrcag.Width, mDownrcag.Height)
                Me.pctDrag.Refresh()

                Me.lbl移動対象.Text = txt
                '-----------------------------------------------------------------------
                'マウスのイベント座標をシャドウ機能の座標へオフセットする数値を取得する。
                '-----------------------------------------------------------------------
                .Visible = True                            '===================== 移動対象の起点

                mCurBtnIDX = btn
                mDown = True
                mDownX = X
                mDownY = Y
                '-----------------------------------------------------------------------
                '座標をオフセットする数値
                '-----------------------------------------------------------------------
                mOfstX = X - pctDrag.Left
                mOfstY = Y - pctDrag.Top
            Else
                .Visible = False                            '===================== 移動不能

                Me.lbl移動対象.Text = ""
            End If
        End With
        'END                                                                        ☆muncher途中

    End Sub

    Private Sub PCT_MouseMove(sender As Object, e As MouseEventArgs) Handles PCT.MouseMove
        Dim con As Boolean      '制約値
        Dim mIDx As Integer     'マウスイベントのインデックス

        If mUserPtr Is Nothing Then Exit Sub
        '☆20201028
        'WinAPIの制約（同時にWM_MOUSEHOVERを使うことではオーバーラップしない）から2種類検査する。
        'パターン1）連続する +50以上のMOVEイベントを省く

        mIDx = gcoMsMove '汎用コードは1100番台
        gggbol = CheckMouseSequence(mIDx, e.Button, e.X, e.Y, 3, 3, 3, 3, con)


        Dim rcAG As Rectangle '切出した座標
        Dim txt As String
        txt = ""
        ' Hit testing and moving happen only while a drag started by MouseDown is shown.
        If Me.pctDrag.Visible = True Then

            Dim btn As Integer
            ' Operation 11 looks up the button under the cursor only to show its text in the
            ' target label.
            btn = mUserPtr.aafボタンデーターの設定変更(11, e.X, e.Y, mBtnGrupIndex, rcAG, txt)

            If btn > 0 Then
                Me.lbl移動先.Text = txt
            Else
                Me.lbl移動先.Text = ""
            End If

            ' Because the reset sets the press coordinates to -1, a drag that started at x = 0 or
            ' y = 0 also fails this check and does not move.
            If mDown = True And mCurBtnIDX > 0 And mDownX > 0 And mDownY > 0 Then
                'GOODBYENOTE 起点とならないエリアから起点となるボタンへ滑り込んだ場合、なぜか起点を捕捉する。滑り込んだあと追跡が途切れない現象が起きた。
                '-----------------------------------------------------------------------
                'pctDrag  に画像をコピーしたうえで、座標をオフセットして移動する。
                'イメージコピーする必要は無い。
                '-----------------------------------------------------------------------
                pctDrag.SetBounds(e.X - mOfstX, e.Y - mOfstY, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            End If
        End If
    End Sub

    Private Sub PCT_MouseUp(sender As Object, e As MouseEventArgs) Handles PCT.MouseUp
        Dim con As Boolean      '制約値
        Dim mIDx As Integer     'マウスイベントのインデックス

        If mUserPtr Is Nothing Then Exit Sub
        '☆20201028
        'WinAPIの制約（同時にWM_MOUSEHOVERを使うことではオーバーラップしない）から2種類検査する。
        'パターン1）連続する +50以上のMOVEイベントを省く
        mIDx = gcoMsUp '汎用コードは1100番台
        gggbol = CheckMouseSequence(mIDx, e.Button, e.X, e.Y, 3, 3, 3, 3, con)

        Dim rcAG As Rectangle '切出した座標
        If Me.pctDrag.Visible = False Then
        Else
            Dim btn As Integer
            Dim txt As String
            txt = ""

            ' Operation 12 looks up the drop position and fills rcAG and txt with the button found
            ' there.
            btn = mUserPtr.aafボタンデーターの設定変更(12, e.X, e.Y, mBtnGrupIndex, rcAG, txt)
            ' A group index of zero is treated as no group found, and only a beep follows.
            If mBtnGrupIndex > 0 Then
                ' A drop back on the button that was dragged changes nothing.
                If Not (btn = mCurBtnIDX) Then   'muncher　スッタート
                    '-----------------------------------------------------------------------
                    'Drag起点のボタンをイメージコピー元とみなし、Drop後のボタンをコピー対象とする。
                    'イメージコピー元→コピー先の順に記述する。
                    '-----------------------------------------------------------------------
                    gggbol = CopyImageRegion(PCT.Image, PCT.Image, mDownrcag.Left, mDownrcag.Top, mDownrcag.Width, mDownrcag.Height, rcAG.Left, rcAG.Top, rcAG.Width, rcAG.Height)                   'ボタンの位置へコピー　ImageをImageへコピーするにはこの書き方。

                    gggbol = CopyImageRegion(PCT.Image, Me.pctDrag.Image, rcAG.Left, rcAG.Top, rcAG.Width, rcAG.Height, 0, 0, rcAG.Width, rcAG.Height)     '入れ替え

                    ' Passes the dragged index and the drop index so the user class records the
                    ' exchange; the result is not used.
                    gggint = mUserPtr.aafボタンデーターの設定変更(100, mCurBtnIDX, btn, mBtnGrupIndex, rcAG, txt)   '入れ替え

                    ' OK is enabled only when operation 200 returns exactly 1, and it is checked
                    ' again after every drop.
                    Me.btnOK.Enabled = (1 = mUserPtr.aafボタンデーターの設定変更(200, 0, 0, 0, rcAG, txt))
                Else

                End If 'muncher　まで ここまで
            Else
                '-----------------------------------------------------------------------
                'マウス座標によってグループを特定できない。
                '-----------------------------------------------------------------------
                Beep()
            End If
        End If

        ' Runs after every release, including the beep and same-button cases, so the next drag
        ' starts from idle state.
        Call zzMousEventsFlagsClear()
    End Sub


    ''' <summary>
    ''' Sets the idle values that the MouseMove guard depends on (coordinates -1, index 0), hides
    ''' pctDrag and clears both labels. MouseDown calls it at the start and MouseUp at the end. It
    ''' always returns True.
    ''' </summary>
    Public Function zzMousEventsFlagsClear() As Boolean
        mDown = False                 '2022-07-20
        mDownX = -1                   '移動元が決まった時点の座標
        mDownY = -1
        mCurBtnIDX = 0                '現在、移動させるボタンとして処理中のボタンの、インデックス
        mOfstX = 0
        mOfstY = 0

        pctDrag.Visible = False
        lbl移動対象.Text = ""
        lbl移動先.Text = ""

        Return True
    End Function
End Class
