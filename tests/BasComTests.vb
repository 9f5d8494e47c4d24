Imports System.IO
Imports Patapata

''' <summary>
''' The rules of 五basCOM that the settings text and the button texts rest on.
''' </summary>
Public Class BasComTests

    ''' <summary>
    ''' Fields come back from index 1 up, and the count returned is the number of fields; index 0 is
    ''' not one of them.
    ''' </summary>
    <Fact>
    Public Sub SplitToArray_CountsFieldsFromOne_AndDropsOnlyATrailingSeparator()
        Dim a() As String = {""}
        ' "●●●●" twice in a row gives an empty middle field, and the separator at the end adds no
        ' fourth field, so the count is 3.
        Assert.Equal(3, SplitToArray("x●●●●●●●●y●●●●", "●●●●", a, False))
        Assert.Equal(New String() {"x", "", "y"}, a.Skip(1))
        ' An empty text has no fields and gives 0.
        Assert.Equal(0, SplitToArray("", "●●●●", a, False))
        ' With the last argument True, the spaces around each field go, so " b" comes back as "b".
        Assert.Equal(2, SplitToArray(" a :: b", "::", a, True))
        Assert.Equal("b", a(2))
    End Sub

    <Fact>
    Public Sub JoinArrayToString_EndsEveryFieldWithTheSeparator_AndSplitsBack()
        Dim a() As String = {"", "あ", "い"}
        ' Index 0 is left out and every field, the last included, is followed by the separator.
        Dim s As String = JoinArrayToString(a, "|,.|")
        Assert.Equal("あ|,.|い|,.|", s)
        Dim b() As String = {""}
        ' Splitting the joined text gives the two fields back, since the separator at the end
        ' opens no further field.
        Assert.Equal(2, SplitToArray(s, "|,.|", b, False))
        Assert.Equal(a.Skip(1), b.Skip(1))
    End Sub

    <Fact>
    Public Sub ReplaceString_ReplacesEveryOccurrence_WithoutRepeatingTheNewText()
        Assert.Equal("a" & vbCrLf & "b" & vbCrLf, ReplaceString("a~b~", "~", vbCrLf))
        ' The new text is not searched again, so "aXa" with "a" made "aa" gives "aaXaa", not an
        ' endless run.
        Assert.Equal("aaXaa", ReplaceString("aXa", "a", "aa"))
        ' An empty search text leaves the text as it is.
        Assert.Equal("~", ReplaceString("~", "", "x"))
    End Sub

    <Fact>
    Public Sub ClampInt_TakesTheBoundsInEitherOrder()
        Assert.Equal(10, ClampInt(10, 0, 15))
        ' The bounds come reversed, and 14 lies between 3 and 100, so it stays.
        Assert.Equal(14, ClampInt(14, 100, 3))
        ' 14 is under the lower bound 50, so 50 comes back.
        Assert.Equal(50, ClampInt(14, 100, 50))
    End Sub

    ''' <summary>
    ''' An editor whose path holds a space is started itself, not the file named by the part of
    ''' the path before the space.
    ''' </summary>
    <Fact>
    Public Sub RunFileWithShell_StartsTheWholePathOfAnEditorWithASpace()
        ' Two scripts each append their own name to the log: "my", which a path cut at the space
        ' would name, and "my editor/run".
        Dim dir As String = Path.Combine(Path.GetTempPath(), "patapata-shell")
        Directory.CreateDirectory(Path.Combine(dir, "my editor"))
        Dim log As String = Path.Combine(dir, "log")
        If File.Exists(log) Then File.Delete(log)
        For Each prog As String In {"my", "my editor/run"}
            File.WriteAllText(Path.Combine(dir, prog), "#!/bin/sh" & vbLf & "echo '" & prog & "' >> " & log & vbLf)
            Process.Start("chmod", "+x '" & Path.Combine(dir, prog) & "'").WaitForExit()
        Next
        Assert.True(RunFileWithShell(Path.Combine(dir, "my editor/run"), "doc.txt"))
        ' A line ends in vbLf only once a script has finished writing to the log.
        WaitFor(Function() File.Exists(log) AndAlso File.ReadAllText(log).EndsWith(vbLf))
        ' Only the editor's own name is in the log, so the script "my" never ran.
        Assert.Equal("my editor/run", File.ReadAllText(log).Trim())
    End Sub

End Class
