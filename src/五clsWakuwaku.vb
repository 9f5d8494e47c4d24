''' <summary>
''' A frame of one colour and width over a host control, made of four thin labels on its edges, so
''' only the border covers the host and the rest of it still takes its clicks.
''' </summary>
Public Class 五clsWakuwaku
    Private mLines(3) As Label
    Private mLineWidth As Integer = 1

    Public Function aa_Make(ByVal rHost As Control, ByVal rLineWidth As Integer, ByVal rColor As Color) As Boolean
        mLineWidth = rLineWidth
        For i As Integer = 0 To 3
            mLines(i) = New Label()
            With mLines(i)
                .BackColor = rColor
                .Visible = False
                .Parent = rHost
            End With
        Next
        Return True
    End Function

    Public ReadOnly Property LineWidth As Integer
        Get
            Return mLineWidth
        End Get
    End Property

    Public Property Visible As Boolean
        Get
            Return mLines(0).Visible
        End Get
        Set(ByVal value As Boolean)
            For Each lbl As Label In mLines
                lbl.Visible = value
                If value Then lbl.BringToFront()
            Next
        End Set
    End Property

    ''' <summary>
    ''' The lines stand inside the rectangle, in the host's coordinates. The callers pass the
    ''' rectangle already grown by rOffset around the framed cell or box.
    ''' </summary>
    Public Function aa_位置サイズ_Set(ByVal rLeft As Integer, ByVal rTop As Integer, ByVal rWidth As Integer, ByVal rHeight As Integer, ByVal rOffset As Integer) As Boolean
        Dim w As Integer = mLineWidth
        mLines(0).SetBounds(rLeft, rTop, rWidth, w)
        mLines(1).SetBounds(rLeft, rTop + rHeight - w, rWidth, w)
        mLines(2).SetBounds(rLeft, rTop, w, rHeight)
        mLines(3).SetBounds(rLeft + rWidth - w, rTop, w, rHeight)
        Return True
    End Function
End Class
