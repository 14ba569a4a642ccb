Module GraphicG
    Public EscL, EscF As Decimal '// escala del dibujo
    Dim g As Graphics '/// Declaración del objeto en el que dibujaremos. 
    Dim t1, t2, t3, t4, P(12), ImgWidth, ImgHeight As Integer

    '//Dibuja el dibujo de la viga.
    Public Sub DrawMe()
        ' Must run first: it sets t1, t2, t3, the support positions in P and the bitmap size that
        ' everything below uses.
        Escale()

        'instancia un nuevo mapa de bits en blanco.
        Dim imgMapaBits As Bitmap = New Bitmap(ImgWidth, ImgHeight)
        
        '//Dibujar el relleno bajo la curva, A partir de las distintas splines calculadas.
        '//Asigna a g el objeto grafico de la imagen.
        g = Graphics.FromImage(imgMapaBits)

        Dim X, y As Integer
        ' Index 0 is the left cantilever, 1 to Tramos the spans and 11 the right cantilever. The
        ' three tests skip absent cantilevers and jump from the last span straight to 11.
        For X = 0 To 11

            If X = 0 And Not VIzquierdo Then X = 1
            If Tramos < X Then X = 11
            If X = 11 And Not VDerecho Then Exit For

            ' The two extra slots close the outline back along the beam line, from the right end
            ' of the span to its left end.
            Dim Puntos(Spr(X).GetUpperBound(0) + 2) As Point 'Array donde guardamos los puntos de la recta donde se acumulan los puntoss Spline.
            For y = 0 To Spr(X).GetUpperBound(0)
                Puntos(y).X = P(X) + Spr(X)(y).a * EscL
                ' Screen Y grows downward, so positive shear is plotted above the beam line t1.
                Puntos(y).Y = t1 - Spr(X)(y).v * EscF
            Next y

            '// Fijamos los puntos extremos.
            If X = 11 Then '// Tramo derecho.
                Puntos(Puntos.Length - 1).X = P(X + 1)
                Puntos(Puntos.Length - 1).Y = t1
                Puntos(Puntos.Length - 2).X = P(X)
                Puntos(Puntos.Length - 2).Y = t1
            Else
                Puntos(Spr(X).GetUpperBound(0) + 1).X = P(X + 1)
                Puntos(Spr(X).GetUpperBound(0) + 1).Y = t1
                Puntos(Spr(X).GetUpperBound(0) + 2).X = P(X)
                Puntos(Spr(X).GetUpperBound(0) + 2).Y = t1
            End If

            '//Dibujamos el relleno.
            g.FillPolygon(CyanBrush, Puntos)
            g.DrawPolygon(CyanPen, Puntos)

            '// Mostramos el valor de  V.
            For y = 0 To Spr(X).GetUpperBound(0)
                ' A label goes either right of its point or right-aligned in a 120 px box ending 5
                ' px to its left, depending on sign and on which end of the beam the span is. Zero
                ' values are labelled only on inner spans.
                If Spr(X)(y).v < 0 Then '// Si V es menor que cero.
                    If X = 0 Then '// VAo.
                        g.DrawString(Spr(X)(y).v & " t", Font2, BlackBrush, Puntos(y).X + 5, Puntos(y).Y - 12)
                    Else '// /V0.
                        g.DrawString(Spr(X)(y).v & " t", Font2, BlackBrush, New RectangleF(Puntos(y).X - 125, Puntos(y).Y - 10, 120, 10), FormatD)
                    End If
                ElseIf Spr(X)(y).v > 0 Then '// Si V es Mayor que cero.
                    If X = 11 Then '// /V0.
                        g.DrawString(Spr(X)(y).v & " t", Font2, BlackBrush, New RectangleF(Puntos(y).X - 125, Puntos(y).Y - 10, 120, 10), FormatD)
                    Else '// VAo.
                        g.DrawString(Spr(X)(y).v & " t", Font2, BlackBrush, Puntos(y).X + 5, Puntos(y).Y - 12)
                    End If
                ElseIf X > 0 And X < 11 Then
                    g.DrawString(Spr(X)(y).v & " t", Font2, BlackBrush, New RectangleF(Puntos(y).X - 125, Puntos(y).Y - 10, 120, 10), FormatD)
                End If
            Next y

            '//Dibujamos los puntos de la Spline, teniendo en cuenta que cada Spline tiene varios puntos.
            For y = 1 To Puntos.GetUpperBound(0) - 3
                '// Puntos Spline.
                Dim Rombo(3) As Point
                ' The loop skips the first and last spline points and the two closing points. Each
                ' marker is a 4 px diamond.
                With Rombo(0)
                    .X = Puntos(y).X - 2
                    .Y = Puntos(y).Y
                End With
                With Rombo(1)
                    .X = Puntos(y).X
                    .Y = Puntos(y).Y - 2
                End With
                With Rombo(2)
                    .X = Puntos(y).X + 2
                    .Y = Puntos(y).Y
                End With
                With Rombo(3)
                    .X = Puntos(y).X
                    .Y = Puntos(y).Y + 2
                End With
                g.FillPolygon(BlackBrush, Rombo)
                g.DrawPolygon(BlackPen, Rombo)
            Next y

            '//Dibujamos los rectangulos de momento.
            For y = 1 To Spr(X).GetUpperBound(0)
                ' Two consecutive points at the same position mark a jump in shear. A vertical
                ' line joins both values, and a 13 px arrow points at the value after the jump, or
                ' at the one before it on the right cantilever.
                If Spr(X)(y).a = Spr(X)(y - 1).a Then
                    g.DrawLine(VioletPen, P(X) + Spr(X)(y).a * EscL, t1 - Spr(X)(y).v * EscF, P(X) + Spr(X)(y).a * EscL, t1 - Spr(X)(y - 1).v * EscF)
                    Dim Vy As Integer
                    If X = 11 Then
                        Vy = t1 - Spr(X)(y - 1).v * EscF
                    Else
                        Vy = t1 - Spr(X)(y).v * EscF
                    End If
                    Dim Flecha(2) As Point
                    With Flecha(0)
                        .X = P(X) + Spr(X)(y).a * EscL
                        .Y = Vy
                    End With
                    With Flecha(1)
                        .X = P(X) + Spr(X)(y).a * EscL - 2
                        .Y = Vy - 13
                    End With
                    With Flecha(2)
                        .X = P(X) + Spr(X)(y).a * EscL + 2
                        .Y = Vy - 13
                    End With
                    g.DrawPolygon(VioletPen, Flecha)
                    g.FillPolygon(VioletBrush, Flecha)
                End If
            Next y
        Next X

        '// Mostramos el valor de Xm.
        For X = 1 To Tramos
            ' Only spans with a positive Xm get a dimension.
            AddPointLines(X)
        Next X

        '// Dibujamos la reacion izquierda.
        If VIzquierdo Then
            ' R(0) is the left cantilever, R(X) the left end and R(X+10) the right end of span X,
            ' and R(21) the right cantilever. A positive value is drawn above the beam for left
            ' ends and R(21), and below for right ends and R(0).
            DrawR(P(1), t1, t1 + R(0) * EscF)
        End If
        '//Dibujamos el resto de reacciones.
        For X = 1 To Tramos
            If R(X) > 0 Then 'Decimal VAo.
                DrawR(P(X), t1 - R(X) * EscF, t1)
            Else
                DrawR(P(X), t1, t1 - R(X) * EscF)
            End If

            If R(X + 10) > 0 Then 'Decimal /V0.
                DrawR(P(X + 1), t1, t1 + R(X + 10) * EscF)
            Else
                DrawR(P(X + 1), t1 + R(X + 10) * EscF, t1)
            End If
        Next X

        '// Dibujamos la reacion derecha.
        If VDerecho Then
            DrawR(P(Tramos + 1), t1 - R(21) * EscF, t1)
        End If

        'Dibujamos la Viga.
        g.DrawLine(BlackPen, P(0), t1, P(12), t1)

        'También dibuja los apoyos.           
        Dim Bmap As Bitmap = CType(resources.GetObject("ImgApoyo"), Bitmap)
        ' White pixels of the support picture become transparent so it does not cover the diagram.
        Bmap.MakeTransparent(WhiteColor)
        For X = 1 To Tramos + 1
            g.DrawImage(Bmap, P(X) - 6, t2)
            g.DrawEllipse(BlackPen, P(X) + 1, t3, 14, 14)
            ' Supports are lettered from A, Chr(65). The horizontal offset inside the 14 px circle
            ' is set per letter: smaller for A and C, larger for I.
            Select Case X
                Case 1, 3
                    y = 3
                Case 9
                    y = 6
                Case Else
                    y = 4
            End Select
            g.DrawString(Chr(X + 64), Font2, BlackBrush, P(X) + y, t3)
        Next X
        g.Dispose()
        FormResultados.PictureBox7.Image = imgMapaBits
    End Sub

    ''' <summary>
    ''' The arrow tip is always at y1 with its base 13 px below, whatever the order of y1 and y2.
    ''' </summary>
    Private Sub DrawR(ByVal x As Integer, ByVal y1 As Integer, ByVal y2 As Integer) '// Dibuja el triangulo de las reacciones.
        g.DrawLine(BlackPen, x, y1, x, y2)
        Dim RP(2) As Point
        RP(0) = New Point(x, y1)
        RP(1) = New Point(x - 2, y1 + 13)
        RP(2) = New Point(x + 2, y1 + 13)
        g.DrawPolygon(BlackPen, RP)
        g.FillPolygon(BlackBrush, RP)
    End Sub

    Private Sub AddPointLines(ByVal i As Integer)
        If Xm(i) > 0 Then

            ' Tick marks at the span start and at the load are joined by a line at t1 + 27, and
            ' the distance is written in a box between them.
            g.DrawLine(BluePen, P(i), t1 + 6, P(i), t1 + 33)
            '//Alargamos las pequeñas lineas para que sean mas visibles y fáciles de seleccionar
            g.DrawLine(BluePen, P(i) - 4, t1 + 31, P(i) + 4, t1 + 23)
            g.DrawLine(BluePen, P(i) + Xm(i) * EscL, t1 + 6, P(i) + Xm(i) * EscL, t1 + 33)
            g.DrawLine(BluePen, P(i) + Xm(i) * EscL - 4, t1 + 31, P(i) + Xm(i) * EscL + 4, t1 + 23)
            g.DrawLine(BluePen, P(i), t1 + 27, P(i) + Xm(i) * EscL, t1 + 27)
            g.DrawString(Xm(i) & " m", Font2, BlueBrush, New RectangleF(P(i), t1 + 15, CInt(Xm(i) * EscL), 10), Formato)

        End If
    End Sub

    '// Posición calculada por Escale: P(0) es el extremo izquierdo, P(1) a P(Tramos + 1) los apoyos y P(12) el extremo derecho.
    Public Function Apoyo(ByVal i As Integer) As Integer
        Return P(i)
    End Function

    '// Calcula las posiciones de los apoyos y el tamaño de la imagen, segun va cambiando el tamaño de la viga.
    Public Sub Escale()
        Dim Max As Decimal
        Dim i As Integer

        '// Calcula el valor del tramo que genere el máximo momento del extremo izquierdo o derecho de la viga.
        For i = 1 To 10
            ' The top margin only has to fit values drawn above the beam. Negatives never enlarge
            ' it, since Max starts at 0. For example, a largest value of 5 with EscF = 10 gives t1
            ' = 64, and anything under 36 keeps t1 at 50.
            If Max < R(i) Then Max = R(i)
        Next i
        If Max < R(21) Then Max = R(21)
        Max = Max * EscF
        t1 = 14 + CInt(Max)
        If t1 < 50 Then t1 = 50

        Max = 0
        For i = 11 To 20
            If Max < R(i) Then Max = R(i)
        Next i
        If Max < R(0) Then Max = R(0)
        ' This is the room below the beam, at least 65 px, which also holds the point-load
        ' dimensions reaching t1 + 33.
        Max = Max * EscF + 7
        If Max < 65 Then Max = 65

        ImgHeight = t1 + Max
        '// Posicion de los apoyos, asignada a la variable global P(map).
        t2 = t1 - 2
        t3 = t1 - 18

        '// Calculo de los tramos, en funcion de la longitud de la viga.
        P(0) = 10
        For i = 1 To 12
            ' Clears the positions left by a previous, longer beam.
            P(i) = 0
        Next i

        If VIzquierdo Then
            P(1) = P(0) + Lo(0) * EscL
        Else
            ' Without a left cantilever, the first support sits on the 10 px margin.
            P(1) = P(0)
        End If

        For i = 1 To Tramos
            P(i + 1) = P(i) + Lo(i) * EscL
        Next i
        If VDerecho Then
            ' The right cantilever always starts at the last support, whatever Tramos is. For
            ' example, Lo(0) = 2, spans of 4 and 5, Lo(11) = 1.5 and EscL = 50 give P = 10, 110,
            ' 310, 560, then P(12) = 635 and ImgWidth = 655.
            P(11) = P(Tramos + 1)
            P(12) = P(Tramos + 1) + Lo(11) * EscL
        Else
            P(12) = P(Tramos + 1)
        End If
        '// Calcula el ancho del area a mostrar.
        ImgWidth = P(12) + 20
    End Sub

End Module
