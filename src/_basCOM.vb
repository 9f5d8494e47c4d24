' Shared helpers for a Windows Forms application: font and colour changes on controls, placing
' forms inside the union of all screens, path and file-name checks, opening files and folders
' through the shell, string-array splitting and joining, list and combo searches, and GDI
' rectangle drawing. Most array routines use 1-based arrays with element 0 unused, so
' SplitToArray, JoinArrayToString, FindInArray and OpenOrSaveTextFile chain together. Colours
' travel as Win32 integers, red in the low byte, clamped to 0..&HFFFFFF. State kept between calls:
' the gggint and gggbol sinks, cached tables in ListInstalledFonts and FillFontSizeList, and one
' mouse sequence in CheckMouseSequence.
Option Explicit

Imports System.IO
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Module 五basCOM

    Private Const MeName As String = "五basCOM"

    ''' <summary>
    ''' Sinks for return values the callers ignore; many routines here overwrite gggint and gggbol,
    ''' so neither carries meaning from one call to the next.
    ''' </summary>
    Public gggbol As Boolean
    Public gggint As Integer
    Public gggsng As Single
    ''' <summary>
    ''' Reading of one button's own colours in the colour dialog: 0 none, 1 armed, 2 reading.
    ''' </summary>
    Public gggDlgColor_BtnCurReading As Integer
    ''' <summary>
    ''' The owner of every dialog; the main form sets it.
    ''' </summary>
    Public gggAppMainForm As Form
    ''' <summary>
    ''' The settings file; the main form creates it at start and saves it when it closes.
    ''' </summary>
    Public gggAppIniFile As clsAppIniFile = Nothing
    ''' <summary>
    ''' Size applied to the first control by the last SetFontSizeFromMenuItem call, or 0 when that
    ''' control was Nothing or the change failed.
    ''' </summary>
    Public LastFontSize As Single
    ''' <summary>
    ''' Placed between a message heading and the exception text in the error boxes shown below.
    ''' </summary>
    Public DoubleNewLine As String = vbCrLf & vbCrLf
    Public ScratchText As String = ""
    ''' <summary>
    ''' Passed to Format with a date, so "/" becomes the current culture's date separator rather
    ''' than a literal slash.
    ''' </summary>
    Public Const gggYearDayFormat As String = "yyyy/MM/dd"
    Public Const gggDayTimeFormat_yyyyMMdd_HHmmss As String = "yyyyMMdd-HHmmss"
    Public Const gggDayTimeFormat_yyyyMMddHHmmss As String = "yyyyMMddHHmmss"

#Region "定数 指示、通知、分類等の数値 "
    ''' <summary>
    ''' Command codes for MoveForm: 1200 sets size and position, while 1210, 1220, 1230, 1240 and
    ''' 1260 only move the form; 1250 has no case there, so MoveForm leaves the form alone and still
    ''' returns True.
    ''' </summary>
    Public Const gcoフォームのサイズと位置を設定 As Integer = 1200

    Public Const gcoフォームをスクリーン内に移動 As Integer = 1210
    Public Const gcoフォームをスクリーン中心に移動 As Integer = 1220
    Public Const gcoフォーム中心をマウス位置中心に移動 As Integer = 1230
    Public Const gcoフォーム左上をマウス位置中心に移動 As Integer = 1240
    Public Const gcoフォームのサイズと位置の変更禁止 As Integer = 1250
    Public Const gcoフォームを親フォームの中心に移動 As Integer = 1260

    Public Const gcoプロパGetARY As Integer = 17430
    Public Const gcoプロパLetARY As Integer = 17440
    Public Const gcoプロパconvARYtoSTR As Integer = 17450
    Public Const gcoプロパconvSTRtoARY As Integer = 17460

    ''' <summary>
    ''' Mouse phase codes for CheckMouseSequence, which compares them only for equality.
    ''' </summary>
    Public Const gcoMsDown As Integer = 1300
    Public Const gcoMsMove As Integer = 1310
    Public Const gcoMsUp As Integer = 1320

#End Region

#Region "_ _ _ 文字定数(Charコンスト) _ _ _ "
    '👍＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
    '👍＊						文字定数(Charコンスト)						＊
    '👍＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊

    'データ区切り文字
    Public Const ggcChr58 As String = ":"

#End Region

#Region "-------------  win32 API (との命名的にEnum がいい)  ----------"

    ''' <summary>
    ''' Show command passed to every ShellExecute call in OpenFileOrFolder.
    ''' </summary>
    Public Const SW_SHOW As Integer = 5

#Region "------ Windows の ディレクトリ(フォルダ）のパス -------- "
    'Windows の ディレクトリ(フォルダ）のパス (Windows 98 では "C:\WINDOWS" など)を取得する
    Public Declare Function GetWindowsDirectory Lib "KERNEL32" _
                       Alias "GetWindowsDirectoryA" _
                       (ByVal lpBuffer As String, _
                        ByVal nSize As Integer) As Integer
#End Region

#Region "------ Windows の システムフォルダのパス -------- "
    'Windows の システムフォルダのパス (Windows 98 では "C:\WINDOWS\SYSTEM" など)を取得する
    Public Declare Function GetSystemDirectory Lib "KERNEL32" _
                       Alias "GetSystemDirectoryA" _
                       (ByVal lpBuffer As String, _
                        ByVal nSize As Integer) As Integer
#End Region

#Region "------ FindExecutable 関数 -------- "
    '　引数	解説
    '　第1引数	探したいファイルです。
    '　第2引数	探すとき、どの場所（フォルダ）からスタートするかを指定します。
    '　第3引数	見つかった場合その結果を代入します。
    '　戻り値	返り値が32より大きな値の場合、正常終了です。
    '　　	それ以外のときは、エラーです。
    Public Declare Function FindExecutable Lib "shell32.dll" _
                                    Alias "FindExecutableA" _
                                          (ByVal lpFile As String, _
                                          ByVal lpDirectory As String, _
                                          ByVal lpResult As String) As Integer

    '　lpFile：関連付けされたアプリケーションが開くファイル名（パスを含む）を文字列を指す。
    '　lpDirectory：作業用ディレクトリを文字列を指す。
    '　lpResult：関連付けされたアプリケーションを文字列を指す。
    '　返り値：失敗した場合、32より小さい値。成功した場合32より大きい値。
#End Region

#Region "------ ShellExecute 関数 -------- "

    ' The strings go in only (LPStr): a VB ByVal String is otherwise copied back, and under Mono
    ' that copy throws on a path with non-ASCII characters.
    Public Declare Function ShellExecute Lib "shell32.dll" _
        Alias "ShellExecuteA" _
       (ByVal hwnd As Integer, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal lpOperation As String, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal lpFile As String, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal lpParameters As String, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal lpDirectory As String, _
        ByVal nShowCmd As Integer) As Integer

#End Region

    ''' <summary>
    ''' Explicit offsets 0 and 4 give the layout of the Win32 POINT structure, two 32-bit integers,
    ''' so GetCursorPos and ScreenToClient can fill it by reference.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit)>
    Public Structure POINTAPI
        <FieldOffset(0)> Dim X As Integer
        <FieldOffset(4)> Dim Y As Integer
    End Structure

    ''' <summary>
    ''' Converts the point in place from screen coordinates to the window's client coordinates;
    ''' GetCurrentMousePoint treats a 0 result as failure.
    ''' </summary>
    Public Declare Function ScreenToClient Lib "user32" (ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer

    'RECT 構造体で設定する
    Public Structure RECT
        Dim Left As Integer '左
        Dim Top As Integer '上
        Dim Right As Integer '右
        Dim Bottom As Integer '下
    End Structure

    ''' <summary>
    ''' The RECT helpers below take the structure ByRef so user32 works directly on the caller's
    ''' variable; CopyOrMakeRect, DrawFrame and DrawRect build on them.
    ''' </summary>
    Public Declare Function SetRect Lib "user32" Alias "SetRect" (ByRef lpRect As RECT, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Integer

    Public Declare Function CopyRect Lib "user32" Alias "CopyRect" (ByRef lpDestRect As RECT, ByRef lpSourceRect As RECT) As Integer

    Public Declare Function InflateRect Lib "user32" Alias "InflateRect" (ByRef lpRect As RECT, ByVal x As Integer, ByVal y As Integer) As Integer

    Public Declare Function IsRectEmpty Lib "user32" Alias "IsRectEmpty" (ByRef lpRect As RECT) As Integer

    Public Declare Function SetRectEmpty Lib "user32" Alias "SetRectEmpty" (ByRef lpRect As RECT) As Integer

    Public Declare Function FillRect Lib "user32" Alias "FillRect" (ByVal hDC As Integer, ByRef lpRect As RECT, ByVal hBrush As Integer) As Integer

    Public Declare Function FrameRect Lib "user32" Alias "FrameRect" (ByVal hDC As Integer, ByRef lpRect As RECT, ByVal hBrush As Integer) As Integer

    ''' <summary>
    ''' DrawFrame selects its brush into the device context, then selects the previous object back
    ''' before DeleteObject frees the brush.
    ''' </summary>
    Public Declare Function SelectObject Lib "gdi32" (ByVal hDC As Integer, ByVal hObject As Integer) As Integer
    Public Declare Function DeleteObject Lib "gdi32" (ByVal hObject As Integer) As Integer

    ''' <summary>
    ''' crColor is a Win32 colour value with red in the low byte, as ToColorLong produces.
    ''' </summary>
    Public Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Integer) As Integer

    'GetSysColor	システム色の値を取得する
    Public Declare Function GetSysColor Lib "user32" (ByVal nIndex As Integer) As Integer

    ''' <summary>
    ''' Fills the point with the cursor position in screen coordinates; MoveForm and
    ''' GetCurrentMousePoint use it.
    ''' </summary>
    Public Declare Function GetCursorPos Lib "user32" Alias "GetCursorPos" (ByRef lpPoint As POINTAPI) As Integer

#End Region


#Region "----- アプリケーション_Info関連 System.Windows.Forms.Application.Info ----  "
    '👍＊  							アプリケーション_Info関連							＊
    '👍＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊

    Public Function GetWindowsFolderPath() As String 'Windows の ディレクトリ(フォルダ）のパス (Windows 98 では "C:\WINDOWS" など)を取得する
        ' The ANSI call copies the path into this 256-character buffer of nulls; the text before
        ' the first null is the path.
        Dim lpBuffer As String = New String(vbNullChar, 256)
        gggint = GetWindowsDirectory(lpBuffer, Len(lpBuffer))
        Return Left(lpBuffer, InStr(lpBuffer, vbNullChar, CompareMethod.Binary) - 1)
    End Function


    ''' <summary>
    ''' Same buffer-and-cut approach as GetWindowsFolderPath, for the system folder.
    ''' </summary>
    Public Function GetSystemFolderPath() As String 'Windows の システムフォルダのパス (Windows 98 では "C:\WINDOWS\SYSTEM" など)を取得する
        Dim lpBuffer As String = New String(vbNullChar, 256)
        gggint = GetSystemDirectory(lpBuffer, Len(lpBuffer))
        Return Left(lpBuffer, InStr(lpBuffer, vbNullChar, CompareMethod.Binary) - 1)
    End Function

    ''' <summary>
    ''' Accepts a message and discards it, returning True; error paths that report through it
    ''' therefore show nothing.
    ''' </summary>
    Public Function TraceMessage(s As String) As Boolean
        Return True
    End Function


    ''' <summary>
    ''' The beep given when a click or an entry is refused.
    ''' </summary>
    Public Sub AppfMyBeep()
        Beep()
    End Sub

    Public Function 絶対パス_AppPathCurSubFolder(ByVal rSubFolder As String) As String
        ' Path.Combine returns rSubFolder unchanged when it is already rooted, so an absolute path
        ' passed here ignores the application folder.
        Return IO.Path.Combine(GetAppFolderPath(), rSubFolder)
    End Function

    Public Function GetControlName(ByRef c As Control) As String
        If c Is Nothing Then Return ""
        Return c.Name
    End Function

    Public Function GetAppFolderPath() As String
        Return My.Application.Info.DirectoryPath
    End Function

    Public Function GetAppTitle() As String
        Dim s As String = ""
        ' An empty suffix gives the bare assembly name; the local is needed because the suffix
        ' parameter is ByRef.
        Return GetAppTitleWithSuffix(s)
    End Function

    Public Function GetAppTitleWithSuffix(ByRef rドット付拡張子 As String) As String
        Return My.Application.Info.AssemblyName & rドット付拡張子
    End Function
    Public Function GetAppExeTitle() As String
        Dim s As String = ".exe"
        Return GetAppTitleWithSuffix(s)
    End Function
    Public Function GetAppPathWithoutExe() As String
        ' Assembly name without extension, appended to the application folder after
        ' AppendPathSeparator has normalised its separators to backslashes.
        Return AppendPathSeparator(GetAppFolderPath(), "\") & GetAppTitle()
    End Function

    Public Function GetAppExePath() As String
        Return AppendPathSeparator(GetAppFolderPath(), "\") & GetAppExeTitle()
    End Function

    Public Function GetWordPadPath() As String
        Return "c:\Program Files\Windows NT\Accessories\wordpad.exe"
    End Function


    Public Function GetExplorerPath() As String
        ' Explorer is taken from the folder reported by GetWindowsDirectory; OpenFileOrFolder
        ' starts it with /e switches.
        Return AppendPathSeparator(GetWindowsFolderPath(), "\") & "Explorer.exe"
    End Function

    Public Function GetAppVersionAndBuildDate() As String
        Dim s As String
        Dim exePath As String = GetAppExePath()
        ' The date shown is the executable's last-write time when a file named after the assembly
        ' exists in the application folder, else the current date.
        If FileExists(exePath) Then
            s = Format(FileDateTime(exePath), gggYearDayFormat)
        Else
            s = Format(Now, gggYearDayFormat)
        End If
        ' Builds Major.Minor.Revision from the assembly version, followed by a full-width space
        ' and the date in parentheses.
        Return Format(My.Application.Info.Version.Major, "") & "." &
            Format(My.Application.Info.Version.Minor, "") & "." &
            Format(My.Application.Info.Version.Revision, "") & "　(" & s & ")"
    End Function


#End Region


    ''' <summary>
    ''' Limits dcheck to the range between dmin and dmax given in either order: ClampInt(0, 10, 15)
    ''' gives 10, and ClampInt(10, 0, -3) gives 0 because the bounds are swapped first.
    ''' </summary>
    Public Function ClampInt(ByVal dmin As Integer, ByVal dmax As Integer, ByVal dcheck As Integer) As Integer

        Dim d As Integer
        Dim sMin As Integer
        Dim sMax As Integer
        If dmin < dmax Then
            sMin = dmin : sMax = dmax
        Else
            sMin = dmax : sMax = dmin
        End If

        d = dcheck
        If d > sMax Then d = sMax
        If d < sMin Then d = sMin
        Return d

    End Function

    ''' <summary>
    ''' Same clamping as ClampInt for Single values; the ByRef parameters are never assigned, so
    ''' callers' variables keep their values and literals may be passed.
    ''' </summary>
    Public Function ClampFloat(ByRef dmin As Single, ByRef dmax As Single, ByRef dcheck As Single) As Single

        Dim d As Single
        Dim sMin As Single
        Dim sMax As Single
        If dmin < dmax Then
            sMin = dmin : sMax = dmax
        Else
            sMin = dmax : sMax = dmin
        End If

        d = dcheck
        If d > sMax Then d = sMax
        If d < sMin Then d = sMin
        Return d

    End Function


    ''' <summary>
    ''' True when every bit of rChkVal is also set in rMainVal: HasBits(&amp;H6, &amp;H2) is True,
    ''' HasBits(&amp;H6, &amp;H3) is False, and a check value of 0 always gives True.
    ''' </summary>
    Public Function HasBits(ByRef rMainVal As Integer, ByRef rChkVal As Integer) As Boolean
        Return (rMainVal And rChkVal) = rChkVal
    End Function

    ''' <summary>
    ''' Moves a control's font to or from the colon-separated text handled by aaggFontDataStrIO.
    ''' Mode 0 parses rwDataStr and applies name, size and style to rwCont; any other mode reads
    ''' rwCont's font and writes the text into rwDataStr. Sizes are clamped to rSizeMin..rSizeMax on
    ''' both paths, and any exception gives False.
    ''' </summary>
    Public Function aaggFontStrChange(ToFont_0_ToString_1 As Integer, ByRef rwCont As Control, ByRef rwDataStr As String, rSizeMin As Integer, rSizeMax As Integer) As Boolean
        If rwCont Is Nothing Then Return False
        Try
            Dim sFontName As String = "メイリオ"
            Dim iFontSize As Integer
            Dim style As FontStyle = FontStyle.Regular
            Dim bBold As Boolean
            Dim bItalic As Boolean
            Dim bUnderline As Boolean
            Dim bStrikeout As Boolean
            If ToFont_0_ToString_1 = 0 Then
                If Not aaggFontDataStrIO(ToFont_0_ToString_1, rwDataStr, sFontName, iFontSize, bBold, bItalic, bUnderline, bStrikeout, rSizeMin, rSizeMax) Then
                    Return False
                End If

                ' Mode 1 of the exchange builds the FontStyle from the four parsed flags, starting
                ' from Regular.
                gggbol = aaggFontStyle_FontProp_ExChange(1, style, bBold, bItalic, bUnderline, bStrikeout)
                Return ChangeControlFontStyled(rwCont, sFontName, iFontSize, style)

            Else

                sFontName = rwCont.Font.Name
                ' CInt rounds half to even, so a 10.5-point font is stored as 10 and an 11.5-point
                ' font as 12.
                iFontSize = CInt(rwCont.Font.Size)
                style = rwCont.Font.Style
                gggbol = aaggFontStyle_FontProp_ExChange(0, style, bBold, bItalic, bUnderline, bStrikeout)
                Return aaggFontDataStrIO(ToFont_0_ToString_1, rwDataStr, sFontName, iFontSize, bBold, bItalic, bUnderline, bStrikeout, rSizeMin, rSizeMax)
            End If

        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Converts between a font description text and its parts. Mode 0 fills the ByRef outputs from
    ''' rwDataStr, falling back to the built-in default name, size 9 and no style when the text does
    ''' not split into exactly six fields; other modes compose the text from the inputs. Both modes
    ''' return True.
    ''' </summary>
    Public Function aaggFontDataStrIO(ToDataVal_0_ToString_1 As Integer, ByRef rwDataStr As String, ByRef rw名前 As String, ByRef rwサイズ As Integer, ByRef rw太字 As Boolean, ByRef rw斜体 As Boolean, ByRef rw下線 As Boolean, ByRef rw取消線 As Boolean, rSizeMin As Integer, rSizeMax As Integer) As Boolean
        Dim sSplit As String = ggcChr58
        If ToDataVal_0_ToString_1 = 0 Then
            rw名前 = "メイリオ"
            rwサイズ = 9
            rw太字 = False
            rw斜体 = False
            rw下線 = False
            rw取消線 = False

            Dim ARY() As String = {""}
            ' SplitToArray is 1-based, so fields 1..6 are name, size, bold, italic, underline and
            ' strikeout; a font name that itself contains ":" yields more than six fields and
            ' leaves the defaults in place.
            If SplitToArray(rwDataStr, sSplit, ARY) = 6 Then
                rw名前 = ARY(1)
                ' Val reads only the leading number, so "12pt" gives 12 and "abc" gives 0, which
                ' ClampInt then raises to the lower bound.
                rwサイズ = ClampInt(rSizeMin, rSizeMax, CInt(Val(ARY(2))))
                rw太字 = aaggBoolFromStr(ARY(3))
                rw斜体 = aaggBoolFromStr(ARY(4))
                rw下線 = aaggBoolFromStr(ARY(5))
                rw取消線 = aaggBoolFromStr(ARY(6))
            End If
            Return True
        Else
            ' An empty name is written as the default font name, so the text always has a name in
            ' its first field.
            Dim sName As String = CStr(IIf(rw名前 = "", "メイリオ", rw名前))
            Dim iSize As Integer = ClampInt(rSizeMin, rSizeMax, rwサイズ)
            ' Example: name Arial, size 40 with bounds 8..36, bold only, gives "Arial:36:1:0:0:0".
            rwDataStr = sName & sSplit & CStr(iSize) & sSplit &
                     aaggBoolToStr(rw太字) & sSplit &
                      aaggBoolToStr(rw斜体) & sSplit &
                      aaggBoolToStr(rw下線) & sSplit &
                      aaggBoolToStr(rw取消線)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Mode 0 splits rwStyle into the four flags; any other mode writes rwStyle from them.
    ''' </summary>
    Public Function aaggFontStyle_FontProp_ExChange(opStyle_Get_0_Set_1 As Integer, ByRef rwStyle As FontStyle, ByRef rwBold As Boolean, ByRef rwItalic As Boolean, ByRef rwUnderline As Boolean, ByRef rwStrikeout As Boolean) As Boolean
        If opStyle_Get_0_Set_1 = 0 Then
            rwBold = ((rwStyle And FontStyle.Bold) = FontStyle.Bold)
            rwItalic = ((rwStyle And FontStyle.Italic) = FontStyle.Italic)
            rwUnderline = ((rwStyle And FontStyle.Underline) = FontStyle.Underline)
            rwStrikeout = ((rwStyle And FontStyle.Strikeout) = FontStyle.Strikeout)
            Return True
        Else
            ' Each of the four steps either ORs in its own bit or, for a False flag, rebuilds the
            ' style from the other three flags, so the final style holds exactly the bits whose
            ' flags are True whatever rwStyle held. Example: bold True, italic False, underline
            ' True, strikeout False gives Bold Or Underline.
            If rwBold Then
                rwStyle = rwStyle Or FontStyle.Bold
            Else
                rwStyle = CType(IIf(rwItalic, FontStyle.Italic, 0) Or
                              IIf(rwUnderline, FontStyle.Underline, 0) Or
                               IIf(rwStrikeout, FontStyle.Strikeout, 0), FontStyle)
            End If
            If rwItalic Then
                rwStyle = rwStyle Or FontStyle.Italic
            Else
                rwStyle = CType(IIf(rwBold, FontStyle.Bold, 0) Or
                              IIf(rwUnderline, FontStyle.Underline, 0) Or
                               IIf(rwStrikeout, FontStyle.Strikeout, 0), FontStyle)
            End If
            If rwUnderline Then
                rwStyle = rwStyle Or FontStyle.Underline
            Else
                rwStyle = CType(IIf(rwBold, FontStyle.Bold, 0) Or
                              IIf(rwItalic, FontStyle.Italic, 0) Or
                               IIf(rwStrikeout, FontStyle.Strikeout, 0), FontStyle)
            End If
            If rwStrikeout Then
                rwStyle = rwStyle Or FontStyle.Strikeout
            Else
                rwStyle = CType(IIf(rwBold, FontStyle.Bold, 0) Or
                              IIf(rwItalic, FontStyle.Italic, 0) Or
                               IIf(rwUnderline, FontStyle.Underline, 0), FontStyle)
            End If

        End If
        Return True
    End Function

    ''' <summary>
    ''' Sets a control's font from a name, size and four style flags through
    ''' aaggFontStyle_FontProp_ExChange and ChangeControlFontStyled; a failure inside the latter is
    ''' shown there and gives False.
    ''' </summary>
    Public Function ChangeControlFontFlags(ByRef Cont As Control, フォント名 As String, フォントサイズ As Single, rBold As Boolean, rItalic As Boolean, rUnderline As Boolean, rStrikeout As Boolean) As Boolean
        Try
            Dim style As FontStyle = FontStyle.Regular
            gggbol = aaggFontStyle_FontProp_ExChange(1, style, rBold, rItalic, rUnderline, rStrikeout)
            Return ChangeControlFontStyled(Cont, フォント名, フォントサイズ, style)
        Catch ex As Exception
            MsgBox("ERROR in 五basCOM.Ⅹコントロールフォント変更()" & vbCrLf & ex.ToString)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies the font, foreground colour and background colour of 送 onto up to ten controls in
    ''' order, stopping at the first target that is Nothing or whose copy fails.
    ''' </summary>
    Public Function CopyColorAndFont(ByVal 送 As Control, 受1 As Control, _
                   Optional ByVal 受2 As Control = Nothing, Optional ByVal 受3 As Control = Nothing, _
                   Optional ByVal 受4 As Control = Nothing, Optional ByVal 受5 As Control = Nothing, _
                   Optional ByVal 受6 As Control = Nothing, Optional ByVal 受7 As Control = Nothing, _
                   Optional ByVal 受8 As Control = Nothing, Optional ByVal 受9 As Control = Nothing, Optional ByVal 受10 As Control = Nothing) As Boolean
        ' Only the first target decides the result: False when 受1 is Nothing or its copy fails,
        ' True otherwise, so a Nothing in the middle quietly skips every later target.
        If CopyColorAndFontTo(送, 受1) = False Then Return False
        If CopyColorAndFontTo(送, 受2) = False Then Return True
        If CopyColorAndFontTo(送, 受3) = False Then Return True
        If CopyColorAndFontTo(送, 受4) = False Then Return True
        If CopyColorAndFontTo(送, 受5) = False Then Return True
        If CopyColorAndFontTo(送, 受6) = False Then Return True
        If CopyColorAndFontTo(送, 受7) = False Then Return True
        If CopyColorAndFontTo(送, 受8) = False Then Return True
        If CopyColorAndFontTo(送, 受9) = False Then Return True
        If CopyColorAndFontTo(送, 受10) = False Then Return True
        Return True
    End Function

    ''' <summary>
    ''' Assigns 送's Font and colours to 受; a missing target gives False, and an exception is shown
    ''' before False is returned.
    ''' </summary>
    Public Function CopyColorAndFontTo(ByVal 送 As Control, 受 As Control) As Boolean
        If 受 Is Nothing Then Return False
        Try
            With 受
                .Font = 送.Font
                .ForeColor = 送.ForeColor
                .BackColor = 送.BackColor
            End With
            Return True
        Catch ex As Exception
            MsgBox("ERROR in ⅩObjColorFontCopy_sub()" & DoubleNewLine & ex.ToString)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Applies one font size to up to eight controls. When a menu item is given, its text is parsed
    ''' with Val, so an item captioned "12" gives 12 and overrides fsz.
    ''' </summary>
    Public Sub SetFontSizeFromMenuItem(mnu As ToolStripMenuItem, ByVal fsz As Single, Optional cont0 As Control = Nothing, Optional cont1 As Control = Nothing, _
                          Optional cont2 As Control = Nothing, Optional cont3 As Control = Nothing, _
                          Optional cont4 As Control = Nothing, Optional cont5 As Control = Nothing, _
                          Optional cont6 As Control = Nothing, Optional cont7 As Control = Nothing)
        If mnu IsNot Nothing Then
            fsz = CSng(Val(mnu.Text))
        End If
        ' This clamp allows 7, but ChangeFontSize clamps again to its own default range 8..72, so
        ' a size of 7 is applied as 8.
        fsz = ClampFloat(7, 72, fsz)

        ' Only the first control's applied size is kept in LastFontSize; the other results are
        ' discarded.
        LastFontSize = ChangeFontSize(cont0, fsz)
        ChangeFontSize(cont1, fsz)
        ChangeFontSize(cont2, fsz)
        ChangeFontSize(cont3, fsz)
        ChangeFontSize(cont4, fsz)
        ChangeFontSize(cont5, fsz)
        ChangeFontSize(cont6, fsz)
        ChangeFontSize(cont7, fsz)

    End Sub

    ''' <summary>
    ''' Replaces the control's font with one of the same name, style and unit at the clamped size
    ''' and returns that size; a missing control or a failure creating the font gives 0.
    ''' </summary>
    Public Function ChangeFontSize(ByVal cont As Control, rNewSize As Single, Optional rSizeMin As Single = 8, Optional rSizeMax As Single = 72) As Single
        If cont Is Nothing Then Return 0
        Try
            Dim 数値範囲内Sizeval As Single = ClampFloat(rSizeMin, rSizeMax, rNewSize)
            With cont
                .Font = New Font(.Font.Name, 数値範囲内Sizeval, .Font.Style, .Font.Unit)
            End With
            Return 数値範囲内Sizeval
        Catch ex As Exception
            TraceMessage("ERROR in ⅩFontSizeChange()" & DoubleNewLine & ex.ToString)
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Keeps the control's current style while changing name and size, and Refresh repaints at
    ''' once. An exception, for example from a size of 0 or less, is shown and gives False.
    ''' </summary>
    Public Function ChangeControlFontName(ByRef Cont As Control, フォント名 As String, フォントサイズ As Single) As Boolean
        Try
            Dim style As FontStyle = Cont.Font.Style
            Cont.Font = New Font(フォント名, フォントサイズ, style)
            Cont.Refresh()
            Return True

        Catch ex As Exception
            MsgBox("ERROR!!!  Ⅹコントロールフォント変更()" & DoubleNewLine & ex.ToString)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Sets the bold bit from the flag and copies italic, underline and strikeout from the
    ''' control's current font before applying the name and size.
    ''' </summary>
    Public Function ChangeControlFontNameSizeBold(ByRef Cont As Control, フォント名 As String, フォントサイズ As Single, フォントボールド As Boolean) As Boolean
        Try
            Dim style As FontStyle
            With Cont
                If フォントボールド Then
                    style = CType(FontStyle.Bold Or
                              IIf(.Font.Italic, FontStyle.Italic, 0) Or
                               IIf(.Font.Underline, FontStyle.Underline, 0) Or
                               IIf(.Font.Strikeout, FontStyle.Strikeout, 0), FontStyle)
                Else
                    style = CType(0 Or
                              IIf(.Font.Italic, FontStyle.Italic, 0) Or
                               IIf(.Font.Underline, FontStyle.Underline, 0) Or
                               IIf(.Font.Strikeout, FontStyle.Strikeout, 0), FontStyle)
                End If
            End With

            Cont.Font = New Font(フォント名, フォントサイズ, style)
            Cont.Refresh()
            Return True

        Catch ex As Exception
            MsgBox("ERROR!!!  Ⅹコントロールフォント変更()" & DoubleNewLine & ex.ToString)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Common end point of the font helpers above: builds the new Font from the given style and
    ''' repaints the control.
    ''' </summary>
    Public Function ChangeControlFontStyled(ByRef Cont As Control, フォント名 As String, フォントサイズ As Single, フォントFontStyle As System.Drawing.FontStyle) As Boolean
        Try
            Cont.Font = New Font(フォント名, フォントサイズ, フォントFontStyle)
            Cont.Refresh()
            Return True

        Catch ex As Exception
            MsgBox("ERROR!!!  Ⅹコントロールフォント変更()" & DoubleNewLine & ex.ToString)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Fills a combo box with standard font sizes up to Maxsize and, when r選択フォントSize is above 7,
    ''' selects the matching entry. The default Maxsize of 257 admits all 29 sizes.
    ''' </summary>
    Public Function FillFontSizeList(ByRef wCboFontSize As ComboBox, _
                                           Optional ByRef Maxsize As Integer = 257, _
                                            Optional ByRef r選択フォントSize As Integer = 0) As Boolean 'メニュー初期化時のコンボボックスフォントサイズリストアップ
        Static siz(29) As Integer
        Try
            ' The Static table is filled on the first call only; its last entry doubles as the
            ' sign that the table is ready.
            If siz(29) <> 256 Then
                siz(1) = 8 : siz(2) = 9 : siz(3) = 10 : siz(4) = 11 : siz(5) = 12
                siz(6) = 14 : siz(7) = 16 : siz(8) = 18 : siz(9) = 20 : siz(10) = 22
                siz(11) = 24 : siz(12) = 26 : siz(13) = 28 : siz(14) = 32 : siz(15) = 36
                siz(16) = 42 : siz(17) = 48 : siz(18) = 56 : siz(19) = 64 : siz(20) = 72
                siz(21) = 84 : siz(22) = 96 : siz(23) = 112 : siz(24) = 128 : siz(25) = 144
                siz(26) = 168 : siz(27) = 192 : siz(28) = 224 : siz(29) = 256
            End If
            Dim i As Integer
            Dim idx As Integer
            If wCboFontSize IsNot Nothing Then
                With wCboFontSize
                    .Items.Clear()
                    For i = 1 To 29
                        ' The sizes ascend, so the first one above Maxsize ends the list: a
                        ' Maxsize of 30 gives 8 through 28.
                        If siz(i) <= Maxsize Then
                            .Items.Add(Format(siz(i)))
                        Else
                            Exit For
                        End If
                    Next
                    ' A size not present in the list leaves the selection as it was.
                    If r選択フォントSize > 7 Then
                        For idx = 0 To .Items.Count - 1
                            If Val(.GetItemText(.Items(idx))) = r選択フォントSize Then
                                .SelectedIndex = idx
                                Exit For
                            End If
                        Next
                    End If
                End With
            End If
            Return True
        Catch ex As Exception
            MsgBox(ErrorToString())
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Lists installed fonts into wFonts and optionally a combo box, leaving out a built-in list of
    ''' names plus the caller's r非表示フォント名追加リスト, then selects r選択フォント名 ignoring case or else the
    ''' first entry. Returns the selected index, or -1 when no font remains or no combo is given.
    ''' </summary>
    Public Function FillFontComboSimple(ByRef wFonts() As String, _
                    Optional ByRef wCommbo As ComboBox = Nothing, _
                    Optional ByRef r選択フォント名 As String = "", _
                    Optional ByRef r非表示フォント名追加リスト As String = "", _
                    Optional ByRef r配列からもフォント名を削除する As Boolean = False) As Integer
        Dim s As String
        ' Each excluded name sits between "::" pairs because ListInstalledFonts looks for
        ' "::name::"; names added by the caller must therefore be joined with "::", as in "Font
        ' A::Font B".
        s = "::削除フォントリスト = ::::Modern::VisualUI::Roman::Script::Courier::MS Serif::MS Sans Serif::Marlett::Arial::Arabic Transparent::Arial Baltic::Arial CE::Arial CYR::Arial Greek::Arial TUR::Arial Black::Calibri::Calibri Light::Cambria::Cambria Math::Candara::Comic Sans MS::Consolas::Constantia::Corbel::Courier New::Courier New Baltic::Courier New CE::Courier New CYR::Courier New Greek::Courier New TUR::Ebrima::Franklin Gothic Medium::Gabriola::Gadugi::Georgia::Impact::Javanese Text::Leelawadee UI::Leelawadee UI Semilight::Lucida Console::Lucida Sans Unicode::Malgun Gothic::Malgun Gothic Semilight::Microsoft Himalaya::Microsoft JhengHei::Microsoft JhengHei UI::Microsoft JhengHei Light::Microsoft JhengHei UI Light::Microsoft New Tai Lue::Microsoft PhagsPa::Microsoft Sans Serif::Microsoft Tai Le::Microsoft YaHei::Microsoft YaHei UI::Microsoft YaHei Light::Microsoft YaHei UI Light::Microsoft Yi Baiti::MingLiU -ExtB::PMingLiU -ExtB::MingLiU_HKSCS -ExtB::Mongolian Baiti::MV Boli::Myanmar Text::Nirmala UI::Nirmala UI Semilight::Palatino Linotype::Segoe MDL2 Assets::Segoe Print::Segoe Script::Segoe UI::Segoe UI Black::Segoe UI Emoji::Segoe UI Historic::Segoe UI Light::Segoe UI Semibold::Segoe UI Semilight::Segoe UI Symbol::SimSun::NSimSun::SimSun -ExtB::Sitka Small::Sitka Text::Sitka Subheading::Sitka Heading::Sitka Display::Sitka Banner::Sylfaen::Symbol::Tahoma::Times New Roman::Times New Roman Baltic::Times New Roman CE::Times New Roman CYR::Times New Roman Greek::Times New Roman TUR::Trebuchet MS::Verdana::Webdings::Wingdings::Abadi MT Condensed::Wingdings 2::Wingdings 3::MingLiU-ExtB::PMingLiU-ExtB::MingLiU_HKSCS-ExtB::SimSun-ExtB::Bahnschrift Light::Bahnschrift SemiLight::Bahnschrift::Bahnschrift SemiBold::Bahndensed::Bahnschrift SemiBold SemiConden::Bahnschrift Light Condensed::Bahnschrift SemiLight Condensed::Nina::Bahnschrift Light SemiCondensed::Bahnschrift SemiLight SemiConde::Bahnschrift SemiCondensed::Bahnschrift Condensed::Bahnschrift SemiBold Condensed::Candara Light::Corbel Light::Ink Free::HoloLens MDL2 Assets::::" & r非表示フォント名追加リスト & "::"


        Dim idx As Integer = 0
        ' ListInstalledFonts returns the number of names kept, so 0 means there is nothing to
        ' show.
        If ListInstalledFonts(wFonts, wCommbo, s, r配列からもフォント名を削除する) <= 0 Then Return -1
        If wCommbo Is Nothing = False Then
            If SelectComboItemByText(wCommbo, r選択フォント名, True) < 0 Then
                wCommbo.SelectedIndex = 0
            End If
            idx = wCommbo.SelectedIndex
        Else
            idx = -1
        End If
        Return idx

    End Function

    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    '■
    '■■■  フォントリストアップ
    '■
    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    Public Function ListInstalledFonts(ByRef wFonts() As String, _
                   Optional ByRef wCommbo As ComboBox = Nothing, _
                   Optional ByRef r追加禁止フォント群文字列 As String = "", _
                   Optional ByRef r配列からもフォント名を削除する As Boolean = False) As Integer '失敗時は 0 を返す

        ' The Static array caches the ordered font names for the life of the process: they are
        ' gathered on the first call that keeps at least one name and reused afterwards, so fonts
        ' installed later do not appear.
        Static sFonts() As String = {""}
        Dim s() As String = {""}
        Dim w As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim c As Integer
        ' wFonts is reset first so the caller never keeps names from an earlier call.
        wFonts = New String(0) {}
        Try
            i = UBound(sFonts)
        Catch ex As Exception
            TraceMessage("ERROR  a = UBound(sFonts) ---> " & ex.Message)
            i = 0
            ReDim sFonts(i)
        End Try
        If UBound(sFonts) = 0 Then
            ' GetInstalledFontNames returns the count, with names at indexes 1..k.
            k = GetInstalledFontNames(s)
            ReDim sFonts(k)
            c = 0
            For i = 1 To k
                If s(i) <> "" Then
                    ' Names containing "@" are dropped; a name with any character whose Asc value
                    ' is negative, as double-byte characters of the system code page are, goes
                    ' straight into sFonts, so those fonts come first in their original order.
                    If InStr(s(i), "@") > 0 Then
                        s(i) = ""
                    Else
                        w = s(i)
                        For j = 1 To Len(w)
                            If Asc(Mid(w, j, 1)) < 0 Then
                                c = c + 1
                                sFonts(c) = w
                                s(i) = ""
                                Exit For
                            End If
                        Next


                    End If
                End If
            Next


            ' The remaining names follow in their original order; slots emptied above mark names
            ' already taken or dropped.
            For i = 1 To k
                If s(i) <> "" Then
                    c = c + 1
                    sFonts(c) = s(i)
                End If
            Next
            ' Shrinks the cache to the c names kept, so its UBound equals the count.
            ReDim Preserve sFonts(c)
        End If
        c = UBound(sFonts)
        ReDim wFonts(c)
        For i = 1 To c
            wFonts(i) = sFonts(i)
        Next
        '■
        If r配列からもフォント名を削除する Or r追加禁止フォント群文字列 <> "" Then
            ' Copies the names aside and keeps only those whose "::name::" form does not occur in
            ' the exclusion text; with an empty exclusion text nothing is removed even when the
            ' removal flag is set.
            ReDim s(c)
            For i = 1 To c
                s(i) = wFonts(i)
            Next
            c = 0
            For i = 1 To UBound(s)
                If InStr(r追加禁止フォント群文字列, "::" & s(i) & "::") = 0 Then
                    c = c + 1
                    wFonts(c) = s(i)
                End If
            Next
            ReDim Preserve wFonts(c)
        End If

        '■
        If wCommbo Is Nothing = False Then
            ' The combo box receives the filtered names and the first one is selected.
            With wCommbo
                .Items.Clear()
                For i = 1 To UBound(wFonts)
                    .Items.Add(wFonts(i))
                Next
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With
        End If

        '■
        Return UBound(wFonts)

    End Function

    ''' <summary>
    ''' Copies the installed font family names into wFonts(1..count) and returns the count; on an
    ''' exception wFonts becomes a single empty slot and 0 is returned.
    ''' </summary>
    Public Function GetInstalledFontNames(ByRef wFonts() As String) As Integer
        Dim fCnt As Integer ' フォントのカウント用変数
        Dim n As Integer
        Try

            Dim ifc As New System.Drawing.Text.InstalledFontCollection

            Dim ff As FontFamily() = ifc.Families

            'フォントの数を数える
            fCnt = ff.Length

            'フォント名の宣言
            ReDim wFonts(fCnt)

            For n = 0 To fCnt - 1
                wFonts(n + 1) = ff(n).Name
            Next
            Return fCnt
        Catch
        End Try
        ReDim wFonts(0)
        Return 0
    End Function

    ''' <summary>
    ''' Selects the first item matching s and returns its index, or -1 when the combo is missing or
    ''' nothing matches, leaving the selection as it was.
    ''' </summary>
    Public Function SelectComboItemByText(ByRef cb As ComboBox, ByRef s As String, ByRef NoCase As Boolean) As Integer
        If cb Is Nothing Then Return -1
        Dim idx As Integer = FindComboItemIndex(cb, s, NoCase)
        If idx >= 0 Then cb.SelectedIndex = idx

        Return idx
    End Function

    ''' <summary>
    ''' Compares s with each item in list order and returns the first match; with NoCase both sides
    ''' go through UCase. An empty s always gives -1.
    ''' </summary>
    Public Function FindComboItemIndex(ByRef cb As ComboBox, ByRef s As String, ByRef NoCase As Boolean) As Integer
        Dim S1 As String
        Dim i As Integer
        If s <> "" And cb Is Nothing = False Then
            If NoCase Then
                S1 = UCase(s)
                For i = 0 To cb.Items.Count - 1
                    If S1 = UCase(cb.Items(i)) Then Return i
                Next
            Else
                S1 = s
                For i = 0 To cb.Items.Count - 1
                    If S1 = cb.Items(i) Then Return i
                Next
            End If
        End If

        Return -1
    End Function

    Public Function MoveForm(ByRef gco指示 As Integer, ByRef f As Form,
                      Optional ByRef rMoveCancel As Boolean = False,
                      Optional ByRef rWndState As Integer = 0,
                      Optional ByRef rPxlLeft As Integer = 0,
                      Optional ByRef rPxlTop As Integer = 0,
                      Optional ByRef rPxlWidth As Integer = 0,
                      Optional ByRef rPxlHeight As Integer = 0,
                      Optional ByRef rOldSizeUseOK As Boolean = False,
                      Optional ByRef rOwnerForm As Form = Nothing) As Boolean
        'gco指示の指示を実行 (gco指示: 1200 サイズと位置を設定するだけ 1210 画面内に移動 1220 画面中心に移動 ...)
        'rWndState:      フォームのウィンドウ状態 (0 通常 2 最大化 それ以外 最小化)

        If rMoveCancel Or f Is Nothing Then Return False
        ' MoveForm refuses MDI children, forms not in the Normal state and borderless forms
        ' without a control box.
        If CanMoveForm(f) = False Then Return False
        Try
            With f
                Dim Wd As Integer
                Dim ht As Integer
                Dim L As Integer
                Dim T As Integer
                Dim a As Integer
                Dim c As Integer
                Dim r As RECT
                ' The union of all working areas: Wd and ht are its size, L and T its top-left
                ' corner, a and c its right and bottom edges.
                gggint = CInt(GetScreenSizeInfo(r, Wd, ht, L, T, a, c))
                ' The limits are widened to at least the form's size and the requested size, then
                ' capped at three times the primary screen's size, so a requested size larger than
                ' the screens is still accepted up to that cap.
                Wd = Math.Max(Wd, .Width)
                ht = Math.Max(ht, .Height)
                Wd = Math.Max(Wd, rPxlWidth)
                ht = Math.Max(ht, rPxlHeight)
                '■
                Wd = Math.Min(Wd, System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width * 3)
                ht = Math.Min(ht, System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height * 3)

                Dim Wd2 As Integer
                Dim ht2 As Integer
                Dim L2 As Integer
                Dim T2 As Integer

                Select Case gco指示
                    Case gcoフォームのサイズと位置を設定
                        ' Without rOldSizeUseOK, a missing width or height or a non-normal window
                        ' state keeps the form's own size; otherwise the requested size is used,
                        ' at least 100 pixels. Example: rOldSizeUseOK True and rPxlWidth 50 give a
                        ' width of 100.
                        If rOldSizeUseOK = False And (rPxlWidth < 1 Or rPxlHeight < 1 Or rWndState <> 0) Then
                            Wd2 = Math.Min(.Width, Wd - 0)
                            ht2 = Math.Min(.Height, ht - 0)
                        Else
                            Wd2 = ClampInt(100, Wd - 0, rPxlWidth)
                            ht2 = ClampInt(100, ht - 0, rPxlHeight)
                        End If
                        ' These parameters are ByRef, so negative positions are reset to 0 in the
                        ' caller's variables too.
                        If rPxlLeft < 0 Then rPxlLeft = 0
                        If rPxlTop < 0 Then rPxlTop = 0

                        ' Keeps the whole form inside the union: with a union from 0 to 1920 and a
                        ' width of 800, a requested left of 1500 becomes 1120.
                        L2 = ClampInt(L, a - Wd2, rPxlLeft)
                        T2 = ClampInt(T, c - ht2, rPxlTop)

                        ' Only sizable borders take the new size; other forms move at their
                        ' current size.
                        Select Case .FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable Or .FormBorderStyle = FormBorderStyle.SizableToolWindow
                            Case True
                                .SetBounds(L2, T2, Wd2, ht2)
                            Case False
                                .SetBounds(L2, T2, .Width, .Height)
                        End Select

                        ' Window state is changed only for FixedSingle and Sizable borders; forms
                        ' with other borders keep their state.
                        Select Case .FormBorderStyle
                            Case FormBorderStyle.FixedSingle, FormBorderStyle.Sizable
                                .WindowState = CInt(IIf(rWndState = 2, FormWindowState.Maximized,
                                    IIf(rWndState = 0, FormWindowState.Normal, FormWindowState.Minimized)))
                        End Select
                    Case gcoフォームをスクリーン内に移動,
                        gcoフォームをスクリーン中心に移動,
                        gcoフォーム中心をマウス位置中心に移動,
                        gcoフォーム左上をマウス位置中心に移動,
                        gcoフォームを親フォームの中心に移動

                        If .Width > Wd Then Return False
                        If .Height > ht Then Return False
                        Select Case gco指示
                            Case gcoフォームをスクリーン内に移動
                                L2 = .Left
                                T2 = .Top
                            Case gcoフォームをスクリーン中心に移動
                                ' Centres on the union: with L at 0, a union width of 1920 and a
                                ' form 800 wide, the left becomes 560.
                                L2 = CInt(L + (Wd - .Width) / 2)
                                T2 = CInt(T + (ht - .Height) / 2)

                            Case gcoフォームを親フォームの中心に移動
                                ' Centres on the owner form's bounds; without an owner the call
                                ' fails before moving anything.
                                If rOwnerForm Is Nothing Then Return False
                                With rOwnerForm
                                    L2 = CInt(.Left + (.Width - f.Width) / 2)
                                    T2 = CInt(.Top + (.Height - f.Height) / 2)
                                End With
                            Case Else
                                Dim p As POINTAPI
                                ' The cursor position in screen coordinates places the form's
                                ' top-left corner there, or its centre for the centring code; if
                                ' GetCursorPos fails the target stays at 0,0 before the clamp
                                ' below.
                                If GetCursorPos(p) Then
                                    L2 = p.X
                                    T2 = p.Y
                                    If gco指示 = gcoフォーム中心をマウス位置中心に移動 Then
                                        L2 = CInt(L2 - .Width / 2)
                                        T2 = CInt(T2 - .Height / 2)
                                    End If
                                End If
                        End Select
                        ' Each moving code ends with this clamp, so the form's right and bottom
                        ' edges stay within the union.
                        L2 = ClampInt(L, a - .Width, L2)
                        T2 = ClampInt(T, c - .Height, T2)
                        If L2 <> .Left Or T2 <> .Top Then
                            ' BoundsSpecified limits SetBounds to the position, so the zero width
                            ' and height are ignored; no call is made when the position is
                            ' unchanged.
                            .SetBounds(L2, T2, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                        End If

                End Select
                Return True
            End With
        Catch ex As Exception
        End Try
        Return False
    End Function

    Public Function CanMoveForm(ByRef f As Form) As Boolean
        If f Is Nothing Then Return False
        Dim BorderNone As Boolean = f.FormBorderStyle = FormBorderStyle.None And f.ControlBox = False

        Select Case f.MdiParent IsNot Nothing Or f.WindowState <> FormWindowState.Normal Or BorderNone
            Case True
                Return False
            Case False
                Return True
        End Select
    End Function


    ''=================================================================
    ''■
    ''■  スクリーンｻｲｽﾞを返す
    ''■
    ''=================================================================
    Public Function GetScreenSizeInfo(ByRef wRECT As RECT, ByRef wWidth As Integer, ByRef wHight As Integer, ByRef wLeft As Integer, ByRef wTop As Integer, ByRef wRight As Integer, ByRef wBottom As Integer) As Boolean
        ' Reports the union of all screen working areas both as a RECT and as separate values;
        ' False when GetScreenBounds failed and returned an empty rectangle.
        Dim r As Rectangle = GetScreenBounds(True)
        If r = Nothing Then Return False
        gggint = SetRect(wRECT, r.Left, r.Top, r.Right, r.Bottom)
        wWidth = r.Width
        wHight = r.Height
        wLeft = wRECT.Left
        wTop = wRECT.Top
        wRight = wRECT.Right
        wBottom = wRECT.Bottom

        Return True
    End Function

#Region "■画像処理関連 スクリーンサイズ取得関連データ"

    ''' <summary>
    ''' Number of screens found by the last GetScreenBounds call; 0 until it runs.
    ''' </summary>
    Public gm使用中のディスプレイ台数 As Integer = 0

#End Region

    ''=================================================================
    ''■
    ''■  全スクリーンを合わせた範囲を返す
    ''■
    ''=================================================================
    Public Function GetScreenBounds(ByRef タスクバー除外 As Boolean, _
                                      Optional ByRef wLeft As Integer = 0, _
                                      Optional ByRef wTop As Integer = 0, _
                                      Optional ByRef wRight As Integer = 0, _
                                      Optional ByRef wBottom As Integer = 0) As Rectangle
        ' Returns the union of all screens, working areas when タスクバー除外 is True or full bounds
        ' otherwise, and copies its edges into the optional outputs. On an exception the empty
        ' rectangle is returned and the outputs keep their values.
        Try
            Dim screens As System.Windows.Forms.Screen() = System.Windows.Forms.Screen.AllScreens

            gm使用中のディスプレイ台数 = screens.GetUpperBound(0) + 1

            Dim rc As Rectangle
            Dim i As Integer
            If タスクバー除外 Then
                ' Starting from the first screen and uniting every screen gives the smallest
                ' rectangle covering them all, even when some screens lie at negative coordinates.
                rc = screens(0).WorkingArea
                For i = 0 To gm使用中のディスプレイ台数 - 1
                    rc = Rectangle.Union(rc, screens(i).WorkingArea)
                Next

            Else
                rc = screens(0).Bounds
                For i = 0 To gm使用中のディスプレイ台数 - 1
                    rc = Rectangle.Union(rc, screens(i).Bounds)
                Next

            End If

            wLeft = rc.Left
            wTop = rc.Top
            wRight = rc.Right
            wBottom = rc.Bottom

            Return rc
        Catch
        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' Returns the new text length, or 0 when the box is missing or there is nothing to add.
    ''' </summary>
    Public Function aaggTextBoxAddStr(ByRef wTextBox As TextBox, ByVal rAddStr As String, ByVal rSelectAllText As Boolean) As Integer
        'テキストボックス内容末尾に追加
        'rSelectAllText = True なら 追加後 全選択状態に

        If wTextBox Is Nothing Then Return 0
        If rAddStr = "" Then Return 0
        With wTextBox
            ' Placing the caret at the end and replacing the empty selection appends without
            ' resetting Text, leaving the caret after the new text.
            .SelectionStart = Len(.Text)
            .SelectedText = rAddStr
            If rSelectAllText Then
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End If
            Return Len(.Text)
        End With
    End Function


#Region "======== マウス関係 ========"

    ''' <summary>
    ''' Gets the cursor position in screen coordinates and, when a control is given, converts it to
    ''' that control's client coordinates. Both wPPP and wPOS end up holding the final coordinates;
    ''' False means an API call failed.
    ''' </summary>
    Public Function GetCurrentMousePoint(ByRef コントロール As Control, ByRef wPPP As POINTAPI, ByRef wPOS As Point) As Boolean
        Try
            If GetCursorPos(wPPP) = 0 Then Return False

            wPOS.X = wPPP.X : wPOS.Y = wPPP.Y
            If コントロール Is Nothing = False Then
                If ScreenToClient(CInt(コントロール.Handle), wPPP) = 0 Then Return False
                wPOS.X = wPPP.X : wPOS.Y = wPPP.Y
            End If
            Return True
        Catch
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Adapter for mouse event handlers: passes the button and position to CheckMouseSequence with
    ''' a 3-pixel tolerance for moves and for clicks.
    ''' </summary>
    Public Function CheckMouseEvent(ByRef gcoMsDown_gcoMsUp As Integer, e As MouseEventArgs) As Boolean
        Dim btn As Integer = CInt(e.Button)
        Dim x As Integer = e.X
        Dim y As Integer = e.Y
        Dim moveShift As Integer = 3
        Dim upShift As Integer = 3
        Dim isMoveDownToUp As Boolean = False
        ' Only gcoMsDown is passed through as a down; any other code, gcoMsMove included, is
        ' treated as an up.
        If gcoMsDown_gcoMsUp = gcoMsDown Then
            Return CheckMouseSequence(gcoMsDown, btn, x, y, moveShift, moveShift, upShift, upShift, isMoveDownToUp)
        Else
            Return CheckMouseSequence(gcoMsUp, btn, x, y, moveShift, moveShift, upShift, upShift, isMoveDownToUp)
        End If
    End Function

    ''///////////////////////////////////////////////
    ''　マウスイベント検査
    Public Function CheckMouseSequence(ByRef gcoMsDown_gcoMsMove_gcoMsUp As Integer, ByRef MouseButtonsButton As Integer, ByRef X As Integer, ByRef Y As Integer,
                                            ByRef MoveShiftX As Integer, ByRef MoveShiftY As Integer,
                                            ByRef UpShiftX As Integer, ByRef UpShiftY As Integer,
               Optional ByRef wIsMoveDownToUp As Boolean = False) As Boolean
        ' Static state shared by every caller, so only one down-to-up sequence is tracked at a
        ' time across all controls.
        Static gm_mouseService_downed As Boolean
        Static gm_mouseService_FirstButton As Integer
        Static gm_mouseService_FirstX, gm_mouseService_FirstY As Integer
        Static gm_mouseService_MoveX, gm_mouseService_MoveY As Integer

        Dim r As Boolean = False

        wIsMoveDownToUp = False

        ' A down starts a sequence only when none is active; it records the button and position
        ' and returns True when the position is not negative. A down during an active sequence
        ' falls through to the reset below and returns False.
        If gcoMsDown = gcoMsDown_gcoMsMove_gcoMsUp And gm_mouseService_downed = False Then
            gm_mouseService_downed = True
            gm_mouseService_FirstButton = MouseButtonsButton
            gm_mouseService_FirstX = X
            gm_mouseService_FirstY = Y
            gm_mouseService_MoveX = X
            gm_mouseService_MoveY = Y
            r = X >= 0 And Y >= 0
            Return r
        ElseIf gm_mouseService_downed And gm_mouseService_FirstButton = MouseButtonsButton Then
            If gcoMsMove = gcoMsDown_gcoMsMove_gcoMsUp Then
                ' A move with the same button returns True when it has travelled at least
                ' MoveShiftX or MoveShiftY from the previous move. With shift 3, from (10,10) a
                ' move to (12,11) gives False and a move straight to (13,10) gives True; the
                ' reference is updated either way, so slow moves of a pixel or two never report
                ' True.
                r = Math.Abs(gm_mouseService_MoveX - X) >= MoveShiftX Or Math.Abs(gm_mouseService_MoveY - Y) >= MoveShiftY
                gm_mouseService_MoveX = X
                gm_mouseService_MoveY = Y
                Return r
            ElseIf gcoMsUp = gcoMsDown_gcoMsMove_gcoMsUp Then
                ' An up with the same button is a click, returning True, when it lies within
                ' UpShiftX and UpShiftY of the down point; otherwise wIsMoveDownToUp is set and
                ' the result is False. With shifts 3, down at (10,10) and up at (12,13) is a
                ' click, up at (14,10) is a drag.
                wIsMoveDownToUp = Not (Math.Abs(gm_mouseService_FirstX - X) <= UpShiftX And Math.Abs(gm_mouseService_FirstY - Y) <= UpShiftY)
                r = Not wIsMoveDownToUp
            End If
        End If
        ' Every path that does not return above ends the sequence: an up, a different button, a
        ' repeated down, or any event without an active sequence.
        gm_mouseService_downed = False
        gm_mouseService_FirstButton = -1
        gm_mouseService_FirstX = -100000
        gm_mouseService_FirstY = -100000
        gm_mouseService_MoveX = -100000
        gm_mouseService_MoveY = -100000
        Return r
    End Function

#End Region


    ''' <summary>
    ''' Shared handler for DragEnter (1), DragOver (2) and DragDrop (3) that accepts only text.
    ''' Enter and over set the Copy effect when text is offered and always return True; drop returns
    ''' the text and the drop point in UkeCont's client coordinates, and True only when non-empty
    ''' text arrived.
    ''' </summary>
    Public Function HandleDragDropText(
                    DragEnter1_Over2_Drop3 As Integer, UkeCont As Control, e As DragEventArgs, ByRef wTextANSI As String, ByRef wDrpX_inControl As Integer, ByRef wDrpY_inControl As Integer) As Boolean
        If UkeCont Is Nothing Then
            e.Effect = DragDropEffects.None
            Return False
        End If
        Select Case DragEnter1_Over2_Drop3
            Case 1, 2
                If e.Data.GetDataPresent(DataFormats.Text) Then
                    e.Effect = DragDropEffects.Copy
                Else
                    e.Effect = DragDropEffects.None
                End If
                Return True
            Case 3
                wTextANSI = "" : wDrpX_inControl = 0 : wDrpY_inControl = 0
                If e.Data.GetDataPresent(DataFormats.Text) = True Then
                    e.Effect = DragDropEffects.Copy
                    Try
                        ' The drop data is read through DataObject; if the event carries another
                        ' IDataObject type the cast throws and the catch leaves the outputs empty.
                        Dim db As DataObject = CType(e.Data, DataObject)
                        If db.ContainsText Then
                            Dim s As String = db.GetText
                            If s <> "" Then
                                wTextANSI = s
                                ' DragEventArgs reports screen coordinates, hence the conversion
                                ' to the receiving control's client area.
                                Dim dp As Point = UkeCont.PointToClient(New Point(e.X, e.Y))
                                wDrpX_inControl = dp.X
                                wDrpY_inControl = dp.Y
                            End If
                        End If
                    Catch
                        TraceMessage("ERROR in ⅩOLEDragDropテキストイベントANSI() ")
                    End Try
                Else
                    e.Effect = DragDropEffects.None
                End If
                Return wTextANSI <> ""
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Flags are stored as "1" and "0" in the font text of aaggFontDataStrIO.
    ''' </summary>
    Public Function aaggBoolToStr(ByRef b As Boolean) As String
        If b Then
            Return "1"
        Else
            Return "0"
        End If
    End Function
    Public Function aaggBoolFromStr(ByRef s As String) As Boolean
        ' Any text whose leading number is nonzero is True: "1", "-1" and "2x" are True, while
        ' "0", "" and "yes" are False.
        Return Not (Val(s) = 0)
    End Function

    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    '■
    '■■■  文を文字列として全部読み込む
    '■
    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    Public Function ReadTextFile(rPathFile As String) As String
        ' Uses the system default encoding; any failure, such as a missing file, returns an empty
        ' string, which cannot be told apart from an empty file.
        Try
            Return My.Computer.FileSystem.ReadAllText(rPathFile, System.Text.Encoding.Default)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    '■
    '■■■  文を文字列として全部保存, 失敗なら False
    '■
    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    Public Function WriteTextFile(rPathFile As String, rwStr As String) As Boolean
        Try
            ' The False argument overwrites an existing file instead of appending; failures are
            ' shown and give False.
            My.Computer.FileSystem.WriteAllText(rPathFile, rwStr, False, System.Text.Encoding.Default)
            Return True
        Catch ex As Exception
            MsgBox("ERROR in Ⅹ_FileTextSave() " & DoubleNewLine & ex.ToString)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Returns the last element of a path, stripping one trailing separator first so a folder path
    ''' gives the folder name: "C:\a\b\" gives "b", and "C:\a\b.txt" with DelExt gives "b". Errors
    ''' give an empty string.
    ''' </summary>
    Public Function GetFileOrFolderName(ByRef pf As String, Optional ByRef DelExt As Boolean = False) As String
        Try
            Dim f As String = pf
            If Microsoft.VisualBasic.Right(f, 1) = "\" Or
                    Microsoft.VisualBasic.Right(f, 1) = "/" Then
                f = Microsoft.VisualBasic.Mid(f, 1, Microsoft.VisualBasic.Len(f) - 1)
            End If
            Dim s As String = System.IO.Path.GetFileName(f)
            If s Is Nothing Then Return ""

            If DelExt Then
                s = System.IO.Path.GetFileNameWithoutExtension(s)
            End If
            Return s
        Catch
        End Try
        Return ""
    End Function


    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    '■
    '■■■  関連付け実行ファイル名を探す。 .com .bat .dll は除外する
    '■
    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■

    Public Function FindAssociatedExe(ByRef rFile As String) As String
        Try
            ' FindExecutable writes the program path into this 255-character null-filled buffer.
            Dim rStr As String = New String(vbNullChar, 255)
            Dim rFolder As String = GetFileOrFolderName(rFile)
            Dim i As Integer = FindExecutable(rFile, rFolder, rStr)
            If i > 32 Then
                ' The result is cut at its first null and lowercased, so the extension test below
                ' ignores case and the returned path is in lowercase.
                rStr = LCase(CutAtNullChar(rStr))
                ' Batch files, COM programs and DLLs are refused with an empty result, as are
                ' failed look-ups.
                Select Case Microsoft.VisualBasic.Right(rStr, 4)
                    Case ".bat", ".com", ".dll"
                        Return ""
                End Select

            Else
                rStr = ""
            End If
            Return rStr
        Catch
        End Try
        Return ""
    End Function

    Public Function OpenFileOrFolder(ByRef hwnd As Integer, ByRef opIndex As Integer, ByRef DocFile As String,
                            Optional ByRef UserEditer As String = "",
                            Optional ByRef NoFindMsgTitleStr As String = "",
                            Optional ByRef NoFindMsgDispStr As String = "") As Boolean

        'opIndex  0 関連付けアプリで開く 1 ユーザー指定エディタ 2 ワードパッド 3 メモ帳 4 Explorerで該当ファイルを選択
        '         5 ペイント
        Dim DocFileCheck As Boolean = False

        Try
            Dim exeFile As String
            Dim srcFile As String = DocFile
            Dim d As String
            If opIndex = 4 And FileExists(srcFile) = True Then
                ' Explorer is started with /e and /select so the file is highlighted in its
                ' folder; a ShellExecute result of 32 or less counts as failure.
                If ShellExecute(hwnd, "open", GetExplorerPath, "/e, /select, " & srcFile, "", SW_SHOW) <= 32 Then
                    Return False
                End If
                Return True
            ElseIf FolderExists(srcFile) Then
                If ShellExecute(hwnd, "open", GetExplorerPath, "/e, " & srcFile, "", SW_SHOW) <= 32 Then
                    Return False
                End If
                Return True
            ElseIf FileExists(srcFile) Then
                Select Case opIndex
                    Case 0
                        ' Executables are started directly through ShellExecute, with no fallback.
                        Select Case "exe" = LCase(GetFileExtension(srcFile))
                            Case True
                                If ShellExecute(hwnd, "open", srcFile, "", "", SW_SHOW) <= 32 Then
                                    Return False
                                End If
                                Return True
                            Case False
                                ' For other files the shell's open verb is tried first; when it
                                ' fails the associated program is looked up and run with the file
                                ' as its argument, and RunFileWithShell shows the not-found
                                ' message if no program was found.
                                If ShellExecute(hwnd, "open", srcFile, "", "", SW_SHOW) <= 32 Then
                                    exeFile = FindAssociatedExe(srcFile)

                                    Return RunFileWithShell(exeFile, srcFile, NoFindMsgTitleStr, NoFindMsgDispStr)
                                End If
                                Return True
                        End Select
                    ' Options 1, 2, 3 and 5 run a chosen program with the file as its argument
                    ' through RunFileWithShell, which also reports a missing program.
                    Case 1, 2, 3, 5
                        exeFile = ""
                        Select Case opIndex
                            Case 1 : exeFile = UserEditer  ' ユーザーエディター =1
                            Case 2 : exeFile = GetWordPadPath()
                            Case 3 : exeFile = AppendPathSeparator(GetWindowsFolderPath(), "\") & "notepad.exe"
                            Case 5 : exeFile = "c:\WINDOWS\system32\mspaint.exe"
                        End Select
                        ' An empty user editor path fails without any message.
                        If exeFile = "" Then Return False
                        Return RunFileWithShell(exeFile, srcFile, NoFindMsgTitleStr, NoFindMsgDispStr)
                    Case Else
                        Return False
                End Select

            ElseIf IsUrlPath(srcFile) Then
                If ShellExecute(hwnd, "open", srcFile, "", "", SW_SHOW) <= 32 Then
                    Return False
                End If
                Return True
            ElseIf InStr(LCase(srcFile), "file:///") = 1 Then
                If ShellExecute(hwnd, "open", srcFile, "", "", SW_SHOW) <= 32 Then
                    Return False
                End If
                Return True
            Else
                d = srcFile
                Return ShowFileNotFound(d, NoFindMsgTitleStr, NoFindMsgDispStr)
            End If
        Catch ex As Exception
            MsgBox("ERROR in ⅩFileRunOrFolderShow()" & DoubleNewLine & ErrorToString())
        End Try
        Return False
    End Function

    ''' <summary>
    ''' f is quoted, so a space in its path starts no other program. d is quoted when it contains a
    ''' space and no quote, and because d is ByRef the caller's variable receives the quoted form.
    ''' </summary>
    Public Function RunFileWithShell(ByRef f As String, ByRef d As String, _
                            Optional ByRef NoFindMsgTitleStr As String = "", Optional ByRef NoFindMsgDispStr As String = "") As Boolean
        ' An empty or missing program path goes to ShowFileNotFound, which always returns False.
        If f = "" Then Return ShowFileNotFound(f, NoFindMsgTitleStr, NoFindMsgDispStr)
        If FileExists(f) = False Then Return ShowFileNotFound(f, NoFindMsgTitleStr, NoFindMsgDispStr)
        If InStr(d, " ") > 0 And InStr(d, """") = 0 Then
            d = QuoteString(d)
        End If
        Dim task As String = Shell(QuoteString(f) & " " & d, AppWinStyle.NormalFocus)
        Return task <> ""
    End Function
    ''' <summary>
    ''' Shows a not-found message and always returns False, so callers can return its result
    ''' directly. An empty f gets a separate message saying no associated program exists.
    ''' </summary>
    Public Function ShowFileNotFound(ByRef f As String, _
                            Optional ByRef NoFindMsgTitleStr As String = "", Optional ByRef NoFindMsgDispStr As String = "") As Boolean
        ' Both message texts are ByRef, so the defaults are written back into the caller's
        ' variables.
        If NoFindMsgTitleStr = "" Then NoFindMsgTitleStr = "ファイルあるいはフォルダが見つかりません"
        If NoFindMsgDispStr = "" Then NoFindMsgDispStr = "ファイルあるいはフォルダが見つかりません" & vbCrLf & vbCrLf & "あるいはこのファイルは、隠しファイルかシステムファイルです。"
        MsgBox(IIf(f = "", "関連付け実行ファイルがありません。", QuoteString(f) & vbCrLf & vbCrLf & NoFindMsgDispStr), MsgBoxStyle.Information, NoFindMsgTitleStr)
        Return False
    End Function

    ''' <summary>
    ''' With "\" each "/" becomes "\"; with any other value each "\" becomes that value, so "a\b/c"
    ''' with "/" gives "a/b/c".
    ''' </summary>
    Public Function ConvertPathSeparator(ByRef rPathFile As String, ByRef rPathSepStr As String) As String

        '文中のパス区切り　文字変換
        Dim s As String = rPathFile
        Dim c_s As String
        Dim i As Integer
        If rPathSepStr = "\" Then
            c_s = "/"
        Else
            c_s = "\"
        End If
        For i = 1 To Len(s)
            ' The Mid statement replaces one character in place without changing the length; a
            ' longer rPathSepStr would have only its first character written.
            If Mid(s, i, 1) = c_s Then Mid(s, i, 1) = rPathSepStr
        Next
        '■
        Return s
    End Function

    ''' <summary>
    ''' Also converts every separator to the chosen kind first: "C:/work" with "\" gives "C:\work\".
    ''' Any rPathSep other than "\" is treated as "/", and an empty path stays empty.
    ''' </summary>
    Public Function AppendPathSeparator(ByRef rPath As String, Optional ByRef rPathSep As String = "\") As String
        'ファイルパスの最後にパスセパレーターを付ける。　もともと付いていたら何もしない
        Dim s2 As String = rPath
        If s2 = "" Then Return ""
        Dim sPathSep As String = CStr(IIf(rPathSep = "\", "\", "/"))
        s2 = ConvertPathSeparator(s2, sPathSep)
        If Microsoft.VisualBasic.Right(s2, 1) <> sPathSep Then s2 = s2 & sPathSep
        Return s2
    End Function

    ''' <summary>
    ''' Removes one trailing separator unless it follows a drive colon, so "C:\a\" gives "C:\a" and
    ''' "C:\" stays. A path mixing both kinds is first converted to backslashes.
    ''' </summary>
    Public Function RemovePathSeparator(ByRef pt As String) As String
        Dim s As String = pt
        If InStr(s, "\") > 0 And InStr(s, "/") > 0 Then
            s = ConvertPathSeparator(s, "\")
        End If
        If InStr(s, "\") > 0 Then
            If Microsoft.VisualBasic.Right(s, 1) = "\" And Microsoft.VisualBasic.Right(s, 2) <> ":\" Then s = Microsoft.VisualBasic.Left(s, Microsoft.VisualBasic.Len(s) - 1)
        Else
            If Microsoft.VisualBasic.Right(s, 1) = "/" And Microsoft.VisualBasic.Right(s, 2) <> ":/" Then s = Microsoft.VisualBasic.Left(s, Microsoft.VisualBasic.Len(s) - 1)
        End If
        Return s
    End Function

    ''' <summary>
    ''' "a.b.TXT" gives "TXT", or ".TXT" when WithDot is True; a name without an extension, or an
    ''' exception, gives an empty string.
    ''' </summary>
    Public Function GetFileExtension(ByRef fl As String,
            Optional ByRef WithDot As Boolean = False) As String
        'ファイル名から拡張子を抽出する。 WithDot = False ならドットを削除
        Try
            Dim w As String = fl
            If Microsoft.VisualBasic.InStr(w, System.IO.Path.DirectorySeparatorChar) = 0 Then w = System.IO.Path.DirectorySeparatorChar & w
            Dim sExt As String = System.IO.Path.GetExtension(w)
            If sExt Is Nothing Then sExt = ""
            If WithDot = False Then
                ' The dot is removed only when something follows it, and Mid keeps at most 100
                ' characters after it.
                If Microsoft.VisualBasic.Len(sExt) > 1 Then
                    If Microsoft.VisualBasic.Left(sExt, 1) = "." Then
                        sExt = Mid(sExt, 2, 100)
                    End If

                End If
            End If
            Return sExt
        Catch ex As Exception
        End Try
        Return ""
    End Function


    Public Function StartsWithUrlScheme(ByRef rStr As String) As Boolean
        Return UCase(Left(rStr, 8)) = "HTTPS://" Or UCase(Left(rStr, 7)) = "HTTP://"

    End Function

    Public Function EndsWithWebPageExtension(ByRef rStr As String) As Boolean
        Return Right(rStr, 1) = "/" Or UCase(Right(rStr, 4)) = ".HTM" Or UCase(Right(rStr, 5)) = ".HTML"

    End Function

    Public Function IsUrlPath(ByRef rStr As String) As Boolean
        Return StartsWithUrlScheme(rStr) And EndsWithWebPageExtension(rStr)
    End Function

    ''' <summary>
    ''' Returns the trimmed text unchanged when it is an acceptable path or name, or an empty string
    ''' when it is not. Forward slashes are checked as backslashes, so "C:/a/b.txt" passes and is
    ''' returned with its slashes.
    ''' </summary>
    Public Function CheckFilePathOrTitle(ByRef rPathFile As String) As String
        Dim i As Integer
        Dim s As String
        Dim m As String
        Dim t As String = Trim$(rPathFile)
        m = ConvertPathSeparator(t, "\")
        ' After conversion the text must have 1 to 255 characters and must not start or end with a
        ' dot.
        If Len(m) < 1 Or Len(m) > 255 Then Return ""
        If Left$(m, 1) = "." Or Microsoft.VisualBasic.Right(m, 1) = "." Then Return ""


        '//////////////////////////////////////////////////////////////
        '　ファイル名に使用できない文字が含まれてないか？

        For i = 1 To Len(m)
            s = Mid(m, i, 1)
            ' Characters below code 32 are refused; Math.Abs keeps characters with negative Asc
            ' values, as double-byte characters of the system code page have, from counting as
            ' control codes.
            If Math.Abs(Asc(s)) < 32 Then Return ""
            If InStr("*?""<>|", s) > 0 Then Return ""
        Next i
        '//////////////////////////////////////////////////////////////
        '　コロン"："が複数回使用されていないか？ ふさわしい場所か？
        '　バックスラッシュ"\"がふさわしい場所か？

        If InStr(m, ":") > 0 Then
            ' A colon is allowed only as the drive colon in "X:\" at position 2, and only once.
            If InStr(m, ":\") <> 2 Then Return ""
            '■
            If InStr(3, m, ":") > 0 Then Return ""
        End If
        If InStr(m, "\") > 0 Then
            ' Any backslash requires that drive prefix, so relative paths such as "sub\a.txt" are
            ' refused, as are doubled backslashes such as network paths.
            If InStr(m, ":\") <> 2 Then Return ""
            If InStr(m, "\\") > 0 Then Return ""
        End If

        Return t
    End Function

    ''' <summary>
    ''' Tests a bare file name: no path characters, control codes, or leading or trailing dot.
    ''' Characters listed in OKErrChrs are replaced by "0" in a working copy before the tests, so
    ''' they are accepted; with "\" listed, "a\b" passes.
    ''' </summary>
    Public Function CheckFileName(ByRef s As String, Optional ByRef OKErrChrs As String = "") As Boolean
        ' s is ByRef, so the caller's text is trimmed even when the test fails.
        s = Trim$(s)
        '■
        Dim c As Integer
        Dim ch As String
        Dim w As String
        Dim i As Integer
        w = s
        c = Len(w)
        If c < 1 Then Return False

        For i = 1 To c
            ch = Mid(w, i, 1)
            If InStr(OKErrChrs, ch) > 0 Then
                Mid(w, i, 1) = "0"
            End If
        Next
        '■
        If Left(w, 1) = "." Then Return False
        If Microsoft.VisualBasic.Right(w, 1) = "." Then Return False

        For i = 1 To c
            ch = Mid(w, i, 1)
            If InStr("\/:*?""<>|", ch) > 0 Then Return False
            If Math.Abs(Asc(ch)) < 32 Then Return False
        Next
        Return True

    End Function

    ''' <summary>
    ''' Delegates to My.Computer.FileSystem.FileExists, which reports False for a folder path.
    ''' </summary>
    Public Function FileExists(ByRef rPathFile As String) As Boolean
        '◆：ファイルの存在をチェックする
        Return My.Computer.FileSystem.FileExists(rPathFile)

    End Function
    ''' <summary>
    ''' Strips one trailing "\" or "/" before asking DirectoryExists; an empty path gives False, and
    ''' an exception is shown before False is returned.
    ''' </summary>
    Public Function FolderExists(ByRef rPath As String) As Boolean
        '◆：フォルダの存在をチェックする
        Try
            Dim w As String = rPath
            Dim n As Integer = Len(w)
            If n < 1 Then Return False
            Dim w2 As String = Mid(rPath, n, 1)
            If w2 = "\" Or w2 = "/" Then
                w = Mid(w, 1, n - 1)
            End If
            Return My.Computer.FileSystem.DirectoryExists(w)
        Catch ex As Exception
            MsgBox("ERROR in aaa" & DoubleNewLine & ex.ToString)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Expands rPath to a full path through FileInfo; on failure shows the exception and returns an
    ''' empty string.
    ''' </summary>
    Public Function GetFullFilePath(rPath As String) As String
        Try
            Return My.Computer.FileSystem.GetFileInfo(rPath).FullName
        Catch ex As Exception
            MsgBox(DoubleNewLine & ex.ToString)

        End Try
        Return ""
    End Function


    ''' <summary>
    ''' Reads or writes a text file of CRLF-separated lines in the system default encoding. Reading
    ''' (1) fills rwAry as a 1-based array of lines without trailing blank lines and returns their
    ''' count; writing (2) returns -1 on success.
    ''' </summary>
    Public Function OpenOrSaveTextFile(ByRef rOpen_1_Save_2 As Integer, _
                            ByRef rData_配列_1_文字列_2 As Integer, ByRef rPathFile As String, _
                            ByRef rwAry() As String,
                            Optional ByRef rwStr As String = "") As Integer
        '　テキストファイル　オープン＆保存
        '　読み込み時失敗は 0  ファイルがないか読めなければゼロを返し、配列を空に初期化する
        '　保存時失敗は 0
        Try
            Dim i As Integer

            Select Case rOpen_1_Save_2


                Case 1 '　テキストファイル読み込み
                    ReDim rwAry(0)
                    If FileExists(rPathFile) = False Then Return 0
                    ' Files shorter than 2 bytes or longer than 20,000,000 bytes are treated as
                    ' unreadable and give 0.
                    If FileLen(rPathFile) < 2 Or FileLen(rPathFile) > 20000000 Then Return 0
                    rwStr = My.Computer.FileSystem.ReadAllText(rPathFile, System.Text.Encoding.Default)

                    ' SplitToArray returns the number of lines; an empty line is kept as an empty
                    ' element.
                    i = SplitToArray(rwStr, vbCrLf, rwAry)
                    ' Walks back over lines that are blank after trimming. Example: "a" CRLF "b"
                    ' CRLF CRLF splits into "a", "b", "" and yields 2.
                    Do Until Trim(rwAry(i)) <> "" Or i <= 0
                        i = i - 1
                    Loop
                    Do Until rwAry(i) <> vbCrLf Or i <= 0        ' 右側にある改行は消す
                        i = i - 1
                    Loop

                    ReDim Preserve rwAry(i)   '　レコード数ジャストで最後 #=レコード数

                    ' In string mode the text is rebuilt from the kept lines by JoinArrayToString,
                    ' which ends every line, the last included, with CRLF; in array mode rwStr
                    ' keeps the raw file text.
                    If rData_配列_1_文字列_2 = 2 Then
                        '　配列から再び rwStr を作成
                        rwStr = JoinArrayToString(rwAry)
                    End If
                    Return i


                Case 2 '　テキストファイル書込み

                    ' In array mode the text is built from rwAry(1..UBound) and also written back
                    ' into the caller's rwStr.
                    If rData_配列_1_文字列_2 = 1 Then
                        rwStr = JoinArrayToString(rwAry)
                    End If
                    ' The path must pass CheckFilePathOrTitle, so a relative path containing a
                    ' backslash is refused with 0.
                    If CheckFilePathOrTitle(rPathFile) = "" Then Return 0

                    My.Computer.FileSystem.WriteAllText(rPathFile, rwStr, False, System.Text.Encoding.Default)

                    ' Success is reported as -1, which VB also treats as True.
                    Return -1

                Case Else

                    Return -1

            End Select
        Catch
            ' Reset closes every file opened with the VB FileOpen function before 0 is returned.
            Reset()
            If rOpen_1_Save_2 = 1 Then ReDim rwAry(0)
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' Replaces each occurrence of oldstr in wStr in place. Scanning continues one character after
    ''' each hit, so "abcabc" with "bc" to "XY" gives "aXYaXY" and returns True. Returns False when
    ''' nothing matched, the lengths differ, or oldstr is empty or longer than wStr.
    ''' </summary>
    Public Function ReplaceSameLengthString(ByRef wStr As String, _
                                ByRef oldstr As String, _
                                ByRef newStr As String, _
                                Optional ByRef NoCase As Boolean = False) As Boolean
        '■■　文の置換　置き換え後が置き換え前と同じ文字数のもの
        Dim bol As Boolean = False
        Dim llen As Integer = Len(oldstr)
        If llen <> Len(newStr) Or llen < 1 Then Return bol
        If Len(wStr) < 1 Or llen > Len(wStr) Then Return bol

        '■
        Dim j As Integer
        Dim sFirst As String
        If NoCase Then
            Dim s As String = UCase(oldstr)
            sFirst = Left(s, 1)
            For j = 1 To Len(wStr) - llen + 1
                ' Only positions whose first character matches get the full comparison.
                If UCase(Mid$(wStr, j, 1)) = sFirst Then
                    If UCase(Mid$(wStr, j, llen)) = s Then
                        Mid$(wStr, j, llen) = newStr
                        bol = True
                    End If
                End If
            Next
        Else
            sFirst = Left(oldstr, 1)
            For j = 1 To Len(wStr) - llen + 1
                If Mid$(wStr, j, 1) = sFirst Then
                    If Mid$(wStr, j, llen) = oldstr Then
                        Mid$(wStr, j, llen) = newStr
                        bol = True
                    End If
                End If
            Next
        End If
        Return bol
    End Function

    ''' <summary>
    ''' Copying into s2 leaves the caller's string unchanged; the success flag goes to gggbol.
    ''' </summary>
    Public Function ReplaceString(ByRef s As String, _
                            ByRef oldstr As String, _
                            ByRef newStr As String) As String
        '■■　文の置換 文字数の長短は問わない
        Dim s2 As String = s
        gggbol = ReplaceStringInPlace(s2, oldstr, newStr)
        Return s2

    End Function


    ''' <summary>
    ''' "a.b.c" with "." to "::" gives "a::b::c". Returns True whenever the search runs, even with
    ''' no match, and False only for an empty oldstr or an s shorter than oldstr.
    ''' </summary>
    Public Function ReplaceStringInPlace(ByRef s As String, _
                                ByRef oldstr As String, _
                                ByRef newStr As String) As Boolean
        '■■　文の置換 文字数の長短は問わない
        Dim llen As Integer = Len(oldstr)
        Dim len2 As Integer = Len(newStr)
        If llen < 1 Then Return False
        If Len(s) < llen Then Return False
        '■
        Dim i As Integer
        i = 1
        Do
            i = InStr(i, s, oldstr)
            If i = 0 Then Return True
            s = Left(s, i - 1) & newStr & Mid$(s, i + llen)
            ' The search resumes after the inserted text, so a newStr that contains oldstr is not
            ' replaced again and the loop ends.
            i = i + len2
        Loop

    End Function


    Public Function LeftString(rStr As String, rStrlen As Integer) As String
        Return Microsoft.VisualBasic.Left(rStr, rStrlen)
    End Function
    Public Function RightString(rStr As String, rStrlen As Integer) As String
        Return Microsoft.VisualBasic.Right(rStr, rStrlen)
    End Function

    Public Function TrimLeadingChars(ByRef wStr As String, ByRef rDelChars As String) As Boolean
        '　文頭の指定文字を取り除く
        Dim i As Integer
        Dim s As String
        TrimLeadingChars = False
        If Len(rDelChars) < 1 Or Len(wStr) < 1 Then Return False
        '■
        For i = 1 To Len(wStr)
            s = Mid(wStr, i, 1)
            If InStr(rDelChars, s) > 0 Then
                ' Deleted characters are first turned into spaces so one LTrim removes them; that
                ' LTrim also drops spaces that followed them or already led the text, so "##  x"
                ' with "#" becomes "x". Returns True when at least one character was removed.
                Mid(wStr, i, 1) = " "
                TrimLeadingChars = True
            Else
                Exit For

            End If
        Next
        wStr = Microsoft.VisualBasic.LTrim(wStr)
        Return TrimLeadingChars
    End Function


    ''' <summary>
    ''' Index 0 is never examined; with NoCase the comparison uses UCase on both sides, and an empty
    ''' r先頭文 gives 0.
    ''' </summary>
    Public Function FindItemStartingWith(ByRef ary() As String, _
                        ByRef r先頭文 As String, _
                        Optional ByRef NoCase As Boolean = True) As Integer

        '■     ary() の値に 指定の文を先頭に持つ行を探し,最初の行番号を返す
        '■　　　　　　　　　　 なければゼロを返す

        Dim i As Integer
        Dim s As String
        If r先頭文 <> "" Then
            s = Microsoft.VisualBasic.UCase(r先頭文)
            For i = 1 To UBound(ary)
                If NoCase Then
                    If InStr(Microsoft.VisualBasic.UCase(ary(i)), s) = 1 Then Return i
                Else
                    If InStr(ary(i), r先頭文) = 1 Then Return i
                End If
            Next
        End If
        '■　
        Return 0

    End Function

    ''' <summary>
    ''' A rAddCount of 0 or less clears the array instead of adding. The array grows rAddCount slots
    ''' beyond the new index at a time, so its UBound can exceed the count; callers keep passing the
    ''' returned index and trim with ReDim Preserve when done.
    ''' </summary>
    Public Function AddArrayItem(ByRef wAry() As String, ByRef rwCurIndex As Integer, ByRef rAddStr As String, _
                        Optional ByRef rAddCount As Integer = 50) As Integer
        '　文配列に一つの文要素を追加

        If rAddCount <= 0 Then
            rwCurIndex = 0 : ReDim wAry(0)
        Else
            ' An index of 0 means append after the current UBound: on an array with UBound 0 the
            ' first item goes to index 1 and the UBound becomes 51.
            If rwCurIndex = 0 Then rwCurIndex = UBound(wAry)
            rwCurIndex = rwCurIndex + 1
            If UBound(wAry) < rwCurIndex Then ReDim Preserve wAry(rwCurIndex + rAddCount)
            wAry(rwCurIndex) = rAddStr


        End If
        Return rwCurIndex
    End Function

    ''' <summary>
    ''' Shifts elements 1..UBound down by one, dropping element 0, and returns the new UBound: {"",
    ''' "a", "b"} becomes {"a", "b"} and returns 1. An array holding only element 0 returns -1
    ''' unchanged.
    ''' </summary>
    Public Function ConvertToZeroBased(ByRef rwAry() As String) As Integer
        Try
            Dim i As Integer
            Dim c As Integer = UBound(rwAry)

            If c = 0 Then Return -1
            For i = 0 To c - 1
                rwAry(i) = rwAry(i + 1)
            Next
            c = c - 1
            ReDim Preserve rwAry(c)
            Return c

        Catch ex As Exception
            ReDim Preserve rwAry(0)
            Return -1
        End Try

    End Function
    ''' <summary>
    ''' Index 0 is never examined and rStr is compared whole, by default ignoring case; an empty
    ''' rStr gives 0.
    ''' </summary>
    Public Function FindInArray(ByRef ary() As String, _
                           ByRef rStr As String, _
                           Optional ByRef NoCase As Boolean = True, _
                           Optional ByRef max As Integer = 0) As Integer

        '■     ary() の値の内 (最大 max  デフォルト UBound(ary) ) から文字列を探し,最初の行番号を返す
        '■　　　　　　　　　　 なければゼロを返す

        Dim i As Integer
        Dim s As String
        If rStr <> "" Then
            s = UCase(rStr)
            ' max is ByRef, so a caller passing a variable holding 0 gets the UBound written back.
            If max = 0 Then max = UBound(ary)

            For i = 1 To max
                If NoCase Then
                    If UCase(ary(i)) = s Then Return i
                Else
                    If ary(i) = rStr Then Return i
                End If
            Next
        End If
        '■　
        Return 0

    End Function

    ''' <summary>
    ''' Same search as FindInArray.
    ''' </summary>
    Public Function FindIndexInArray(ByRef ary() As String, _
                           ByRef rStr As String, _
                           Optional ByRef NoCase As Boolean = True, _
                           Optional ByRef max As Integer = 0) As Integer

        '■     ary() の値の内 (最大 max  デフォルト UBound(ary) ) から文字列を探し,最初の行番号を返す
        '■　　　　　　　　　　 なければゼロを返す

        Dim i As Integer
        Dim s As String
        If rStr <> "" Then
            s = UCase(rStr)
            If max = 0 Then max = UBound(ary)
            For i = 1 To max
                If NoCase Then
                    If UCase(ary(i)) = s Then Return i
                Else
                    If ary(i) = rStr Then Return i
                End If
            Next
        End If
        '■　
        Return 0

    End Function


    '■■　文の作成 この作成した文の最後にも区切り文字が付く
    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    '■■■■■　注意)  途中の \0 等の 制御文字の扱いは完璧ではない          ■
    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    Public Function JoinArrayToString( _
     ByRef rary() As String, _
     Optional ByRef rCut As String = vbCrLf, _
     Optional ByRef rStt As Integer = 1, _
     Optional ByRef rStp As Integer = -1, _
     Optional ByRef rBuffAddSize As Integer = 10000) As String


        Try
            Dim s As String
            Dim d As Integer
            Dim i As Integer
            Dim j As Integer
            ' Out-of-range bounds are corrected and, being ByRef, written back to the caller's
            ' variables; an rStp of -1 or below rStt means the last element.
            If rStt < LBound(rary) Then rStt = LBound(rary)
            If rStp < rStt Or rStp > UBound(rary) Then rStp = UBound(rary)

            '■
            d = 1 '　次の書き込み時の書き込み開始位置（左端は１）
            ' Items are written into a preallocated space-filled buffer that grows by rBuffAddSize
            ' characters whenever the next item would not fit, and the result is cut to the
            ' written length.
            s = Space(rBuffAddSize) '　文字列変数に必要なバッファ―の確保

            For i = rStt To rStp

                j = Len(rary(i)) + Len(rCut)
                Do Until d + j <= Len(s)
                    s = s & Space(rBuffAddSize)
                Loop
                ' Each item is written followed by rCut: "ab" and "c" with CRLF give "ab" CRLF "c"
                ' CRLF.
                Mid$(s, d, j) = rary(i) & rCut
                d = d + j
            Next
            '■
            Return Left$(s, d - 1)
        Catch
            MsgBox("ERROR in Ⅹ文を配列から作成()")
        End Try
        Return ""

    End Function

    ''' <summary>
    ''' Splits as SplitToArray does, then shifts the items into a 0-based array; returns the last
    ''' index, one less than the item count, or -1 when there are no items.
    ''' </summary>
    Public Function SplitToZeroBasedArray(ByRef rStr As String, ByRef rCut As String, _
            ByRef wAry() As String, _
            Optional ByRef rTrimDo As Boolean = False) As Integer
        Dim i As Integer
        '
        i = SplitToArray(rStr, rCut, wAry, rTrimDo)
        '
        Return ConvertToZeroBased(wAry)

    End Function

    ''' <summary>
    ''' Splits rStr at every rCut into wAry(1..n) and returns n, with wAry(0) left empty. "a::b"
    ''' with ":" gives "a", "", "b"; a trailing separator adds no empty item, so "a:b:" gives 2
    ''' items. rTrimDo trims spaces from each item. Empty input, an empty separator or an exception
    ''' gives 0.
    ''' </summary>
    Public Function SplitToArray(ByRef rStr As String, ByRef rCut As String, _
            ByRef wAry() As String, _
            Optional ByRef rTrimDo As Boolean = False) As Integer
        ReDim wAry(0)
        Dim llen As Integer = Len(rStr)
        Dim len2 As Integer = Len(rCut)
        If llen < 1 Or len2 < 1 Then Return 0
        ' Text no longer than the separator that contains it has no items: ":" alone gives 0,
        ' while "a" with "::" gives one item.
        If llen <= len2 Then If InStr(rStr, rCut) > 0 Then Return 0
        Try
            Dim llen2 As Integer = UBound(wAry)
            Dim reCount As Integer = 0
            Dim i As Integer = 1
            Do Until i > llen
                reCount = reCount + 1
                ' Grows by 50 slots whenever the item count passes the current UBound; the final
                ' ReDim trims to the exact count.
                If reCount > llen2 Then
                    ReDim Preserve wAry(llen2 + 50)
                    llen2 = UBound(wAry)
                End If
                Dim k As Integer = InStr(i, rStr, rCut)
                If k >= i Then
                    If rTrimDo Then
                        wAry(reCount) = Microsoft.VisualBasic.Trim(Mid(rStr, i, k - i))
                    Else
                        wAry(reCount) = Mid(rStr, i, k - i)
                    End If
                    i = k + len2
                ElseIf k = 0 Then
                    ' No separator remains, so the rest of the text is the last item.
                    If rTrimDo Then
                        wAry(reCount) = Microsoft.VisualBasic.Trim(Mid(rStr, i, llen + 1 - i))
                    Else
                        wAry(reCount) = Mid(rStr, i, llen + 1 - i)
                    End If
                    Exit Do
                End If
            Loop
            ReDim Preserve wAry(reCount)
            Return reCount

        Catch
        End Try
        Return 0
    End Function
#Region "============  文最後の_Chr0_でカットする   vbNullChar ==========="
    ''' <summary>
    ''' Returns the text before the first vbNullChar, or the whole text when there is none.
    ''' </summary>
    Public Function CutAtNullChar(ByRef w As String) As String
        'InStr は 比較文字の位置を返す
        Dim i As Integer = InStr(1, w, vbNullChar)
        If i > 0 Then
            Return Microsoft.VisualBasic.Left(w, i - 1)

        End If
        Return w
    End Function
#End Region
    ''■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    ''■  文をダブルクォーテーションで囲む
    ''■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    Public Function QuoteString(ByRef s As String) As String
        ' Quotes already inside s are not escaped.
        Return """" & s & """"
    End Function

    ''==============================================================================
    ''■
    ''■■■　戻り値　False は文字列が空
    ''■■■　文の文字幅
    ''■
    ''==============================================================================
    '文字列の幅と高さを返す
    Public Function MeasureTextSize(ByRef rCont As Control, ByRef r文 As String, ByRef w幅pxl As Integer, ByRef w高pxl As Integer) As Boolean
        ' Measures r文 in the control's current font with GDI+ MeasureString and reports pixels;
        ' both outputs are 0 for a missing control, empty text or a failure.
        w幅pxl = 0 : w高pxl = 0
        If rCont Is Nothing Or r文 = "" Then Return False
        If Len(r文) > 0 Then
            Try
                Dim g As Graphics = rCont.CreateGraphics()
                g.PageUnit = GraphicsUnit.Pixel                                 ' pixel単位に変更
                Dim sizeStr As System.Drawing.SizeF = g.MeasureString(r文, rCont.Font)         ' 描画サイズの取得
                ' CInt rounds the fractional size to the nearest integer, half to even.
                w幅pxl = CInt(sizeStr.Width)
                w高pxl = CInt(sizeStr.Height)
                g.Dispose()
                Return True
            Catch
            End Try
        End If
        Return False

    End Function

    'String(文字列型)を描画した際の、実際にできる高さ
    Public Function MeasureTextHeight(ByRef rCont As Control, ByRef r文 As String) As Integer

        Dim sWidth As Integer
        Dim sHight As Integer

        If MeasureTextSize(rCont, r文, sWidth, sHight) Then Return sHight
        Return 0

    End Function

    'String(文字列型)を描画した際の、実際にできる幅
    Public Function MeasureTextWidth(ByRef rCont As Control, ByRef r文 As String) As Integer
        Dim sWidth As Integer
        Dim sHight As Integer

        If MeasureTextSize(rCont, r文, sWidth, sHight) Then Return sWidth
        Return 0

    End Function

    ''' <summary>
    ''' Returns the selected item's text only when the mouse event lies inside that item's
    ''' rectangle; e is in the list box's client coordinates. With no selection or a point outside,
    ''' the result is an empty string.
    ''' </summary>
    Public Function aaggリストボックス_マウスクリックアイテム_文字列(lst As ListBox, e As MouseEventArgs) As String
        Dim lIndex As Integer = lst.SelectedIndex
        If lIndex >= 0 Then
            ' マウスがあるリスト
            If lst.GetItemRectangle(lIndex).Contains(e.X, e.Y) Then

                Return lst.Items.Item(lIndex).ToString

            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Same test using the current cursor position converted to client coordinates; returns the
    ''' selected index or -1.
    ''' </summary>
    Public Function aaggリストボックス選択アイテム位置内にマウスがある(lst As ListBox) As Integer
        Dim lIndex As Integer = lst.SelectedIndex

        If lIndex >= 0 Then

            ' マウスの位置をクライアント座標に変換
            Dim p As Point = lst.PointToClient(Cursor.Position)
            ' マウスがあるリスト
            If lst.GetItemRectangle(lIndex).Contains(p.X, p.Y) Then

                Return lIndex

            End If
        End If
        Return -1
    End Function

    ''' <summary>
    ''' GetItemText applies the list box's display formatting; an index outside 0..Count-1 gives an
    ''' empty string.
    ''' </summary>
    Public Function aaggリストボックスのテキスト(ByRef lt As ListBox, ListIndex As Integer) As String
        If (ListIndex >= 0 And ListIndex < lt.Items.Count) Then
            Return lt.GetItemText(lt.Items(ListIndex))
        End If
        Return ""

    End Function


    Public Function FindListBoxItemIndex(ByRef lt As ListBox, _
                                         ByRef 文 As String, _
                                         ByRef NoCase As Boolean, _
                                         Optional StartIndex As Integer = 0) As Integer
        '■　リストボックスから 文 を探し、そのインデックスを返す。
        '■　存在しなければ −１を返す。
        '■　NoCase: 大文字小文字を区別しない
        Dim s As String
        Dim w As String
        If NoCase Then
            w = UCase$(文)
        Else
            w = 文
        End If
        Dim i As Integer
        With lt.Items
            For i = StartIndex To .Count - 1
                s = .Item(i)
                If NoCase Then
                    If UCase$(s) = w Then Exit For
                Else
                    If s = w Then Exit For
                End If

            Next
            ' After a full loop i equals Count, and a StartIndex beyond the list leaves i at or
            ' above Count, so both cases give -1.
            Return IIf(i < .Count, i, -1)
        End With
    End Function


    ''' <summary>
    ''' Adds ary(開始IDX..停止IDX), 1-based, and returns the new item count. A -1 bound means the
    ''' array's first or last item; an explicit start outside 1..UBound adds nothing and returns 0,
    ''' after the box may already have been cleared.
    ''' </summary>
    Public Function FillListBoxFromArray(ByRef lt As ListBox, _
                                                   ByRef ary() As String, _
                                                   ByRef ListBoxをクリアする As Boolean, _
                                                   Optional ByRef 開始IDX As Integer = -1, _
                                                   Optional ByRef 停止IDX As Integer = -1) As Integer


        Dim i As Integer
        Dim uboundary As Integer = UBound(ary)
        If ListBoxをクリアする Then lt.Items.Clear()

        If 開始IDX <> -1 And (開始IDX < 1 Or 開始IDX > uboundary) Then Return 0
        Dim sta As Integer
        Dim Stp As Integer

        If 開始IDX = -1 Then
            sta = 1
        Else
            sta = ClampInt(1, uboundary, 開始IDX)
        End If
        If 停止IDX = -1 Then
            Stp = UBound(ary)
        Else
            Stp = ClampInt(1, uboundary, 停止IDX)
        End If

        With lt.Items
            Dim sort As Boolean = lt.Sorted
            Dim j As Integer = 0
            For i = sta To Stp
                ' A sorted list places items itself; an unsorted one receives them at the top in
                ' array order, before any items already there: "x" plus "a", "b" gives "a", "b",
                ' "x".
                If sort Then
                    .Add(ary(i))
                Else
                    .Insert(j, ary(i))
                    j = j + 1
                End If
            Next
            Return .Count
        End With

    End Function

    ''' <summary>
    ''' Replaces 受け's items with 送り's items in the same order and returns their count.
    ''' </summary>
    Public Function CopyListBoxItems(ByRef 受け As ListBox, _
                                                                ByRef 送り As ListBox) As Integer
        受け.Items.Clear()
        Dim i As Integer
        With 送り
            Dim j As Integer = .Items.Count
            For i = 0 To j - 1
                受け.Items.Add(.Items.Item(i))
            Next
            Return j
        End With
    End Function


    ''' <summary>
    ''' True when both lists hold the same item texts in the same order, optionally ignoring case.
    ''' </summary>
    Public Function CompareListBoxItems(ByRef LB1 As ListBox, _
        ByRef LB2 As ListBox, _
                                                     NoCase As Boolean, _
                                                     Optional LB2_の最後のアイテムは無視する As Boolean = False) As Boolean
        If LB1.Items.Count = 0 And LB2.Items.Count = 0 Then Return True
        '■
        If LB1.Items.Count <> LB2.Items.Count Then
            ' With the flag, LB2 may hold one extra item at the end, which is not compared; any
            ' other count difference gives False.
            If LB2.Items.Count - LB1.Items.Count <> 1 Then Return False
            If Not LB2_の最後のアイテムは無視する Then Return False
        End If

        '■
        Dim i As Integer = 0
        If NoCase Then
            For i = 0 To LB1.Items.Count - 1
                If UCase(LB1.Items.Item(i).ToString) <> UCase(LB2.Items.Item(i).ToString) Then Return False
            Next
            Return True
        Else
            For i = 0 To LB1.Items.Count - 1
                If LB1.Items.Item(i).ToString <> LB2.Items.Item(i).ToString Then Return False
            Next
            Return True
        End If
    End Function

#Region "======== 画像関係 ========"

    ''' <summary>
    ''' Recreates img at rWD x rHT and fills it with colorINT only when its size differs; an image
    ''' already of that size keeps its content. img is ByRef, so the caller's variable receives the
    ''' new bitmap.
    ''' </summary>
    Public Function EnsureImageSizeAndFill(ByRef img As Image, ByRef rWD As Integer, ByRef rHT As Integer, colorINT As Integer) As Boolean
        If rWD < 1 Or rHT < 1 Then Return False
        If img Is Nothing Then Return False
        If img.Width <> rWD Or img.Height <> rHT Then
            If Not RecreateImage(img, rWD, rHT) Then Return False
            Return FillImageRect(img, colorINT, 0, 0, rWD, rHT, False)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills a rectangle of the image with a Win32 colour; a negative position or an empty size
    ''' gives False.
    ''' </summary>
    Public Function FillImageRect(ByRef Img受 As Image, colorINT As Integer, left As Integer, top As Integer, WD As Integer, HT As Integer, 色をぼかす_Enabled_Off As Boolean) As Boolean
        If Img受 Is Nothing Then Return False
        If left < 0 Or top < 0 Or WD < 1 Or HT < 1 Then Return False
        Try
            Dim g As Graphics = Graphics.FromImage(Img受)
            If g Is Nothing Then Return False
            Dim col As Integer
            If 色をぼかす_Enabled_Off Then
                ' When 色をぼかす_Enabled_Off is True the colour is moved halfway to white.
                col = BlurColorIfDisabled(False, colorINT)
            Else
                col = colorINT
            End If
            ' ToColorLong clamps the value and ColorFromValue turns it into a Color for the GDI+
            ' brush.
            Dim br As New SolidBrush(ColorFromValue(ToColorLong(col)))
            If br Is Nothing Then Return False
            g.FillRectangle(br, left, top, WD, HT)
            br.Dispose()
            g.Dispose()
            Return True
        Catch ex As Exception
            MsgBox("ERROR in ⅩImageFillRect()  " & vbCrLf & ex.ToString)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Replaces wImage with a new blank bitmap of the given size, disposing the old image first; an
    ''' image already of that size is kept as it is. Sizes outside 1..1,000,000 give False.
    ''' </summary>
    Public Function RecreateImage(ByRef wImage As Image, ByRef rWD As Integer, ByRef rHT As Integer) As Boolean
        If rWD < 1 Or rHT < 1 Then Return False
        If rWD > 1000000 Or rHT > 1000000 Then Return False
        Try
            If wImage IsNot Nothing Then
                If rWD = wImage.Width And rHT = wImage.Height Then Return True
                wImage.Dispose()
                wImage = Nothing
            End If
            wImage = New Bitmap(rWD, rHT)
            Return wImage IsNot Nothing
        Catch ex As Exception
            MsgBox("ERROR in ⅩImage_再作成()" & vbCrLf & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Draws a source region of Img送 into a destination rectangle of Img受, scaling when the sizes
    ''' differ. A negative source position or size takes the destination's value, so passing -1 for
    ''' all four copies the same rectangle unscaled.
    ''' </summary>
    Public Function CopyImageRegion(ByRef Img受 As Image, ByRef Img送 As Image, 受x As Integer, 受y As Integer, 受w As Integer, 受h As Integer, 送x As Integer, 送y As Integer, 送w As Integer, 送h As Integer) As Boolean
        Dim rc As Rectangle
        If Img受 Is Nothing Then Return False
        ' The destination may be the source image itself.
        If Img受 IsNot Img送 Then
            If Img送 Is Nothing Then Return False
        End If
        If 受x < 0 Or 受y < 0 Or 受w < 1 Or 受h < 1 Then Return False
        If 送x < 0 Then 送x = 受x
        If 送y < 0 Then 送y = 受y
        If 送w < 0 Then 送w = 受w
        If 送h < 0 Then 送h = 受h
        If 送x < 0 Or 送y < 0 Or 送w < 1 Or 送h < 1 Then Return False
        Try
            Dim g As Graphics = Graphics.FromImage(Img受)
            If g Is Nothing Then Return False
            rc.X = 受x
            rc.Y = 受y
            rc.Width = 受w
            rc.Height = 受h
            g.DrawImage(Img送, rc, 送x, 送y, 送w, 送h, GraphicsUnit.Pixel)
            g.Dispose()
            Return True
        Catch ex As Exception
            MsgBox("ERROR in ⅩImage_Image_Copy()" & vbCrLf & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Color.Empty keeps the picture box's current back colour.
    ''' </summary>
    Public Function ClearPictureBoxWithColor(ByRef pct As PictureBox, rBackColor As Color) As Boolean
        If rBackColor <> Color.Empty Then pct.BackColor = rBackColor
        Return ClearPictureBox(pct)
    End Function

    ''' <summary>
    ''' Clears the picture box's Image to its back colour when it has one, otherwise its visible
    ''' surface, then refreshes.
    ''' </summary>
    Public Function ClearPictureBox(ByRef pct As PictureBox) As Boolean
        Try
            Dim g As Graphics
            If pct.Image Is Nothing Then
                g = pct.CreateGraphics()
            Else
                g = Graphics.FromImage(pct.Image)
            End If
            If g IsNot Nothing Then
                g.Clear(pct.BackColor)
                g.Dispose()
                pct.Refresh()
                Return True
            End If
        Catch ex As Exception
            MsgBox("ERR in ⅩPictureBox_Cls()" & vbCrLf & ex.ToString)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Fills one rectangle of the Image, or of the visible surface when there is no Image, with
    ''' rBackColor and refreshes; the catch disposes whatever GDI+ objects existed when the error
    ''' occurred.
    ''' </summary>
    Public Function ClearPictureBoxRegion(ByRef pct As PictureBox, Left As Single, Top As Single, Width As Single, Height As Single, rBackColor As Color) As Boolean
        Dim g As Graphics = Nothing
        Dim br As SolidBrush = Nothing
        Try
            If pct.Image Is Nothing Then
                g = pct.CreateGraphics()
            Else
                g = Graphics.FromImage(pct.Image)
            End If
            If g IsNot Nothing Then
                br = New SolidBrush(rBackColor)
                If br IsNot Nothing Then
                    g.FillRectangle(br, Left, Top, Width, Height)
                    br.Dispose()
                    br = Nothing
                End If
                g.Dispose()
                g = Nothing
                pct.Refresh()
                Return True
            End If
        Catch ex As Exception
            If g IsNot Nothing Then g.Dispose()
            If br IsNot Nothing Then br.Dispose()
            MsgBox("ERR in ⅩPictureBox_Cls()" & vbCrLf & ex.ToString)
        End Try
        Return False
    End Function

#End Region

#Region "======== 色関係 ========"

    ''' <summary>
    ''' ToWin32 gives a value with red in the low byte; the clamp keeps it within 0..&amp;HFFFFFF.
    ''' </summary>
    Public Function ColorToInt(Color構造体 As Color) As Integer
        Return ClampInt(0, &HFFFFFF, ColorTranslator.ToWin32(Color構造体))
    End Function

    ''' <summary>
    ''' Inverse of ColorToInt; out-of-range values are clamped first, so -1 becomes black.
    ''' </summary>
    Public Function ColorFromInt(色 As Integer) As Color
        Return ColorTranslator.FromWin32(ClampInt(0, &HFFFFFF, 色))
    End Function

    ''' <summary>
    ''' Same conversion as ColorToInt.
    ''' </summary>
    Public Function ColorToValue(Color構造体 As Color) As Integer
        Return ClampInt(0, &HFFFFFF, ColorTranslator.ToWin32(Color構造体))
    End Function

    ''' <summary>
    ''' Same conversion as ColorFromInt.
    ''' </summary>
    Public Function ColorFromValue(色 As Integer) As Color
        Return ColorTranslator.FromWin32(ClampInt(0, &HFFFFFF, 色))
    End Function

    ''' <summary>
    ''' Fills wグラデーション色配列(1..max) with shades of r中心色: entries below the midpoint darken toward
    ''' black and entries above it lighten toward white, by the distance from the midpoint divided
    ''' by Div. Only channels named in OpCodeRGB ("R", "G", "B") change.
    ''' </summary>
    Public Function BuildColorGradient(OpCodeRGB As String, r中心色 As Integer, Div As Integer, ByRef wグラデーション色配列() As Integer, rグラデーション色配列IDX_1_to_max As Integer) As Boolean
        ReDim wグラデーション色配列(rグラデーション色配列IDX_1_to_max)
        Dim cR As Integer
        Dim cG As Integer
        Dim cB As Integer
        If Not SplitColorRgb(r中心色, cR, cG, cB) Then Return False
        ReDim wグラデーション色配列(rグラデーション色配列IDX_1_to_max)
        Dim nG As Integer
        Dim half As Integer = rグラデーション色配列IDX_1_to_max \ 2
        Dim i As Integer
        Dim dist As Integer
        Dim nR As Integer
        Dim nB As Integer
        Dim ratio As Single
        Dim inv As Single
        Dim isLower As Boolean
        Dim useR As Boolean = InStr(OpCodeRGB, "R") > 0
        Dim useG As Boolean = InStr(OpCodeRGB, "G") > 0
        Dim useB As Boolean = InStr(OpCodeRGB, "B") > 0
        For i = 1 To rグラデーション色配列IDX_1_to_max
            isLower = i <= half
            ' Example with max 10, Div 5 and a red of 100: half is 5, so entry 1 gets 100 x 0.2 =
            ' 20, entry 5 keeps 100, and entry 10 gets 100 + 155 x 1 = 255.
            dist = IIf(isLower, half - i, i - half)
            ratio = CSng(dist / Div)
            inv = 1.0F - ratio
            If useR Then
                nR = ClampInt(0, 255, IIf(isLower, cR * inv, cR + (255 - cR) * ratio))
            Else
                nR = cR
            End If
            If useG Then
                nG = ClampInt(0, 255, IIf(isLower, cG * inv, cG + (255 - cG) * ratio))
            Else
                nG = cG
            End If
            If useB Then
                nB = ClampInt(0, 255, IIf(isLower, cB * inv, cB + (255 - cB) * ratio))
            Else
                nB = cB
            End If
            ' RGB packs the channels with red in the low byte, the order SplitColorRgb reads.
            wグラデーション色配列(i) = RGB(nR, nG, nB)
        Next
        Return True
    End Function

    ''' <summary>
    ''' The index passed to GetSysColor is clamped into 0..24.
    ''' </summary>
    Public Function SystemColorToLong(ByVal SysColorIndex As Integer) As Integer

        Return GetSysColor(ClampInt(0, 24, Math.Abs(Int32.MinValue - SysColorIndex)))
    End Function

    ''' <summary>
    ''' XOR with &amp;HFFFFFF inverts each channel: &amp;H0000FF becomes &amp;HFFFF00.
    ''' </summary>
    Public Function InvertColor(rColor As Integer) As Integer
        Return ClampInt(0, &HFFFFFF, CInt(&HFFFFFFL Xor ToColorLong(rColor)))
    End Function

    ''' <summary>
    ''' NormalizeColorValue clamps the value into 0..&amp;HFFFFFF first, so a negative value such as
    ''' -5 becomes 0, black.
    ''' </summary>
    Public Function ToColorLong(ColorValOrIndex As Integer) As Integer
        Dim c As Integer = NormalizeColorValue(ColorValOrIndex)
        If c >= 0 And c <= &HFFFFFF Then
            Return c
        Else
            Return SystemColorToLong(c)
        End If
    End Function

    ''' <summary>
    ''' Splits a Win32 colour into channels: &amp;H336699 gives red &amp;H99, green &amp;H66 and
    ''' blue &amp;H33.
    ''' </summary>
    Public Function SplitColorRgb(ColorValOrIndex As Integer, ByRef wRR As Integer, ByRef wGG As Integer, ByRef wBB As Integer) As Boolean
        Dim c As Integer = ToColorLong(ColorValOrIndex)
        wBB = (c And &HFF0000) \ &H10000
        wGG = (c And &HFF00) \ &H100
        wRR = c And &HFF
        Return True
    End Function

    ''' <summary>
    ''' Moves each channel halfway to white, or halves it for darker, discarding remainders: (200,
    ''' 100, 0) becomes (227, 177, 127) or (100, 50, 0).
    ''' </summary>
    Public Function BrightenColorStruct(ByRef cor As Color, 明るい_True_暗い_False As Boolean) As Color
        Dim c As Integer = ColorToInt(cor)
        Dim rr As Integer
        Dim gg As Integer
        Dim bb As Integer
        gggint = CInt(SplitColorRgb(c, rr, gg, bb))
        If 明るい_True_暗い_False Then
            c = RGB(rr + (255 - rr) \ 2, gg + (255 - gg) \ 2, bb + (255 - bb) \ 2)
        Else
            c = RGB(rr \ 2, gg \ 2, bb \ 2)
        End If
        Return ColorFromInt(c)
    End Function

    ''' <summary>
    ''' Same brightening or darkening as BrightenColorStruct, on a Win32 colour value.
    ''' </summary>
    Public Function BrightenColorValue(ByRef c As Integer, 明るい_True_暗い_False As Boolean) As Integer
        Dim rr As Integer
        Dim gg As Integer
        Dim bb As Integer
        gggint = CInt(SplitColorRgb(c, rr, gg, bb))
        If 明るい_True_暗い_False Then
            Return RGB(rr + (255 - rr) \ 2, gg + (255 - gg) \ 2, bb + (255 - bb) \ 2)
        Else
            Return RGB(rr \ 2, gg \ 2, bb \ 2)
        End If
    End Function

    ''' <summary>
    ''' Always the brighter variant of BrightenColorValue.
    ''' </summary>
    Public Function BrightenColorValueDefault(ByRef c As Integer) As Integer
        Dim rr As Integer
        Dim gg As Integer
        Dim bb As Integer
        gggint = CInt(SplitColorRgb(c, rr, gg, bb))
        Return RGB(rr + (255 - rr) \ 2, gg + (255 - gg) \ 2, bb + (255 - bb) \ 2)
    End Function

    Public Function aagg色値の検査修正値(IntColor As Integer) As Integer
        If IntColor < 0 Then
            Return 0
        ElseIf IntColor > &HFFFFFF Then
            Return &HFFFFFF
        Else
            Return IntColor
        End If
    End Function

    Public Function NormalizeColorValue(IntColor As Integer) As Integer
        Return aagg色値の検査修正値(IntColor)
    End Function

    ''' <summary>
    ''' An enabled colour is returned clamped; a disabled one is moved halfway to white, which
    ''' FillImageRect, DrawFrame and DrawRect use when their 色をぼかす_Enabled_Off argument is True.
    ''' </summary>
    Public Function BlurColorIfDisabled(rEnabled As Boolean, ColorValOrIndex As Integer) As Integer
        Dim rr As Integer
        Dim gg As Integer
        Dim bb As Integer
        If rEnabled Then
            Return ToColorLong(ColorValOrIndex)
        Else
            gggint = CInt(SplitColorRgb(ColorValOrIndex, rr, gg, bb))
            Return RGB(rr + (255 - rr) \ 2, gg + (255 - gg) \ 2, bb + (255 - bb) \ 2)
        End If
    End Function

#End Region

    ''' <summary>
    ''' Position of SubControl's top-left corner relative to MainControl's, both measured on screen:
    ''' main at (100, 100) and sub at (130, 160) give (30, 60). False when either control is
    ''' missing.
    ''' </summary>
    Public Function GetControlOffset(MainControl As Control, SubControl As Control, ByRef wSiftX As Integer, ByRef wSiftY As Integer) As Boolean
        If MainControl Is Nothing Then Return False
        If SubControl Is Nothing Then Return False
        Dim mainPos As Point = MainControl.PointToScreen(New Point(0, 0))
        Dim subPos As Point = SubControl.PointToScreen(New Point(0, 0))
        wSiftX = subPos.X - mainPos.X
        wSiftY = subPos.Y - mainPos.Y
        Return True
    End Function

#Region "======== RECT 描画関係 ========"

    ''' <summary>
    ''' Draws a frame LineWD pixels thick as nested one-pixel frames with a solid GDI brush. The
    ''' rectangle comes from the explicit position and size when they are usable, else from rc; the
    ''' result reflects the last FrameRect call.
    ''' </summary>
    Public Function DrawFrame(hDC As Integer, ByRef rc As RECT, color As Integer, LineWD As Integer, left As Integer, Top As Integer, wd As Integer, ht As Integer, 色をぼかす_Enabled_Off As Boolean) As Boolean
        Dim ok As Boolean
        Dim hOldBrush As Integer
        Dim hBrush As Integer
        Dim col As Integer
        Dim rcWork As RECT
        If hDC = 0 Then Return False
        If LineWD < 1 Then Return False
        ok = False
        hOldBrush = 0
        hBrush = 0
        col = 0
        Try
            If Not CopyOrMakeRect(rcWork, rc, left, Top, wd, ht) Then Return False
            If 色をぼかす_Enabled_Off Then
                col = BlurColorIfDisabled(False, color)
            Else
                col = color
            End If
            hBrush = CreateSolidBrush(ToColorLong(col))
            If hBrush <> 0 Then
                ' The brush is selected into the device context only while drawing; a failed
                ' selection skips the drawing but the brush is still deleted.
                hOldBrush = SelectObject(hDC, hBrush)
                If hOldBrush <> 0 Then
                    Dim n As Integer
                    Dim i As Integer
                    Dim w As Integer = rcWork.Right - rcWork.Left
                    Dim h As Integer = rcWork.Bottom - rcWork.Top
                    ' The thickness is limited to half the smaller side so the frames cannot
                    ' cross: a 20 x 10 rectangle with LineWD 8 draws 5 frames.
                    n = Math.Min(Math.Min(w, h) \ 2, LineWD)
                    For i = 0 To n - 1
                        ok = FrameRect(hDC, rcWork, hBrush) <> 0
                        ' Each pass shrinks the rectangle by one pixel on every side for the next
                        ' inner frame.
                        gggint = InflateRect(rcWork, -1, -1)
                    Next
                    gggint = SelectObject(hDC, hOldBrush)
                    hOldBrush = 0
                End If
                gggint = DeleteObject(hBrush)
                hBrush = 0
            End If
        Catch
            ' On an exception the previous object is restored and the brush freed, whichever of
            ' them was still held.
            If hOldBrush <> 0 Then gggint = SelectObject(hDC, hOldBrush)
            If hBrush <> 0 Then gggint = DeleteObject(hBrush)
        End Try
        Return ok
    End Function

    Public Function GetRectWidth(ByRef rc As RECT) As Integer
        Return rc.Right - rc.Left
    End Function

    Public Function GetRectHeight(ByRef rc As RECT) As Integer
        Return rc.Bottom - rc.Top
    End Function

    ''' <summary>
    ''' Left and top edges are inside, right and bottom outside: for (0, 0, 10, 10), (9, 9) is
    ''' inside and (10, 5) is not.
    ''' </summary>
    Public Function RectContainsPoint(X As Integer, Y As Integer, ByRef rc As RECT) As Boolean
        Return X >= rc.Left And X < rc.Right And Y >= rc.Top And Y < rc.Bottom
    End Function

    ''' <summary>
    ''' Builds wRect from left, Top, wd and ht when the position is non-negative and the size
    ''' positive, otherwise copies rc; returns False when the result is empty.
    ''' </summary>
    Public Function CopyOrMakeRect(ByRef wRect As RECT, ByRef rc As RECT, left As Integer, Top As Integer, wd As Integer, ht As Integer) As Boolean
        gggint = SetRectEmpty(wRect)
        If left >= 0 And Top >= 0 And wd > 0 And ht > 0 Then
            Dim rightPos As Integer = left + wd
            Dim bottomPos As Integer = Top + ht
            If rightPos > left And bottomPos > Top Then gggint = SetRect(wRect, left, Top, rightPos, bottomPos)
        Else
            gggint = CopyRect(wRect, rc)
        End If
        ' IsRectEmpty is nonzero for a rectangle with no area, so True means there is something to
        ' draw.
        Return IsRectEmpty(wRect) = 0
    End Function

    ''' <summary>
    ''' Fills the rectangle, chosen as in DrawFrame, with a solid brush that is deleted afterwards
    ''' on every path; True when FillRect succeeded.
    ''' </summary>
    Public Function DrawRect(hDC As Integer, ByRef rc As RECT, color As Integer, left As Integer, top As Integer, wd As Integer, ht As Integer, 色をぼかす_Enabled_Off As Boolean) As Boolean
        Dim ok As Boolean
        Dim hBrush As Integer
        Dim col As Integer
        Dim rcWork As RECT
        If hDC = 0 Then Return False
        ok = False
        hBrush = 0
        Try
            If Not CopyOrMakeRect(rcWork, rc, left, top, wd, ht) Then Return False
            If 色をぼかす_Enabled_Off Then
                col = BlurColorIfDisabled(False, color)
            Else
                col = color
            End If
            hBrush = CreateSolidBrush(ToColorLong(col))
            If hBrush <> 0 Then
                ok = FillRect(hDC, rcWork, hBrush) <> 0
                gggint = DeleteObject(hBrush)
            End If
            hBrush = 0
        Catch
            If hBrush <> 0 Then gggint = DeleteObject(hBrush)
            TraceMessage("ERROR  in  ⅩRectDraw()")
        End Try
        Return ok
    End Function

#End Region

    Public Sub ShowInfoMessage(msgstr As String)
        MsgBox(msgstr, MsgBoxStyle.Information)
    End Sub

End Module
