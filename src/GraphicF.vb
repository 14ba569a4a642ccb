''' <summary>
''' Builds a list of (position, value) points in Spr for each span. It starts from a value read from
''' R, walks the section positions in Sp, subtracts each distributed load in Tr times the interval
''' length and each point load at a position, then closes the list at Lo with a value read from R.
''' When VDerecho is set, span 11 is built the same way from its right end leftward, adding instead
''' of subtracting. Spans 1 to Tramos are then scanned for the first point where the value reaches
''' zero or turns from positive to negative. That position goes into Xm, and the result is written
''' as text lines into a bitmap shown in FormResultados.PictureBox6.
''' </summary>
Module GraphicF
    Dim g As System.Drawing.Graphics
    Dim GraphicWidth As Integer
    Dim GraphicHeight As Integer
    Sub DrawMe()
        Dim VCortante As Decimal
        GraphicWidth = 280          'small one
        ' One 20-pixel row per span, matching the 20 added to r after every drawn line below.
        GraphicHeight = Tramos * 20
        Dim Spi As Boolean
        Dim b As New Bitmap(GraphicWidth, GraphicHeight)
        g = Graphics.FromImage(b)
        Dim i As Integer
        Dim j, k, l As Integer
        Dim r As Integer
        Dim XA As Decimal
        Dim RefX As Decimal
        Dim Cortante As String
        For j = 0 To Tramos
            r = 0
            If j = 0 Then
                ' Span 0 gets an opening entry only when its first point load sits at position 0,
                ' with that load's value negated; otherwise its entry 0 is left as already stored.
                If Tr(0).i1.GetUpperBound(0) > 0 Then
                    If Tr(0).i1(1).a = 0 Then
                        r = 1
                        ReDim Preserve Spr(j)(r)
                        Spr(j)(r).a = 0
                        VCortante = -Tr(0).i1(1).v
                        Spr(j)(r).v = VCortante
                    End If
                End If
            Else
                ' Only the value of entry 0 is set here, so each Spr(j) must already hold index 0
                ' and its position keeps whatever was stored.
                Spr(j)(0).v = Module1.R(j)
                VCortante = Module1.R(j)
            End If
            'cortantes a la izquierda del punto
            For k = 1 To Sp(j).GetUpperBound(0)
                Spi = False
                If Tr(j).i2.v > 0 Then
                    ' Format returns text with at most three decimals, which converts back to
                    ' Decimal, so the running value is rounded after every step; e.g. 10 - 1.5 *
                    ' (2.3333 - 1) = 8.00005 is kept as 8.
                    VCortante = Format(VCortante - Tr(j).i2.v * (Sp(j)(k) - Sp(j)(k - 1)), "0.###")
                    r = r + 1
                    ReDim Preserve Spr(j)(r)
                    Spr(j)(r).a = Sp(j)(k)
                    Spr(j)(r).v = VCortante
                    Spi = True
                End If
                ' i3 counts for every interval whose right end does not pass i3.a.
                If Tr(j).i3.a >= Sp(j)(k) Then
                    VCortante = Format(VCortante - Tr(j).i3.v * (Sp(j)(k) - Sp(j)(k - 1)), "0.###")
                    r = r + 1
                    ReDim Preserve Spr(j)(r)
                    Spr(j)(r).a = Sp(j)(k)
                    Spr(j)(r).v = VCortante
                    Spi = True
                End If
                For l = 1 To Tr(j).i4.GetUpperBound(0)
                    ' Each i4 entry counts for intervals whose right end lies after its a and not
                    ' beyond its b.
                    If Tr(j).i4(l).a < Sp(j)(k) And Tr(j).i4(l).b >= Sp(j)(k) Then
                        VCortante = Format(VCortante - Tr(j).i4(l).v * (Sp(j)(k) - Sp(j)(k - 1)), "0.###")
                        r = r + 1
                        ReDim Preserve Spr(j)(r)
                        Spr(j)(r).a = Sp(j)(k)
                        Spr(j)(r).v = VCortante
                        Spi = True
                    End If
                Next
                ' i5 counts for intervals ending beyond i5.a; an i5.a of 0 turns it off.
                If Tr(j).i5.a < Sp(j)(k) And Tr(j).i5.a > 0 Then
                    VCortante = Format(VCortante - Tr(j).i5.v * (Sp(j)(k) - Sp(j)(k - 1)), "0.###")
                    r = r + 1
                    ReDim Preserve Spr(j)(r)
                    Spr(j)(r).a = Sp(j)(k)
                    Spr(j)(r).v = VCortante
                    Spi = True
                End If
                ' With no distributed load on the interval, the previous value is repeated so
                ' every Sp position still gets an entry.
                If Spi = False Then
                    r = r + 1
                    ReDim Preserve Spr(j)(r)
                    Spr(j)(r).a = Sp(j)(k)
                    Spr(j)(r).v = Spr(j)(r - 1).v
                End If

                For l = 1 To Tr(j).i1.GetUpperBound(0)
                    ' A point load exactly at this position adds a second entry with the same
                    ' position, recording a jump; the scan at 201 depends on such pairs.
                    If Tr(j).i1(l).a = Sp(j)(k) Then
                        VCortante = Format(VCortante - Tr(j).i1(l).v, "0.###")
                        r = r + 1
                        ReDim Preserve Spr(j)(r)
                        Spr(j)(r).a = Sp(j)(k)
                        Spr(j)(r).v = VCortante
                    End If
                Next
            Next
            'carga a la derecha
            r = r + 1
            ReDim Preserve Spr(j)(r)
            ' The closing value comes from R(0) for span 0 and from R(j + 10) for the others,
            ' negated.
            Spr(j)(r).a = Lo(j)

            If j = 0 Then
                Spr(j)(r).v = -Module1.R(0)
            Else
                Spr(j)(r).v = -Module1.R(j + 10)
            End If
        Next
        'tramo 10-11
        If VDerecho = True Then
            j = 11
            VCortante = 0
            r = 0
            Spr(j)(0).a = Lo(j)
            'Momento a la izquierda del apoyo
            i = Tr(j).i1.GetUpperBound(0)
            ' Only the last point load is checked, so a load at Lo(j) is expected to be stored
            ' last.
            If Tr(j).i1(i).a = Lo(j) Then
                r = 1
                ReDim Preserve Spr(j)(r)
                Spr(j)(r).a = Lo(j)
                VCortante = Tr(11).i1(i).v
                Spr(j)(r).v = VCortante
            End If
            i = Sp(j).GetUpperBound(0)
            ' Walks the positions from the last down to 1. RefX is the interval to the right of
            ' the current position, and the first such interval reaches Lo(j).
            For k = i To 1 Step -1
                If k = i Then
                    RefX = Lo(j) - Sp(j)(k)
                Else
                    RefX = Sp(j)(k + 1) - Sp(j)(k)
                End If
                Spi = False
                'cortantes a la derecha del punto
                If Tr(j).i2.v > 0 Then
                    VCortante = Format(VCortante + Tr(j).i2.v * RefX, "0.###")
                    r = r + 1
                    ReDim Preserve Spr(j)(r)
                    Spr(j)(r).a = Sp(j)(k)
                    Spr(j)(r).v = VCortante
                    Spi = True
                End If
                ' Here i5 counts when i5.a is at or before the current position, since the
                ' interval now lies to its right.
                If Tr(j).i5.a <= Sp(j)(k) And Tr(j).i5.a > 0 Then
                    VCortante = Format(VCortante + Tr(j).i5.v * RefX, "0.###")
                    r = r + 1
                    ReDim Preserve Spr(j)(r)
                    Spr(j)(r).a = Sp(j)(k)
                    Spr(j)(r).v = VCortante
                    Spi = True
                End If
                For l = 1 To Tr(j).i4.GetUpperBound(0)
                    If Tr(j).i4(l).a <= Sp(j)(k) And Tr(j).i4(l).b > Sp(j)(k) Then
                        VCortante = Format(VCortante + Tr(j).i4(l).v * RefX, "0.###")
                        r = r + 1
                        ReDim Preserve Spr(j)(r)
                        Spr(j)(r).a = Sp(j)(k)
                        Spr(j)(r).v = VCortante
                        Spi = True
                    End If
                Next
                If Tr(j).i3.a > Sp(j)(k) Then
                    VCortante = Format(VCortante + Tr(j).i3.v * RefX, "0.###")
                    r = r + 1
                    ReDim Preserve Spr(j)(r)
                    Spr(j)(r).a = Sp(j)(k)
                    Spr(j)(r).v = VCortante
                    Spi = True
                End If
                If Spi = False Then
                    r = r + 1
                    ReDim Preserve Spr(j)(r)
                    Spr(j)(r).a = Sp(j)(k)
                    Spr(j)(r).v = Spr(j)(r - 1).v
                End If

                For l = 1 To Tr(j).i1.GetUpperBound(0)
                    If Tr(j).i1(l).a = Sp(j)(k) Then
                        VCortante = Format(VCortante + Tr(j).i1(l).v, "0.###")
                        r = r + 1
                        ReDim Preserve Spr(j)(r)
                        Spr(j)(r).a = Sp(j)(k)
                        Spr(j)(r).v = VCortante
                    End If
                Next
            Next
            'carga a la izquierda
            r = r + 1
            ReDim Preserve Spr(j)(r)
            Spr(j)(r).a = 0
            ' Span 11 closes at position 0 with R(21), not negated, unlike the spans above.
            Spr(j)(r).v = Module1.R(21)
        End If
        Dim V0 As Decimal
        Dim XB As Decimal
        'busco las x del momento maximo
        r = 0
        ' Span 0 is never scanned and gets no text line.
        For j = 1 To Tramos
            Spi = False
            For k = 1 To Spr(j).GetUpperBound(0)
                If Spr(j)(k).v = 0 Then
                    ' A zero at Lo(j) sets Xm to 0 but leaves Spi False, so the check at 221 still
                    ' prints "= 0 m" for that span.
                    If Spr(j)(k).a = Lo(j) Then
                        Xm(j) = 0
                    Else
                        Xm(j) = Spr(j)(k).a
                        g.DrawString("X" & Chr(64 + j) & " = " & Spr(j)(k).a & " m", Font2, BlackBrush, 0, r)
                        r = r + 20
                        Spi = True
                    End If
                    Exit For
                End If
                ' Only the first change from positive to negative counts; a change from negative
                ' to positive is passed over. Chr(64 + j) gives the span letter, e.g. span 1 gives
                ' "A".
                If Spr(j)(k).v < 0 And Spr(j)(k - 1).v > 0 Then
                    Cortante = ""
                    ' Two entries at one position mean a jump, so the crossing is taken at that
                    ' position without interpolation.
                    If Spr(j)(k - 1).a = Spr(j)(k).a Then
                        Xm(j) = Spr(j)(k).a
                        g.DrawString("X" & Chr(64 + j) & " = " & Spr(j)(k).a & " m", Font2, BlackBrush, 0, r)
                        r = r + 20
                        Spi = True
                        Exit For
                    End If

                    ' Interpolates linearly from the previous entry. With a previous entry of 6 at
                    ' 2 and the current one of -3 at 5: XA = 6 * 3 / 9 = 2, V0 = 6 / 2 = 3, and XB
                    ' = 4, drawn as "XA = 2 m + ( 6 t / 3 t/m ) = 4 m".
                    XA = Spr(j)(k - 1).v * (Spr(j)(k).a - Spr(j)(k - 1).a) / (Spr(j)(k - 1).v - Spr(j)(k).v)
                    V0 = Format(Spr(j)(k - 1).v / XA, "0.###")
                    XB = Format(Spr(j)(k - 1).a + XA, "0.###")
                    Xm(j) = XB
                    Cortante = "X" & Chr(64 + j) & " = "
                    If Spr(j)(k - 1).a <> 0 Then Cortante = Cortante & Spr(j)(k - 1).a & " m + "
                    g.DrawString(Cortante & "( " & Spr(j)(k - 1).v & " t / " & V0 & " t/m ) = " & XB & " m", Font2, BlackBrush, 0, r)
                    r = r + 20
                    Spi = True
                    Exit For
                End If
            Next
            If Spi = False Then
                Xm(j) = 0
                g.DrawString("X" & Chr(64 + j) & " = 0 m", Font2, BlackBrush, 0, r)
                r = r + 20
            End If
        Next
        ' White pixels become transparent, and the Graphics is released before the bitmap is
        ' handed to the PictureBox, which keeps it.
        b.MakeTransparent(WhiteColor)
        g.Dispose()
        FormResultados.PictureBox6.Image = b
    End Sub
End Module
