''' <summary>
''' Dibuja la viga cargada en PictureBox1: the beam, its supports lettered A, B... at the positions
''' GraphicG.Escale computes, each load of Tr to scale with its value, and each span's length.
''' EscL is in px per m and EscF in px per t.
''' </summary>
Module GraphicA
    Public EscL, EscF As Decimal '// escala del dibujo
    Dim g As Graphics

    Public Sub DrawMe()
        ' Cargas holds each load from x a to x b in px (a = b for a point load) with its value v;
        ' Vanos holds each span or cantilever from x a to x b with its length v.
        Dim Cargas(0), Vanos(0) As StructureC
        Dim X, i, n, Top As Integer
        Dim Max As Decimal

        GraphicG.Escale()
        For X = 0 To 11
            ' Absent cantilevers are skipped and the last span is followed by 11, as in GraphicG.
            If X = 0 And Not VIzquierdo Then X = 1
            If Tramos < X Then X = 11
            If X = 11 And Not VDerecho Then Exit For

            ' Positions on every part run from its left end, so a load stands at P(X) + a · EscL.
            ' Point loads come last, so that their arrows are drawn over the blocks.
            AddCarga(Cargas, X, 0, Lo(X), Tr(X).i2.v)
            AddCarga(Cargas, X, 0, Tr(X).i3.a, Tr(X).i3.v)
            For i = 1 To Tr(X).i4.GetUpperBound(0)
                AddCarga(Cargas, X, Tr(X).i4(i).a, Tr(X).i4(i).b, Tr(X).i4(i).v)
            Next
            AddCarga(Cargas, X, Tr(X).i5.a, Lo(X), Tr(X).i5.v)
            For i = 1 To Tr(X).i1.GetUpperBound(0)
                AddCarga(Cargas, X, Tr(X).i1(i).a, Tr(X).i1(i).a, Tr(X).i1(i).v)
            Next

            n = Vanos.GetUpperBound(0) + 1
            ReDim Preserve Vanos(n)
            Vanos(n).a = GraphicG.Apoyo(X)
            Vanos(n).b = GraphicG.Apoyo(X + 1)
            Vanos(n).v = Lo(X)
        Next

        ' The tallest load and its 16 px label set the room above the beam line Top.
        For i = 1 To Cargas.GetUpperBound(0)
            If Max < Cargas(i).v Then Max = Cargas(i).v
        Next
        Top = 30 + CInt(Max * EscF)

        Dim bm As New Bitmap(GraphicG.Apoyo(12) + 20, Top + 60)
        g = Graphics.FromImage(bm)

        For i = 1 To Cargas.GetUpperBound(0)
            Dim h As Integer = CInt(Cargas(i).v * EscF)
            Dim Unidad As String = " t/m"
            If Cargas(i).a = Cargas(i).b Then
                ' A point load is an arrow v · EscF long with its tip on the beam.
                Unidad = " t"
                g.DrawLine(RedPen, CInt(Cargas(i).a), Top - h, CInt(Cargas(i).a), Top)
                Dim Punta() As Point = {New Point(Cargas(i).a, Top), New Point(Cargas(i).a - 3, Top - 9), New Point(Cargas(i).a + 3, Top - 9)}
                g.FillPolygon(RedBrush, Punta)
            Else
                ' A distributed load is a block v · EscF high over its extent.
                g.FillRectangle(GreenBrush, CInt(Cargas(i).a), Top - h, CInt(Cargas(i).b - Cargas(i).a), h)
                g.DrawRectangle(GreenPen, CInt(Cargas(i).a), Top - h, CInt(Cargas(i).b - Cargas(i).a), h)
            End If
            g.DrawString(Cargas(i).v & Unidad, Font2, BlackBrush, New RectangleF((Cargas(i).a + Cargas(i).b) / 2 - 40, Top - h - 16, 80, 14), Formato)
        Next

        'Dibujamos la Viga y los apoyos.
        g.DrawLine(BlackPen, GraphicG.Apoyo(0), Top, GraphicG.Apoyo(12), Top)
        Dim Bmap As Bitmap = CType(resources.GetObject("ImgApoyo"), Bitmap)
        Bmap.MakeTransparent(WhiteColor)
        For X = 1 To Tramos + 1
            g.DrawImage(Bmap, GraphicG.Apoyo(X) - 6, Top - 2)
            g.DrawString(Chr(X + 64), Font2, BlackBrush, New RectangleF(GraphicG.Apoyo(X) - 10, Top + 10, 20, 14), Formato)
        Next

        '// Cotas de cada tramo.
        For i = 1 To Vanos.GetUpperBound(0)
            g.DrawLine(BluePen, CInt(Vanos(i).a), Top + 35, CInt(Vanos(i).b), Top + 35)
            g.DrawLine(BluePen, CInt(Vanos(i).a), Top + 29, CInt(Vanos(i).a), Top + 41)
            g.DrawLine(BluePen, CInt(Vanos(i).b), Top + 29, CInt(Vanos(i).b), Top + 41)
            g.DrawString(Vanos(i).v & " m", Font2, BlueBrush, New RectangleF(Vanos(i).a, Top + 38, Vanos(i).b - Vanos(i).a, 14), Formato)
        Next

        bm.MakeTransparent(WhiteColor)
        FormResultados.PictureBox1.Image = bm
    End Sub

    ''' <summary>
    ''' Adds a load of value v on part X from position a to b, in px. A zero value is no load.
    ''' </summary>
    Private Sub AddCarga(ByRef Cargas() As StructureC, ByVal X As Integer, ByVal a As Decimal, ByVal b As Decimal, ByVal v As Decimal)
        If v = 0 Then Exit Sub
        Dim n As Integer = Cargas.GetUpperBound(0) + 1
        ReDim Preserve Cargas(n)
        Cargas(n).a = GraphicG.Apoyo(X) + a * EscL
        Cargas(n).b = GraphicG.Apoyo(X) + b * EscL
        Cargas(n).v = v
    End Sub

End Module
