Imports System.Drawing.Drawing2D

Namespace CustControl
    ''' <summary>
    ''' Check box drawn as a switch: a rounded track with a round knob, at the right when checked and at
    ''' the left when not. A click toggles Checked as with any check box.
    ''' </summary>
    Public Class CustomToggleButton
        Inherits CheckBox

        Public Property OnBackColor As Color
        Public Property OnToggleColor As Color
        Public Property OffBackColor As Color
        Public Property OffToggleColor As Color

        Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
            Dim g As Graphics = pevent.Graphics
            Dim d As Integer = Height - 1
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.Clear(BackColor)

            'Track
            Using track As New GraphicsPath
                track.AddArc(0, 0, d, d, 90, 180)
                track.AddArc(Width - d - 1, 0, d, d, 270, 180)
                track.CloseFigure()
                Using br As New SolidBrush(If(Checked, OnBackColor, OffBackColor))
                    g.FillPath(br, track)
                End Using
            End Using

            'Knob
            Using br As New SolidBrush(If(Checked, OnToggleColor, OffToggleColor))
                g.FillEllipse(br, If(Checked, Width - Height + 1, 2), 2, Height - 5, Height - 5)
            End Using
        End Sub
    End Class
End Namespace
