' Stands in for My.Computer.Keyboard.SendKeys("{DEL}"), which under Mono types a "." instead of
' deleting; every other key goes on to the real SendKeys.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Keyboard As New DelKeyboard
    End Class

    Friend Class DelKeyboard
        Inherits Microsoft.VisualBasic.Devices.Keyboard

        ''' <summary>
        ''' "{DEL}" deletes in the focused text box of the open form that holds the focus (else of
        ''' the active window: under X11 activation comes later), as the Delete key does: the
        ''' selection, else the character (or the line break) after the caret.
        ''' </summary>
        Public Shadows Sub SendKeys(keys As String, wait As Boolean)
            If keys <> "{DEL}" Then
                MyBase.SendKeys(keys, wait)
                Return
            End If
            Dim c As Control = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.ContainsFocus)
            If c Is Nothing Then c = Form.ActiveForm
            Do While TypeOf c Is ContainerControl AndAlso DirectCast(c, ContainerControl).ActiveControl IsNot Nothing
                c = DirectCast(c, ContainerControl).ActiveControl
            Loop
            Dim t As TextBoxBase = TryCast(c, TextBoxBase)
            If t Is Nothing Then Return
            If t.SelectionLength = 0 Then t.SelectionLength = If(Mid(t.Text, t.SelectionStart + 1, 2) = vbCrLf, 2, 1)
            t.SelectedText = ""
        End Sub
    End Class

End Namespace
