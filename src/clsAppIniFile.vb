''' <summary>
''' The settings file Patapata.AppIni beside the exe: plain text, one "key=value" line per entry,
''' split at the first "=". Mode 0 reads an entry, mode 1 writes it; entries live in memory
''' between Read at start and Save at exit. Every call returns False when nothing could be read or
''' written.
''' </summary>
Public Class clsAppIniFile
    Private mPathFile As String
    Private mData As New Dictionary(Of String, String)

    ''' <summary>
    ''' Fields of a list are kept on one line, separated by tabs.
    ''' </summary>
    Private Const cFieldCut As String = vbTab

    Public Sub New()
        mPathFile = IO.Path.Combine(GetAppFolderPath(), GetAppTitle() & ".AppIni")
    End Sub

    ''' <summary>
    ''' Returns False when there is no file yet.
    ''' </summary>
    Friend Function Read() As Boolean
        mData.Clear()
        If Not FileExists(mPathFile) Then Return False
        Dim lines() As String = {""}
        Dim cc As Integer = SplitToArray(ReadTextFile(mPathFile), vbCrLf, lines, False)
        For i As Integer = 1 To cc
            Dim k As Integer = InStr(lines(i), "=")
            If k > 1 Then mData(Left(lines(i), k - 1)) = Mid(lines(i), k + 1)
        Next
        Return True
    End Function

    Friend Function Save() As Boolean
        Dim s As New System.Text.StringBuilder()
        For Each kv As KeyValuePair(Of String, String) In mData
            s.Append(kv.Key & "=" & kv.Value & vbCrLf)
        Next
        Return WriteTextFile(mPathFile, s.ToString())
    End Function

    ''' <summary>
    ''' Keeps a form's left, top, width and height under its name and the caller's id. Reading
    ''' sets them only when the entry holds four numbers; a window that is not in its normal state
    ''' gives its normal bounds.
    ''' </summary>
    Friend Function aaAppIniFileOp_フォームサイズと位置だけ_共通処理(ByVal Load_0_QueryUnload_1 As Integer, ByVal f As Form, ByVal rID As String) As Boolean
        Return OpenSaveMain(Load_0_QueryUnload_1, f.Name & " " & rID, f, 0)
    End Function

    ''' <summary>
    ''' The bounds of f under rKey. The option and the control slots that follow are what the
    ''' callers of other versions passed; this version keeps the form's bounds only.
    ''' </summary>
    Friend Function OpenSaveMain(ByVal Load_0_QueryUnload_1 As Integer, ByVal rKey As String, ByVal f As Form, ByVal rOption As Integer, ByVal ParamArray rControls() As Object) As Boolean
        Dim v() As String = {"", "", "", "", ""}
        Select Case Load_0_QueryUnload_1
            Case 0
                If Not OpenSaveStrAry(0, rKey, f, v) OrElse UBound(v) <> 4 Then Return False
                For i As Integer = 1 To 4
                    If Not IsNumeric(v(i)) Then Return False
                Next
                f.StartPosition = FormStartPosition.Manual
                f.SetBounds(CInt(v(1)), CInt(v(2)), CInt(v(3)), CInt(v(4)), BoundsSpecified.All)
                Return True
            Case 1
                Dim rc As Rectangle = IIf(f.WindowState = FormWindowState.Normal, f.Bounds, f.RestoreBounds)
                v = New String() {"", CStr(rc.Left), CStr(rc.Top), CStr(rc.Width), CStr(rc.Height)}
                Return OpenSaveStrAry(1, rKey, f, v)
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Fields 1 to UBound of wFields under rKey; field 0 is neither written nor read back (it comes
    ''' back as ""). Reading replaces wFields only when the key is there.
    ''' </summary>
    Friend Function OpenSaveStrAry(ByVal Load_0_QueryUnload_1 As Integer, ByVal rKey As String, ByVal f As Form, ByRef wFields() As String) As Boolean
        Select Case Load_0_QueryUnload_1
            Case 0
                If Not mData.ContainsKey(rKey) Then Return False
                Dim cc As Integer = SplitToArray(mData(rKey) & cFieldCut, cFieldCut, wFields, False)
                Return cc > 0
            Case 1
                mData(rKey) = String.Join(cFieldCut, wFields, 1, UBound(wFields))
                Return True
        End Select
        Return False
    End Function
End Class
