''' <summary>
''' The 2 px etched line over the bottom buttons of Form1 and Form2: a dark line over the light
''' background of the control.
''' </summary>
Public Class DividerLine
    Inherits System.Windows.Forms.Control

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawLine(ControlDarkPen, 0, 0, Me.Width, 0)
    End Sub

End Class
