Imports System.IO
Imports System.Reflection
Imports Patapata

''' <summary>
''' Drives the program as a user does: the main window (the default instance the program runs),
''' presses and releases on its picture box, and its dialogs found among the open forms.
''' </summary>
Friend Module Ui
    Private Const cFlags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>
    ''' The settings file beside the program, as frmMain reads and writes it.
    ''' </summary>
    Friend ReadOnly Property IniFile As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Patapata.AppIni")
        End Get
    End Property

    ''' <summary>
    ''' Shows the main window; with fresh, any settings file of an earlier test is removed first.
    ''' </summary>
    Friend Function StartMain(Optional fresh As Boolean = True) As frmMain
        If fresh AndAlso File.Exists(IniFile) Then File.Delete(IniFile)
        Dim f As frmMain = Global.Patapata.My.MyProject.Forms.frmMain
        f.Show()
        Pump()
        Return f
    End Function

    Friend Sub CloseMain(f As frmMain)
        f.Close()
        Pump()
    End Sub

    Friend Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Lets the program run until the condition holds (the window manager and timers answer
    ''' later), and fails after three seconds.
    ''' </summary>
    Friend Sub WaitFor(condition As Func(Of Boolean))
        Dim t As Date = Now.AddSeconds(3)
        Do Until condition()
            Assert.True(Now < t, "timed out")
            Pump()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Friend Function Field(o As Object, name As String) As Object
        Dim t As Type = o.GetType()
        Do
            Dim fi As FieldInfo = t.GetField(name, cFlags)
            If fi IsNot Nothing Then Return fi.GetValue(o)
            t = t.BaseType
        Loop
    End Function

    Friend Function Kbox(f As frmMain) As clsPatapata
        Return Field(f, "_KBOX")
    End Function

    ''' <summary>
    ''' One of the nine groups by its field name in clsPatapata: K編集, KABCD, Kひらかな, KUSER, …
    ''' </summary>
    Friend Function Group(f As frmMain, name As String) As clsButtons
        Return Field(Kbox(f), "_" & name)
    End Function

    ''' <summary>
    ''' Calls a control's protected On… method, so its event reaches the program's handlers.
    ''' </summary>
    Friend Sub Raise(c As Control, onName As String, e As EventArgs)
        GetType(Control).GetMethod(onName, cFlags).Invoke(c, New Object() {e})
    End Sub

    Friend Function CellPoint(b As clsButtons, cell As Integer) As Point
        Return New Point(b.CellLeftByIndex(cell) + b.CellWidth \ 2, b.CellTopByIndex(cell) + b.CellHeight \ 2)
    End Function

    ''' <summary>
    ''' A press and release on a cell of a group, with the left button unless told otherwise.
    ''' </summary>
    Friend Sub ClickCell(f As frmMain, grp As String, cell As Integer, Optional btn As MouseButtons = MouseButtons.Left)
        Dim p As Point = CellPoint(Group(f, grp), cell)
        Raise(f.PCTBOX, "OnMouseDown", New MouseEventArgs(btn, 1, p.X, p.Y, 0))
        Raise(f.PCTBOX, "OnMouseUp", New MouseEventArgs(btn, 1, p.X, p.Y, 0))
        Pump()
    End Sub

    Friend Sub MoveOverCell(f As frmMain, grp As String, cell As Integer)
        Dim p As Point = CellPoint(Group(f, grp), cell)
        Raise(f.PCTBOX, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 0))
        Pump()
    End Sub

    ''' <summary>
    ''' Clicks the item of the ● menu whose text starts with the given words.
    ''' </summary>
    Friend Sub MenuClick(f As frmMain, startOfText As String)
        Dim m As ContextMenuStrip = Field(Kbox(f), "_mMenu")
        For Each it As ToolStripItem In m.Items
            If it.Text.StartsWith(startOfText) Then
                it.PerformClick()
                Pump()
                Return
            End If
        Next
        Throw New ArgumentException(startOfText)
    End Sub

    Friend Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary>
    ''' Calls open, which shows a modal form and returns when it closes. Meanwhile a timer hands the
    ''' form that find gives, once shown, to work, and closes it if work left it open. A failure in
    ''' work fails the test once open has returned.
    ''' </summary>
    Friend Sub Modal(open As Action, find As Func(Of Form), work As Action(Of Form))
        Dim failure As Exception = Nothing
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim d As Form = find()
                                If d Is Nothing OrElse Not d.Visible Then Return
                                tm.Stop()
                                Try
                                    work(d)
                                Catch ex As Exception
                                    failure = ex
                                End Try
                                If Not d.IsDisposed AndAlso d.Visible Then d.Close()
                            End Sub
        tm.Start()
        Try
            open()
        Finally
            tm.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("In the modal form: " & failure.Message, failure)
    End Sub

    Friend Sub Modal(Of T As Form)(open As Action, work As Action(Of T))
        Modal(open, Function() OpenForm(Of T)(), Sub(d) work(DirectCast(d, T)))
    End Sub

    ''' <summary>
    ''' Answers the MsgBox that open shows (Mono's own form) with the button of that text, and
    ''' returns its message; Nothing when none showed.
    ''' </summary>
    Friend Function AnswerMsgBox(open As Action, button As String) As String
        Dim msg As String = Nothing
        Modal(open, Function() Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(m) m.GetType().Name = "MessageBoxForm"),
              Sub(m)
                  msg = Field(m, "msgbox_text")
                  m.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
              End Sub)
        Return msg
    End Function
End Module
