''' <summary>
''' One load of a span in the beam table. CargaIndex is its type: 0 point load at mid-span, 1
''' point load at a, 2 uniform over the span, 3 from the support to a, 4 from a over b, 5 from a
''' to the end. Selected, it holds Form1's four value boxes; otherwise it draws its values where
''' those boxes stand.
''' </summary>
Public Class Item
    Inherits System.Windows.Forms.Control

    Private Selected As Boolean

    Public Property CargaIndex As Integer
    Public Property vValue As Decimal
    Public Property aValue As Decimal
    Public Property bValue As Decimal
    Public Property cValue As Decimal

    Public Sub New()
        MyBase.New()
        ' Items stand at Left 59, right of the group's name column.
        Me.Bounds = New Rectangle(59, 0, 246, 50)
        Me.BackColor = WindowColor
    End Sub

    ' The item fills the rest of its group's width, which the form may have scaled.
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        MyBase.OnParentChanged(e)
        If Not Parent Is Nothing Then Me.Width = Parent.Width - Me.Left
    End Sub

    Public Sub SelectMe()
        Selected = True
        Me.BackColor = HighlightColor
    End Sub

    Public Sub DeselectMe()
        Selected = False
        Me.BackColor = WindowColor
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Brush As Brush = BlackBrush
        If Selected Then Brush = WhiteBrush
        Form1.DefInstance.ImageList3.Draw(e.Graphics, 6, 7, CargaIndex)
        e.Graphics.DrawString(Me.Name, Font4, Brush, New RectangleF(50, 0, 75, 50), FormatI)
        e.Graphics.DrawLine(ControlPen, 0, 49, Me.Width, 49)
        If Selected Then Exit Sub

        ' The values stand where SetTextBoxPosition puts the boxes, with the units of
        ' SetTextBoxValues.
        e.Graphics.DrawString(vValue & " t/m", Font4, Brush, 184, 19)
        Select Case CargaIndex
            Case 1, 3, 5
                e.Graphics.DrawString(aValue & " m", Font4, Brush, 128, 8)
                e.Graphics.DrawString(bValue & " m", Font4, Brush, 128, 28)
            Case 4
                e.Graphics.DrawString(aValue & " m", Font4, Brush, 128, 3)
                e.Graphics.DrawString(bValue & " m", Font4, Brush, 128, 18)
                e.Graphics.DrawString(cValue & " m", Font4, Brush, 128, 33)
        End Select
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        Form1.DefInstance.Label3.Focus()
        SelectTramo(Parent.TabIndex, Parent.Controls.IndexOf(Me))
    End Sub

End Class
