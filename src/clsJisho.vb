''' <summary>
''' The dictionary: hiragana readings and their words. It lives as UTF-8 text files in the folder
''' 辞書 beside the exe, one line per reading, "reading,word,word,...". A reading is written to the
''' file named after its first kana without voicing marks: がっこう goes to か.txt.
''' </summary>
Public Class clsJisho
    ''' <summary>
    ''' Reading to its line as SplitToArray gives it: (1) the reading, (2..) the words. Ordinal
    ''' order puts a reading before the longer readings that begin with it.
    ''' </summary>
    Private mJisho As New SortedDictionary(Of String, String())(StringComparer.Ordinal)
    ''' <summary>
    ''' Files (their first kana) holding readings that changed since the last save.
    ''' </summary>
    Private m変更ファイル As New HashSet(Of String)
    Private mReadMode As Integer = 0

    Public ReadOnly Property JishoFileFolder As String
        Get
            Return 絶対パス_AppPathCurSubFolder("辞書")
        End Get
    End Property

    ''' <summary>
    ''' 0: the text files of JishoFileFolder, the only mode there is.
    ''' </summary>
    Public ReadOnly Property ReadMode As Integer
        Get
            Return mReadMode
        End Get
    End Property

    ''' <summary>
    ''' Sets the mode; with 読み直す the dictionary is read again and unsaved changes are dropped.
    ''' </summary>
    Public Function JishoModeCange(ByVal mode As Integer, ByVal 読み直す As Boolean) As Boolean
        mReadMode = mode
        If 読み直す Then Return Make()
        Return True
    End Function

    ''' <summary>
    ''' Reads every *.txt of JishoFileFolder; a reading met twice keeps its last line. False when
    ''' the folder is missing or a file cannot be read.
    ''' </summary>
    Public Function Make() As Boolean
        mJisho.Clear()
        m変更ファイル.Clear()
        If Not FolderExists(JishoFileFolder) Then Return False
        Try
            Dim ary() As String = {""}
            For Each f As String In IO.Directory.GetFiles(JishoFileFolder, "*.txt")
                For Each line As String In IO.File.ReadAllLines(f, System.Text.Encoding.UTF8)
                    ' SplitToArray gives a new array for each line.
                    If SplitToArray(line, ",", ary, True) > 0 AndAlso ary(1) <> "" Then
                        mJisho(ary(1)) = ary
                    End If
                Next
            Next
            Return True
        Catch ex As Exception
            MsgBox("ERROR in clsJisho.Make()" & vbCrLf & ex.ToString)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Fills list for the key on keyLabel. Item 0 is the key itself, under the key label the
    ''' caller lays over it; then the key's words; then, after one blank item, the words of the
    ''' longer readings that begin with the key. Returns the longest item's length, so the column
    ''' is never narrower than the key; 0 for a blank key.
    ''' </summary>
    Public Function JiKeyLbl_TextChanged(ByVal keyLabel As Label, ByVal list As ListBox) As Integer
        Dim key As String = Trim(keyLabel.Text)
        Dim maxLen As Integer = 0
        list.BeginUpdate()
        list.Items.Clear()
        If key <> "" Then
            list.Items.Add(key)
            Dim 空行済み As Boolean = False
            For Each kv As KeyValuePair(Of String, String()) In mJisho
                If kv.Key.StartsWith(key, StringComparison.Ordinal) Then
                    If kv.Key <> key And Not 空行済み Then
                        list.Items.Add("")
                        空行済み = True
                    End If
                    For i As Integer = 2 To UBound(kv.Value)
                        list.Items.Add(kv.Value(i))
                    Next
                End If
            Next
            For Each s As String In list.Items
                maxLen = Math.Max(maxLen, Len(s))
            Next
        End If
        list.EndUpdate()
        Return maxLen
    End Function

    ''' <summary>
    ''' The key's line for frmDlgJishoEdit: words(1) the reading, words(2..) its words; count is the
    ''' number of words. A reading not in the dictionary gives {"", key} and False.
    ''' </summary>
    Public Function JishoWordAryGetOnEditMode(ByVal key As String, ByRef words() As String, ByRef count As Integer) As Boolean
        key = Trim(key)
        Dim ary() As String = Nothing
        If mJisho.TryGetValue(key, ary) Then
            words = CType(ary.Clone(), String())
            count = UBound(words) - 1
            Return True
        End If
        words = New String() {"", key}
        count = 0
        Return False
    End Function

    ''' <summary>
    ''' The key's words become newList's items; an empty list removes the reading. Its file is
    ''' marked for SaveAllChangedFile.
    ''' </summary>
    Public Function aaJishoChange(ByVal key As String, ByVal newList As ListBox) As Boolean
        key = Trim(key)
        If newList.Items.Count = 0 Then
            gggbol = mJisho.Remove(key)
        Else
            Dim ary(newList.Items.Count + 1) As String
            ary(0) = ""
            ary(1) = key
            For i As Integer = 0 To newList.Items.Count - 1
                ary(i + 2) = newList.Items(i).ToString
            Next
            mJisho(key) = ary
        End If
        gggbol = m変更ファイル.Add(zzFileName(key))
        Return True
    End Function

    ''' <summary>
    ''' Writes each changed file anew, UTF-8 without BOM, from all readings that belong to it. On an
    ''' error the files stay marked and the next save writes them again.
    ''' </summary>
    Public Function SaveAllChangedFile() As Boolean
        If m変更ファイル.Count = 0 Then Return True
        Try
            IO.Directory.CreateDirectory(JishoFileFolder)
            For Each f As String In m変更ファイル
                Dim s As New System.Text.StringBuilder()
                For Each ary As String() In mJisho.Values
                    If zzFileName(ary(1)) = f Then
                        s.Append(String.Join(",", ary, 1, UBound(ary))).Append(vbLf)
                    End If
                Next
                IO.File.WriteAllText(IO.Path.Combine(JishoFileFolder, f & ".txt"), s.ToString(), New System.Text.UTF8Encoding(False))
            Next
            m変更ファイル.Clear()
            Return True
        Catch ex As Exception
            MsgBox("ERROR in clsJisho.SaveAllChangedFile()" & vbCrLf & ex.ToString)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The file name (no extension) for a reading: its first kana without voicing marks, が gives か.
    ''' </summary>
    Private Function zzFileName(ByVal key As String) As String
        Return Left(Left(key, 1).Normalize(System.Text.NormalizationForm.FormD), 1)
    End Function
End Class
