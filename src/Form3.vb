Option Strict Off
Option Explicit On
''' <summary>
''' Resumen: the results of the beam on screen, as Form2's Load computed them. Supports with their
''' total reactions and moments as GraphicE writes them (a cantilever's moment on one span too), and
''' spans with their length and Xm.
''' </summary>
Public Class Form3

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim k As Integer
        Dim Reaccion, Momento As Decimal

        Me.Icon = Form1.DefInstance.Icon
        Me.Text = Strings.Left(Form1.DefInstance.Text, Len(Form1.DefInstance.Text) - 11) & "Resumen - CrossMatter"

        For k = 1 To Tramos + 1
            ' Support k joins the right end of span k - 1 (R(k + 9)) and the left end of span k
            ' (R(k)); the cantilevers add R(0) at A and R(21) at the last support.
            Momento = 0
            If k = 1 Then
                Reaccion = R(0) + R(1)
                ' A cantilever's moment stands at its support whatever the number of spans.
                If VIzquierdo Then Momento = -Mn(0)
            ElseIf k = Tramos + 1 Then
                Reaccion = R(Tramos + 10) + R(21)
                If VDerecho Then Momento = Mn(21)
            Else
                Reaccion = R(k + 9) + R(k)
                Momento = -MnF(k - 2)
            End If
            ListView1.Items.Add(New ListViewItem(New String() {Chr(k + 64), Reaccion & " t", Momento & " tm"}))
        Next

        For k = 1 To Tramos
            ListView2.Items.Add(New ListViewItem(New String() {Chr(k + 64) & Chr(k + 65), Lo(k) & " m", Xm(k) & " m"}))
        Next
    End Sub

End Class
