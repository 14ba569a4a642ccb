''' <summary>
''' Momentos de empotramiento: fills Mn, in tm rounded "0.###", before GraphicD balances them, and
''' draws them into PictureBox2. Counterclockwise is positive on a member end, so a downward load
''' gives a positive moment at a span's left end, Mn(2t - 1), and a negative one at its right end,
''' Mn(2t). Mn(0) and Mn(21) are the cantilever moments at the first and the last support.
''' </summary>
Module GraphicB
    Dim g As Graphics

    Sub DrawMe()
        Dim t, W As Integer
        Dim MA, MB As Decimal

        ' Left cantilever positions run from its free end, so its loads act Lo(0) - a from A; right
        ' cantilever positions run from the last support.
        Mn(0) = Format(-Voladizo(0, Lo(0)), "0.###")
        Mn(21) = Format(Voladizo(11, 0), "0.###")

        For t = 1 To Tramos
            Empotramiento(t, MA, MB)
            ' An end span without a cantilever is pinned at that end: its moment there is 0 and the
            ' other end takes the carry-over of releasing it.
            If t = 1 And VIzquierdo = False Then
                MB = MB - MA / 2 : MA = 0
            ElseIf t = Tramos And VDerecho = False Then
                MA = MA - MB / 2 : MB = 0
            End If
            Mn(t * 2 - 1) = Format(MA, "0.###")
            Mn(t * 2) = Format(MB, "0.###")
        Next

        ' One 160 px column per span with its two end moments.
        W = Tramos * 160
        Dim bm As New Bitmap(W, 53)
        g = Graphics.FromImage(bm)
        For t = 1 To Tramos
            g.DrawLine(BlackPen, t * 160 - 1, 0, t * 160 - 1, 53)
            g.DrawString("M" & Chr(t + 64) & Chr(t + 65) & " = " & Mn(t * 2 - 1) & " tm", Font2, BlackBrush, New RectangleF((t - 1) * 160, 4, 160, 21), Formato)
            g.DrawString("M" & Chr(t + 65) & Chr(t + 64) & " = " & Mn(t * 2) & " tm", Font2, BlackBrush, New RectangleF((t - 1) * 160, 27, 160, 21), Formato)
        Next
        g.DrawRectangle(BlackPen, 0, 0, W - 1, 52)

        bm.MakeTransparent(WhiteColor)
        FormResultados.PictureBox2.Image = bm
    End Sub

    ''' <summary>
    ''' Fixed-fixed end moments of span t: P·a·b²/L² and -P·a²·b/L² for a point load, and their
    ''' integral over each uniform load.
    ''' </summary>
    Private Sub Empotramiento(ByVal t As Integer, ByRef MA As Decimal, ByRef MB As Decimal)
        Dim L As Decimal = Lo(t)
        Dim i As Integer
        MA = 0 : MB = 0
        For i = 1 To Tr(t).i1.GetUpperBound(0)
            MA += Tr(t).i1(i).v * Tr(t).i1(i).a * (L - Tr(t).i1(i).a) * (L - Tr(t).i1(i).a) / (L * L)
            MB -= Tr(t).i1(i).v * Tr(t).i1(i).a * Tr(t).i1(i).a * (L - Tr(t).i1(i).a) / (L * L)
        Next
        Repartida(Tr(t).i2.v, 0, L, L, MA, MB)
        Repartida(Tr(t).i3.v, 0, Tr(t).i3.a, L, MA, MB)
        For i = 1 To Tr(t).i4.GetUpperBound(0)
            Repartida(Tr(t).i4(i).v, Tr(t).i4(i).a, Tr(t).i4(i).b, L, MA, MB)
        Next
        Repartida(Tr(t).i5.v, Tr(t).i5.a, L, L, MA, MB)
    End Sub

    ''' <summary>
    ''' Adds a uniform load w from x1 to x2: the integrals of w·x·(L - x)² and w·x²·(L - x) over
    ''' L². With x1 = 0 and x2 = L this is ±w·L²/12.
    ''' </summary>
    Private Sub Repartida(ByVal w As Decimal, ByVal x1 As Decimal, ByVal x2 As Decimal, ByVal L As Decimal, ByRef MA As Decimal, ByRef MB As Decimal)
        MA += w * (FA(x2, L) - FA(x1, L)) / (L * L)
        MB -= w * (FB(x2, L) - FB(x1, L)) / (L * L)
    End Sub

    Private Function FA(ByVal x As Decimal, ByVal L As Decimal) As Decimal
        Return L * L * x * x / 2 - 2 * L * x * x * x / 3 + x * x * x * x / 4
    End Function

    Private Function FB(ByVal x As Decimal, ByVal L As Decimal) As Decimal
        Return L * x * x * x / 3 - x * x * x * x / 4
    End Function

    ''' <summary>
    ''' Sum of load times distance from the support at position s of cantilever t (0 or 11).
    ''' </summary>
    Private Function Voladizo(ByVal t As Integer, ByVal s As Decimal) As Decimal
        Dim i As Integer
        Dim M As Decimal
        For i = 1 To Tr(t).i1.GetUpperBound(0)
            M += Tr(t).i1(i).v * Math.Abs(s - Tr(t).i1(i).a)
        Next
        M += Tr(t).i2.v * Lo(t) * Math.Abs(s - Lo(t) / 2)
        M += Tr(t).i3.v * Tr(t).i3.a * Math.Abs(s - Tr(t).i3.a / 2)
        For i = 1 To Tr(t).i4.GetUpperBound(0)
            M += Tr(t).i4(i).v * (Tr(t).i4(i).b - Tr(t).i4(i).a) * Math.Abs(s - (Tr(t).i4(i).a + Tr(t).i4(i).b) / 2)
        Next
        M += Tr(t).i5.v * (Lo(t) - Tr(t).i5.a) * Math.Abs(s - (Tr(t).i5.a + Lo(t)) / 2)
        Return M
    End Function

End Module
