''' <summary>
''' One row of the beam table (Tabla): a cantilever or a span. Its Text stands in the left column,
''' under ListView1's "Tramo" column, and its loads (Item) stack 50 px apart from Left 59. Its
''' TabIndex is its index into Lo and into Tabla1.Controls.
''' </summary>
Public Class Group
    Inherits System.Windows.Forms.Control

    Private Selected As Boolean

    Public Sub New()
        MyBase.New()
        Me.BackColor = WindowColor
    End Sub

    '// Marca el tramo seleccionado.
    Public Sub SelectMe()
        Selected = True
        Me.Invalidate()
    End Sub

    Public Sub DeselectMe()
        Selected = False
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Rect As New RectangleF(0, 0, 58, Me.Height - 1)
        ' The selected span shows its name white on the highlight colour.
        If Selected Then
            Using Fondo As New SolidBrush(HighlightColor)
                e.Graphics.FillRectangle(Fondo, Rect)
            End Using
            e.Graphics.DrawString(Me.Text, Font4, WhiteBrush, Rect, Formato)
        Else
            e.Graphics.DrawString(Me.Text, Font4, BlackBrush, Rect, Formato)
        End If
        e.Graphics.DrawLine(ControlDarkPen, 58, 0, 58, Me.Height)
        e.Graphics.DrawLine(ControlDarkPen, 0, Me.Height - 1, Me.Width, Me.Height - 1)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Focus leaves a value box being edited first, so its Leave handler stores the value.
        Form1.DefInstance.Label3.Focus()
        SelectTramo(Me.TabIndex)
    End Sub

End Class
