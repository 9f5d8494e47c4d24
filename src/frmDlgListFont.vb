' A font-picking dialog that lists font names, sizes and a bold option, previews the choice on a
' sample label, and passes fonts to and from its owner through events. The caller opens it with
' the Show0 function, which fills the lists once, raises the request event so the owner can supply
' the current font by reference, selects the matching entries and positions the form. Two flags
' stop the preview handlers from running during construction and list filling. Each menu item
' raises the set event with its own opcode and the sample label's font. Closing saves the position
' and then raises the closed event.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Partial Public Class frmDlgListFont
    Inherits System.Windows.Forms.Form 'Form を継承


    '　よそから設定してもらうイベントの仕掛け
    Public Event フォントデーターをください(ByVal Opcode As Integer, ByRef wFontName As String, ByRef wFontSize As Integer, ByRef wFontBold As Boolean)


    '　フォントを設定します
    Public Event フォントを設定してください(ByVal Opcode As Integer, ByVal rFontName As String, ByVal rFontSize As Integer, ByVal rFontBold As Boolean)

    Public Event aaeイベント_FormClosed_の最後に呼び出しています()


    ''' <summary>
    ''' The preview handlers exit while either flag is True; the flags are set by New and cleared by
    ''' Show0.
    ''' </summary>
    Private mNew実行中 As Boolean : Private mLoading As Boolean

    Sub New()
        mNew実行中 = True
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Position rule: (0,0) uses the cursor position, (-1,-1) asks for centering on the parent, and
    ''' any other pair is used as given. Returns True even when an exception was caught.
    ''' </summary>
    Friend Function aaダイアログ_フォント設定_Show0(ByVal rOwner As Windows.Forms.Form, Optional ByVal rDlgText As String = "",
        Optional ByVal rShowPosX As Integer = 0, Optional ByVal rShowPosY As Integer = 0) As Boolean

        mNew実行中 = False : mLoading = True

        Try

            ' The lists are filled only while the name list is empty, so showing the dialog again
            ' keeps the existing entries.
            If lstフォント名.Items.Count = 0 Then : lstフォント名.Items.Clear()

                Dim xFontNames() As String = {""}
                FillFontComboSimple(xFontNames, Nothing, "", "", True)
                gggint = FillListBoxFromArray(lstフォント名, xFontNames, True, -1, -1)

                gggbol = FillFontSizeList(cboフォントサイズ, 30, 0)

            End If

            ' Cleared before the selections below, so setting SelectedIndex updates the preview to
            ' the owner's font.
            mLoading = False


            '//　もし設定してくださいって、メッセージが仕掛けてあったら対応してください。
            Dim xwFontName As String = ""
            ' The arguments are passed ByRef, so these defaults (size 9, not bold) remain when no
            ' handler changes them.
            Dim xwFontSize As Integer = 9
            Dim xwFontBold As Boolean = False
            RaiseEvent フォントデーターをください(1, xwFontName, xwFontSize, xwFontBold)

            Dim xxc As Integer

            ' FindStringExact returns -1 for a missing name, and the current selection is then
            ' left as it is.
            xxc = Me.lstフォント名.FindStringExact(xwFontName)
            If xxc >= 0 Then : Me.lstフォント名.SelectedIndex = xxc : End If

            ' With Option Strict Off the integer is converted to text, so size 9 is looked up as
            ' "9".
            xxc = Me.cboフォントサイズ.FindStringExact(xwFontSize)
            If xxc >= 0 Then : Me.cboフォントサイズ.SelectedIndex = xxc : End If

            Me.chk太字.Checked = xwFontBold


            Dim wX As Integer
            Dim wY As Integer


            ' In the (-1,-1) case wX and wY stay 0.
            If rShowPosX = 0 And rShowPosY = 0 Then

                With System.Windows.Forms.Cursor.Position
                    wX = .X
                    wY = .Y
                End With

            ElseIf rShowPosX = -1 And rShowPosY = -1 Then
                Me.StartPosition = FormStartPosition.CenterParent

            Else
                wX = rShowPosX
                wY = rShowPosY
            End If

            ' Only the location is applied; the zero width and height are ignored.
            Me.SetBounds(wX, wY, 0, 0, BoundsSpecified.Location)

            Me.Text = IIf(rDlgText <> "", rDlgText, "フォントの設定")

            Me.Icon = rOwner.Icon

            Me.Show(rOwner)

            '南北に長い場合、変になるかも
            If zzAppIniFileOp(0) = False Then
                gggint = MoveForm(gcoフォームを親フォームの中心に移動, Me, False, 0, 0, 0, 0, 0, False, rOwner)
            End If

        Catch ex As Exception
            ShowInfoMessage("aaダイアログ_フォント設定_Show1()" & DoubleNewLine & ex.ToString)
        End Try
        ' Cleared again here because an exception may have skipped the earlier assignment.
        mLoading = False
        Return True

    End Function

    Private Sub frmDlgListFont_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '//Form左上の×印とか、[閉じる]ボタン等で閉じようとした場合に発生します。
        gggint = zzAppIniFileOp(1) '//位置を内部変数へ保存


    End Sub


    Private Sub frmDlgListFont_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        RaiseEvent aaeイベント_FormClosed_の最後に呼び出しています()

    End Sub


    Private Sub frmDlgListFont_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        TraceMessage(NameOf(frmDlgListFont_Disposed))
    End Sub

    'フォームのサイズや位置関係の処理
    Private Function zzAppIniFileOp(Load_0_QueryUnload_1_Resize_2_DoIniSave_3 As Long) As Boolean
        If gggAppIniFile Is Nothing Then : Return False : End If
        Return gggAppIniFile.aaAppIniFileOp_フォームサイズと位置だけ_共通処理(CInt(Load_0_QueryUnload_1_Resize_2_DoIniSave_3), Me, "固有の識別文")
    End Function


    Private Sub lstフォント名_SelectedIndexChanged1(sender As Object, e As EventArgs) Handles lstフォント名.SelectedIndexChanged
        If mLoading Or mNew実行中 Then Exit Sub
        Dim tmpfontname As String = lstフォント名.SelectedItem.ToString()
        With lblSmpUP
            ' Only the family changes; size, style and unit are kept.
            .Font = New System.Drawing.Font(tmpfontname, .Font.Size, .Font.Style, .Font.Unit)
        End With
    End Sub

    Private Sub cboフォントサイズ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboフォントサイズ.SelectedIndexChanged
        If mLoading Or mNew実行中 Then Exit Sub
        ' Val reads the leading number of the item text, and values below 8 fall back to 11, so
        ' "6" gives 11.
        Dim wSiz As Single : wSiz = Val(cboフォントサイズ.GetItemText(cboフォントサイズ.SelectedItem))

        If wSiz < 8 Then : wSiz = 11 : End If
        Dim tmpFSTY As System.Drawing.FontStyle = lblSmpUP.Font.Style
        ' The bold bit is added with Or onto the current style, so clearing the box here does not
        ' remove a Bold bit the font already has.
        tmpFSTY = tmpFSTY Or IIf(chk太字.Checked, FontStyle.Bold, FontStyle.Regular)
        lblSmpUP.Font = New System.Drawing.Font(lblSmpUP.Font.FontFamily, wSiz, tmpFSTY)
    End Sub

    Private Sub chk太字_CheckedChanged1(sender As Object, e As EventArgs) Handles chk太字.CheckedChanged
        If mLoading Or mNew実行中 Then Exit Sub
        ' This constructor replaces the whole style with Bold or Regular.
        lblSmpUP.Font = New System.Drawing.Font(lblSmpUP.Font, IIf(chk太字.Checked, FontStyle.Bold, FontStyle.Regular))
    End Sub


    Private Sub btn閉じる_Click(sender As Object, e As EventArgs) Handles btn閉じる.Click
        Me.Close()
    End Sub

    Private Sub btn設定_Click(sender As Object, e As EventArgs) Handles btn設定.Click
        btn設定.ContextMenuStrip = mnuPop
        Me.mnuPop.Show(btn設定, 0, 0)
    End Sub

    Private Sub mnuメインテキストに設定_Click(sender As Object, e As EventArgs) Handles mnuメインテキストに設定.Click, mnu辞書リストに設定.Click, mnuユーザーボタンの表示テキストに設定.Click, mnuすべてのボタン群に設定.Click, mnu漢字リストに設定.Click

        ' Opcodes run from 1 to 5, and an unmatched sender leaves 0, so no event is raised.
        Dim tmpOpcode As Integer = 0

        If sender Is mnuメインテキストに設定 Then : tmpOpcode = 1
        ElseIf sender Is mnu辞書リストに設定 Then : tmpOpcode = 2
        ElseIf sender Is mnu漢字リストに設定 Then : tmpOpcode = 3
        ElseIf sender Is mnuユーザーボタンの表示テキストに設定 Then : tmpOpcode = 4
        ElseIf sender Is mnuすべてのボタン群に設定 Then : tmpOpcode = 5
        End If

        If tmpOpcode > 0 Then
            With lblSmpUP.Font
                ' What is sent is the sample label's font, which is the preview the user sees.
                RaiseEvent フォントを設定してください(tmpOpcode, .Name, .Size, .Bold)
            End With
        End If

    End Sub

End Class
