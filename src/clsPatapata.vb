''' <summary>
''' clsPatapata runs an on-screen keyboard that is drawn onto a single PictureBox and types into one
''' main TextBox. It builds nine clsButtons groups: edit keys, half-width and full-width Latin
''' grids, hiragana and katakana grids, a 辞/漢 switch, dictionary kana keys, kanji keys and a 10×20
''' grid of user texts. It lays them out on every resize and routes the PictureBox mouse and drag
''' events to the group under the pointer. Clicked text goes into the TextBox, kanji lists or the
''' dictionary key label. Callers must hand over the controls through AllContObjSetDel and
''' AllContObjSetDelEX, then call Make, then PCTBOX_Resize once aapReSizeCallOK is True, then
''' firstShow, because each step reads fields that the earlier one filled. Settings dialogs open
''' from the context menu built in New, at most one at a time, and each dialog field returns to
''' Nothing when that dialog closes; the mouse handlers read those fields to decide whether a click
''' types, edits or recolours.
''' </summary>
Public Class clsPatapata
    '------------------------------------------------------------------------------------------------------------
#Region " Friend Diallogs "
    '------------------------------------------------------------------------------------------------------------
    Public WithEvents DlgColorSet As frmDlgColorSet = Nothing
    Public WithEvents DlgListFont As frmDlgListFont = Nothing
    Public WithEvents DlgUserBtnTextSet As frmDlgUserBtnOneSet = Nothing
    Public WithEvents DlgUserBtnTextAllSet As frmDlgUserBtnAllSet = Nothing
    Public WithEvents DlgStdBtnAllSet As frmDlgStdBtnAllSet = Nothing
    Public WithEvents DlgBtnsPosSet As frmDlgBtnsPosSet = Nothing
#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " Controls "
    '------------------------------------------------------------------------------------------------------------
    Private WithEvents mMenu As ContextMenuStrip
    ''' <summary>
    ''' Outer SplitContainer. Its non-null value is also the "already set" guard in
    ''' AllContObjSetDel. The 上下 edit keys and SPRT_or_SPRTUP_SplitterMoved work on its
    ''' SplitterDistance against 40% of its height.
    ''' </summary>
    Private mSPRT As SplitContainer = Nothing
    Private mTBOX As TextBox = Nothing
    ''' <summary>
    ''' Inner SplitContainer whose splitter the 左右 edit keys centre at 50% of its width or push to
    ''' 20% or 80%.
    ''' </summary>
    Private mSPRTUP As SplitContainer = Nothing
    Private mPCTBOX As PictureBox = Nothing
    ''' <summary>
    ''' Dictionary word list that JISHO fills for the key in mJiKeyLbl. It is visible only in 辞
    ''' mode, and clicking a word inserts that word into mTBOX.
    ''' </summary>
    Private mJiLISTBOX As ListBox
    ''' <summary>
    ''' Lookup key built up from K辞書 kana clicks. Its trimmed text enables the Edit and Clear
    ''' buttons, and it is pushed to the history when a word is used.
    ''' </summary>
    Private mJiKeyLbl As Label
    ''' <summary>
    ''' Label that is reparented into mJiLISTBOX and echoes the key at the list's top-left corner.
    ''' Double-clicking it opens the dictionary edit dialog.
    ''' </summary>
    Private mJiKeyLblinListBox As Label
    Private mbtnMENU As Button
    Private mJiKeyLblClear As Button
    Private mJiKeyLblEdit As Button
    Private mbtnJiKanListChg As Button
    Private mKanLISTBOX As ListBox
    ''' <summary>
    ''' Red marker with line width 4, created on mPCTBOX in Make. It outlines the cell that an open
    ''' settings dialog is editing. Its Visible flag is aap選択枠Show, and both aaf選択枠サイズセット methods do
    ''' nothing while it is False.
    ''' </summary>
    Private aao選択枠 As 五clsWakuwaku = Nothing
    ''' <summary>
    ''' Second marker, drawn on mUserBoxPnl around mUserBoxTxt. zzUserBoxPnl_SizeSet positions it on
    ''' every layout.
    ''' </summary>
    Private aao選択枠InUserPnl As 五clsWakuwaku = Nothing
    ''' <summary>
    ''' Toggled by btnUser_Click. While the pointer is over a user-text group, True shows the large
    ''' neighbour panel and False shows the one-line mlblUSER instead.
    ''' </summary>
    Private mUserBoxPnlSHOW As Boolean = False
    Private mlblUSER As Label = Nothing
    Private mbtnUser As Button = Nothing
    Private mUserBoxPnl As Panel = Nothing
    ''' <summary>
    ''' Slots 1 to 15 map onto a 5-row by 3-column panel layout; slot 0 is unused. Slot 8, the
    ''' centre position, stays Nothing because mUserBoxTxt sits there, so every loop over this array
    ''' skips Nothing entries.
    ''' </summary>
    Private mUserBoxLbl(15) As Label
    Private mUserBoxTxt As TextBox = Nothing
    ''' <summary>
    ''' History of dictionary keys, newest first, capped at 200 items. It is laid over KUSER and
    ''' shown only in 辞 mode through JiHisBtn.
    ''' </summary>
    Private mJiHisList As ListBox = Nothing
    Private mJiHisBtn As Button = Nothing

    ''' <summary>
    ''' All nine groups draw onto the same PictureBox. zzBtnsCurrent hit-tests them in a fixed
    ''' order. KUSER_BtnClick handles BtnClick of the five text groups, while K編集, K辞書 and K漢字 have
    ''' their own handlers.
    ''' </summary>
    Private WithEvents K編集 As clsButtons
    Private WithEvents KABCD As clsButtons
    Private WithEvents KABCDBIG As clsButtons
    Private WithEvents Kひらかな As clsButtons
    Private WithEvents Kカタカナ As clsButtons
    Private WithEvents K辞書漢字CHG As clsButtons
    ''' <summary>
    ''' K辞書 and K漢字 receive the same position in PCTBOX_Resize; K辞書漢字_ChangeSet keeps only one of
    ''' them visible.
    ''' </summary>
    Private WithEvents K辞書 As clsButtons
    Private WithEvents K漢字 As clsButtons
    Private WithEvents KUSER As clsButtons
#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " Friend Controls "
    '------------------------------------------------------------------------------------------------------------
    Public Event IMEChangedByBtnClick(ByVal rNewImeMode As System.Windows.Forms.ImeMode)
    Public Event BtnCharClick(ByVal rIndex As Integer, ByVal rChar As String)
    Public Event BtnEditClick(ByVal rCellCaption As String)
    Public Event PacopacoModeChange(ByVal rNewMode As String)
    ''' <summary>
    ''' Raised at the end of a successful PCTBOX_Resize with the PictureBox's new width and height.
    ''' </summary>
    Public Event Resize(ByVal rNewWidth As Integer, ByVal rNewHeight As Integer)
    ''' <summary>
    ''' Raised with 0 while the context menu opens, passing the three size items ByRef so the
    ''' handler can enable them for the current window state. Raised with 1 when one of those items
    ''' is clicked, passing the requested FormWindowState and Nothing for the items.
    ''' </summary>
    Public Event イベント_メインフォームのサイズメニュー_Op(ByVal op_Opening_0__Click_1 As Integer,
                                                   ByVal rNewWindowState As System.Windows.Forms.FormWindowState,
                                                   ByRef wmnuフォームサイズ最大化 As System.Windows.Forms.ToolStripMenuItem,
                                                   ByRef wmnuフォームサイズ標準化 As System.Windows.Forms.ToolStripMenuItem,
                                                   ByRef wmnuフォームサイズ最小化 As System.Windows.Forms.ToolStripMenuItem)
    Public Event イベント_バージョン情報_DlgShow_Click()
    Public Event イベント_終了_Click()
    Public Event ユーザーキー設定ウインドウを表示してください()
    Public Event メニューが表示されつつあります(ByRef wmnu色の設定 As System.Windows.Forms.ToolStripMenuItem,
                                       ByRef wmnuフォントの設定 As System.Windows.Forms.ToolStripMenuItem,
                                       ByRef wmnuユーザーキー文字の設定 As System.Windows.Forms.ToolStripMenuItem)
#End Region

    '-----------------------------------------------------------------------------------------------------
#Region " Friend Functions "
    '-----------------------------------------------------------------------------------------------------
    Friend Function AllContObjSetDel(ByVal Set_1_Del_0 As Integer,
                                     ByVal SPRT As SplitContainer,
                                     ByVal SPRTUP As SplitContainer,
                                     ByVal TBOX As TextBox,
                                     ByVal PCTBOX As PictureBox,
                                     ByVal btnMENU As Button,
                                     ByVal JiKeyLblClear As Button,
                                     ByVal JiKeyLblEdit As Button,
                                     ByVal JiKeyLbl As Label,
                                     ByVal JiKeyLblinListBox As Label,
                                     ByVal JiHisList As ListBox,
                                     ByVal JiHisBtn As Button,
                                     ByVal JiLISTBOX As ListBox,
                                     ByVal KanLISTBOX As ListBox,
                                     ByVal btnJiKanListChg As Button) As Boolean
        ' Only the value 1 (store) is handled. A second store is refused while mSPRT is already
        ' held, so the first caller's controls stay in place. Any other value stores nothing and
        ' returns False.
        Select Case Set_1_Del_0
            Case 1
                If mSPRT IsNot Nothing Then
                    Return False
                End If
                mSPRT = SPRT
                mSPRTUP = SPRTUP
                mTBOX = TBOX
                mPCTBOX = PCTBOX
                mbtnMENU = btnMENU
                mJiKeyLblClear = JiKeyLblClear
                mJiKeyLblEdit = JiKeyLblEdit
                mJiKeyLbl = JiKeyLbl
                ' Both key labels start empty, so the Edit and Clear enable checks in
                ' PCTBOX_Resize begin disabled.
                mJiKeyLbl.Text = ""
                mJiKeyLblinListBox = JiKeyLblinListBox
                mJiKeyLblinListBox.Text = ""
                mJiHisList = JiHisList
                mJiHisBtn = JiHisBtn
                ' The history list starts hidden; JiHisBtn_Click toggles it and K辞書漢字_ChangeSet
                ' hides it outside 辞 mode.
                mJiHisList.Visible = False
                mJiLISTBOX = JiLISTBOX
                mJiLISTBOX.Items.Clear()
                mJiLISTBOX.Visible = False
                mKanLISTBOX = KanLISTBOX
                mKanLISTBOX.Items.Clear()
                mKanLISTBOX.Visible = False
                mbtnJiKanListChg = btnJiKanListChg
                ' Parenting the echo label to the list box makes its coordinates list-relative, so
                ' SetBounds(0, 0, …) in JiKeyLbl_TextChanged and PCTBOX_Resize puts it over the
                ' list's first row.
                mJiKeyLblinListBox.Parent = mJiLISTBOX
                Return True
        End Select
    End Function
    Friend Function AllContObjSetDelEX(ByVal Set_1_Del_0 As Integer,
                                        ByVal btnUser As Button,
                                        ByVal lblUSER As Label,
                                        ByVal UserBoxPnl As Panel,
                                        ByVal UserBoxTxt As TextBox,
                                        ByVal UserBoxLbls1 As Label,
                                        ByVal UserBoxLbls2 As Label,
                                        ByVal UserBoxLbls3 As Label,
                                        ByVal UserBoxLbls4 As Label,
                                        ByVal UserBoxLbls5 As Label,
                                        ByVal UserBoxLbls6 As Label,
                                        ByVal UserBoxLbls7 As Label,
                                        ByVal UserBoxLbls9 As Label,
                                        ByVal UserBoxLbls10 As Label,
                                        ByVal UserBoxLbls11 As Label,
                                        ByVal UserBoxLbls12 As Label,
                                        ByVal UserBoxLbls13 As Label,
                                        ByVal UserBoxLbls14 As Label,
                                        ByVal UserBoxLbls15 As Label) As Boolean
        ' Same one-time guard as AllContObjSetDel, here on mUserBoxPnl. Only the value 1 stores
        ' the controls.
        Select Case Set_1_Del_0
            Case 1
                If mUserBoxPnl IsNot Nothing Then
                    Return False
                End If
                mbtnUser = btnUser
                mlblUSER = lblUSER
                mUserBoxPnl = UserBoxPnl
                mUserBoxTxt = UserBoxTxt
                mUserBoxLbl(1) = UserBoxLbls1
                mUserBoxLbl(2) = UserBoxLbls2
                mUserBoxLbl(3) = UserBoxLbls3
                mUserBoxLbl(4) = UserBoxLbls4
                mUserBoxLbl(5) = UserBoxLbls5
                mUserBoxLbl(6) = UserBoxLbls6
                mUserBoxLbl(7) = UserBoxLbls7
                ' Position 8 of the 3-column panel holds mUserBoxTxt rather than a label, so there
                ' is no label parameter 8.
                mUserBoxLbl(8) = Nothing
                mUserBoxLbl(9) = UserBoxLbls9
                mUserBoxLbl(10) = UserBoxLbls10
                mUserBoxLbl(11) = UserBoxLbls11
                mUserBoxLbl(12) = UserBoxLbls12
                mUserBoxLbl(13) = UserBoxLbls13
                mUserBoxLbl(14) = UserBoxLbls14
                mUserBoxLbl(15) = UserBoxLbls15

                ' The panel appears only from PCTBOX_MouseMove while the pointer is over a
                ' user-text group and preview mode is on.
                mUserBoxPnl.Visible = False
        End Select
    End Function

    Friend Function Make(ByVal PCTBOX As PictureBox) As Boolean
        ' Cell separator in the caption strings handed to clsButtons. The 10×10 grids further down
        ' instead supply exactly one character per cell (10 rows of 10 = 100 characters) with no
        ' separator.
        Dim 区切り As String = "|,.|"
        ' Starting offsets only: PCTBOX_Resize later replaces every group's position and size.
        Dim 標準 As Integer = 60
        Dim スペース割合 As Single = 5 / 100
        Dim フォントサイズPercent As Integer = 50
        Dim s As String = ""

        '-----------------------------------------------------------------------------------------------------
        s = EDIME + 区切り + EDBS + 区切り + EDDEL + 区切り +
            EDコピー + 区切り + EDクリア + 区切り +
            EDBack + 区切り + EDNext + 区切り + EDRET + 区切り +
            "半角" + 区切り +
            "全角" + 区切り +
            "'" + 区切り +
            """" + 区切り +
            "," + 区切り +
            "." + 区切り +
            "(" + 区切り +
            ")" + 区切り +
            ED左右等しい + 区切り +
            ED左右ズーム + 区切り +
            ED上下等しい + 区切り +
            ED上下ズーム + 区切り

        ' K編集 is 20 columns by 1 row, one cell per entry of s: eight edit codes, 半角, 全角, six
        ' punctuation marks and four splitter keys (8 + 2 + 6 + 4 = 20). K編集_BtnClick dispatches
        ' on these captions.
        K編集 = New clsButtons(K編集str, PCTBOX, False, 20, 20, 1000, 30, 20, 1, スペース割合, s, フォントサイズPercent)
        With K編集
            .New_ExDataSet(True, 4, True, 57533, 10485760, 57533, 10485760)
        End With

        '-----------------------------------------------------------------------------------
        s = ".|,.|" &
              "ユ|,.|" &
              "ー|,.|" &
              "ザ|,.|" &
              "ー|,.|" &
              "が|,.|" &
              "設|,.|" &
              "定|,.|" &
              "可|,.|" &
              "能|,.|" &
              "①|,.|" &
              "②|,.|" &
              "③|,.|" &
              "④|,.|" &
              "⑤|,.|" &
              "⑥|,.|" &
              "⑦|,.|" &
              "⑧|,.|" &
              "⑨|,.|" &
              "⑩|,.|" &
              "（  ）|,.|" &
              "〔  〕|,.|" &
              "［  ］|,.|" &
              "｛  ｝|,.|" &
              "〈  〉|,.|" &
              "《  》|,.|" &
              "「  」|,.|" &
              "『  』|,.|" &
              "【  】|,.|" &
              "？|,.|" &
              "#Region ""xxxxxxx""~#End Region~|,.|" &
              "#If DEBUG Then~#Else~#End If~|,.|" &
              "Option Strict Off~Option Explicit On~|,.|" &
              "Imports VB = Microsoft.VisualBasic~|,.|" &
              "Imports System.Windows.Forms.Form~|,.|" &
              "Imports System.Drawing.Drawing2D~|,.|" &
              "Imports System.IO~|,.|" &
              "○○○|,.|" &
              "○○○|,.|" &
              "○○○|,.|" &
              "For @ = @ To @~    If @ Then Exit For~Next~|,.|" &
              "Do While @~    If @ Then Exit Do~Loop~|,.|" &
              "If @ Then~ElseIf @ Then~Else~End If~|,.|" &
              "Select Case @~Case @~Case @~End Select~|,.|" &
              "Function @() As Boolean~    ~End Function~|,.|" &
              "Sub @()~    ~End Sub~|,.|" &
              "With @~    ~End With~|,.|" &
              "○○○|,.|" &
              "○○○|,.|" &
              "○○○|,.|" &
              "Dim @ As Integer : |,.|" &
              "Dim @ As String : |,.|" &
              "Dim @ As Boolean : |,.|" &
              "Dim @ As Single : |,.|" &
              "Dim @ As Double : |,.|" &
              "Dim @ As Byte : |,.|" &
              "Private m_XXXXX As TypeYYYYY = ZZZZZ   '初期設定値~ReadOnly Property XXXXX() As TypeYYYYY~    Get~        Return m_XXXXX~    End Get~End Property~|,.|" &
              "Private m_XXXXX As TypeYYYYY = ZZZZZ   '初期設定値~Property XXXXX() As TypeYYYYY~    Get~        Return m_XXXXX~    End Get~    Set(ByVal value As TypeYYYYY)~        If m_XXXXX = value Then Return~        m_XXXXX = value~    End Set~End Property~|,.|" &
              " : |,.|" &
              "○○○|,.|" &
              "Dim @() As Integer : |,.|" &
              "Dim @() As String = {""} : |,.|" &
              "Dim @() As Boolean : |,.|" &
              "Dim @() As Single : |,.|" &
              "Dim @() As Double : |,.|" &
              "Dim @() As Byte : |,.|" &
              ", |,.|" &
              " : |,.|" &
              "○○○|,.|" &
              "○○○|,.|" &
              "Return True|,.|" &
              "Return False|,.|" &
              "If @ Is Nothing Then~    ~End If~|,.|" &
              "If @ IsNot Nothing Then~    ~End If~|,.|" &
              "If ( TypeOf @ Is @ ) Then~    ~End If~|,.|" &
              "If ( TypeOf sender Is @ ) Then~    ~End If~|,.|" &
              "ByVal |,.|" &
              "ByRef |,.|" &
              "Dim @ As @ = New @(  )~|,.|" &
              "Const errchr As String = ""\/:*?""""<>|""|,.|" &
              "Public WithEvents @ As @~|,.|" &
              "Public Const @ As |,.|" &
              "Public @ As |,.|" &
              "Private @ As |,.|" &
              "Dim @ As |,.|" &
              "Integer : |,.|" &
              "String : |,.|" &
              "Boolean : |,.|" &
              "Single : |,.|" &
              "Double : |,.|" &
              "MsgBox(""ERROR in "" & Me.ToString & ""._ＴｈｉｓＦｕｎｃｔｉｏｎＮａｍｅ_()"" & vbCrLf & ex.ToString)~|,.|" &
              "If (TypeOf sender Is @ ) Then~    Dim XXXX as @~    ~End If~|,.|" &
              "凸|,.|" &
              "凹|,.|" &
              "㊤|,.|" &
              "㊥|,.|" &
              "㊦|,.|" &
              "㊧|,.|" &
              "㊨|,.|" &
              "▼|,.|" &
              "●|,.|" &
              "◆|,.|" &
              "■|,.|" &
              "▲|,.|" &
              "▼|,.|" &
              "★|,.|" &
              "＃|,.|" &
              "＄|,.|" &
              "％|,.|" &
              "＆|,.|" &
              "○|,.|" &
              "◇|,.|" &
              "□|,.|" &
              "△|,.|" &
              "▽|,.|" &
              "☆|,.|" &
              "※|,.|" &
              "＊|,.|" &
              "§|,.|" &
              "〒|,.|" &
              "if ( @ )  {  @@@ ;  }~|,.|" &
              "if ( @ ) return;~|,.|" &
              "if ( @ == @ )~{~    @@@ ;~}~else if ( @ == @ )~{~    @@@ ;~}~else ~{~    @@@ ;~}~|,.|" &
              "#include "" @@@ ""~|,.|" &
              "for (@ = 0; @ < @; @++)~{~    if ( @ ) { @@@; break; }~}~|,.|" &
              "switch ( @ )~{~case @ : @@@ ;  break;~case @ : @@@ ;  break;~default: @@@ ;  break;~}~|,.|" &
              "if ( @ && @ )~{~    @@@ ;~}~|,.|" &
              "if ( @ || @ )~{~    @@@ ;~}~|,.|" &
              "if ( ! @ )~{~    @@@ ;~}~|,.|" &
              "if ( @ != @ )~{~    @@@ ;~}~|,.|" &
              "while( @ )~{~ @@@ ;~}~|,.|" &
              "class Cxxxxx : public Cxxxxx~{~public:~    ~protected:~    ~private:~    ~};~|,.|" &
              "virtual xxxxxxx~|,.|" &
              "inline  RetTypexxxxx  FuncNamexxxxx( )  {  return  xxxxx;  }|,.|" &
              "！|,.|" &
              "？|,.|" &
              "～|,.|" &
              "◎|,.|" &
              "＠|,.|" &
              "○○○|,.|" &
              "/* @@@ */~|,.|" &
              "// @@@~|,.|" &
              "static |,.|" &
              "unsigned |,.|" &
              "char @ ;|,.|" &
              "short @ ;|,.|" &
              "int @ ;|,.|" &
              "long @ ;|,.|" &
              "float @ ;|,.|" &
              "double @ ;|,.|" &
              "＋|,.|" &
              "－|,.|" &
              "±|,.|" &
              "×|,.|" &
              "÷|,.|" &
              "＝|,.|" &
              "≠|,.|" &
              "＜|,.|" &
              "＞|,.|" &
              "≧|,.|" &
              "→|,.|" &
              "←|,.|" &
              "↑|,.|" &
              "↓|,.|" &
              "≠|,.|" &
              "≒|,.|" &
              "∑|,.|" &
              "√|,.|" &
              "∫|,.|" &
              "≦|,.|" &
              "㎜|,.|" &
              "㎝|,.|" &
              "㎞|,.|" &
              "㎎|,.|" &
              "㎏|,.|" &
              "㏄|,.|" &
              "￡|,.|" &
              "＄|,.|" &
              "￥|,.|" &
              "℃|,.|" &
              "編集用テキストボックスには、メインボタン群のクリックで、文字列を入力できます。~~|,.|" &
              "編集用テキストボックスに、IME モードを設定して、文字列を入力できます。~この場合、キーボードからの入力に限り、IME モードが有効に機能します。~ボタン群の出力文字は、IME モードに関係なく、ボタンの設定文字を入力します。~~|,.|" &
              "上部の横一列の編集ボタン群は、IME切替、特殊文字、編集コード、メニュー表示、等のボタンです。~~|,.|" &
              "ウインドウの左側に、ABC / ＡＢＣ / ひらかな / カタカナ ( 10 * 10 ) ボタンが並んであります。~これらのボタン群には、ユーザーが任意の一文字を設定できます。~これらのボタンをクリックすると、メインテキストに、ボタンの文字が出力されます。~~|,.|" &
              "中央のボタンの、[ 辞 ] ボタンで、辞書モードが開始します。~辞書モードで、辞書用ボタン [ あ ～ ん ] をクリックすると、辞書索引テキストにキーワード入力されます。~辞書索引テキストにキーワードの変化に対応して、和文辞書リストが、右上のリストに表示されます。~これらリストをクリックすると、メインテキストに、リストの文字列が出力されます。~~|,.|" &
              "[ 辞 ] ボタンの右のボタン[ C ] は、辞書索引テキストをクリアします。~[ 辞 ] ボタンの右のボタン[ E ] は、[ 辞書の編集 ] ダイアログを表示します。~~|,.|" &
              "[ 辞書の編集 ] のリストをクリックすると、編集用テキストボックスが、表示されます。~編集用テキストボックスに、文字列を設定し、[ 追加 ] ボタンで、新しい文字列を登録できます。~あるいは、[ 削除 ] ボタンで、編集用テキストボックスの文字列を、辞書から削除できます。~[ 辞書の編集 ] の [ 適用 ] ボタンをクリックすると、辞書の編集が有効になります。~~|,.|" &
              "中央のボタンの、[ 漢 ] ボタンで、漢字モードが開始します。~漢字モードで、漢字用ボタン [ あ ～ ん ] をクリックすると、漢字リストに漢字が表示されます。~漢字リストのリストをクリックすると、メインテキストに、リストの文字列が出力されます。~~|,.|" &
              "ウインドウの右側に、ユーザーが任意の文を設定できる、 ( 10 * 20 ) ボタンが並んであります。~ひとつのボタンに、２６０文字までの長い文字列を、設定できます。~~|,.|" &
              "文字列の中の、改行コードは、半角のチルダ記号　""～""　で置き換えます。~文字列設定は、、、専用のダイアログを表示して、出力文字列を設定します。~~|,.|" &
              "◆ボタン群 / 辞書 / 漢字リスト でのマウス右クリックで、編集用テキストボックスで◆改行◆できます。~~|,.|" &
              "色の設定については、、、~すべてのボタンは、各グループの基本的な色を設定できます。~さらに各グループ内で、個別のボタンごとに、特別な色を設定できます。~~|,.|" &
              "フォントの設定については、、、~編集用テキストボックス / 辞書リスト / 漢字リスト / では、それぞれのフォントを設定できます。~編集ボタン / ABC / ＡＢＣ / ひらかな / カタカナ / 辞漢 / ユーザー / では、共通フォントを設定できます。~~|,.|" &
              "○○○|,.|" &
              "○○○|,.|" &
              "○○○|,.|" &
              "○○○|,.|" &
              "○○○|,.|" &
              "○○○|,.|" &
              "▼|,.|" &
              cINIcutstr

        ' KUSER is 10 columns by 20 rows = 200 cells, filled with the default user texts separated
        ' by "|,.|". "~" in a text becomes a line break when it is inserted (zzStrChgToVbCrLf).
        ' The string ends with cINIcutstr.
        KUSER = New clsButtons(KUSERstr, PCTBOX, False, 20, 標準, 300, 600, 10, 20, スペース割合, s, フォントサイズPercent)
        With KUSER
            .New_ExDataSet(False, 4, True, 9830346, 0, 9830346, 0)
            ' The calls name cells 100 and 200 together with c改行コード文字 (▼). The cell-editing paths
            ' keep these cells fixed: PCTBOX_MouseDown beeps on 1, 100 and 200, and the
            ' button-position swap protects 100 and 200 for KUSER.
            ScratchText = .BtnsText改行コードGetSet(1, 0, 100, c改行コード文字)
            ScratchText = .BtnsText改行コードGetSet(1, 0, 200, c改行コード文字)
            ' Only a group flagged this way gets the hover preview (PCTBOX_MouseMove) and the
            ' single-cell read/write editing (PCTBOX_MouseDown). Make sets the flag on KUSER
            ' alone.
            .BtnIsUserText = True
            ' PCTBOX_DragOver and PCTBOX_DragDrop forward drag events only when the pointer is
            ' over KUSER.
            .DropTextEnabled = True
        End With

        '-----------------------------------------------------------------------------------
        s = ""
        s &= "ABCDEFG()@"
        s &= "abcdefg{}+"
        s &= "HIJKLMN[]-"
        s &= "hijklmn*/="
        s &= "OPQRSTU<>^"
        s &= "opqrstu,.\"
        s &= "VWXYZ_;:*|"
        s &= "vwxyz_'""?!"
        s &= "0123456789"
        s &= "?!#$%&\| ▼"
        ' The default grid is kept so that 基本ボタン群の再設定 can restore it and show it to its dialog.
        mABCD半角TextsDEF = s
        ' 10×10 = 100 cells; the last cell of each of the four grids is ▼, matching NotChgCellIDX1
        ' = 100 in aafボタンデーターの設定変更.
        KABCD = New clsButtons(KABCDstr, PCTBOX, False, 700, 標準 + 300, 210, 300, 10, 10, スペース割合, s, フォントサイズPercent)
        With KABCD
            .New_ExDataSet(True, 4, True, 16758197, 0, 16758197, 0)
            ScratchText = .BtnsText改行コードGetSet(1, 0, 100, c改行コード文字)
        End With

        s = ""
        s &= "ＡＢＣＤＥＦＧ（）Ⅰ"
        s &= "ａｂｃｄｅｆｇ＋－Ⅱ"
        s &= "ＨＩＪＫＬＭＮ×÷Ⅲ"
        s &= "ｈｉｊｋｌｍｎ±％Ⅳ"
        s &= "ＯＰＱＲＳＴＵ＝‰Ⅴ"
        s &= "ｏｐｑｒｓｔｕ≠＃Ⅵ"
        s &= "ＶＷＸＹＺ＿？！＄Ⅶ"
        s &= "ｖｗｘｙｚ＠∞ⅩⅨⅧ"
        s &= "０１２３４５６７８９"
        s &= "＜＞≦≧／＼§￥＆▼"
        mABCD全角TextsDEF = s
        KABCDBIG = New clsButtons(KABCDBIGstr, PCTBOX, False, 700, 標準, 210, 300, 10, 10, スペース割合, s, フォントサイズPercent)
        With KABCDBIG
            .New_ExDataSet(True, 4, True, 16759884, 0, 16759884, 0)
            ScratchText = .BtnsText改行コードGetSet(1, 0, 100, c改行コード文字)
        End With

        s = ""
        s &= "あいうえおぁぃぅぇぉ"
        s &= "かきくけこがぎぐげご"
        s &= "さしすせそざじずぜぞ"
        s &= "たちつてとだぢづでど"
        s &= "なにぬねのばびぶべぼ"
        s &= "はひふへほぱぴぷぺぽ"
        s &= "まみむめも「」（）※"
        s &= "らりるれろ［］『』％"
        s &= "やゆよゃゅょ←→！？"
        s &= "わをんっゎー～、。▼"
        mひらかなTextsDEF = s
        Kひらかな = New clsButtons(Kひらかなstr, PCTBOX, False, 400, 標準, 300, 300, 10, 10, スペース割合, s, フォントサイズPercent)
        With Kひらかな
            .New_ExDataSet(True, 4, True, 10543359, 0, 10543359, 0)
            ScratchText = .BtnsText改行コードGetSet(1, 0, 100, c改行コード文字)
        End With

        s = ""
        s &= "アイウエオァィゥェォ"
        s &= "カキクケコガギグゲゴ"
        s &= "サシスセソザジズゼゾ"
        s &= "タチツテトダヂヅデド"
        s &= "ナニヌネノバビブベボ"
        s &= "ハヒフヘホパピプペポ"
        s &= "マミムメモ「」（）※"
        s &= "ラリルレロ［］『』％"
        s &= "ヤユヨャュョヵヶ！？"
        s &= "ワヲンッヮー～、。▼"
        mカタカナTextsDEF = s
        Kカタカナ = New clsButtons(Kカタカナstr, PCTBOX, False, 400, 標準, 300, 300, 10, 10, スペース割合, s, フォントサイズPercent)
        With Kカタカナ
            .New_ExDataSet(True, 4, True, 6356800, 0, 6356800, 0)
            ScratchText = .BtnsText改行コードGetSet(1, 0, 100, c改行コード文字)
        End With

        s = "辞" & 区切り & "漢" & 区切り
        ' Two-cell switch: cell 1 (辞) selects dictionary mode and cell 2 (漢) selects kanji mode.
        ' BtnIsStatic_OneSelect_CurIndex reads the choice back.
        K辞書漢字CHG = New clsButtons(K辞書漢字CHGstr, PCTBOX, True, 120, 標準, 80, 30, 2, 1, スペース割合, s, フォントサイズPercent)
        With K辞書漢字CHG
            .New_ExDataSet(True, 4, False, 16416, 12648447, 4194559, 12648447)
        End With

        s = ""
        s &= "あいうえおかきくけこさしすせそたちつてとなにぬねのはひふへほまみむめもらりるれろやゆよわをんー***"
        s &= "ぁぃぅぇぉがぎぐげござじずぜぞだぢづでどばびぶべぼぱぴぷぺぽゃゅょゎっ"
        ' 5 columns by 17 rows = 85 cells. The kana here total 50 + 35 = 85, and the last three of
        ' the first string ("***", cells 48 to 50) only pad the rows; PCTBOX_Resize hides them.
        K辞書 = New clsButtons(K辞書str, PCTBOX, False, 120, 標準 + 80, 150, 600, 5, 17, スペース割合, s, フォントサイズPercent)
        With K辞書
            .New_ExDataSet(True, 4, True, 14745599, 10493952, 14745599, 10493952)
            ' Dictionary mode is the starting mode, matching firstShow's choice of cell 1.
            .Visible = True
        End With

        s = ""
        s &= "アイウエオカキクケコサシスセソタチツテトナニヌネノハヒフヘホマミムメモラリルレロヤユヨワ"
        ' 5 × 9 = 45 cells for the 44 katakana keys; PCTBOX_Resize hides the spare cell 45.
        K漢字 = New clsButtons(K漢字str, PCTBOX, False, 120, 標準 + 80, 150, 600, 5, 9, スペース割合, s, フォントサイズPercent)
        With K漢字
            .New_ExDataSet(True, 4, True, 4251808, 14680064, 4251808, 14680064)
            .Visible = False
        End With

        ' m漢字団 has slots 0 to 44, one per character of c漢字団KEYs, and slot 0 stays empty. For
        ' example, ccc = 6 takes カ as the key and fills its kanji string. Every key in c漢字団KEYs
        ' has a KanDataset case, so each slot gets a string.
        For ccc As Integer = 1 To UBound(m漢字団)
            With m漢字団(ccc)
                .key = Mid(c漢字団KEYs, ccc, 1)
                gggbol = KanDataset(.key, .漢字列)
            End With
        Next

        '===========================================================
        Dim cm() As String = {""}
        Dim cc As Integer
        Dim wstr As String
        Dim DefMsgCutStr As String = cINIcutstr
        Dim FALSE_NotChgCutstrs As Boolean = False

        ' The default colour text is cut at cINIcutstr into one section per group. Each section
        ' begins with that group's name constant, and InStr(…) = 1 tests for that prefix to route
        ' the section. clsButtons itself parses the section's contents.
        wstr = cDefBtnColorStr
        cc = SplitToArray(wstr, DefMsgCutStr, cm, FALSE_NotChgCutstrs)
        For ccc As Integer = 1 To UBound(cm)
            If InStr(cm(ccc), K編集str) = 1 Then
                gggbol = K編集.aafボタンの色データーの設定(cm(ccc), 14, ":", "*")

            ElseIf InStr(cm(ccc), KUSERstr) = 1 Then
                gggbol = KUSER.aafボタンの色データーの設定(cm(ccc), 14, ":", "*")

            ElseIf InStr(cm(ccc), KABCDstr) = 1 Then
                gggbol = KABCD.aafボタンの色データーの設定(cm(ccc), 14, ":", "*")

            ElseIf InStr(cm(ccc), KABCDBIGstr) = 1 Then
                gggbol = KABCDBIG.aafボタンの色データーの設定(cm(ccc), 14, ":", "*")

            ElseIf InStr(cm(ccc), Kひらかなstr) = 1 Then
                gggbol = Kひらかな.aafボタンの色データーの設定(cm(ccc), 14, ":", "*")

            ElseIf InStr(cm(ccc), Kカタカナstr) = 1 Then
                gggbol = Kカタカナ.aafボタンの色データーの設定(cm(ccc), 14, ":", "*")

            ElseIf InStr(cm(ccc), K辞書漢字CHGstr) = 1 Then
                gggbol = K辞書漢字CHG.aafボタンの色データーの設定(cm(ccc), 14, ":", "*")

            ElseIf InStr(cm(ccc), K辞書str) = 1 Then
                gggbol = K辞書.aafボタンの色データーの設定(cm(ccc), 14, ":", "*")

            ElseIf InStr(cm(ccc), K漢字str) = 1 Then
                gggbol = K漢字.aafボタンの色データーの設定(cm(ccc), 14, ":", "*")
            End If
        Next

        ' Make must run after AllContObjSetDel, because the marker is created on mPCTBOX. It stays
        ' hidden until a settings dialog shows it.
        aao選択枠 = New 五clsWakuwaku()
        With aao選択枠
            .aa_Make(mPCTBOX, 4, Color.Red)
            aap選択枠Show = False
        End With

        ' Needs mUserBoxPnl from AllContObjSetDelEX. This marker is left visible, so it shows
        ' whenever the panel does.
        aao選択枠InUserPnl = New 五clsWakuwaku()
        With aao選択枠InUserPnl
            .aa_Make(mUserBoxPnl, 4, Color.Red)
            aao選択枠InUserPnl.Visible = True
        End With

        ' JISHO is constructed in New; its Make runs only here.
        gggbol = JISHO.Make()
        Return True
    End Function

    Friend Function PCTBOX_Resize(ByVal PCT As PictureBox, ByVal ParentBK As Color, ByVal DoDraw As Boolean) As Boolean
        ' Callers switch aapReSizeCallOK on once Make has built the groups; until then, layout
        ' calls are refused with False.
        If Not aapReSizeCallOK Then Return False

        ' Statics persist across calls. Cnt counts completed layouts so that colours are copied
        ' only on the first pass, and the remembered size lets an unchanged size skip the work.
        Static Cnt As Integer = 0
        Static AppPCTBOX_w As Integer
        Static AppPCTBOX_h As Integer

        Try
            BackColorMain = ParentBK

            With PCT
                Dim ImgW As Integer = .Width
                Dim ImgH As Integer = .Height
                ' An unchanged size with DoDraw False returns at once. Colour and font changes
                ' pass DoDraw True and so still repaint at the same size.
                If AppPCTBOX_w = ImgW And AppPCTBOX_h = ImgH Then
                    If Not DoDraw Then Return True
                End If

                Dim pctbIMG As Image = PCT.Image
                Dim oBackcolor As Integer = ColorToInt(ParentBK)

                ' A False from the image helper abandons the whole layout, leaving the remembered
                ' size unchanged so the next call tries again.
                If Not EnsureImageSizeAndFill(pctbIMG, ImgW, ImgH, oBackcolor) Then
                    Return False
                End If

                If DoDraw Then
                    ' DoDraw floods the whole image with the parent's back colour before the
                    ' groups draw over it.
                    gggbol = FillImageRect(pctbIMG, oBackcolor, 0, 0, ImgW, ImgH, False)
                End If

                PCT.Image = pctbIMG
                AppPCTBOX_w = ImgW
                AppPCTBOX_h = ImgH
            End With
        Catch ex As Exception
            MsgBox("ERROR in clsPatapata.PCTBOX_Resize() - 1" & vbCrLf & ex.ToString)
            Return False
        End Try

        Try
            Dim aao選択枠LineW As Integer = aao選択枠.LineWidth

            Dim WW As Integer = ClampInt(14, 100, CInt((PCT.Width - aao選択枠LineW - aao選択枠LineW) / 46.8))
            ' This first estimate of the key height splits the height over 20 rows (two stacked
            ' 10-row grids). For example, 596 / 20 → 30.
            Dim H文字ボタン As Integer = ClampInt(14, 75, CInt((PCT.Height - aao選択枠LineW) / 20))

            '------- Set KABCD Postion & Size ------------
            Dim x As Integer = 0
            Dim top As Integer = 2
            Dim y As Integer

            ' The edit row is 1.2 key heights tall. With 30 that is 36, so 操作陣TOP = 2 + 36 + 6 =
            ' 44.
            Dim H操作ボタン As Integer = H文字ボタン * 1.2
            Dim 操作陣TOP As Integer = (top + H操作ボタン + 6)
            ' The key height is recomputed with the edit strip removed: (600 − 4 − 44) \ 20 = 27,
            ' clamped to 14–75.
            H文字ボタン = ClampInt(14, 75, (PCT.Height - aao選択枠LineW - 操作陣TOP) \ 20)

            ' The half-width grid sits at the top and the full-width grid directly under its 10
            ' rows; with the numbers above, 44 + 27 × 10 = 314.
            KABCD.PostSizeChangeByPich(aao選択枠LineW, 操作陣TOP, WW, H文字ボタン, False)
            KABCDBIG.PostSizeChangeByPich(aao選択枠LineW, 操作陣TOP + (H文字ボタン * 10), WW, H文字ボタン, False)

            ' The gap between columns of groups is a third of a key width; 21 \ 3 = 7.
            Dim sp As Integer = WW \ 3

            ' Cell 10 is the last cell of KUSER's neighbour grid's top row, so its right edge is
            ' that grid's right edge. Hiragana and katakana stack the same way one gap further
            ' right.
            x = KABCD.CellRightByIndex(10) + sp
            Kひらかな.PostSizeChangeByPich(x, 操作陣TOP, WW, H文字ボタン, True)

            Kカタカナ.PostSizeChangeByPich(x, 操作陣TOP + (H文字ボタン * 10), WW, H文字ボタン, False)

            ' An open standard-key dialog keeps its marker on the edited cell after the grids
            ' move.
            If DlgStdBtnAllSet IsNot Nothing Then
                aaf選択枠サイズセット_STD_KEYS(DlgStdBtnAllSet.CurKey(), 0, 0)
            End If

            Dim SP2 As Integer = Kひらかな.SpaceCurValXY
            x = Kひらかな.Right + sp
            ' The 辞/漢 switch starts 1.3 key heights below the top strip and is 1.5 key widths wide
            ' and 1.7 key heights tall. For example, CInt(21 × 3 / 2) = 32 and 27 × 1.7 → 46.
            y = CInt(操作陣TOP + (H文字ボタン * 1.3))
            Dim comboW As Integer = CInt(WW * 3 / 2)
            Dim comboH As Integer = H文字ボタン * 1.7

            K辞書漢字CHG.PostSizeChangeByPich(x, y, comboW, comboH, False)
            ' Dictionary and kanji keys share this exact spot, three key heights down;
            ' K辞書漢字_ChangeSet decides which one shows.
            y = 操作陣TOP + H文字ボタン * 3
            K辞書.PostSizeChangeByPich(x, y, WW, H文字ボタン, False)
            K漢字.PostSizeChangeByPich(x, y, WW, H文字ボタン, False)
            ' These hide the padding cells described in Make: "***" at 48–50 of K辞書 and the spare
            ' cell 45 of K漢字.
            For index As Integer = 48 To 50
                K辞書.CellVisibleByIndex(index) = False
            Next
            For index As Integer = 45 To 45
                K漢字.CellVisibleByIndex(index) = False
            Next

            ' The Clear and history buttons split the space between the switch's right edge and
            ' K辞書's cell 5 (the last column of its first row), each minus one spacing.
            comboW = ((K辞書.CellRightByIndex(5) - K辞書漢字CHG.Right - SP2) \ 2) - SP2
            comboH = K辞書漢字CHG.Height

            x = K辞書漢字CHG.Right + (SP2 * 2)
            y = K辞書漢字CHG.Top
            mJiKeyLblClear.SetBounds(x, y, comboW, comboH, BoundsSpecified.All)

            x = mJiKeyLblClear.Right + SP2
            mJiHisBtn.SetBounds(x, y, comboW, comboH, BoundsSpecified.All)

            ' Edit and Clear are usable only when the trimmed key is non-empty;
            ' JiKeyLbl_TextChanged keeps the same rule.
            mJiKeyLblEdit.Enabled = (Trim(mJiKeyLbl.Text) <> "")
            mJiKeyLblClear.Enabled = mJiKeyLblEdit.Enabled

            ' The key label follows the PictureBox font size, passing 8 and 72 as the bounds.
            LastFontSize = ChangeFontSize(mJiKeyLbl,
                                          PCT.Font.Size,
                                          8, 72)

            comboH = H文字ボタン - SP2
            ' The key label spans K辞書's width on the top key row, above the switch.
            mJiKeyLbl.SetBounds(K辞書.Left, 操作陣TOP, K辞書.Width, comboH, BoundsSpecified.All)

            x = K辞書.CellRightByIndex(5) + sp
            ' User keys are double width and start one gap right of the dictionary keys.
            KUSER.PostSizeChangeByPich(x, 操作陣TOP, WW * 2, H文字ボタン, False)
            aaf選択枠サイズセット_KUSER(0, 0, "")

            With KUSER
                ' The history list covers KUSER exactly, so showing it hides the user keys
                ' beneath.
                mJiHisList.SetBounds(.Left, .Top, .Width, .Height, BoundsSpecified.All)
            End With

            ' The edit row is divided into (cell count + 1) equal shares of KUSER's right edge.
            ' For example, with KUSER.Right = 1000 and 20 cells, UserW = 1000 \ 21 = 47 and OthW =
            ' 940, leaving the remaining client width at the left for the menu button.
            WW = 1 + K編集.CellCount
            Dim UserW As Integer = KUSER.Right \ WW
            Dim OthW As Integer = UserW * K編集.CellCount
            Dim btnmenuw As Integer = PCT.ClientRectangle.Width - OthW

            K編集.PostSizeChangeByPich(btnmenuw, top, UserW, H操作ボタン, False)
            mbtnMENU.SetBounds(0, top, btnmenuw - 2, K編集.Height, BoundsSpecified.All)
            ' The symbol is drawn only when the row is taller than 20, where it still fits.
            mbtnMENU.Text = IIf(H操作ボタン > 20, "●", "")

            ' mlblUSER overlays the whole edit row; PCTBOX_MouseMove uses it to show a hovered
            ' user text in one line.
            mlblUSER.SetBounds(K編集.Left, K編集.Top, K編集.Width, K編集.Height, BoundsSpecified.All)

            ' mbtnUser covers KUSER's first cell. For this reason PCTBOX_MouseDown beeps on cell
            ' 1, and the position swap refuses KUSER cell 1.
            mbtnUser.SetBounds(KUSER.Left, KUSER.Top, KUSER.CellWidth, KUSER.CellHeight, BoundsSpecified.All)
            mbtnUser.Text = IIf(mbtnUser.Height > 20, "*", "")

            zzUserBoxPnl_SizeSet()

            ' Each group is enabled for drawing and fully redrawn (Draw(0)); K辞書 and K漢字 are drawn
            ' by K辞書漢字_ChangeSet so that the visible one ends on top.
            K編集.DrawEnable = True
            K編集.Draw(0)
            KABCD.DrawEnable = True
            KABCD.Draw(0)
            KABCDBIG.DrawEnable = True
            KABCDBIG.Draw(0)
            Kひらかな.DrawEnable = True
            Kひらかな.Draw(0)
            Kカタカナ.DrawEnable = True
            Kカタカナ.Draw(0)
            K辞書漢字CHG.DrawEnable = True
            K辞書漢字CHG.Draw(0)
            KUSER.DrawEnable = True
            KUSER.Draw(0)

            K辞書漢字_ChangeSet()

            Dim ftSize0 As Single = PCT.Font.Size
            Dim ftSize1 As Single = mUserBoxLbl(1).Font.Size
            ' When the PictureBox font is at least as large as the panel labels' font, mUserBoxTxt
            ' follows it as well. Otherwise mUserBoxTxt gets the labels' larger size.
            If ftSize0 >= ftSize1 Then
                SetFontSizeFromMenuItem(Nothing, ftSize0, mbtnMENU, mbtnUser, mJiKeyLblClear, mJiHisBtn, mJiKeyLbl, mlblUSER, mUserBoxTxt, Nothing)
            Else
                SetFontSizeFromMenuItem(Nothing, ftSize0, mbtnMENU, mbtnUser, mJiKeyLblClear, mJiHisBtn, mJiKeyLbl, mlblUSER, Nothing, Nothing)
                SetFontSizeFromMenuItem(Nothing, ftSize1, mUserBoxTxt, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If

            ' Colours for the lists, key label, preview panel and history column width are applied
            ' on the first layout only; later changes come from the colour and font dialog
            ' handlers.
            If Cnt = 0 Then
                zzK辞書_K漢字_mJiKeyLbl_ColorCgange_ListBoxs_ColorSet()
                zzColorSet_mUserBoxTxt(KUSER.BackColorUP, KUSER.ForeColorUP)
                mUserBoxPnl.BackColor = ParentBK

                zzmJiHisList_ColumnWidth_Set()
                mJiKeyLblinListBox.SetBounds(0, 0, 0, 0, BoundsSpecified.Location)

            End If
            Cnt += 1

            '-----------------------
            PCT.Refresh()

        Catch ex As Exception
            MsgBox("ERROR in clsPatapata.PCTBOX_Resize() - 2" & vbCrLf & ex.ToString)
            Return False
        End Try

        ' Drops are accepted only once a layout has completed, and PCTBOX_DragOver further limits
        ' them to KUSER.
        mPCTBOX.AllowDrop = True

        RaiseEvent Resize(PCT.Width, PCT.Height)

        Return True
    End Function

    Friend Function firstShow() As Boolean
        ' Starts in dictionary mode by pressing switch cell 1 and applying it.
        K辞書漢字CHG.ButtonPushUpDown(1) = True
        K辞書漢字_ChangeSet()

        ' Sets the edit keys' enabled states and the two splitter keys for the initial text and
        ' splitter positions; TBOX_TextChanged does not use its arguments.
        TBOX_TextChanged(Nothing, Nothing)
        SPRT_or_SPRTUP_SplitterMoved()

    End Function
    Friend Function PropertysRW(Open0_Save1 As Integer, dstr As String) As String
        Try
            Dim rstr As String = ""
            ' Read side. The input is cut at cINIcutstr into 1-based slots: 1 colours, 2 main text
            ' font and colours, 4–12 the nine groups' settings, 14–18 and 20 the texts, 22–26 five
            ' control fonts. Slots 3, 13, 19 and 21 are captions. Each part is applied only if
            ' enough slots arrived.
            If Open0_Save1 = 0 Then '読み込み
                Dim m() As String = {""}
                Dim cc As Integer = SplitToArray(dstr, cINIcutstr, m, False)
                Dim m2() As String = {""}
                Dim cc2 As Integer
                If cc > 0 Then
                    cc2 = SplitToArray(m(1), ":::", m2, False)
                    Try
                        If cc2 = 6 Then
                            ' Slot 1 holds six values: window back and fore, then the main text's
                            ' standard and IME back and fore colours.
                            BackColorMain = ColorFromValue(CInt(Val(m2(1))))
                            ForeColorMain = ColorFromValue(CInt(Val(m2(2))))
                            DlgColorSet_色を設定してください(メインテキストstr, CInt(Val(m2(3))), CInt(Val(m2(4))), CInt(Val(m2(5))), CInt(Val(m2(6))))
                        End If
                    Catch ex As Exception
                    End Try
                End If

                If cc > 1 Then
                    cc2 = SplitToArray(m(2), ":::", m2, False)
                    If cc2 = 7 Then
                        Dim fontname As String = m2(1)
                        ' The font size is clamped to 10–22; for example, a saved 30 becomes 22.
                        Dim FontSize As Single = Math.Max(10, Math.Min(22, Val(m2(2))))
                        ' Bold comes from the saved flag. Italic and underline are kept from the
                        ' TextBox's current font, since they are not saved.
                        Dim ftStyle As FontStyle = CType(IIf(CBool(m2(3)), FontStyle.Bold, FontStyle.Regular), FontStyle) Or
                                                   (mTBOX.Font.Style And (FontStyle.Italic Or FontStyle.Underline))
                        gggbol = ChangeControlFontStyled(mTBOX, fontname, FontSize, ftStyle)
                        TextBoxImeModeColorGetSet(1, CInt(Val(m2(4))), CInt(Val(m2(5))), CInt(Val(m2(6))), CInt(Val(m2(7))))
                        ' Repaints the TextBox with the colour pair for its current IME mode,
                        ' using the colours just loaded.
                        TextBoxImeModeChanged(mTBOX)
                    End If
                End If


                ' All nine group sections (slots 4–12) must be present, that is at least 12 slots,
                ' before any of them is applied.
                If cc > 11 Then
                    ScratchText = K編集.PropertysRW(Open0_Save1, m(4))
                    ScratchText = KABCD.PropertysRW(Open0_Save1, m(5))
                    ScratchText = KABCDBIG.PropertysRW(Open0_Save1, m(6))
                    ScratchText = Kひらかな.PropertysRW(Open0_Save1, m(7))
                    ScratchText = Kカタカナ.PropertysRW(Open0_Save1, m(8))
                    ScratchText = K辞書漢字CHG.PropertysRW(Open0_Save1, m(9))
                    ScratchText = K辞書.PropertysRW(Open0_Save1, m(10))
                    ScratchText = K漢字.PropertysRW(Open0_Save1, m(11))
                    ScratchText = KUSER.PropertysRW(Open0_Save1, m(12))
                End If

                ' The five standard groups' texts need slots 14–18 (cc of at least 18); KUSER's
                ' texts in slot 20 need at least 20 slots.
                If cc > 17 Then
                    K編集.AllButtonText = m(14)
                    KABCD.AllButtonText = m(15)
                    KABCDBIG.AllButtonText = m(16)
                    Kひらかな.AllButtonText = m(17)
                    Kカタカナ.AllButtonText = m(18)
                End If
                If cc > 19 Then
                    KUSER.AllButtonText = m(20)
                End If

                ' Slots 22–26 map to zzGetCont opcodes 1–5 through r − 21. Each holds
                ' name:::size:::bold, and sizes are clamped to 7–30.
                If cc > 25 Then
                    Dim ftname As String = ""
                    Dim ftsize As Integer = 9
                    Dim ftBld As Boolean = False

                    For r As Integer = 21 + 1 To 21 + 5
                        If SplitToArray(m(r), ":::", m2, False) = 3 Then
                            ftname = m2(1)
                            ftsize = CInt(Math.Max(7, Math.Min(30, Val(m2(2)))))
                            ftBld = CBool(m2(3))
                            ' The font handler is called directly, so fonts apply even though no
                            ' font dialog is open.
                            DlgListFont_フォントを設定してください(r - 21, ftname, ftsize, ftBld)
                        End If
                    Next

                End If

                JISHO.JishoModeCange(JISHO.ReadMode, True)
                mPropertysReadDone = True

            Else  '保存
                Dim i0 As Integer, i1 As Integer, i2 As Integer, i3 As Integer

                ' Write side. It reuses the colour dialog's read handler; only the window's up
                ' colours are kept, because its down colours repeat them.
                DlgColorSet_色のデーターをください(メインウインドウstr, i0, i1, i2, i3)
                rstr = rstr & i0 & ":::" & i1 & ":::"

                DlgColorSet_色のデーターをください(メインテキストstr, i0, i1, i2, i3)
                ' Slot 1 ends here with six values, matching the read side's check for 6.
                rstr = rstr & i0 & ":::" & i1 & ":::" & i2 & ":::" & i3 & cINIcutstr

                With mTBOX.Font
                    ' Slot 2: font name, size, bold flag, then the TextBox's standard and IME back
                    ' and fore colours.
                    rstr = rstr & .Name & ":::" & .Size & ":::" & .Bold & ":::" & mTBOXSTDc背 & ":::" & mTBOXSTDc字 & ":::" & mTBOXIMEc背 & ":::" & mTBOXIMEc字 & ":::" & cINIcutstr
                End With

                ' Caption lines fill slots 3, 13, 19 and 21 so that the data slots keep the
                ' numbers the read side expects.
                rstr = rstr & "ary(3) Btns Colors □□□□□□□□□□□□□□□□□□□□" & cINIcutstr
                rstr = rstr & K編集.PropertysRW(Open0_Save1, "") & cINIcutstr
                rstr = rstr & KABCD.PropertysRW(Open0_Save1, "") & cINIcutstr
                rstr = rstr & KABCDBIG.PropertysRW(Open0_Save1, "") & cINIcutstr
                rstr = rstr & Kひらかな.PropertysRW(Open0_Save1, "") & cINIcutstr
                rstr = rstr & Kカタカナ.PropertysRW(Open0_Save1, "") & cINIcutstr
                rstr = rstr & K辞書漢字CHG.PropertysRW(Open0_Save1, "") & cINIcutstr
                rstr = rstr & K辞書.PropertysRW(Open0_Save1, "") & cINIcutstr
                rstr = rstr & K漢字.PropertysRW(Open0_Save1, "") & cINIcutstr
                rstr = rstr & KUSER.PropertysRW(Open0_Save1, "") & cINIcutstr

                rstr = rstr & "ary(13) K編集,KABCD,KABCDBIG,Kひらかな,Kカタカナ.TextAll □□□□□□□□□□□□□□□□□□□□" & cINIcutstr
                rstr = rstr & K編集.AllButtonText & cINIcutstr
                rstr = rstr & KABCD.AllButtonText & cINIcutstr
                rstr = rstr & KABCDBIG.AllButtonText & cINIcutstr
                rstr = rstr & Kひらかな.AllButtonText & cINIcutstr
                rstr = rstr & Kカタカナ.AllButtonText & cINIcutstr
                rstr = rstr & "ary(19) KUSER.TextAll □□□□□□□□□□□□□□□□□□□□" & cINIcutstr
                rstr = rstr & KUSER.AllButtonText & cINIcutstr

                Dim ftName As String = ""
                Dim ftSize As Integer
                Dim ftBold As Boolean
                'mJiKeyLbl / mJiLISTBOX / mKanLISTBOX / mUserBoxTxt / mPCTBOX
                rstr = rstr & "ary(21) フォントデーター □□□□□□□□□□□□□□□□□□□□" & cINIcutstr
                For i As Integer = 1 To 5
                    DlgListFont_フォントデーターをください(i, ftName, ftSize, ftBold)
                    rstr = rstr & ftName & ":::" & ftSize & ":::" & ftBold & ":::" & cINIcutstr
                Next

                ' Saving settings also writes back any dictionary files JISHO has changed.
                Call JISHO.SaveAllChangedFile()

            End If

            Return rstr
        Catch ex As Exception
            ' On any error the result is "", and a reader then sees no slots.
            MsgBox("ERROR in PropertysRW()" & vbCrLf & ex.ToString)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Re-sets chosen groups from a settings text pasted from a saved Patapata.AppIni. Op 1
    ''' captions the boxes: box 2k-1 is the colours and box 2k the texts of the k-th of the six
    ''' groups whose texts PropertysRW keeps. Op 2 takes the line that holds the settings text
    ''' (after its "key="), splits it as PropertysRW(0, …) does and applies only the checked
    ''' sections from the same slots.
    ''' </summary>
    Friend Function 古いINIファイルからボタン群を設定Do(ByVal op1_Caption_op2_Do As Integer, ByVal rIniText As String, ByVal chkA() As CheckBox) As Boolean
        Dim grp() As clsButtons = {Nothing, K編集, KABCD, KABCDBIG, Kひらかな, Kカタカナ, KUSER}
        Dim grpName() As String = {"", K編集str, KABCDstr, KABCDBIGstr, Kひらかなstr, Kカタカナstr, KUSERstr}
        ' These slot numbers mirror PropertysRW's layout: colours in 4–8 and 12, texts in 14–18
        ' and 20. Index 0 is unused so that k runs from 1 to 6.
        Dim colorSlot() As Integer = {0, 4, 5, 6, 7, 8, 12}
        Dim textSlot() As Integer = {0, 14, 15, 16, 17, 18, 20}
        If op1_Caption_op2_Do = 1 Then
            ' For example, k = 3 captions boxes 5 and 6 as the colours and the characters of
            ' ＡＢＣＤボタン.
            For k As Integer = 1 To 6
                chkA(k * 2 - 1).Text = grpName(k) & " の色"
                chkA(k * 2).Text = grpName(k) & " の文字"
            Next
            Return True
        End If

        Dim lines() As String = {""}
        Dim m() As String = {""}
        Dim cc As Integer = 0
        ' CRs are removed and the text is split on LF. The first line containing cINIcutstr is
        ' taken; if an "=" appears before the first cut mark, only the text after it is split. For
        ' example, "X=a●●●●b" splits "a●●●●b".
        For i As Integer = 1 To SplitToArray(ReplaceString(rIniText, vbCr, ""), vbLf, lines, False)
            Dim cut As Integer = InStr(lines(i), cINIcutstr)
            If cut > 0 Then
                Dim eq As Integer = InStr(lines(i), "=")
                cc = SplitToArray(IIf(eq > 0 And eq < cut, Mid(lines(i), eq + 1), lines(i)), cINIcutstr, m, False)
                Exit For
            End If
        Next
        ' The user texts in slot 20 are the last section re-set here.
        If cc <= 19 Then
            MsgBox("貼り付けたテキストに、設定データーが見つかりません。", MsgBoxStyle.Information)
            Return False
        End If
        ' Only checked boxes change a group, so colours and texts can be re-set independently for
        ' each group.
        For k As Integer = 1 To 6
            If chkA(k * 2 - 1).Checked Then ScratchText = grp(k).PropertysRW(0, m(colorSlot(k)))
            If chkA(k * 2).Checked Then grp(k).AllButtonText = m(textSlot(k))
            ' Every group is redrawn, checked or not, before the single refresh below.
            gggbol = grp(k).Draw(0)
        Next
        ' The preview panel takes KUSER's possibly new up colours.
        zzColorSet_mUserBoxTxt(KUSER.BackColorUP, KUSER.ForeColorUP)
        mPCTBOX.Refresh()
        Return True
    End Function

    Friend Sub SPRT_or_SPRTUP_SplitterMoved()
        ' A return of 0 means no edit key has that caption.
        Dim hen左右 As Integer = K編集.CellIndex_By_CellText(ED左右等しい)
        If hen左右 > 0 Then
            With mSPRTUP
                Dim dist As Integer = .SplitterDistance
                ' The 左右 "equal" key is disabled while the splitter is within ±5% of the middle.
                ' For example, width 800 gives a centre of 400, disabled for 380 < distance < 420.
                Dim chu左右 As Integer = .ClientRectangle.Width * 0.5
                K編集.CellEnabledByIndex(hen左右) = Not (dist > (chu左右 * 0.95) And dist < (chu左右 * 1.05))
                K編集.Draw(hen左右)
            End With
        End If

        Dim hen上下 As Integer = K編集.CellIndex_By_CellText(ED上下等しい)
        If hen上下 > 0 Then
            With mSPRT
                Dim dist As Integer = .SplitterDistance
                ' The vertical target is 40% of the height, matching ED上下等しい in K編集_BtnClick. For
                ' example, height 500 gives 200, disabled for 190 < distance < 210.
                Dim chu上下 As Integer = .ClientRectangle.Height * 0.4
                K編集.CellEnabledByIndex(hen上下) = Not (dist > (chu上下 * 0.95) And dist < (chu上下 * 1.05))
                K編集.Draw(hen上下)
            End With
        End If

        mPCTBOX.Refresh()
    End Sub

    Private Sub zzUserBoxPnl_SizeSet()
        ' The panel covers from the half-width grid's top-left to K辞書's right edge and the
        ' full-width grid's bottom, hiding the left key area while it is shown.
        Dim left As Integer = KABCD.Left
        Dim top As Integer = KABCD.Top
        With mUserBoxPnl
            .SetBounds(left, top, K辞書.Right - left, KABCDBIG.Bottom - top, BoundsSpecified.All)

            ' The width is split into quarters: side labels take one quarter and the centre column
            ' two. The height is split into sixths: normal rows take one sixth and the centre row
            ' two, which adds up to six. 20 and 30 pixels are kept back for the 5-pixel gaps.
            Dim piW As Integer = (.ClientRectangle.Width - 20)
            Dim piH As Integer = (.ClientRectangle.Height - 30)

            Dim w4 As Integer = piW \ 4
            Dim h6 As Integer = piH \ 6
            Dim 上 As Integer = 5

            ' For example, a client width of 420 gives piW = 400 and w4 = 100: label 1 at x 5 with
            ' width 100, label 2 at x 110 with width 200, label 3 at x 315 with width 100.
            mUserBoxLbl(1).SetBounds(5, 上, w4, h6, BoundsSpecified.All)
            mUserBoxLbl(2).SetBounds((5 * 2) + w4, 上, w4 * 2, h6, BoundsSpecified.All)
            mUserBoxLbl(3).SetBounds((5 * 3) + w4 * 3, 上, w4, h6, BoundsSpecified.All)

            上 = mUserBoxLbl(3).Bottom + 5
            mUserBoxLbl(4).SetBounds(5, 上, w4, h6, BoundsSpecified.All)
            mUserBoxLbl(5).SetBounds((5 * 2) + w4, 上, w4 * 2, h6, BoundsSpecified.All)
            mUserBoxLbl(6).SetBounds((5 * 3) + w4 * 3, 上, w4, h6, BoundsSpecified.All)

            上 = mUserBoxLbl(6).Bottom + 5
            ' The middle row is twice as tall; mUserBoxTxt takes the centre and so no label 8
            ' exists.
            mUserBoxLbl(7).SetBounds(5, 上, w4, h6 * 2, BoundsSpecified.All)
            mUserBoxTxt.SetBounds((5 * 2) + w4, 上, w4 * 2, h6 * 2, BoundsSpecified.All)
            mUserBoxLbl(9).SetBounds((5 * 3) + w4 * 3, 上, w4, h6 * 2, BoundsSpecified.All)

            上 = mUserBoxLbl(9).Bottom + 5
            mUserBoxLbl(10).SetBounds(5, 上, w4, h6, BoundsSpecified.All)
            mUserBoxLbl(11).SetBounds((5 * 2) + w4, 上, w4 * 2, h6, BoundsSpecified.All)
            mUserBoxLbl(12).SetBounds((5 * 3) + w4 * 3, 上, w4, h6, BoundsSpecified.All)

            上 = mUserBoxLbl(12).Bottom + 5
            mUserBoxLbl(13).SetBounds(5, 上, w4, h6, BoundsSpecified.All)
            mUserBoxLbl(14).SetBounds((5 * 2) + w4, 上, w4 * 2, h6, BoundsSpecified.All)
            mUserBoxLbl(15).SetBounds((5 * 3) + w4 * 3, 上, w4, h6, BoundsSpecified.All)

            '-- 選択枠 --
            With mUserBoxTxt
                ' The panel marker is placed one line width outside the TextBox on every side.
                Dim bw As Integer = aao選択枠InUserPnl.LineWidth
                aao選択枠InUserPnl.aa_位置サイズ_Set(.Left - bw, .Top - bw, .Width + bw + bw, .Height + bw + bw, 0)
            End With
        End With

    End Sub

    Private Sub zzUserBoxPnl_AllClear()
        ' Only the preview that is currently showing is blanked; slot 8 is skipped because it is
        ' Nothing.
        If mlblUSER.Visible Then
            mlblUSER.Text = ""
        End If
        If mUserBoxPnl.Visible Then
            mUserBoxTxt.Text = ""
            For index As Integer = 1 To UBound(mUserBoxLbl)
                If mUserBoxLbl(index) IsNot Nothing Then
                    mUserBoxLbl(index).Text = ""
                End If
            Next
        End If
    End Sub

    Friend Sub btnUser_Click()
        ' Turning preview off hides the panel at once. Turning it on waits for the next
        ' PCTBOX_MouseMove over a user key.
        mUserBoxPnlSHOW = Not mUserBoxPnlSHOW
        If Not mUserBoxPnlSHOW And mUserBoxPnl.Visible Then
            mUserBoxPnl.Visible = False
        End If
    End Sub
    Friend Sub btnUser_MouseEnter()
        ' Reaching the button over KUSER cell 1 blanks the panel instead of leaving the last
        ' hovered texts.
        If mUserBoxPnl.Visible Then
            zzUserBoxPnl_AllClear()
        End If
    End Sub

    Friend Function BtnsText改行コード文字() As String
        Return c改行コード文字
    End Function
#End Region

    '-----------------------------------------------------------------------------------------------------
#Region " Friend Properties "
    '-----------------------------------------------------------------------------------------------------
    Public Property aapReSizeCallOK() As Boolean
        Get
            Return mReSizeCallOK
        End Get
        Set(ByVal ReSizeCallOK As Boolean)
            mReSizeCallOK = ReSizeCallOK
        End Set
    End Property
    Public Property BackColorMain() As System.Drawing.Color
        Get
            ' Colours are stored as Win32 integers; the setter compares those, so an equal colour
            ' in another form still counts as unchanged.
            Return ColorTranslator.FromWin32(mBackColorMain)
        End Get
        Set(ByVal value As System.Drawing.Color)
            Dim i_value As Integer = ColorTranslator.ToWin32(value)
            ' An unchanged value returns before the groups are touched.
            If mBackColorMain = i_value Then Exit Property
            mBackColorMain = i_value

            ' Every group must exist, so any set before Make fails. PCTBOX_Resize and PropertysRW
            ' both set this value.
            K編集.BackColorMain = value
            KUSER.BackColorMain = value

            K辞書漢字CHG.BackColorMain = value

            K辞書.BackColorMain = value
            K漢字.BackColorMain = value

            Kひらかな.BackColorMain = value
            Kカタカナ.BackColorMain = value

            KABCDBIG.BackColorMain = value
            KABCD.BackColorMain = value

            If mUserBoxPnl IsNot Nothing Then mUserBoxPnl.BackColor = value
            ' The form that hosts the PictureBox takes the same back colour.
            If mPCTBOX IsNot Nothing Then mPCTBOX.TopLevelControl.BackColor = value

        End Set
    End Property
    Public Property ForeColorMain() As System.Drawing.Color
        Get
            Return ColorTranslator.FromWin32(mForeColorMain)
        End Get
        Set(ByVal value As System.Drawing.Color)
            Dim i_value As Integer = ColorTranslator.ToWin32(value)
            If mForeColorMain = i_value Then Exit Property
            mForeColorMain = i_value

            ' Only the panel and the top-level form take the fore colour; the groups keep their
            ' own.
            If mUserBoxPnl IsNot Nothing Then mUserBoxPnl.ForeColor = value
            If mPCTBOX IsNot Nothing Then mPCTBOX.TopLevelControl.ForeColor = value
        End Set
    End Property

    Public Property DrawEnabled() As Boolean
        Get
            Return mDrawEnabled
        End Get
        Set(ByVal DrawEnabled As Boolean)
            mDrawEnabled = DrawEnabled
        End Set
    End Property

    Public Property aap選択枠Show() As Boolean
        Get
            ' Needs the marker that Make creates.
            Return aao選択枠.Visible
        End Get
        Set(ByVal aap選択枠Show As Boolean)
            aao選択枠.Visible = aap選択枠Show
        End Set
    End Property

    '-----------------------------------------------------------------------------------------------------
#End Region
    Public Sub aaf選択枠サイズセット_KUSER(ByVal CellX As Integer, ByVal CellY As Integer, ByVal 改行付き文 As String)
        Dim Cell As Integer
        ' While the marker is hidden nothing is placed, so dialog callbacks are ignored.
        If Not aap選択枠Show Then Exit Sub

        With KUSER
            ' The single-cell dialog takes priority: its current cell wins even if the all-cells
            ' dialog is also open.
            If DlgUserBtnTextSet IsNot Nothing Then
                Cell = DlgUserBtnTextSet.aaCurCellIndex(0, 0)
            ElseIf DlgUserBtnTextAllSet IsNot Nothing Then
                ' CellX = 0 means "ask the dialog". It reports 0-based column and row, which are
                ' converted to the 1-based ones that CellIndex_By_Column_Row_Base1 expects.
                If CellX = 0 Then
                    If Not DlgUserBtnTextAllSet.CurCellIndex_Column_Row_Base0(CellX, CellY) Then
                        Exit Sub
                    End If
                    CellX += 1
                    CellY += 1
                End If

                Cell = .CellIndex_By_Column_Row_Base1(CellX, CellY)
                ' Text from the all-cells grid also goes into the preview TextBox when given.
                If 改行付き文 <> "" Then
                    mUserBoxTxt.Text = 改行付き文
                End If
            Else
                Exit Sub
            End If

            ' Cell 0 means no cell matched.
            If Cell = 0 Then
                TraceMessage("errin aaf選択枠サイズセット_KUSER()")
                Exit Sub
            End If

            ' The marker sits 3 pixels outside the cell on every side. For example, a 40×30 cell
            ' at (100, 50) gives a marker at (97, 47) sized 46×36.
            Dim wakuoffset As Integer = 3
            aao選択枠.aa_位置サイズ_Set(.CellLeftByIndex(Cell) - wakuoffset, .CellTopByIndex(Cell) - wakuoffset, .CellWidth + wakuoffset + wakuoffset, .CellHeight + wakuoffset + wakuoffset, wakuoffset)
        End With
    End Sub
    Public Sub aaf選択枠サイズセット_STD_KEYS(ByVal BtnsKey As String, ByVal CellX As Integer, ByVal CellY As Integer)
        Dim Cell As Integer

        If Not aap選択枠Show Then Exit Sub
        Dim ttt As String = ""

        Dim btns As clsButtons
        ' Only the four 10×10 grids have keys here, so other names return without placing
        ' anything.
        btns = zzButtonsObj(BtnsKey, ttt)
        If btns Is Nothing Then
            Exit Sub
        End If

        With btns
            ' Without the standard-key dialog there is no current cell to mark.
            If DlgStdBtnAllSet IsNot Nothing Then
                If CellX = 0 Then
                    If Not DlgStdBtnAllSet.CurCellIndex_Column_Row_Base0(CellX, CellY) Then
                        Exit Sub
                    End If
                    CellX += 1
                    CellY += 1
                End If

                Cell = .CellIndex_By_Column_Row_Base1(CellX, CellY)
            Else
                Exit Sub
            End If

            If Cell = 0 Then
                Exit Sub
            End If

            Dim wakuoffset As Integer = 3
            aao選択枠.aa_位置サイズ_Set(.CellLeftByIndex(Cell) - wakuoffset, .CellTopByIndex(Cell) - wakuoffset, .CellWidth + wakuoffset + wakuoffset, .CellHeight + wakuoffset + wakuoffset, wakuoffset)
        End With

    End Sub

    Public Function aaUserKeyCurColorGET(ByRef wUB As Color, ByRef wUF As Color) As Boolean
        With KUSER
            ' The user-text dialog opens in KUSER's current up colours.
            wUB = .BackColorUP
            wUF = .ForeColorUP
        End With
        Return True
    End Function
    '-----------------------------------------------------------------------------------------------------
#Region " internal /  MouseEvent "
    '-----------------------------------------------------------------------------------------------------
    Friend Sub PCTBOX_DragOver(sender As Object, e As DragEventArgs)

        Dim p As Point
        Dim apc As clsButtons

        ' DragEventArgs carries screen coordinates, so the pointer is read again relative to
        ' mPCTBOX before hit testing.
        gggbol = GetCurrentMousePoint(mPCTBOX, Nothing, p)
        apc = zzBtnsCurrent(p.X, p.Y)
        ' Only the user group takes drops; over any other group, or no group, the drag shows no
        ' effect.
        If apc Is KUSER Then
            apc.PCTBOX_DragOver(sender, e)
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub
    Friend Sub PCTBOX_DragDrop(sender As Object, e As DragEventArgs)

        Dim p As Point
        Dim apc As clsButtons

        gggbol = GetCurrentMousePoint(mPCTBOX, Nothing, p)
        apc = zzBtnsCurrent(p.X, p.Y)
        ' Drops outside KUSER are ignored.
        If apc Is KUSER Then
            apc.PCTBOX_DragDrop(sender, e)
        End If

    End Sub

    Friend Sub PCTBOX_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim x As Integer = e.X
        Dim y As Integer = e.Y

        ' The pressed group is remembered until PCTBOX_MouseUp, and PCTBOX_MouseMove stays idle
        ' while it is set.
        mMoseDown現在 = zzBtnsCurrent(x, y)
        If mMoseDown現在 Is Nothing Then Exit Sub

        With mMoseDown現在
            Dim ccIndex As Integer = .CellIndexByXY(x, y, False)
            ' While the single-cell user dialog is open, a press only reads or writes KUSER texts
            ' and never reaches the group's own click handling.
            If DlgUserBtnTextSet IsNot Nothing Then
                With DlgUserBtnTextSet
                    If mMoseDown現在.BtnIsUserText Then
                        If ccIndex > 0 Then
                            ' Cell 1 lies under mbtnUser, and cells 100 and 200 hold ▼, so they
                            ' cannot be read or written here.
                            If ccIndex = 1 Or ccIndex = 100 Or ccIndex = 200 Then
                                AppfMyBeep()

                            Else
                                If .radボタンから読み込み.Checked Then
                                    ' Saved texts use "~" for line breaks; reading converts them
                                    ' to CrLf for the dialog's TextBox, and writing converts back
                                    ' after trimming.
                                    .UserTextBox.Text = ReplaceString(mMoseDown現在.CellButtonText(ccIndex), "~", vbCrLf)
                                ElseIf .radボタンに書き込み.Checked Then
                                    gggbol = mMoseDown現在.UserKeyText_NewSet(ccIndex, ReplaceString(Trim(.aaTextCurrent()), vbCrLf, "~"))
                                Else
                                    AppfMyBeep()
                                End If
                            End If
                        End If
                    End If
                End With
                Exit Sub
            End If

            ' With the colour dialog open and the dialog not in its click-through state, a press
            ' recolours or reads the cell and then stops. In the click-through state the press
            ' falls through to normal handling below.
            If DlgColorSet IsNot Nothing Then
                If ccIndex = 0 Then
                    Exit Sub
                End If

                If DlgColorSet.aaボタンクリックできる状態です() = True Then

                Else
                    ' An armed read copies one cell's own colours into the dialog. A cell without
                    ' its own colours beeps and reports back.
                    If gggDlgColor_BtnCurReading <> 0 Then
                        If .CellColorExUsing(ccIndex) Then
                            Dim cc0 As Integer
                            Dim cc1 As Integer
                            Dim cc2 As Integer
                            Dim cc3 As Integer
                            gggbol = .CellColorExGetSet(0, ccIndex, cc0, cc1, cc2, cc3, False)
                            DlgColorSet.aaGet_CurRead_CurColors_個別色(cc0, cc1, cc2, cc3)
                        Else
                            AppfMyBeep()
                            DlgColorSet.aaErrorClick_Not_CellColorExUsing()
                        End If

                    Else
                        Dim cc0 As Integer
                        Dim cc0A As Integer
                        Dim cc1 As Integer
                        Dim cc2 As Integer
                        Dim cc3 As Integer
                        If DlgColorSet.aaGet_CurSetMode_CurColors(cc0A, cc0, cc1, cc2, cc3) Then
                            ' A cc0A of 0 passes −1 for all four values instead of the dialog's
                            ' colours.
                            If cc0A = 0 Then
                                gggbol = .CellColorExGetSet(1, ccIndex, -1, -1, -1, -1, False)
                            Else
                                gggbol = .CellColorExGetSet(1, ccIndex, cc0, cc1, cc2, cc3, False)
                            End If

                            ' Only the changed cell is redrawn before the refresh.
                            gggbol = .Draw(ccIndex)

                            mPCTBOX.Refresh()

                        End If

                    End If
                    ' Read mode lasts for one press; any press in colour mode clears it.
                    gggDlgColor_BtnCurReading = 0
                    Exit Sub

                End If
            End If

            ' A right press is remembered so that a right release on the same group can insert a
            ' line break.
            mPCTBOX_MouseRightDown = (e.Button = System.Windows.Forms.MouseButtons.Right)
            mMoseDown現在.PCTBOX_MouseDown(sender, e)

        End With

    End Sub

    Friend Sub PCTBOX_MouseLeave()
        Static mTmpAppcnt As Integer

        mTmpAppcnt += 1
        If mTmpAppcnt Mod 10 = 0 Then

            Debug.Print("")
        End If
        ' Leaving the PictureBox hides both previews.
        mUserBoxPnl.Visible = False
        mlblUSER.Visible = False

    End Sub
    Friend Sub PCTBOX_MouseMove(sender As Object, e As MouseEventArgs)

        ' The checks before the controls are stored keep early mouse moves harmless.
        If mUserBoxPnl Is Nothing Then Exit Sub
        If mlblUSER Is Nothing Then Exit Sub
        ' No preview is shown during a press, so it does not flicker while keys are being clicked.
        If mPCTBOX_MouseRightDown Then Exit Sub
        If mMoseDown現在 IsNot Nothing Then Exit Sub

        Dim mouseOverBtnGrp As clsButtons = zzBtnsCurrent(e.X, e.Y)
        If mouseOverBtnGrp Is Nothing Then
            mUserBoxPnl.Visible = False
            mlblUSER.Visible = False
            Exit Sub
        End If
        ' Only groups flagged BtnIsUserText, which Make sets on KUSER alone, get a preview.
        If Not mouseOverBtnGrp.BtnIsUserText Then
            mUserBoxPnl.Visible = False
            mlblUSER.Visible = False
            Exit Sub

        End If
        ' The colour, all-cells and standard-key dialogs use the area themselves, so the previews
        ' are hidden while any of them is open.
        If DlgColorSet IsNot Nothing Or
            DlgUserBtnTextAllSet IsNot Nothing Or
            DlgStdBtnAllSet IsNot Nothing Then
            mUserBoxPnl.Visible = False
            mlblUSER.Visible = False
            Exit Sub
        End If

        ' The hovered cell index drives both the preview text and the neighbour labels.
        Dim ccIndex As Integer = mouseOverBtnGrp.CellIndexByXY(e.X, e.Y, True)
        If DlgUserBtnTextSet IsNot Nothing Then
            ' The single-cell dialog follows the hovered cell, then the marker moves to it.
            gggint = DlgUserBtnTextSet.aaCurCellIndex(1, ccIndex)
            aaf選択枠サイズセット_KUSER(0, 0, "")
        End If

        ' The panel shows only in preview mode; mlblUSER below shows only outside it.
        mUserBoxPnl.Visible = mUserBoxPnlSHOW

        If mUserBoxPnl.Visible Then

            With mUserBoxTxt
                .BackColor = mouseOverBtnGrp.BackColorUP
                .ForeColor = mouseOverBtnGrp.ForeColorUP
                Dim txt As String = zzStrChgToVbCrLf(mouseOverBtnGrp.CellButtonText(ccIndex), False)
                If .Text <> txt Then .Text = txt
            End With

            ' Offsets of ±1, ±10 and ±20 walk the 10-column grid: two rows up, one row up, the
            ' same row, one row down, two rows down. For example, hovering cell 55 fills 34, 35,
            ' 36 / 44, 45, 46 / 54, [55], 56 / 64, 65, 66 / 74, 75, 76.
            zzUserBoxLblSetText(mouseOverBtnGrp, 1, ccIndex - 21)
            zzUserBoxLblSetText(mouseOverBtnGrp, 2, ccIndex - 20)
            zzUserBoxLblSetText(mouseOverBtnGrp, 3, ccIndex - 19)
            zzUserBoxLblSetText(mouseOverBtnGrp, 4, ccIndex - 11)
            zzUserBoxLblSetText(mouseOverBtnGrp, 5, ccIndex - 10)
            zzUserBoxLblSetText(mouseOverBtnGrp, 6, ccIndex - 9)
            zzUserBoxLblSetText(mouseOverBtnGrp, 7, ccIndex - 1)
            zzUserBoxLblSetText(mouseOverBtnGrp, 9, ccIndex + 1)
            zzUserBoxLblSetText(mouseOverBtnGrp, 10, ccIndex + 9)
            zzUserBoxLblSetText(mouseOverBtnGrp, 11, ccIndex + 10)
            zzUserBoxLblSetText(mouseOverBtnGrp, 12, ccIndex + 11)
            zzUserBoxLblSetText(mouseOverBtnGrp, 13, ccIndex + 19)
            zzUserBoxLblSetText(mouseOverBtnGrp, 14, ccIndex + 20)
            zzUserBoxLblSetText(mouseOverBtnGrp, 15, ccIndex + 21)

        End If

        ' The one-line label shows the raw text with "~" unconverted.
        mlblUSER.Visible = Not mUserBoxPnlSHOW
        If mlblUSER.Visible Then
            With mlblUSER
                .BackColor = mouseOverBtnGrp.BackColorUP
                .ForeColor = mouseOverBtnGrp.ForeColorUP
                Dim txt As String = mouseOverBtnGrp.CellButtonText(ccIndex)
                If .Text <> txt Then .Text = txt
            End With
        End If

    End Sub
    Private Sub zzUserBoxLblSetText(ByVal btns As clsButtons, ByVal LblIndex As Integer, ByVal CellPos As Integer)
        Dim txt As String = ""
        ' A target that wrapped around a row edge is zeroed so that it shows blank.
        Dim cell As Integer = CellPos
        Select Case LblIndex
            ' In the left column, a target ending in 0 means the hovered cell is in the first
            ' column and the target wrapped to the previous row's last cell. For example, hover 51
            ' makes label 7 target 50, which blanks it.
            Case 1, 4, 7, 10, 13
                If CellPos Mod 10 = 0 Then
                    cell = 0
                End If
            ' In the right column, a target ending in 1 has wrapped to the next row's first cell.
            ' For example, hover 60 makes label 9 target 61, which blanks it.
            Case 3, 6, 9, 12, 15
                If CellPos Mod 10 = 1 Then
                    cell = 0
                End If
            Case Else
        End Select

        ' Targets before cell 1 or past the last cell (negative offsets near the top, for
        ' instance) show blank.
        If cell < 1 Or cell > btns.CellCount Then
            txt = ""
        Else
            txt = zzStrChgToVbCrLf(btns.CellButtonText(cell), False)
        End If

        ' Slot 8 is Nothing, so its text is never set.
        If mUserBoxLbl(LblIndex) IsNot Nothing Then
            With mUserBoxLbl(LblIndex)
                If .Text <> txt Then .Text = txt
            End With
        End If
    End Sub
    Friend Sub PCTBOX_MouseUp(sender As Object, e As MouseEventArgs)

        ' Releases without a recorded press, such as one that started outside all groups, do
        ' nothing except reset.
        If mMoseDown現在 IsNot Nothing Then
            '==================================================
            If mPCTBOX_MouseRightDown And
                e.Button = System.Windows.Forms.MouseButtons.Right Then
                Dim 改行を入力 As Boolean = True

                ' A right click turns into a line break at the caret only on the five text grids
                ' and KUSER; on the switch, dictionary or kanji keys it does nothing.
                If mMoseDown現在 Is K編集 Then

                ElseIf mMoseDown現在 Is KABCD Then

                ElseIf mMoseDown現在 Is KABCDBIG Then

                ElseIf mMoseDown現在 Is Kひらかな Then

                ElseIf mMoseDown現在 Is Kカタカナ Then

                ElseIf mMoseDown現在 Is KUSER Then

                Else
                    改行を入力 = False

                End If
                If 改行を入力 Then
                    mTBOX.SelectedText = vbCrLf
                End If

                '==================================================
            Else
                ' A normal release reaches the group only when neither the single-cell user dialog
                ' nor the colour dialog is open, or when the colour dialog is in its click-through
                ' state.
                If DlgUserBtnTextSet Is Nothing Then
                    If DlgColorSet Is Nothing Then

                        mMoseDown現在.PCTBOX_MouseUp(sender, e)
                    End If
                End If
                If DlgColorSet IsNot Nothing Then
                    If DlgColorSet.aaボタンクリックできる状態です() = True Then

                        mMoseDown現在.PCTBOX_MouseUp(sender, e)
                    End If
                End If

            End If

        End If
        ' Clearing the pressed group lets PCTBOX_MouseMove show previews again.
        mMoseDown現在 = Nothing
        mPCTBOX_MouseRightDown = False
    End Sub
    Private Function zzBtnsCurrent(ByVal x As Integer, ByVal y As Integer) As clsButtons

        ' The first group whose IsInSide is true wins. K辞書 and K漢字 share a rectangle, and K辞書 is
        ' asked first.
        If K編集.IsInSide(x, y) Then
            Return K編集
        End If

        If KABCD.IsInSide(x, y) Then
            Return KABCD
        End If

        If KABCDBIG.IsInSide(x, y) Then
            Return KABCDBIG
        End If

        If K辞書漢字CHG.IsInSide(x, y) Then
            Return K辞書漢字CHG
        End If

        If K辞書.IsInSide(x, y) Then
            Return K辞書
        End If

        If K漢字.IsInSide(x, y) Then
            Return K漢字
        End If

        If Kひらかな.IsInSide(x, y) Then
            Return Kひらかな
        End If

        If Kカタカナ.IsInSide(x, y) Then
            Return Kカタカナ
        End If

        If KUSER.IsInSide(x, y) Then
            Return KUSER
        End If

        Return Nothing
    End Function
    Private Function zzBtnsCurrent(ByVal name As String) As clsButtons

        ' Maps the colour dialog's section names to groups; the window and main-text names return
        ' Nothing and are handled by the callers.
        If name = K編集str Then
            Return K編集
        End If

        If name = KABCDstr Then
            Return KABCD
        End If

        If name = KABCDBIGstr Then
            Return KABCDBIG
        End If
        If name = K辞書漢字CHGstr Then
            Return K辞書漢字CHG
        End If

        If name = K辞書str Then
            Return K辞書
        End If
        If name = K漢字str Then
            Return K漢字
        End If

        If name = Kひらかなstr Then
            Return Kひらかな
        End If
        If name = Kカタカナstr Then
            Return Kカタカナ
        End If

        If name = KUSERstr Then
            Return KUSER
        End If
        Return Nothing
    End Function
    Private Function zzStrChgToVbCrLf(ByVal sss As String, ByVal 文末の改行を削除 As Boolean) As String
        Dim rr As String
        ' "~" is the stored form of a line break in button texts.
        rr = ReplaceString(sss, "~", vbCrLf)
        ' When asked, trailing CrLfs are stripped one by one. For example, "a~b~~" becomes "a"
        ' CrLf "b" and not "a" CrLf "b" CrLf CrLf; every call shown passes False.
        If 文末の改行を削除 Then
            Do While Right(rr, 2) = vbCrLf
                rr = LeftString(rr, Len(rr) - 2)
            Loop
        End If

        Return rr
    End Function
    Private Sub KUSER_BtnClick(ByVal Index As Integer, ByVal BtnText As String) Handles KABCD.BtnClick, KABCDBIG.BtnClick, Kひらかな.BtnClick, Kカタカナ.BtnClick, KUSER.BtnClick
        Dim ss As String = BtnText
        ' Empty cells insert nothing.
        If ss = "" Then Exit Sub

        Dim sss As String = zzStrChgToVbCrLf(ss, False)

        ' The text replaces the TextBox's selection at the caret, and only while the TextBox is
        ' visible.
        If mTBOX.Visible Then
            mTBOX.SelectedText = sss
        End If
    End Sub

    '-----------------------------------------------------------------------------------------------------
#End Region

    '-----------------------------------------------------------------------------------------------------
#Region " K編集, KABCD, KABCDBIG, Kひらかな, Kカタカナ Mouse "
    '-----------------------------------------------------------------------------------------------------
    Private Sub K編集_BtnClick(ByVal Index As Integer, ByVal BtnText As String) Handles K編集.BtnClick
        Try
            ' Focus comes first so that the SendKeys cases below act on this TextBox.
            mTBOX.Focus()
            Select Case BtnText
                Case EDRET
                    mTBOX.SelectedText = vbCrLf

                ' Any IME mode other than Hiragana, including Alpha, switches to Hiragana;
                ' Hiragana switches to Off.
                Case EDIME
                    If mTBOX.ImeMode <> ImeMode.Hiragana Then
                        mTBOX.ImeMode = ImeMode.Hiragana
                    Else
                        mTBOX.ImeMode = ImeMode.Off
                    End If
                    RaiseEvent IMEChangedByBtnClick(mTBOX.ImeMode)

                Case EDBS
                    mTBOX.Focus()
                    ' Passing True for wait makes each key finish before the handler goes on.
                    My.Computer.Keyboard.SendKeys("{BS}", True)

                Case EDDEL
                    mTBOX.Focus()
                    My.Computer.Keyboard.SendKeys("{DEL}", True)

                Case EDBack
                    mTBOX.Focus()
                    My.Computer.Keyboard.SendKeys("{LEFT}", True)

                Case EDNext
                    mTBOX.Focus()
                    My.Computer.Keyboard.SendKeys("{RIGHT}", True)

                Case EDコピー
                    ' Copy takes the whole text, not the selection, and does nothing on an empty
                    ' box.
                    If mTBOX.Text <> "" Then
                        My.Computer.Clipboard.Clear()
                        My.Computer.Clipboard.SetText(mTBOX.Text)
                    End If

                Case EDクリア
                    mTBOX.Text = ""

                Case ED左右等しい
                    Try
                        With mSPRTUP
                            ' Centres the inner splitter; SPRT_or_SPRTUP_SplitterMoved then
                            ' disables this key while it stays within 5% of centre.
                            .SplitterDistance = .ClientRectangle.Width * 0.5
                        End With
                    Catch ex As Exception
                    End Try

                Case ED左右ズーム
                    Try
                        With mSPRTUP
                            Dim S_width As Single = .ClientRectangle.Width
                            Dim 位置割合 As Single = .SplitterDistance / S_width
                            ' The key toggles. At or left of the middle it moves to 80%, otherwise
                            ' to 20%. For example, width 1000 and distance 300 (0.3) go to 800;
                            ' the next click (0.8) goes to 200.
                            Select Case 位置割合
                                Case Is <= 0.5
                                    .SplitterDistance = S_width * 0.8
                                Case Else
                                    .SplitterDistance = S_width * 0.2
                            End Select
                        End With
                    Catch ex As Exception
                    End Try

                Case ED上下等しい
                    Try
                        With mSPRT
                            ' 40% of the height is the "equal" position for the outer splitter,
                            ' the same target used by the enable check.
                            .SplitterDistance = .ClientRectangle.Height * 0.4
                        End With
                    Catch ex As Exception
                    End Try

                Case ED上下ズーム
                    Try
                        With mSPRT
                            Dim S_height As Single = .ClientRectangle.Height
                            Dim 位置割合 As Single = .SplitterDistance / S_height
                            ' At or above 40% it moves down to 55%, otherwise up to 20%. For
                            ' example, height 500 and distance 200 (0.4) go to 275; the next click
                            ' (0.55) goes to 100.
                            Select Case 位置割合
                                Case Is <= 0.4
                                    .SplitterDistance = S_height * 0.55
                                Case Else
                                    .SplitterDistance = S_height * 0.2
                            End Select
                        End With
                    Catch ex As Exception
                    End Try

                Case Else
                    ' Any other caption is typed as-is, except 半角 and 全角, which type a half-width
                    ' or full-width space.
                    Dim xx As String = BtnText
                    If xx = "半角" Then xx = " "
                    If xx = "全角" Then xx = "　"
                    mTBOX.SelectedText = xx
            End Select
            ' Raised after every handled key; an exception inside the Select is swallowed and
            ' skips it.
            RaiseEvent BtnEditClick(BtnText)
        Catch ex As Exception
        End Try
    End Sub
#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " K辞書 K漢字 Mouse "
    '------------------------------------------------------------------------------------------------------------

    Private Sub zzK辞書_K漢字_mJiKeyLbl_ColorCgange_ListBoxs_ColorSet()
        ' The lists and the key label take the up colours of the groups that feed them, so each
        ' mode's keys and list match.
        Dim 辞書BK As System.Drawing.Color = K辞書.BackColorUP
        Dim 辞書FR As System.Drawing.Color = K辞書.ForeColorUP

        mJiLISTBOX.BackColor = 辞書BK
        mJiLISTBOX.ForeColor = 辞書FR
        mJiKeyLbl.BackColor = 辞書BK
        mJiKeyLbl.ForeColor = 辞書FR
        mJiHisList.BackColor = 辞書BK
        mJiHisList.ForeColor = 辞書FR

        mKanLISTBOX.BackColor = K漢字.BackColorUP
        mKanLISTBOX.ForeColor = K漢字.ForeColorUP
    End Sub

    Private Sub K辞書漢字CHG_BtnStaticClick(ByVal Index As Integer, ByVal BtnText As String) Handles K辞書漢字CHG.BtnStaticClick
        ' Any press on the switch re-applies the mode.
        K辞書漢字_ChangeSet()
    End Sub
    Friend Sub btnJiKanListChg_Click()

        Dim JiKanIndex As Integer = K辞書漢字CHG.BtnIsStatic_OneSelect_CurIndex()
        ' Flips between 1 and 2; any other current value goes to 1.
        JiKanIndex = IIf(JiKanIndex = 1, 2, 1)
        K辞書漢字CHG.ButtonPushUpDown(JiKanIndex) = True
        K辞書漢字_ChangeSet()
    End Sub

    Private Sub K辞書漢字_ChangeSet()

        Dim JiKanIndex As Integer = K辞書漢字CHG.BtnIsStatic_OneSelect_CurIndex()
        ' True means 辞 (cell 1) is selected.
        Dim ftB As Boolean = (JiKanIndex = 1)

        K辞書.Visible = ftB
        K辞書.DrawEnable = True

        K漢字.Visible = Not ftB
        K漢字.DrawEnable = True

        mJiKeyLblClear.Visible = ftB
        mJiKeyLblEdit.Visible = ftB
        mJiKeyLbl.Visible = ftB

        ' The hidden group is drawn first, so the visible one is drawn last and stays on top of
        ' the shared area.
        If ftB Then
            K漢字.Draw(0)
            K辞書.Draw(0)
        Else
            K辞書.Draw(0)
            K漢字.Draw(0)
        End If

        mJiLISTBOX.Visible = ftB
        mKanLISTBOX.Visible = Not ftB

        ' The history button follows the key label, so it shows only in 辞 mode.
        mJiHisBtn.Visible = mJiKeyLbl.Visible

        ' This can hide the history list but never shows it; only JiHisBtn_Click shows it.
        mJiHisList.Visible = mJiHisList.Visible And ftB

        mPCTBOX.Refresh()

    End Sub

    Private Sub K辞書_BtnClick(ByVal Index As Integer, ByVal BtnText As String) Handles K辞書.BtnClick

        ' Each kana appends to the key, which JiKeyLbl_TextChanged then looks up.
        mJiKeyLbl.Text = mJiKeyLbl.Text & BtnText

    End Sub

    Private Sub K漢字_BtnClick(ByVal Index As Integer, ByVal BtnText As String) Handles K漢字.BtnClick
        Dim stxt As String = Trim(BtnText)
        If stxt = "" Then Exit Sub

        Dim ccc As Integer
        ' The key is looked up linearly in m漢字団, whose slot 0 is skipped.
        For cc As Integer = 1 To UBound(m漢字団)
            With m漢字団(cc)
                If .key = stxt Then
                    With mKanLISTBOX
                        .Items.Clear()
                        ' The column width is three times the font size, enough for one kanji plus
                        ' spacing.
                        .ColumnWidth = .Font.Size * 3
                        ccc = Len(m漢字団(cc).漢字列)
                        For cc2 As Integer = 1 To ccc
                            .Items.Add(Mid(m漢字団(cc).漢字列, cc2, 1))
                            ' An empty item follows each kanji as a spacer; clicking it yields "",
                            ' which KanLISTBOX_MouseClick ignores.
                            .Items.Add("")

                        Next
                    End With

                    Exit Sub

                End If
            End With
        Next

    End Sub
#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " mJiLISTBOX  LISTBOXs Mouse "
    '------------------------------------------------------------------------------------------------------------
    Friend Sub JiLISTBOX_MouseClick(lst As ListBox, e As MouseEventArgs)
        Dim s As String
        ' A click on empty space returns "" and changes nothing.
        s = aaggリストボックス_マウスクリックアイテム_文字列(lst, e)
        If s <> "" Then
            mTBOX.SelectedText = s
            ' The key that produced the used word moves to the top of the history.
            JiHisListAddItem(mJiKeyLbl.Text)
        End If

    End Sub

    Friend Sub JiLISTBOX_MouseDown(sender As Object, e As MouseEventArgs)
        If mTBOX Is Nothing Then Exit Sub

        ' The right press is paired with JiLISTBOX_MouseUp to insert a line break.
        mJiLISTBOX_MouseRightDown = (e.Button = System.Windows.Forms.MouseButtons.Right)
    End Sub

    Friend Sub JiLISTBOX_MouseUp(sender As Object, e As MouseEventArgs)
        If mTBOX Is Nothing Then Exit Sub

        ' Only a right press followed by a right release inserts the line break; the flag resets
        ' either way.
        If mJiLISTBOX_MouseRightDown And e.Button = System.Windows.Forms.MouseButtons.Right Then
            mTBOX.SelectedText = vbCrLf
        End If
        mJiLISTBOX_MouseRightDown = False
    End Sub

    Friend Sub KanLISTBOX_MouseClick(lst As ListBox, e As MouseEventArgs)
        Dim s As String
        s = aaggリストボックス_マウスクリックアイテム_文字列(lst, e)
        If s <> "" Then
            mTBOX.SelectedText = s
        End If
    End Sub
    Friend Sub KanLISTBOX_MouseDown(sender As Object, e As MouseEventArgs)
        If mTBOX Is Nothing Then Exit Sub
        mKanLISTBOX_MouseRightDown = (e.Button = System.Windows.Forms.MouseButtons.Right)
    End Sub
    Friend Sub KanLISTBOX_MouseUp(sender As Object, e As MouseEventArgs)
        If mTBOX Is Nothing Then Exit Sub
        If mKanLISTBOX_MouseRightDown And e.Button = System.Windows.Forms.MouseButtons.Right Then
            mTBOX.SelectedText = vbCrLf
        End If
        mKanLISTBOX_MouseRightDown = False
    End Sub
#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " TBOX "
    '------------------------------------------------------------------------------------------------------------
    Friend Sub TBOX_DragOver(sender As Object, e As DragEventArgs)
        ' Op 2 asks the helper to set the drag effect for text over the TextBox.
        gggbol = HandleDragDropText(2, mTBOX, e, "", 0, 0)
    End Sub

    Friend Sub TBOX_DragDrop(sender As Object, e As DragEventArgs)
        Dim s As String = ""
        Dim c As Integer
        Dim d As Integer
        ' Op 3 hands back the dropped text, at most 1000 characters of which are inserted at the
        ' caret.
        If HandleDragDropText(3, mTBOX, e, s, c, d) Then
            mTBOX.SelectedText = LeftString(s, 1000)
        End If
    End Sub

    Friend Sub TBOX_TextChanged(sender As Object, e As EventArgs)
        ' The editing keys are enabled from the caret and text state. For example, with "abc" and
        ' the caret at 3, BS and ← are on, → is off, and DEL is on only with a selection.
        Dim hasText As Boolean = (mTBOX.Text <> "")
        Dim selStart As Integer = mTBOX.SelectionStart
        Dim txtLen As Integer = mTBOX.TextLength
        With K編集
            ' A missing caption gives index 0, which the group receives unchanged.
            .CellEnabledByIndex(.CellIndex_By_CellText(EDBS)) = (selStart > 0)
            .CellEnabledByIndex(.CellIndex_By_CellText(EDDEL)) = (mTBOX.SelectionLength > 0)
            .CellEnabledByIndex(.CellIndex_By_CellText(EDコピー)) = hasText
            .CellEnabledByIndex(.CellIndex_By_CellText(EDクリア)) = hasText
            .CellEnabledByIndex(.CellIndex_By_CellText(EDBack)) = (selStart > 0)
            .CellEnabledByIndex(.CellIndex_By_CellText(EDNext)) = (selStart < txtLen)
        End With

        K編集.Draw(0)
        mPCTBOX.Refresh()
    End Sub

    Friend Sub TBOX_ImeModeChanged()
        TextBoxImeModeChanged(mTBOX)
    End Sub

    Private Sub TextBoxImeModeChanged(ByRef wTextBox As TextBox)
        Dim bk As Color
        Dim fr As Color
        ' Off or Alpha uses the standard colour pair; every other IME mode uses the IME pair.
        If wTextBox.ImeMode = ImeMode.Off Or mTBOX.ImeMode = ImeMode.Alpha Then
            bk = ColorFromInt(mTBOXSTDc背)
            fr = ColorFromInt(mTBOXSTDc字)
        Else
            bk = ColorFromInt(mTBOXIMEc背)
            fr = ColorFromInt(mTBOXIMEc字)
        End If
        wTextBox.BackColor = bk
        wTextBox.ForeColor = fr
    End Sub

    Private Sub TextBoxImeModeColorGetSet(ByVal Get_0_Set_1 As Integer,
                                          ByRef rwBackColorUP As Integer,
                                          ByRef rwForeColorUP As Integer,
                                          ByRef rwBackColorDN As Integer,
                                          ByRef rwForeColorDN As Integer)
        ' 0 reads the four stored colours. Any other value stores them after aagg色値の検査修正値 corrects
        ' each one.
        If Get_0_Set_1 = 0 Then
            rwBackColorUP = mTBOXSTDc背
            rwForeColorUP = mTBOXSTDc字
            rwBackColorDN = mTBOXIMEc背
            rwForeColorDN = mTBOXIMEc字
        Else
            mTBOXSTDc背 = aagg色値の検査修正値(rwBackColorUP)
            mTBOXSTDc字 = aagg色値の検査修正値(rwForeColorUP)
            mTBOXIMEc背 = aagg色値の検査修正値(rwBackColorDN)
            mTBOXIMEc字 = aagg色値の検査修正値(rwForeColorDN)
        End If
    End Sub
#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " JiKeyLbl / JiHisList "
    '------------------------------------------------------------------------------------------------------------
    Friend Sub JiKeyLbl_MouseDoubleClick()
        ' A double click on the key label clears it, like the Clear button.
        JiKeyLblClear_Click()
    End Sub

    Friend Sub JiKeyLbl_MouseDown(sender As Object, e As MouseEventArgs)
        ' A right press on the key label also clears it.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            JiKeyLblClear_Click()
        End If
    End Sub

    Friend Sub JiKeyLbl_TextChanged()
        If mJiKeyLbl Is Nothing Or mJiLISTBOX Is Nothing Then Exit Sub

        ' JISHO fills the list for the key and returns the longest word length. The column width
        ' is the width of min(10, length + 1) full-width Ｗ characters; for example, length 4
        ' measures "ＷＷＷＷＷ".
        Dim maxLen As Integer = JISHO.JiKeyLbl_TextChanged(mJiKeyLbl, mJiLISTBOX)
        Dim wstr As String = New String("Ｗ"c, Math.Min(10, maxLen + 1))
        mJiLISTBOX.ColumnWidth = MeasureTextWidth(mJiLISTBOX, wstr)

        Dim keyTxt As String = Trim(mJiKeyLbl.Text)
        mJiKeyLblEdit.Enabled = (keyTxt <> "")
        mJiKeyLblClear.Enabled = mJiKeyLblEdit.Enabled
        If keyTxt = "" Then
            mJiHisList.SelectedIndex = -1
        End If

        ' The echo label is at least one column wide and one item high, at the list's origin.
        With mJiKeyLblinListBox
            .Text = mJiKeyLbl.Text
            Dim wstr2 As String = New String("Ｗ"c, Math.Min(10, 1 + Len(.Text)))
            Dim w As Integer = Math.Max(MeasureTextWidth(mJiLISTBOX, wstr2), mJiLISTBOX.ColumnWidth)
            .SetBounds(0, 0, w, mJiLISTBOX.ItemHeight, BoundsSpecified.All)
        End With
    End Sub

    Friend Sub JiKeyLblClear_Click()
        If mJiKeyLbl Is Nothing Then Exit Sub
        Try
            ' Clearing the label also empties the word list directly.
            mJiKeyLbl.Text = ""
            mJiLISTBOX.Items.Clear()
            mJiKeyLbl.Refresh()
        Catch ex As Exception
            MsgBox("ERROR in JiKeyLblClear_Click()" & vbCrLf & ex.ToString)
        End Try
    End Sub

    Friend Sub JiKeyLblinListBox_DoubleClick()
        JiKeyLblEdit_Click()
    End Sub

    Friend Sub JiKeyLblEdit_Click()
        ' A blank key opens nothing.
        Dim keystr As String = Trim(mJiKeyLbl.Text)
        If keystr = "" Then Exit Sub

        Dim words() As String = {""}
        Dim wordCount As Integer
        ' The dictionary's current words for the key seed the edit dialog.
        gggbol = JISHO.JishoWordAryGetOnEditMode(keystr, words, wordCount)

        Dim newList As New ListBox()
        Dim dlg As New frmDlgJishoEdit()
        ' The dialog runs to completion here and is disposed right after. Its result alone decides
        ' whether the edited list in newList is applied.
        Dim ok As Boolean = dlg.frmDlgJishoEdit_LoadShow1(gggAppMainForm, words, mJiLISTBOX, mJiKeyLbl, newList)
        dlg.Dispose()
        If ok Then
            gggbol = JISHO.aaJishoChange(mJiKeyLbl.Text, newList)
        End If
        newList.Dispose()
        ' The list and widths are refreshed whether or not anything changed.
        JiKeyLbl_TextChanged()
    End Sub

    Friend Sub JiHisBtn_Click()
        mJiHisList.Visible = Not mJiHisList.Visible
    End Sub

    Private Sub JiHisListAddItem(ByVal keystr As String)
        ' A key that is just a line break is not recorded.
        If keystr = vbCrLf Then Exit Sub

        Dim changed As Boolean = False
        ' A negative index means the key is absent. 0 means it is already newest, so nothing
        ' changes.
        Dim idx As Integer = FindListBoxItemIndex(mJiHisList, keystr, False, 0)
        With mJiHisList.Items
            If idx = 0 Then Exit Sub
            ' An existing key moves to the top. For example, [か, さ, た] plus た gives [た, か, さ].
            If idx > 0 Then
                .RemoveAt(idx)
                idx = -1
            End If
            If idx < 0 Then
                .Insert(0, keystr)
            End If
            ' At most 200 keys are kept; the oldest drop off the end.
            Do While .Count > 200
                .RemoveAt(.Count - 1)
            Loop
            changed = True
            mJiHisList.SelectedIndex = 0
        End With
        If changed Then
            zzmJiHisList_ColumnWidth_Set()
        End If
    End Sub

    Friend Sub JiHisList_SelectedIndexChanged(lst As ListBox)
        ' Picking a history item loads it as the key only in 辞 mode; empty items are ignored.
        If Not mJiKeyLbl.Visible Then Exit Sub
        Dim s As String = CStr(lst.SelectedItem)
        If s <> "" Then
            mJiKeyLbl.Text = s
        End If
    End Sub

    Friend Sub JiHisList_DelMenuOP(ByVal op_Opening0_リスト削除_Click1 As Integer, ByVal mnu As ToolStripMenuItem, ByVal lst As ListBox)
        Dim idx As Integer
        ' Op 0 runs while the menu opens and enables delete only when the pointer is over the
        ' selected item. Op 1 deletes that item.
        If op_Opening0_リスト削除_Click1 = 0 Then
            idx = aaggリストボックス選択アイテム位置内にマウスがある(lst)
            mnu.Enabled = (idx >= 0)
            Exit Sub
        End If

        idx = lst.SelectedIndex
        If idx < 0 Then Exit Sub
        lst.Items.RemoveAt(idx)
        ' Deleting also clears the current key and its word list.
        JiKeyLblClear_Click()
        zzmJiHisList_ColumnWidth_Set()
    End Sub

    Private Sub zzmJiHisList_ColumnWidth_Set()
        Try
            ' History uses the dictionary list's font, so its width is measured in the same Ｗ
            ' units.
            mJiHisList.Font = mJiLISTBOX.Font
            Dim maxLen As Integer = 1
            Dim wstr As String
            With mJiHisList
                Dim itemLen As Integer = 1
                For i As Integer = 0 To .Items.Count - 1
                    itemLen = Len(.Items(i))
                    If maxLen < itemLen Then
                        maxLen = itemLen
                    End If
                Next
            End With
            ' The width is the longest item plus one, capped at 10 full-width Ｗ characters.
            wstr = New String("Ｗ"c, Math.Min(10, 1 + maxLen))
            mJiHisList.ColumnWidth = MeasureTextWidth(mJiHisList, wstr)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub zzColorSet_mUserBoxTxt(ByVal BK As Color, ByVal FR As Color)
        ' The preview TextBox and all neighbour labels share one colour pair.
        mUserBoxTxt.BackColor = BK
        mUserBoxTxt.ForeColor = FR
        For index As Integer = 1 To UBound(mUserBoxLbl)
            If mUserBoxLbl(index) IsNot Nothing Then
                mUserBoxLbl(index).BackColor = BK
                mUserBoxLbl(index).ForeColor = FR
            End If
        Next
    End Sub
#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " msMenu / mM-/ mV- / mnuHell-/ mnu色の設定-/ mnuフォントの設定- "
    '------------------------------------------------------------------------------------------------------------
    Public Sub New()
        ' The menu is built once. The size items and the dialog items are kept in fields so
        ' mMenu_Opening can enable them.
        mMenu = New ContextMenuStrip()
        mnuフォームサイズ最大化 = DirectCast(mMenu.Items.Add("■　最大化 (&3)", Nothing, AddressOf 最大化_Click), ToolStripMenuItem)
        mnuフォームサイズ標準化 = DirectCast(mMenu.Items.Add("●　標準化 (&2)", Nothing, AddressOf 標準化_Click), ToolStripMenuItem)
        mnuフォームサイズ最小化 = DirectCast(mMenu.Items.Add("▼　最小化 (&1)", Nothing, AddressOf 最小化_Click), ToolStripMenuItem)
        mMenu.Items.Add(New ToolStripSeparator())
        mnuユーザーボタン文字の設定 = mMenu.Items.Add("ユーザーボタン文字の設定 (&U) ...", Nothing, AddressOf ユーザーボタン文字の設定_Click)
        mnuユーザーボタン文字をまとめて設定 = DirectCast(mMenu.Items.Add("ユーザーボタン文字をまとめて設定 (&W) ...", Nothing, AddressOf ユーザーボタン文字をまとめて設定_Click), ToolStripMenuItem)
        mMenu.Items.Add(New ToolStripSeparator())
        mnu基本ボタン群の再設定 = mMenu.Items.Add("基本ボタン群の再設定 (&R) ...", Nothing, AddressOf 基本ボタン群の再設定_Click)
        mnuボタンの位置を変更 = mMenu.Items.Add("ボタンの位置を変更 (&S) ...", Nothing, AddressOf ボタンの位置を変更_Click)
        mMenu.Items.Add(New ToolStripSeparator())
        mnu色の設定 = DirectCast(mMenu.Items.Add("色の設定 (&C) ...", Nothing, AddressOf 色の設定_Click), ToolStripMenuItem)
        mnuフォントの設定 = DirectCast(mMenu.Items.Add("フォントの設定 (&F) ...", Nothing, AddressOf フォントの設定_Click), ToolStripMenuItem)
        mMenu.Items.Add(New ToolStripSeparator())
        mMenu.Items.Add("辞書フォルダーを表示 (&D)", Nothing, AddressOf 辞書フォルダーを表示_Click)
        mMenu.Items.Add(New ToolStripSeparator())
        mMenu.Items.Add("ヘルプ (&H) ...", Nothing, AddressOf ヘルプ_Click)
        mMenu.Items.Add("バージョン情報 (&A) ...", Nothing, AddressOf バージョン情報_DlgShow_Click)
        mMenu.Items.Add(New ToolStripSeparator())
        mMenu.Items.Add("終了 (&X)", Nothing, AddressOf 終了_Click)
        ' JISHO exists from construction, but Make must call its Make before use.
        JISHO = New clsJisho()
    End Sub

    Friend Sub btnMENU_Click()
        If mPCTBOX Is Nothing Then Exit Sub

        ' IME is turned off so menu accelerator keys reach the menu.
        mTBOX.ImeMode = ImeMode.Off
        mbtnMENU.ContextMenuStrip = mMenu

        Dim p As Point
        p.X = mPCTBOX.Left
        p.Y = mPCTBOX.Top
        ' The menu opens at the PictureBox's top-left, in its parent's coordinates.
        mMenu.Show(mPCTBOX.Parent, p)

        mPCTBOX.ContextMenuStrip = Nothing

    End Sub

    Private Sub mMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mMenu.Opening
        ' The marker stays hidden unless one of the three cell-editing dialogs is open.
        If DlgUserBtnTextSet Is Nothing And DlgUserBtnTextAllSet Is Nothing And DlgStdBtnAllSet Is Nothing Then
            aap選択枠Show = False
        End If

        ' Each menu item is disabled while its dialog is open, because each dialog field holds
        ' only one instance.
        mnu色の設定.Enabled = (DlgColorSet Is Nothing)
        mnuフォントの設定.Enabled = (DlgListFont Is Nothing)
        mnuユーザーボタン文字の設定.Enabled = (DlgUserBtnTextSet Is Nothing)
        mnuユーザーボタン文字をまとめて設定.Enabled = (DlgUserBtnTextAllSet Is Nothing)
        mnu基本ボタン群の再設定.Enabled = (DlgStdBtnAllSet Is Nothing)
        ' Moving buttons also needs a PictureBox of at least 1000×440.
        mnuボタンの位置を変更.Enabled = (DlgBtnsPosSet Is Nothing) And (mPCTBOX.Width >= 1000) And (mPCTBOX.Height >= 440)

        ' Lets the caller enable the size items for the current window state.
        RaiseEvent イベント_メインフォームのサイズメニュー_Op(0, System.Windows.Forms.FormWindowState.Normal,
                                                    mnuフォームサイズ最大化, mnuフォームサイズ標準化, mnuフォームサイズ最小化)

    End Sub
    ''' <summary>
    ''' Set in New and passed ByRef to the caller through the size event.
    ''' </summary>
    Private mnuフォームサイズ最大化 As ToolStripMenuItem
    Private mnuフォームサイズ標準化 As ToolStripMenuItem
    Private mnuフォームサイズ最小化 As ToolStripMenuItem

    Private Sub 最大化_Click(sender As System.Object, e As System.EventArgs)
        ' The caller applies the requested window state.
        RaiseEvent イベント_メインフォームのサイズメニュー_Op(1, System.Windows.Forms.FormWindowState.Maximized, Nothing, Nothing, Nothing)
    End Sub
    Private Sub 標準化_Click(sender As System.Object, e As System.EventArgs)
        RaiseEvent イベント_メインフォームのサイズメニュー_Op(1, System.Windows.Forms.FormWindowState.Normal, Nothing, Nothing, Nothing)
    End Sub
    Private Sub 最小化_Click(sender As System.Object, e As System.EventArgs)
        RaiseEvent イベント_メインフォームのサイズメニュー_Op(1, System.Windows.Forms.FormWindowState.Minimized, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Kept so mMenu_Opening can disable each item while its dialog is open.
    ''' </summary>
    Private mnuユーザーボタン文字の設定 As ToolStripItem
    Private mnuユーザーボタン文字をまとめて設定 As ToolStripMenuItem
    Private mnu基本ボタン群の再設定 As ToolStripItem
    Private mnuボタンの位置を変更 As ToolStripItem

    Private mnu色の設定 As ToolStripMenuItem
    Private mnuフォントの設定 As ToolStripMenuItem

    Private Sub DlgCloseIF(ByVal Dlg除外 As Form)
        ' Closes every open dialog except the one being opened, so at most one is open at a time;
        ' their FormClosed-time handlers reset the fields.
        DlgCloseIF_SUB(Dlg除外, DlgColorSet)
        DlgCloseIF_SUB(Dlg除外, DlgListFont)
        DlgCloseIF_SUB(Dlg除外, DlgUserBtnTextSet)
        DlgCloseIF_SUB(Dlg除外, DlgUserBtnTextAllSet)
        DlgCloseIF_SUB(Dlg除外, DlgStdBtnAllSet)
        DlgCloseIF_SUB(Dlg除外, DlgBtnsPosSet)
        ' The history list also hides, since dialogs can use the area it covers.
        mJiHisList.Visible = False

    End Sub
    Private Sub DlgCloseIF_SUB(ByVal Dlg除外 As Form, ByVal DlgUnLoadすべし As Form)
        ' The excluded dialog is left as it is.
        If Dlg除外 Is DlgUnLoadすべし Then Exit Sub
        If DlgUnLoadすべし IsNot Nothing Then
            DlgUnLoadすべし.Close()
        End If

    End Sub

    Private Sub ヘルプ_Click(sender As Object, e As EventArgs)
        ' The help page is taken from the ヘルプファイル subfolder beside the application.
        Dim fn As String = 絶対パス_AppPathCurSubFolder("ヘルプファイル")
        fn = fn & "\Patapataメインヘルプ.html"
        fn = GetFullFilePath(fn)
        ' A missing file reports the full path instead of failing silently.
        If FileExists(fn) Then
            Try
                gggbol = OpenFileOrFolder(CInt(mPCTBOX.TopLevelControl.Handle), 0, fn, "", "", "")
            Catch ex As Exception
            End Try
        Else
            MsgBox(fn & vbCrLf & vbCrLf & "ヘルプファイルが存在しません")
        End If
    End Sub
    Private Sub 辞書フォルダーを表示_Click(sender As Object, e As EventArgs)

        Dim pForm As System.Windows.Forms.Form = mSPRT.TopLevelControl
        If pForm Is Nothing Then
            Exit Sub
        End If
        ' Mode 4 opens JISHO's folder, with the top-level form as owner.
        gggbol = OpenFileOrFolder(pForm.Handle.ToInt32, 4, JISHO.JishoFileFolder, "", "", "")

    End Sub

    Private Sub バージョン情報_DlgShow_Click(sender As Object, e As EventArgs)
        RaiseEvent イベント_バージョン情報_DlgShow_Click()
    End Sub
    Private Sub 終了_Click(sender As Object, e As EventArgs)
        RaiseEvent イベント_終了_Click()
    End Sub

    Private Sub ボタンの位置を変更_Click(sender As Object, e As EventArgs)
        ' Other dialogs close first; the position dialog is created only if none is open.
        DlgCloseIF(DlgBtnsPosSet)
        If DlgBtnsPosSet Is Nothing Then
            ' Op 0 snapshots all six movable groups before the dialog shows them.
            gggint = aafボタンデーターの設定変更(0, 0, 0, 0, Nothing, "")

            DlgBtnsPosSet = New frmDlgBtnsPosSet()

            Dim s区切り文 As String = "|,.|"

            Dim left As Integer
            ' The dialog covers from hiragana's right edge to KUSER's left, below the edit row,
            ' down to 5 pixels under KUSER.
            left = Kひらかな.Right + 2

            Dim top As Integer
            top = K編集.Bottom + 2

            Dim Width As Integer
            Width = KUSER.Left - left - 2

            Dim Height As Integer
            Height = KUSER.Bottom + 5 - top

            DlgBtnsPosSet.Dlg_LoadShow1(gggAppMainForm, mPCTBOX, Me,
                                        BackColorMain, left, top, Width, Height)
        End If
    End Sub
    Friend Function aafボタンデーターの設定変更(
        ByVal Read0_Write1_MsDn10_MsMv11_MsUp12 As Integer,
        ByVal x As Integer,
        ByVal y As Integer,
        ByRef wBtnGrupIndex As Integer,
        ByRef wrcag As Rectangle,
        ByRef wCellText As String) As Integer

        ' A static snapshot of the six groups persists between calls: 1 K編集, 2 KABCD, 3 KABCDBIG,
        ' 4 ひらかな, 5 カタカナ, 6 KUSER. Index 0 is unused.
        Static mBtnCells(0 To 6) As BtnCellDatas

        ' This counter is reset on every call, so each op numbers the groups from 1 in the same
        ' order.
        Dim bcdary_MAX As Integer = 0
        wCellText = ""
        wrcag = Nothing
        ' 0 snapshots, 100 swaps two cells, 200 writes back, 300 writes back and redraws, and 10,
        ' 11 and 12 are mouse down, move and up. Callers must take a snapshot with 0 before any
        ' other op.
        Select Case Read0_Write1_MsDn10_MsMv11_MsUp12
            Case 0
                bcdary_MAX = bcdary_MAX + 1
                gggbol = K編集.aafボタンデーターの設定変更(0, mBtnCells(bcdary_MAX))
                ' NotChgCellIDX1 and NotChgCellIDX2 name protected cells, and 0 protects nothing,
                ' because hit indexes start at 1. Every edit key can move.
                mBtnCells(bcdary_MAX).NotChgCellIDX1 = 0
                mBtnCells(bcdary_MAX).NotChgCellIDX2 = 0

                bcdary_MAX = bcdary_MAX + 1
                gggbol = KABCD.aafボタンデーターの設定変更(0, mBtnCells(bcdary_MAX))
                mBtnCells(bcdary_MAX).NotChgCellIDX1 = 100
                mBtnCells(bcdary_MAX).NotChgCellIDX2 = 0

                bcdary_MAX = bcdary_MAX + 1
                gggbol = KABCDBIG.aafボタンデーターの設定変更(0, mBtnCells(bcdary_MAX))
                mBtnCells(bcdary_MAX).NotChgCellIDX1 = 100
                mBtnCells(bcdary_MAX).NotChgCellIDX2 = 0

                bcdary_MAX = bcdary_MAX + 1
                gggbol = Kひらかな.aafボタンデーターの設定変更(0, mBtnCells(bcdary_MAX))
                mBtnCells(bcdary_MAX).NotChgCellIDX1 = 100
                mBtnCells(bcdary_MAX).NotChgCellIDX2 = 0

                bcdary_MAX = bcdary_MAX + 1
                gggbol = Kカタカナ.aafボタンデーターの設定変更(0, mBtnCells(bcdary_MAX))
                mBtnCells(bcdary_MAX).NotChgCellIDX1 = 100
                mBtnCells(bcdary_MAX).NotChgCellIDX2 = 0

                bcdary_MAX = bcdary_MAX + 1
                gggbol = KUSER.aafボタンデーターの設定変更(0, mBtnCells(bcdary_MAX))
                mBtnCells(bcdary_MAX).NotChgCellIDX1 = 100
                ' KUSER protects cells 100 and 200; cell 1 is excluded separately in ops 10 and
                ' 12.
                mBtnCells(bcdary_MAX).NotChgCellIDX2 = 200

                Return 1

            ' Here x and y are cell indexes within group wBtnGrupIndex, not coordinates; all five
            ' cell properties trade places.
            Case 100
                '======================================= クリック入替 ｆｒｏｍ
                With mBtnCells(wBtnGrupIndex)
                    ' Marks the group as edited.
                    .mChanged = True
                    Dim ttt As String = .Cell(y).text
                    Dim Xpopup As Boolean = .Cell(y).IsUpDown
                    Dim CellColorIdx As Integer = .Cell(y).CellColorIdx
                    Dim cellvisible As Boolean = .Cell(y).CellVisible
                    Dim celenable As Boolean = .Cell(y).CellEnabled

                    .Cell(y).text = .Cell(x).text
                    .Cell(y).IsUpDown = .Cell(x).IsUpDown
                    .Cell(y).CellColorIdx = .Cell(x).CellColorIdx
                    .Cell(y).CellVisible = .Cell(x).CellVisible
                    .Cell(y).CellEnabled = .Cell(x).CellEnabled

                    .Cell(x).text = ttt
                    .Cell(x).IsUpDown = Xpopup
                    .Cell(x).CellColorIdx = CellColorIdx
                    .Cell(x).CellVisible = cellvisible
                    .Cell(x).CellEnabled = celenable
                End With
                '======================================= クリック入替 ｔｏ
                Return 1

            ' Each group takes back its snapshot; the result is 1 if any group reports a change.
            Case 200
                bcdary_MAX = bcdary_MAX + 1
                Dim WW As Boolean = K編集.aafボタンデーターの設定変更(1, mBtnCells(bcdary_MAX))
                bcdary_MAX = bcdary_MAX + 1
                Dim WW2 As Boolean = KABCD.aafボタンデーターの設定変更(1, mBtnCells(bcdary_MAX))
                bcdary_MAX = bcdary_MAX + 1
                Dim WW3 As Boolean = KABCDBIG.aafボタンデーターの設定変更(1, mBtnCells(bcdary_MAX))
                bcdary_MAX = bcdary_MAX + 1
                Dim WW4 As Boolean = Kひらかな.aafボタンデーターの設定変更(1, mBtnCells(bcdary_MAX))
                bcdary_MAX = bcdary_MAX + 1
                Dim WW5 As Boolean = Kカタカナ.aafボタンデーターの設定変更(1, mBtnCells(bcdary_MAX))
                bcdary_MAX = bcdary_MAX + 1
                Dim WW6 As Boolean = KUSER.aafボタンデーターの設定変更(1, mBtnCells(bcdary_MAX))
                Return IIf(WW Or WW2 Or WW3 Or WW4 Or WW5 Or WW6, 1, 0)

            ' Like 200, but with op 2, redrawing only the groups that report a change.
            Case 300
                bcdary_MAX = bcdary_MAX + 1
                Dim WW As Boolean = K編集.aafボタンデーターの設定変更(2, mBtnCells(bcdary_MAX))
                bcdary_MAX = bcdary_MAX + 1
                Dim WW2 As Boolean = KABCD.aafボタンデーターの設定変更(2, mBtnCells(bcdary_MAX))
                bcdary_MAX = bcdary_MAX + 1
                Dim WW3 As Boolean = KABCDBIG.aafボタンデーターの設定変更(2, mBtnCells(bcdary_MAX))
                bcdary_MAX = bcdary_MAX + 1
                Dim WW4 As Boolean = Kひらかな.aafボタンデーターの設定変更(2, mBtnCells(bcdary_MAX))
                bcdary_MAX = bcdary_MAX + 1
                Dim WW5 As Boolean = Kカタカナ.aafボタンデーターの設定変更(2, mBtnCells(bcdary_MAX))
                bcdary_MAX = bcdary_MAX + 1
                Dim WW6 As Boolean = KUSER.aafボタンデーターの設定変更(2, mBtnCells(bcdary_MAX))
                If WW Then K編集.Draw(0)
                If WW2 Then KABCD.Draw(0)
                If WW3 Then KABCDBIG.Draw(0)
                If WW4 Then Kひらかな.Draw(0)
                If WW5 Then Kカタカナ.Draw(0)
                If WW6 Then KUSER.Draw(0)

                mPCTBOX.Refresh()
                Return IIf(WW Or WW2 Or WW3 Or WW4 Or WW5 Or WW6, 1, 0)

            ' A press starts a drag only on a movable cell. It returns the cell, its rectangle and
            ' text, and sets the group.
            Case 10
                Dim 退避BtnGrupIndex As Integer = 0
                Dim idx As Integer = aafボタンデーターの設定変更_sub_GetCellIndex(mBtnCells, 6, x, y, 退避BtnGrupIndex)
                If idx > 0 Then
                    If idx <> mBtnCells(退避BtnGrupIndex).NotChgCellIDX1 And idx <> mBtnCells(退避BtnGrupIndex).NotChgCellIDX2 Then

                        ' KUSER cell 1 lies under mbtnUser and cannot be dragged.
                        If 退避BtnGrupIndex = 6 And idx = 1 Then

                        Else
                            wBtnGrupIndex = 退避BtnGrupIndex
                            wrcag = mBtnCells(退避BtnGrupIndex).Cell(idx).rcag
                            wCellText = mBtnCells(退避BtnGrupIndex).Cell(idx).text
                            Return idx

                        End If

                    End If
                End If
                ' A press on nothing movable still reports the group under the pointer, but with
                ' no cell.
                wBtnGrupIndex = 退避BtnGrupIndex
                wrcag = Nothing
                wCellText = ""
                Return 0

            ' During the move, a cell counts only in the group where the press started.
            Case 11
                Dim 退避BtnGrupIndex As Integer = 0
                Dim idx As Integer = aafボタンデーターの設定変更_sub_GetCellIndex(mBtnCells, 6, x, y, 退避BtnGrupIndex)
                If 退避BtnGrupIndex <> wBtnGrupIndex Then
                    idx = 0
                End If

                If idx > 0 Then
                    If idx <> mBtnCells(退避BtnGrupIndex).NotChgCellIDX1 And idx <> mBtnCells(退避BtnGrupIndex).NotChgCellIDX2 Then
                        wrcag = mBtnCells(退避BtnGrupIndex).Cell(idx).rcag
                        wCellText = mBtnCells(退避BtnGrupIndex).Cell(idx).text
                        Return idx
                    End If
                End If
                wrcag = Nothing
                wCellText = ""
                Return 0

            ' On release, a cell in another group, or a protected cell, clears the group index to
            ' 0.
            Case 12
                Dim 退避BtnGrupIndex As Integer = 0
                Dim idx As Integer = aafボタンデーターの設定変更_sub_GetCellIndex(mBtnCells, 6, x, y, 退避BtnGrupIndex)
                If 退避BtnGrupIndex <> wBtnGrupIndex Then
                    idx = 0
                End If

                If idx > 0 Then
                    If idx <> mBtnCells(退避BtnGrupIndex).NotChgCellIDX1 And idx <> mBtnCells(退避BtnGrupIndex).NotChgCellIDX2 Then
                        If 退避BtnGrupIndex = 6 And idx = 1 Then

                        Else
                            wrcag = mBtnCells(退避BtnGrupIndex).Cell(idx).rcag
                            wCellText = mBtnCells(退避BtnGrupIndex).Cell(idx).text
                            wBtnGrupIndex = 退避BtnGrupIndex
                            Return idx
                        End If
                    End If
                End If
                wBtnGrupIndex = 0
                wrcag = Nothing
                wCellText = ""
                Return 0

        End Select
    End Function

    Public Function aafボタンデーターの設定変更_sub_GetCellIndex(ByVal sary() As BtnCellDatas,
                                                            ByVal arymax As Integer,
                                                            ByVal x As Integer,
                                                            ByVal y As Integer,
                                                            ByRef wBtnGrupIndex As Integer) As Integer
        ' The group index stays 0 when the point is outside all groups.
        wBtnGrupIndex = 0
        For i1 As Integer = 1 To arymax
            With sary(i1)
                ' The first group whose whole rectangle holds the point is searched cell by cell.
                If .rcagAll.Contains(x, y) Then
                    wBtnGrupIndex = i1
                    For i2 As Integer = 1 To UBound(.Cell)
                        If .Cell(i2).rcag.Contains(x, y) Then
                            Return i2
                        End If
                    Next
                    ' Inside a group but on no cell, the search stops and returns 0 with the group
                    ' index set.
                    Exit For
                End If
            End With
        Next
        Return 0
    End Function
    Private Sub 色の設定_Click(sender As Object, e As EventArgs)
        ' Other dialogs close first; a new colour dialog opens only if none is open.
        DlgCloseIF(DlgColorSet)
        If DlgColorSet Is Nothing Then
            DlgColorSet = New frmDlgColorSet
            ' If the dialog does not show, it is disposed and the field cleared so the menu item
            ' is enabled again.
            If Not DlgColorSet.aaダイアログ_色設定_Show0(gggAppMainForm, "", 0, 0) Then
                If DlgColorSet IsNot Nothing Then DlgColorSet.Dispose()
                DlgColorSet = Nothing
            End If

        End If
    End Sub

    Private Sub フォントの設定_Click(sender As Object, e As EventArgs)
        DlgCloseIF(DlgListFont)
        If DlgListFont Is Nothing Then
            DlgListFont = New frmDlgListFont
            DlgListFont.aaダイアログ_フォント設定_Show0(gggAppMainForm, "フォントの設定", -1, -1)
        End If
    End Sub
    Private Sub ユーザーボタン文字の設定_Click(sender As Object, e As EventArgs)
        DlgCloseIF(DlgUserBtnTextSet)
        Dim BColor As Color
        Dim FColor As Color
        If DlgUserBtnTextSet Is Nothing Then
            DlgUserBtnTextSet = New frmDlgUserBtnOneSet
            ' The dialog opens in KUSER's colours with the texts' maximum length.
            gggbol = aaUserKeyCurColorGET(BColor, FColor)
            DlgUserBtnTextSet.aaユーザーテキストを設定_Show0(gggAppMainForm, clsButtons.cボタンテキストMax, BColor, FColor)
        End If
    End Sub
    Private Sub ユーザーボタン文字をまとめて設定_Click(sender As Object, e As EventArgs)
        DlgCloseIF(DlgUserBtnTextAllSet)
        If DlgUserBtnTextAllSet Is Nothing Then
            DlgUserBtnTextAllSet = New frmDlgUserBtnAllSet

            Dim DefBtnMsg改行あり As String = "|,.|"
            ' The all-cells dialog gets every user text at once.
            DlgUserBtnTextAllSet.Dlg_LoadShow0(gggAppMainForm, clsButtons.cボタンテキストMax, KUSER.AllButtonText, DefBtnMsg改行あり)
        End If
    End Sub

    Private Sub 基本ボタン群の再設定_Click(sender As Object, e As EventArgs)
        DlgCloseIF(DlgStdBtnAllSet)
        If DlgStdBtnAllSet Is Nothing Then
            DlgStdBtnAllSet = New frmDlgStdBtnAllSet

            Dim DefBtnMsg改行あり As String = "|,.|"
            ' Passes the four grid keys and their Make defaults, so the dialog can restore them.
            DlgStdBtnAllSet.Dlg_LoadShow0(gggAppMainForm, _
                                           cABCD半角, _
                                           cABCD全角, _
                                           cひらかな, _
                                           cカタカナ, _
                                           mABCD半角TextsDEF, _
                                           mABCD全角TextsDEF, _
                                           mひらかなTextsDEF, _
                                           mカタカナTextsDEF)
        End If
    End Sub
#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " Dialog Events "
    '------------------------------------------------------------------------------------------------------------
    Private Sub DlgColorSet_aaeイベント_FormClosed_の最後に呼び出しています() Handles DlgColorSet.aaeイベント_FormClosed_の最後に呼び出しています
        ' Clearing the field re-enables its menu item and ends colour mode in the mouse handlers.
        DlgColorSet = Nothing
    End Sub

    Private Sub DlgColorSet_設定メニューのテキストをください(ByRef wmnu00 As String,
                                                  ByRef wmnu01 As String,
                                                  ByRef wmnu02 As String,
                                                  ByRef wmnu03 As String,
                                                  ByRef wmnu04 As String,
                                                  ByRef wmnu05 As String,
                                                  ByRef wmnu06 As String,
                                                  ByRef wmnu07 As String,
                                                  ByRef wmnu08 As String,
                                                  ByRef wmnu09 As String,
                                                  ByRef wmnu10 As String) Handles DlgColorSet.設定メニューのテキストをください
        ' The eleven section names in dialog order; names 02–10 also select groups in
        ' zzBtnsCurrent.
        wmnu00 = メインウインドウstr
        wmnu01 = メインテキストstr
        wmnu02 = K編集str
        wmnu03 = KABCDstr
        wmnu04 = KABCDBIGstr
        wmnu05 = Kひらかなstr
        wmnu06 = Kカタカナstr
        wmnu07 = K辞書漢字CHGstr
        wmnu08 = K辞書str
        wmnu09 = K漢字str
        wmnu10 = KUSERstr
    End Sub

    Private Sub DlgColorSet_色のデーターをください(ByRef wmnu00_10 As String,
                                           ByRef wBackColorUP As Integer,
                                           ByRef wForeColorUP As Integer,
                                           ByRef wBackColorDN As Integer,
                                           ByRef wForeColorDN As Integer) Handles DlgColorSet.色のデーターをください
        ' Dispatches on the section name; unknown names leave the ByRef values untouched.
        Select Case wmnu00_10
            Case メインウインドウstr
                wBackColorUP = ColorToInt(mPCTBOX.TopLevelControl.BackColor)
                ' The window has a single colour pair, so its down colours repeat the up ones.
                wBackColorDN = wBackColorUP
                wForeColorUP = ColorToInt(mPCTBOX.TopLevelControl.ForeColor)
                wForeColorDN = wForeColorUP

            Case メインテキストstr
                ' The main text reports its standard pair as up and its IME pair as down.
                TextBoxImeModeColorGetSet(0, wBackColorUP, wForeColorUP, wBackColorDN, wForeColorDN)

            Case Else
                ' Group sections are answered by the group itself.
                Dim btns As clsButtons = zzBtnsCurrent(wmnu00_10)
                If btns IsNot Nothing Then
                    btns.DlgColorSet_色のデーターをください(wmnu00_10, wBackColorUP, wForeColorUP, wBackColorDN, wForeColorDN)
                End If
        End Select
    End Sub

    Private Sub DlgColorSet_色を設定してください(ByRef wmnu00_10 As String,
                                          ByVal rBackColorUP As Integer,
                                          ByVal rForeColorUP As Integer,
                                          ByVal rBackColorDN As Integer,
                                          ByVal rForeColorDN As Integer) Handles DlgColorSet.色を設定してください
        Dim bk As Color = ColorFromInt(rBackColorUP)
        Dim fr As Color = ColorFromInt(rForeColorUP)
        ' The window's colour also drives a full re-layout with DoDraw, so the PictureBox image is
        ' refilled.
        Select Case wmnu00_10
            Case メインウインドウstr
                mPCTBOX.TopLevelControl.BackColor = bk
                mPCTBOX.TopLevelControl.ForeColor = fr
                mUserBoxPnl.BackColor = bk
                ' DoDraw forces the refill even at an unchanged size.
                PCTBOX_Resize(mPCTBOX, bk, True)

            Case メインテキストstr
                ' The colours are stored, then the TextBox is repainted for its current IME mode.
                TextBoxImeModeColorGetSet(1, rBackColorUP, rForeColorUP, rBackColorDN, rForeColorDN)
                TextBoxImeModeChanged(mTBOX)

            Case Else
                Dim btns As clsButtons = zzBtnsCurrent(wmnu00_10)
                If btns IsNot Nothing Then
                    btns.DlgColorSet_色を設定してください(wmnu00_10, rBackColorUP, rForeColorUP, rBackColorDN, rForeColorDN)
                    mPCTBOX.Refresh()
                    ' Dictionary or kanji key colours also recolour their lists and key label;
                    ' only the list currently visible is refreshed.
                    If wmnu00_10 = K漢字str Or wmnu00_10 = K辞書str Then
                        Dim JiKanIndex As Integer = K辞書漢字CHG.BtnIsStatic_OneSelect_CurIndex()
                        zzK辞書_K漢字_mJiKeyLbl_ColorCgange_ListBoxs_ColorSet()
                        If JiKanIndex = 1 And wmnu00_10 = K辞書str Then
                            mJiLISTBOX.Refresh()
                        ElseIf JiKanIndex = 2 And wmnu00_10 = K漢字str Then
                            mKanLISTBOX.Refresh()
                        End If
                    ElseIf wmnu00_10 = KUSERstr Then
                        ' User key colours pass on to the preview panel.
                        zzColorSet_mUserBoxTxt(bk, fr)
                    End If
                End If
        End Select
    End Sub

    Private Function zzGetCont(ByVal Opcode As Integer) As Control
        Dim cont As Control = Nothing
        ' Opcodes 1–5 are the controls whose fonts the font dialog edits and that PropertysRW
        ' saves as slots 22–26; other codes give Nothing.
        Select Case Opcode
            Case 1
                cont = mTBOX
            Case 2
                cont = mJiLISTBOX
            Case 3
                cont = mKanLISTBOX
            Case 4
                cont = mUserBoxTxt
            Case 5
                cont = mPCTBOX
        End Select
        Return cont
    End Function

    Private Sub DlgListFont_フォントデーターをください(ByVal Opcode As Integer,
                                               ByRef wFontName As String,
                                               ByRef wFontSize As Integer,
                                               ByRef wFontBold As Boolean) Handles DlgListFont.フォントデーターをください
        Dim cont As Control = zzGetCont(Opcode)
        If cont Is Nothing Then Exit Sub
        Try
            With cont.Font
                wFontName = .Name
                ' Sizes are rounded to whole points.
                wFontSize = CInt(.Size)
                wFontBold = .Bold
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DlgListFont_フォントを設定してください(ByVal Opcode As Integer,
                                               ByVal rFontName As String,
                                               ByVal rFontSize As Integer,
                                               ByVal rFontBold As Boolean) Handles DlgListFont.フォントを設定してください
        Try
            Dim cont As Control = zzGetCont(Opcode)
            If cont Is Nothing Then Exit Sub
            ' The PictureBox keeps its current size, so only name and bold change for the key
            ' area. The re-layout below then rescales the keys.
            If cont Is mPCTBOX Then
                rFontSize = CInt(mPCTBOX.Font.Size)
            End If
            Dim ftStyle As FontStyle = CType(IIf(rFontBold, FontStyle.Bold, FontStyle.Regular), FontStyle)
            ' Italic and underline are dropped, since only bold is passed.
            cont.Font = New Font(rFontName, rFontSize, ftStyle)
            If cont Is mPCTBOX Then
                ' The key label shares the PictureBox font.
                mJiKeyLbl.Font = cont.Font
                gggbol = PCTBOX_Resize(mPCTBOX, mPCTBOX.TopLevelControl.BackColor, True)
            End If
            ' A new dictionary font needs new column widths for both the word list and the history
            ' list.
            If cont Is mJiLISTBOX Then
                JiKeyLbl_TextChanged()
                zzmJiHisList_ColumnWidth_Set()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DlgListFont_aaeイベント_FormClosed_の最後に呼び出しています() Handles DlgListFont.aaeイベント_FormClosed_の最後に呼び出しています
        DlgListFont = Nothing
    End Sub

    Private Sub DlgUserBtnTextSet_aaeDlgWnd_ShowTrue_HideFalse(ByRef ShowTrue_HideFalse As Boolean) Handles DlgUserBtnTextSet.aaeDlgWnd_ShowTrue_HideFalse
        ' The single-cell dialog shows or hides the marker, and on show places it on its current
        ' cell.
        aap選択枠Show = ShowTrue_HideFalse
        If ShowTrue_HideFalse Then
            aaf選択枠サイズセット_KUSER(0, 0, "")
        End If
    End Sub

    Private Sub DlgUserBtnTextSet_aaeイベント_FormClosed_の最後に呼び出しています() Handles DlgUserBtnTextSet.aaeイベント_FormClosed_の最後に呼び出しています
        DlgUserBtnTextSet = Nothing
    End Sub

    Private Sub DlgUserBtnTextAllSet_aaeDataGridCell_Changed(ByVal rColumnIndex_0Base As Integer,
                                                             ByVal rRowIndex_0Base As Integer,
                                                             ByVal 改行付き文 As String) Handles DlgUserBtnTextAllSet.aaeDataGridCell_Changed
        ' The grid reports 0-based positions; the marker code works with 1-based ones.
        aaf選択枠サイズセット_KUSER(rColumnIndex_0Base + 1, rRowIndex_0Base + 1, 改行付き文)
    End Sub

    Private Sub DlgUserBtnTextAllSet_aaeDlgWnd_ShowTrue_HideFalse(ByRef ShowTrue_HideFalse As Boolean) Handles DlgUserBtnTextAllSet.aaeDlgWnd_ShowTrue_HideFalse
        aap選択枠Show = ShowTrue_HideFalse
    End Sub

    Private Sub DlgUserBtnTextAllSet_aaボタンTextChanged(ByVal rColumnIndex_0Base As Integer,
                                                      ByVal rRowIndex_0Base As Integer,
                                                      ByVal rNewText As String) Handles DlgUserBtnTextAllSet.aaeボタンTextChanged
        ' Grid position to cell: row × 10 + column + 1. For example, row 2 and column 3 give cell
        ' 24.
        Dim cell As Integer = rRowIndex_0Base * 10 + rColumnIndex_0Base + 1
        KUSER.CellButtonText(cell) = rNewText
        KUSER.Draw(cell)
        mPCTBOX.Refresh()
        ' The preview TextBox shows the new text with its line breaks expanded.
        mUserBoxTxt.Text = zzStrChgToVbCrLf(rNewText, False)
    End Sub

    Private Sub DlgUserBtnTextAllSet_aaeイベント_FormClosed_の最後に呼び出しています() Handles DlgUserBtnTextAllSet.aaeイベント_FormClosed_の最後に呼び出しています
        DlgUserBtnTextAllSet = Nothing
    End Sub

    Private Function zzButtonsObj(ByVal BtnsKey As String, ByRef w文字データーすべて As String) As clsButtons
        ' Only the four 10×10 grids can be re-set; any other key returns Nothing and "".
        Select Case BtnsKey
            Case cABCD半角
                w文字データーすべて = KABCD.AllButtonText
                Return KABCD
            Case cABCD全角
                w文字データーすべて = KABCDBIG.AllButtonText
                Return KABCDBIG
            Case cひらかな
                w文字データーすべて = Kひらかな.AllButtonText
                Return Kひらかな
            Case cカタカナ
                w文字データーすべて = Kカタカナ.AllButtonText
                Return Kカタカナ
        End Select
        w文字データーすべて = ""
        Return Nothing
    End Function

    Private Sub DlgStdBtnAllSet_aaeDlgWnd_ShowTrue_HideFalse(ByRef ShowTrue_HideFalse As Boolean) Handles DlgStdBtnAllSet.aaeDlgWnd_ShowTrue_HideFalse
        ' Hides the marker whenever this dialog shows or hides.
        aap選択枠Show = False
    End Sub

    Private Sub DlgStdBtnAllSet_aaeDataGridCell_Changed(ByVal BtnsKey As String,
                                                        ByVal rColumnIndex_0Base As Integer,
                                                        ByVal rRowIndex_0Base As Integer) Handles DlgStdBtnAllSet.aaeDataGridCell_Changed
        ' The marker comes on only when the grid's current cell changes.
        aap選択枠Show = True
        aaf選択枠サイズセット_STD_KEYS(BtnsKey, rColumnIndex_0Base + 1, rRowIndex_0Base + 1)
    End Sub

    Private Sub DlgStdBtnAllSet_aae基本ボタン文字データーをください(ByVal BtnsKey As String,
                                                         ByRef w文字データーすべて As String,
                                                         ByRef wCutStr As String) Handles DlgStdBtnAllSet.aae基本ボタン文字データーをください
        ' Only the texts and the "|,.|" separator are returned; the group object itself is not
        ' used.
        Dim btns As clsButtons = zzButtonsObj(BtnsKey, w文字データーすべて)
        wCutStr = "|,.|"
    End Sub

    Private Sub DlgStdBtnAllSet_aaeボタンTextChanged(ByVal BtnsKey As String,
                                                  ByVal rColumnIndex_0Base As Integer,
                                                  ByVal rRowIndex_0Base As Integer,
                                                  ByVal rNewText As String) Handles DlgStdBtnAllSet.aaeボタンTextChanged
        Dim ttt As String = ""
        Dim btns As clsButtons = zzButtonsObj(BtnsKey, ttt)
        If btns Is Nothing Then Exit Sub
        Dim cell As Integer = rRowIndex_0Base * 10 + rColumnIndex_0Base + 1
        ' Cell 100 (▼) is fixed in every grid.
        If cell = 100 Then Exit Sub
        btns.CellButtonText(cell) = rNewText
        btns.Draw(cell)
        mPCTBOX.Refresh()
    End Sub

    Private Sub DlgStdBtnAllSet_aae基本ボタンを規定値に戻してください(ByVal BtnsKey As String) Handles DlgStdBtnAllSet.aae基本ボタンを規定値に戻してください
        ' Restores the defaults captured in Make for one grid, then redraws it.
        Select Case BtnsKey
            Case cABCD半角
                KABCD.AllButtonText = mABCD半角TextsDEF
                KABCD.Draw(0)
            Case cABCD全角
                KABCDBIG.AllButtonText = mABCD全角TextsDEF
                KABCDBIG.Draw(0)
            Case cひらかな
                Kひらかな.AllButtonText = mひらかなTextsDEF
                Kひらかな.Draw(0)
            Case cカタカナ
                Kカタカナ.AllButtonText = mカタカナTextsDEF
                Kカタカナ.Draw(0)
        End Select
        mPCTBOX.Refresh()
    End Sub

    Private Sub DlgStdBtnAllSet_aaeイベント_FormClosed_の最後に呼び出しています() Handles DlgStdBtnAllSet.aaeイベント_FormClosed_の最後に呼び出しています
        DlgStdBtnAllSet = Nothing
    End Sub

    Private Sub DlgBtnsPosSet_aaeDlgWnd_ShowTrue_HideFalse(ByRef ShowTrue_HideFalse As Boolean) Handles DlgBtnsPosSet.aaeDlgWnd_ShowTrue_HideFalse
    End Sub

    Private Sub DlgBtnsPosSet_aaeイベント_FormClosed_の最後に呼び出しています() Handles DlgBtnsPosSet.aaeイベント_FormClosed_の最後に呼び出しています
        DlgBtnsPosSet = Nothing
    End Sub
#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " Private Const BtnDefs_Str "
    '------------------------------------------------------------------------------------------------------------
    Private Const メインウインドウstr As String = "メインウインドウ"
    ''' <summary>
    ''' These names appear in the colour dialog and route its sections. The group names must also
    ''' begin the matching sections of cDefBtnColorStr, since Make matches them by prefix.
    ''' </summary>
    Private Const メインテキストstr As String = "メインテキスト(IME_OnOff) "

    Private Const K編集str As String = "編集ボタン"
    Private Const KABCDstr As String = "ABCDボタン"
    Private Const KABCDBIGstr As String = "ＡＢＣＤボタン"
    Private Const Kひらかなstr As String = "ひらかなボタン"
    Private Const Kカタカナstr As String = "カタカナボタン"
    Private Const K辞書漢字CHGstr As String = "辞書漢字切替ボタン"
    Private Const K辞書str As String = "辞書ボタン"
    Private Const K漢字str As String = "漢字ボタン"
    Private Const KUSERstr As String = "ユーザーボタン"

    ''' <summary>
    ''' Keys that identify the four grids to the standard-key dialog and zzButtonsObj.
    ''' </summary>
    Private Const cABCD半角 As String = "ABCD半角"
    Private Const cABCD全角 As String = "ABCD全角"
    Private Const cひらかな As String = "ひらかな"
    Private Const cカタカナ As String = "カタカナ"

    ''' <summary>
    ''' Filled in Make; the restore handler and the dialog read them.
    ''' </summary>
    Private mABCD半角TextsDEF As String = ""
    Private mABCD全角TextsDEF As String = ""
    Private mひらかなTextsDEF As String = ""
    Private mカタカナTextsDEF As String = ""

    ''' <summary>
    ''' Separator for settings slots, the default colour sections and the end of the KUSER default
    ''' text.
    ''' </summary>
    Private Const cINIcutstr As String = "●●●●"
    ''' <summary>
    ''' One section per group, each starting with that group's name constant. The trailing list
    ''' after mDT(n) holds n entries, one per cell: 20 for the edit keys, 100 for each grid, 2, 85
    ''' and 45 for the switch, dictionary and kanji keys, and 200 for KUSER.
    ''' </summary>
    Private Const cDefBtnColorStr As String =
        "編集ボタン:mColors(10)data□□□:1*57533*10485760*57533*10485760*:2*16711850*16711680*14680128*16711680*:3*18944*16777215*18944*16777215*:4*12648447*0*12648447*0*:5*14688384*16777215*14688384*16777215*:6*14492296*16777215*14688384*16777215*:7*16777045*11141120*16777045*11141120*:8*65535*4194304*65535*4194304*:9*12591104*16777215*12591104*16777215*:10*-1*-1*-1*-1*:mDT(20).CellColorIdx□□□:6*7*7*7*8*7*7*5*4*4*1*1*1*1*1*1*3*3*9*9*:" &
        "●●●●ABCDボタン:mColors(10)data□□□:1*16769248*0*11141205*12648447*:2*16761024*0*21760*16777215*:3*14688384*16777215*14688384*16777215*:4*15053233*0*15053233*0*:5*16755370*0*21760*16777215*:6*-1*-1*-1*-1*:7*-1*-1*-1*-1*:8*-1*-1*-1*-1*:9*-1*-1*-1*-1*:10*-1*-1*-1*-1*:mDT(100).CellColorIdx□□□:" &
        "1*1*1*1*1*1*1*2*2*2*" &
        "1*1*1*1*1*1*1*2*2*2*" &
        "1*1*1*1*1*1*1*2*2*2*" &
        "1*1*1*1*1*1*1*2*2*2*" &
        "1*1*1*1*1*1*1*2*2*2*" &
        "1*1*1*1*1*1*1*2*2*2*" &
        "1*1*1*1*1*2*2*2*2*2*" &
        "1*1*1*1*1*2*2*2*2*2*" &
        "5*5*5*5*5*5*5*5*5*5*" &
        "5*5*5*5*5*5*5*5*5*3*:" &
        "●●●●ＡＢＣＤボタン:mColors(10)data□□□:1*16772792*0*11141205*16777215*:2*16767630*0*21760*16777215*:3*14688384*16777215*14688384*16777215*:4*14535799*0*21760*16777215*:5*-1*-1*-1*-1*:6*14535799*0*14535799*0*:7*-1*-1*-1*-1*:8*-1*-1*-1*-1*:9*-1*-1*-1*-1*:10*-1*-1*-1*-1*:mDT(100).CellColorIdx□□□:" &
        "1*1*1*1*1*1*1*2*2*4*" &
        "1*1*1*1*1*1*1*2*2*4*" &
        "1*1*1*1*1*1*1*2*2*4*" &
        "1*1*1*1*1*1*1*2*2*4*" &
        "1*1*1*1*1*1*1*2*2*4*" &
        "1*1*1*1*1*1*1*2*2*4*" &
        "1*1*1*1*1*2*2*2*2*4*" &
        "1*1*1*1*1*2*2*4*4*4*" &
        "4*4*4*4*4*4*4*4*4*4*" &
        "4*4*4*4*4*4*4*4*4*3*:" &
        "●●●●ひらかなボタン:mColors(10)data□□□:1*11206655*0*11141205*16777215*:2*8501975*0*8501975*0*:3*14688384*16777215*14688384*16777215*:4*8960989*0*21760*16777215*:5*10083839*0*21760*16777215*:6*-1*-1*-1*-1*:7*-1*-1*-1*-1*:8*-1*-1*-1*-1*:9*-1*-1*-1*-1*:10*-1*-1*-1*-1*:mDT(100).CellColorIdx□□□:" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*4*4*4*4*4*" &
        "1*1*1*1*1*4*4*4*4*4*" &
        "1*1*1*5*5*5*4*4*4*4*" &
        "1*1*1*5*5*5*5*4*4*3*:" &
        "●●●●カタカナボタン:mColors(10)data□□□:1*13041596*0*11141205*16777215*:2*7846741*0*21760*16777215*:3*14688384*16777215*14688384*16777215*:4*7717723*0*7717723*0*:5*10092424*0*21760*16777215*:6*-1*-1*-1*-1*:7*-1*-1*-1*-1*:8*-1*-1*-1*-1*:9*-1*-1*-1*-1*:10*-1*-1*-1*-1*:mDT(100).CellColorIdx□□□:" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*5*5*5*5*5*" &
        "1*1*1*1*1*2*2*2*2*2*" &
        "1*1*1*1*1*2*2*2*2*2*" &
        "1*1*1*5*5*5*5*5*2*2*" &
        "1*1*1*5*5*5*5*2*2*3*:" &
        "●●●●辞書漢字切替ボタン:mColors(10)data□□□:1*16416*12648447*4251808*10485760*:2*-1*-1*-1*-1*:3*-1*-1*-1*-1*:4*-1*-1*-1*-1*:5*-1*-1*-1*-1*:6*-1*-1*-1*-1*:7*-1*-1*-1*-1*:8*-1*-1*-1*-1*:9*-1*-1*-1*-1*:10*-1*-1*-1*-1*:mDT(2).CellColorIdx□□□:1*1*:" &
        "●●●●辞書ボタン:mColors(10)data□□□:1*11206400*0*11141205*16777215*:2*-1*-1*-1*-1*:3*2293684*0*21760*16777215*:4*13893500*0*21760*16777215*:5*-1*-1*-1*-1*:6*-1*-1*-1*-1*:7*-1*-1*-1*-1*:8*-1*-1*-1*-1*:9*-1*-1*-1*-1*:10*-1*-1*-1*-1*:mDT(85).CellColorIdx□□□:" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "4*4*4*4*4*4*4*4*4*4*" &
        "4*4*4*4*4*4*4*4*4*4*" &
        "4*4*4*4*4*4*4*4*4*4*" &
        "4*4*4*4*4*:" &
        "●●●●漢字ボタン:mColors(10)data□□□:1*16777045*0*11141205*16777215*:2*11206655*0*11206655*0*:3*-1*-1*-1*-1*:4*-1*-1*-1*-1*:5*-1*-1*-1*-1*:6*-1*-1*-1*-1*:7*-1*-1*-1*-1*:8*-1*-1*-1*-1*:9*-1*-1*-1*-1*:10*-1*-1*-1*-1*:mDT(45).CellColorIdx□□□:" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*:" &
        "●●●●ユーザーボタン:mColors(10)data□□□:1*10092492*0*11141205*16777215*:2*14688384*16777215*14688384*16777215*:3*4259839*0*4259839*0*:4*10092428*0*10092428*0*:5*8509356*0*8509356*0*:6*-1*-1*-1*-1*:7*-1*-1*-1*-1*:8*-1*-1*-1*-1*:9*-1*-1*-1*-1*:10*-1*-1*-1*-1*:mDT(200).CellColorIdx□□□:" &
        "4*4*4*4*4*4*4*4*4*4*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*2*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "1*1*1*1*1*1*1*1*1*1*" &
        "3*3*3*3*3*3*3*3*3*3*" &
        "3*3*3*1*1*1*1*1*1*2*:"

#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " Friend Class Var "
    '------------------------------------------------------------------------------------------------------------
    Private Const EDIME As String = "IME"
    ''' <summary>
    ''' The edit captions drive K編集_BtnClick, and CellIndex_By_CellText looks cells up by them, so
    ''' changing one renames its key and its lookup together.
    ''' </summary>
    Private Const EDRET As String = "改行"
    Private Const EDBS As String = "BS"
    Private Const EDDEL As String = "DEL"
    Private Const EDコピー As String = "Copy"
    Private Const EDクリア As String = "Clear"
    Private Const EDNext As String = "→"
    Private Const EDBack As String = "←"

    ''' <summary>
    ''' "○." and "○" differ so that the text lookup can tell the two "equal" keys apart.
    ''' </summary>
    Private Const ED左右等しい As String = "○."
    Private Const ED左右ズーム As String = "←→"
    Private Const ED上下等しい As String = "○"
    Private Const ED上下ズーム As String = "↑↓"

    Private mStrボタンテキストMaxLen As String = StrConv(500, vbWide)

    ''' <summary>
    ''' ▼ marks the fixed cells (100 in each grid, and 100 and 200 in KUSER).
    ''' </summary>
    Private Const c改行コード文字 As String = "▼"

#End Region

    '------------------------------------------------------------------------------------------------------------
#Region " 漢字 "
    '------------------------------------------------------------------------------------------------------------
    Private c漢字団KEYs As String = "アイウエオカキクケコサシスセソタチツテトナニヌネノハヒフヘホマミムメモラリルレロヤユヨワ"
    ''' <summary>
    ''' One m漢字団 entry: a katakana key and the kanji string KanDataset gives for it.
    ''' </summary>
    Private Structure 漢字データー
        Dim key As String
        Dim 漢字列 As String
    End Structure
    '空の[ 0 ]があります。
    Private m漢字団() As 漢字データー = New 漢字データー(Len(c漢字団KEYs)) {}

    ''' <summary>
    ''' Common kanji for one of the katakana keys of c漢字団KEYs, read with that sound: first those
    ''' whose on-reading begins with it, voiced ones under the plain key (学 under カ), then some
    ''' common kun-readings. False for any other key, which leaves 漢字列 as it was.
    ''' </summary>
    Private Function KanDataset(ByVal key As String, ByRef 漢字列 As String) As Boolean
        Select Case key
            Case "ア" : 漢字列 = "亜哀愛悪握圧安案暗青赤明秋朝足頭雨兄姉穴甘網洗歩荒新集"
            Case "イ" : 漢字列 = "以衣位囲医委易威胃移異意違偉遺域育一引印因員院飲家池石急糸犬今妹色岩"
            Case "ウ" : 漢字列 = "右宇羽雨有運雲上植受動牛後薄歌内打美写腕馬海生売裏占"
            Case "エ" : 漢字列 = "会絵恵永泳英映栄営衛影鋭易役益液駅越円延沿炎宴援園煙塩演遠縁枝選得江"
            Case "オ" : 漢字列 = "汚王央応往押欧桜奥横黄屋億憶乙音恩温穏大起置送教落男弟同重思親終女"
            Case "カ" : 漢字列 = "下化火加可何花価果河科夏家歌課画我回快改海界開階外害街角格確学楽活完感漢館関間顔"
            Case "キ" : 漢字列 = "気季紀記起帰基寄規喜期機器技義議疑吉客逆休旧求急救球給牛去居許魚共京強教業近金銀"
            Case "ク" : 漢字列 = "区句苦九久工口具空偶遇屈君訓軍郡群国首雲暗来黒車草薬靴組比"
            Case "ケ" : 漢字列 = "化家下外兄形系係型計経敬景軽警芸劇激欠決血結月犬件見券建研県健険検権験元言原現減"
            Case "コ" : 漢字列 = "戸古呼固個庫湖故五互午後語誤護口工公広交光向好考行効幸港高校構号合告国黒今困根混"
            Case "サ" : 漢字列 = "左佐砂査茶差座才再西災妻採済祭細菜最在材財罪作昨策冊札刷殺察雑三山参産散算酸賛残"
            Case "シ" : 漢字列 = "子支止氏仕史市四示死糸私使始思指紙詩試歯字寺次耳自事時持式失室質実写社車手主首取"
            Case "ス" : 漢字列 = "素数主守須図頭豆水吹垂推酔遂睡随枢崇寸末姿好少進砂住済座捨過"
            Case "セ" : 漢字列 = "世是正生成西声制性政星晴清勢精製税石赤席責積切接設雪節説絶千川先専船戦線選全前然"
            Case "ソ" : 漢字列 = "祖素組訴礎早争走相草送倉窓創装想層総操象造像増蔵足束則息速測族続属卒率存村孫尊損"
            Case "タ" : 漢字列 = "他多太打妥駄体対待退帯貸隊態大代台第題宅択達脱単担炭短探端誕団男段断暖談"
            Case "チ" : 漢字列 = "地池知治値置遅竹築畜茶着中仲虫宙忠注昼柱丁町長兆重鳥朝調直賃沈珍近力小父血散"
            Case "ツ" : 漢字列 = "都通痛追対墜津使月次着付作机伝土続包勤努常妻罪積冷強連綱粒釣"
            Case "テ" : 漢字列 = "丁低体定底庭停提程弟帝適的敵笛滴鉄哲天典店点展転伝田殿電手出照寺"
            Case "ト" : 漢字列 = "図徒途都渡登土努度怒刀冬灯当投豆東島討党湯答等統糖頭道同動堂童働銅導特得徳毒独読"
            Case "ナ" : 漢字列 = "奈内南難納軟名菜無長流中泣鳴投夏七何波涙並習成慣縄悩直治仲生"
            Case "ニ" : 漢字列 = "二尼弐児仁日入乳女尿任妊忍認人肉荷似煮逃西虹苦握庭濁憎"
            Case "ヌ" : 漢字列 = "布沼抜盗縫塗脱主温"
            Case "ネ" : 漢字列 = "寧熱年念燃粘然値根音寝練眠願猫狙"
            Case "ノ" : 漢字列 = "能納脳農濃悩野残乗飲述伸延望除登上昇後載逃臨"
            Case "ハ" : 漢字列 = "波派破馬拝杯背肺俳配敗輩売倍梅買白泊拍博麦爆八発髪抜半犯判反坂板版班販飯範晩番盤"
            Case "ヒ" : 漢字列 = "比皮否批彼肥非飛疲秘悲費被避尾美備微鼻必筆百氷表票評標病秒品貧浜敏便"
            Case "フ" : 漢字列 = "不夫父付布府負浮婦符富普腐敷分部武舞無封風伏服副幅復福腹複払沸仏物粉噴奮文聞"
            Case "ヘ" : 漢字列 = "平兵併並柄陛閉幣米壁癖別片辺返変偏編弁便勉減経"
            Case "ホ" : 漢字列 = "歩保捕補舗母募墓暮簿方包宝抱放法訪報豊亡忙防房望貿棒暴北木牧墨没本翻凡盆"
            Case "マ" : 漢字列 = "麻摩磨魔毎妹枚埋幕膜末万満慢漫間真前曲巻負孫町待松学豆守丸回窓混増迷"
            Case "ミ" : 漢字列 = "未味魅密蜜脈妙民眠身実三見水道店皆南港耳都宮右短緑湖磨認源"
            Case "ム" : 漢字列 = "矛務無夢霧六向昔麦虫蒸結娘胸村紫群難迎報"
            Case "メ" : 漢字列 = "名命明迷盟鳴銘免面綿滅目芽女飯珍召恵巡雌"
            Case "モ" : 漢字列 = "模茂毛猛網盲木目黙文門問紋元本基求戻持物者最燃森盛桃申用"
            Case "ラ" : 漢字列 = "拉裸羅来雷頼絡落楽酪乱卵覧欄濫"
            Case "リ" : 漢字列 = "吏利里理裏履離力陸立律率略流留竜粒隆旅慮了両良料涼量領療緑林倫輪隣臨"
            Case "ル" : 漢字列 = "留流瑠涙累塁類"
            Case "レ" : 漢字列 = "令礼冷励戻例鈴零霊齢麗暦歴列劣烈裂恋連廉練錬"
            Case "ロ" : 漢字列 = "呂炉路露老労郎朗浪廊楼漏六録論"
            Case "ヤ" : 漢字列 = "夜野冶役約訳薬躍厄八矢家屋焼安休山病柔宿破優易社養止辞雇柳"
            Case "ユ" : 漢字列 = "由油愉諭輸癒友右有勇幽郵遊裕雄誘憂融優湯行雪夢指弓許揺豊夕床譲"
            Case "ヨ" : 漢字列 = "与予余誉預幼用羊洋要容揚葉陽溶腰様踊養曜抑浴欲翌翼世夜四良善読呼寄喜弱横汚装酔"
            Case "ワ" : 漢字列 = "和話湾腕惑輪若分別沸湧枠訳忘私渡笑割悪我綿技災脇"
            Case Else
                Return False
        End Select
        Return True
    End Function
#End Region

    '---------------------------------------------------------------------------------------------------------
#Region " 辞書 "
    '------------------------------------------------------------------------------------------------------------
    Private WithEvents JISHO As clsJisho
    Private Const cJishoWIdthHi As Single = 1 / 4
    Private Const cJishoWIdthMin As Integer = 80
    Private Const cJishoWIdthMax As Integer = 300
    Private Const cJisho_Keys_SepWD As Integer = 5
#End Region

    Private mPropertysReadDone As Boolean = False

    ''' <summary>
    ''' False until the caller allows layout, so PCTBOX_Resize refuses to run early.
    ''' </summary>
    Private mReSizeCallOK As Boolean = False
    Private mBackColorMain As Integer = 16777215
    Private mForeColorMain As Integer = 0
    Private mDrawEnabled As Boolean = False
    ''' <summary>
    ''' The group under the current press; Nothing between presses.
    ''' </summary>
    Private mMoseDown現在 As clsButtons = Nothing
    ''' <summary>
    ''' Set on right presses and paired with a right release to insert line breaks; each list box
    ''' has its own flag below.
    ''' </summary>
    Private mPCTBOX_MouseRightDown As Boolean = False
    Private mJiLISTBOX_MouseRightDown As Boolean = False
    Private mKanLISTBOX_MouseRightDown As Boolean = False

    ''' <summary>
    ''' Standard and IME colour pairs for the main TextBox, saved in settings slot 2 and chosen by
    ''' TextBoxImeModeChanged.
    ''' </summary>
    Private mTBOXSTDc背 As Integer = 16777215
    Private mTBOXSTDc字 As Integer = 0
    Private mTBOXIMEc背 As Integer = 16777024
    Private mTBOXIMEc字 As Integer = 0

End Class
