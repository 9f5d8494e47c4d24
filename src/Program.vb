''' <summary>
''' The start: runs the main window (the default instance, which the IME pad also calls).
''' </summary>
Module Program
    <STAThread>
    Sub Main()
        Application.Run(frmMain)
    End Sub
End Module
