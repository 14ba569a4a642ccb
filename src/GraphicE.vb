''' <summary>
''' Renders the beam's load and reaction table into a bitmap that is shown in
''' FormResultados.PictureBox3. DrawMe sizes the image from the span count and the loads in Tr. It
''' then stacks one 40-pixel tile per load, 41 pixels apart, in a 250-pixel column per span and a
''' 150-pixel column per cantilever. Each tile method draws on its own small bitmap, copies it into
''' the shared Graphics g at CargaLeft and CargaTop, adds its end shares to TramoRA and TramoRB, and
''' moves CargaTop down a row. DrawMe moves those totals into R, corrects them with the support
''' moments in Mn and MnF when there are several spans, and finishes with the reaction rows and
''' support labels.
''' </summary>
Module GraphicE

    ''' <summary>
    ''' Target of every tile method. It exists only inside DrawMe, between Graphics.FromImage and
    ''' Dispose, so the Draw methods work only when DrawMe calls them.
    ''' </summary>
    Private g As Graphics
    Private GraphicWidth As Integer
    Private GraphicHeight As Integer
    ''' <summary>
    ''' Top-left corner of the next tile. CargaTop starts at 21, just below the label strip, and
    ''' each span or cantilever tile adds 41 to it.
    ''' </summary>
    Private CargaLeft As Integer
    Private CargaTop As Integer
    ''' <summary>
    ''' Running end shares for the group of tiles being drawn. DrawMe copies them into R and then
    ''' zeroes them, so the next group starts from zero unless DrawMe seeds them first.
    ''' </summary>
    Private TramoRA As Decimal
    Private TramoRB As Decimal
    ''' <summary>
    ''' Shares of the latest tile, rounded to three decimals.
    ''' </summary>
    Private CargaRA As Decimal
    Private CargaRB As Decimal
    ''' <summary>
    ''' Pixel height of one column, set by SetTramoHeight.
    ''' </summary>
    Private TramoHeight As Integer
    Private Rect1, Rect2, Rect3, Rect4 As RectangleF
    Private Rect5, Rect6, Rect7 As RectangleF

    ''' <summary>
    ''' Works in a fixed order: size the image, draw the cantilever and span tiles, apply the moment
    ''' corrections, then draw the grid and reaction rows. The last rows read R, so the tile passes
    ''' must run first.
    ''' </summary>
    Public Sub DrawMe()

        ' Tile cells: the two end shares beside the gray lines of a span tile, the texts over and
        ' under its line, and the share and text of a cantilever tile.
        Rect1 = New RectangleF(0, 0, 50, 40)
        Rect2 = New RectangleF(200, 0, 50, 40)
        Rect3 = New RectangleF(50, 0, 150, 20)
        Rect4 = New RectangleF(50, 20, 150, 20)
        Rect5 = New RectangleF(100, 0, 50, 40)
        Rect6 = New RectangleF(0, 0, 100, 40)
        Rect7 = New RectangleF(50, 0, 100, 40)

        ' Each span takes 250 pixels, plus one for the closing border. With several spans, each
        ' cantilever gets its own 150-pixel column, so 2 spans and a left cantilever give 501 +
        ' 150 = 651.
        GraphicWidth = Tramos * 250 + 1
        If Tramos > 1 Then
            If VIzquierdo Then GraphicWidth += 150
            If VDerecho Then GraphicWidth += 150
        End If
        GraphicHeight = 0
        For t As Integer = 1 To Tramos
            SetTramoHeight(t)
            If GraphicHeight < TramoHeight Then GraphicHeight = TramoHeight
        Next
        ' The tallest column sets the height. On a side with no cantilever, the comparison reuses
        ' the last TramoHeight and changes nothing.
        If Tramos > 1 Then
            If VIzquierdo Then SetTramoHeight(0)
            If GraphicHeight < TramoHeight Then
                GraphicHeight = TramoHeight
            End If
            If VDerecho Then SetTramoHeight(11)
            If GraphicHeight < TramoHeight Then
                GraphicHeight = TramoHeight
            End If
        Else
            ' With one span, the cantilever tiles are stacked under the span's own tiles, so their
            ' heights add instead of being compared.
            If VIzquierdo Then
                SetTramoHeight(0)
                GraphicHeight += TramoHeight
            End If
            If VDerecho Then
                SetTramoHeight(11)
                GraphicHeight += TramoHeight
            End If
        End If

        ' Adds 21 for the label strip and 25 for the row of shares. Several spans also need a
        ' 41-pixel moment row and a 25-pixel row of support totals.
        GraphicHeight += 21 + 25
        If Tramos > 1 Then GraphicHeight += 41 + 25

        Dim bm As New Bitmap(GraphicWidth, GraphicHeight)
        g = Graphics.FromImage(bm)

        Dim StartPoint As Integer = 0
        Dim RB As Decimal
        CargaTop = 21
        CargaLeft = 0

        ' Left cantilever column, used only with several spans: each load's whole resultant goes
        ' to the support, so 1.5 t/m over 2 m shows 3 t.
        If VIzquierdo And Tramos > 1 Then
            StartPoint = 150
            ' The i1 and i4 lists are read from index 1, so an upper bound of 0 means there are no
            ' such loads.
            Dim n As Integer = Tr(0).i1.GetUpperBound(0)
            If n > 0 Then
                For m As Integer = 1 To n
                    DrawCargaVIzquierdo(Tr(0).i1(m).v & " t", Tr(0).i1(m).v)
                Next
            End If
            If Tr(0).i2.v > 0 Then
                DrawCargaVIzquierdo(Tr(0).i2.v & " t/m . " & Lo(0) & " m", Tr(0).i2.v * Lo(0))
            End If
            If Tr(0).i3.v > 0 Then
                DrawCargaVIzquierdo(Tr(0).i3.v & " t/m . " & Tr(0).i3.a & " m", Tr(0).i3.v * Tr(0).i3.a)
            End If
            n = Tr(0).i4.GetUpperBound(0)
            If n > 0 Then
                For m As Integer = 1 To n
                    DrawCargaVIzquierdo(Tr(0).i4(m).v & " t/m . " & (Tr(0).i4(m).b - Tr(0).i4(m).a) & " m", Tr(0).i4(m).v * (Tr(0).i4(m).b - Tr(0).i4(m).a))
                Next
            End If
            If Tr(0).i5.v > 0 Then
                DrawCargaVIzquierdo(Tr(0).i5.v & " t/m . " & (Lo(0) - Tr(0).i5.a) & " m", Tr(0).i5.v * (Lo(0) - Tr(0).i5.a))
            End If
            ' R(0) keeps the left cantilever total. TramoRA is cleared so the first span starts
            ' from zero.
            R(0) = TramoRA
            TramoRA = 0

        End If

        ' Each span tile splits a resultant between the span ends by statics. The last argument is
        ' the resultant's distance from the left end divided by the span length. For example, 10 t
        ' at 3 m on a 4 m span passes 0.75, giving 7.5 t at the right end and 2.5 t at the left.
        For t As Integer = 1 To Tramos
            CargaTop = 21
            CargaLeft = StartPoint + (t - 1) * 250
            Dim n As Integer = Tr(t).i1.GetUpperBound(0)
            If n > 0 Then
                For m As Integer = 1 To n
                    DrawCargaTramo(Tr(t).i1(m).v & " t . " & Tr(t).i1(m).a & " m", Lo(t) & " m", Tr(t).i1(m).v, Tr(t).i1(m).a / Lo(t))
                Next
            End If
            If Tr(t).i2.v > 0 Then
                ' A full-span uniform load acts at mid-span, hence 0.5.
                DrawCargaTramo(Tr(t).i2.v & " t/m . " & Lo(t) & " m", "2", Tr(t).i2.v * Lo(t), 0.5)
            End If
            If Tr(t).i3.v > 0 Then
                DrawCargaTramo(Tr(t).i3.v & " t/m . " & Tr(t).i3.a & " m . " & (Tr(t).i3.a / 2) & " m", Lo(t) & " m", Tr(t).i3.v * Tr(t).i3.a, (Tr(t).i3.a / 2) / Lo(t))
            End If
            n = Tr(t).i4.GetUpperBound(0)
            If n > 0 Then
                For m As Integer = 1 To n
                    ' A load from a to b acts at a + (b - a) / 2. For example, 2 t/m from 1 m to 3
                    ' m gives 4 t acting at 2 m.
                    DrawCargaTramo(Tr(t).i4(m).v & " t/m . " & (Tr(t).i4(m).b - Tr(t).i4(m).a) & " m . " & (Tr(t).i4(m).a + (Tr(t).i4(m).b - Tr(t).i4(m).a) / 2) & " m", Lo(t) & " m", Tr(t).i4(m).v * (Tr(t).i4(m).b - Tr(t).i4(m).a), (Tr(t).i4(m).a + (Tr(t).i4(m).b - Tr(t).i4(m).a) / 2) / Lo(t))
                Next
            End If
            If Tr(t).i5.v > 0 Then
                DrawCargaTramo(Tr(t).i5.v & " t/m . " & (Lo(t) - Tr(t).i5.a) & " m . " & (Tr(t).i5.a + (Lo(t) - Tr(t).i5.a) / 2) & " m", Lo(t) & " m", Tr(t).i5.v * (Lo(t) - Tr(t).i5.a), (Tr(t).i5.a + (Lo(t) - Tr(t).i5.a) / 2) / Lo(t))
            End If
            ' R(t) is the left-end share of span t and R(t + 10) is its right-end share.
            R(t) = TramoRA
            R(t + 10) = TramoRB
            TramoRA = 0
            TramoRB = 0
        Next

        ' Right cantilever column: works like the left one, with the share cell on the side next
        ' to the support. Its total goes to R(21).
        If VDerecho And Tramos > 1 Then
            CargaTop = 21
            CargaLeft = StartPoint + Tramos * 250
            Dim n As Integer = Tr(11).i1.GetUpperBound(0)
            If n > 0 Then
                For m As Integer = 1 To n
                    DrawCargaVDerecho(Tr(11).i1(m).v & " t", Tr(11).i1(m).v)
                Next
            End If
            If Tr(11).i2.v > 0 Then
                DrawCargaVDerecho(Tr(11).i2.v & " t/m . " & Lo(11) & " m", Tr(11).i2.v * Lo(11))
            End If
            If Tr(11).i3.v > 0 Then
                DrawCargaVDerecho(Tr(11).i3.v & " t/m . " & Tr(11).i3.a & " m", Tr(11).i3.v * Tr(11).i3.a)
            End If
            n = Tr(11).i4.GetUpperBound(0)
            If n > 0 Then
                For m As Integer = 1 To n
                    DrawCargaVDerecho(Tr(11).i4(m).v & " t/m . " & (Tr(11).i4(m).b - Tr(11).i4(m).a) & " m", Tr(11).i4(m).v * (Tr(11).i4(m).b - Tr(11).i4(m).a))
                Next
            End If
            If Tr(11).i5.v > 0 Then
                DrawCargaVDerecho(Tr(11).i5.v & " t/m . " & (Lo(11) - Tr(11).i5.a) & " m", Tr(11).i5.v * (Lo(11) - Tr(11).i5.a))
            End If
            R(21) = TramoRA
            TramoRA = 0
            StartPoint += 150
        End If

        ' Single span with a left cantilever: its loads become tiles of the span itself, at
        ' negative distances from the left support. For example, 2 t at 1.5 m from the support on
        ' a 4 m span passes -0.375, giving -0.75 t on the right and 2.75 t on the left. TramoRA
        ' and TramoRB are seeded with the span's shares so the sums continue from them.
        If Tramos = 1 And VIzquierdo Then
            TramoRA = R(1)
            TramoRB = R(11)
            R(0) = 0
            CargaLeft = 0
            Dim n As Integer = Tr(0).i1.GetUpperBound(0)
            If n > 0 Then
                For m As Integer = 1 To n
                    ' Here Lo(0) - a is used as the load's distance from the support.
                    DrawCargaTramo(Tr(0).i1(m).v & " t . " & (Lo(0) - Tr(0).i1(m).a) & " m", Lo(1) & " m", Tr(0).i1(m).v, (-(Lo(0) - Tr(0).i1(m).a)) / Lo(1))
                    R(0) = R(0) + Tr(0).i1(m).v
                Next
            End If
            If Tr(0).i2.v > 0 Then
                DrawCargaTramo(Tr(0).i2.v & " t/m . " & Lo(0) & " m . " & (Lo(0) / 2) & " m", Lo(1) & " m", Tr(0).i2.v * Lo(0), ((-Lo(0)) / 2) / Lo(1))
                R(0) = R(0) + (Tr(0).i2.v * Lo(0))
            End If
            If Tr(0).i3.v > 0 Then
                DrawCargaTramo(Tr(0).i3.v & " t/m . " & Tr(0).i3.a & " m . " & (Tr(0).i3.a / 2 + (Lo(0) - Tr(0).i3.a)) & " m", Lo(1) & " m", Tr(0).i3.v * Tr(0).i3.a, (-(Tr(0).i3.a / 2 + (Lo(0) - Tr(0).i3.a))) / Lo(1))
                R(0) = R(0) + (Tr(0).i3.v * Tr(0).i3.a)
            End If
            n = Tr(0).i4.GetUpperBound(0)
            If n > 0 Then
                For m As Integer = 1 To n
                    DrawCargaTramo(Tr(0).i4(m).v & " t/m . " & (Tr(0).i4(m).b - Tr(0).i4(m).a) & " m . " & ((Tr(0).i4(m).b - Tr(0).i4(m).a) / 2 + (Lo(0) - Tr(0).i4(m).b)) & " m", Lo(1) & " m", Tr(0).i4(m).v * (Tr(0).i4(m).b - Tr(0).i4(m).a), (-(((Tr(0).i4(m).b - Tr(0).i4(m).a) / 2) + (Lo(0) - Tr(0).i4(m).b))) / Lo(1))
                    R(0) = R(0) + Tr(0).i4(m).v * (Tr(0).i4(m).b - Tr(0).i4(m).a)
                Next
            End If
            If Tr(0).i5.v > 0 Then
                DrawCargaTramo(Tr(0).i5.v & " t/m . " & (Lo(0) - Tr(0).i5.a) & " m . " & ((Lo(0) - Tr(0).i5.a) / 2) & " m", Lo(1) & " m", Tr(0).i5.v * (Lo(0) - Tr(0).i5.a), (-((Lo(0) - Tr(0).i5.a) / 2)) / Lo(1))
                R(0) = R(0) + Tr(0).i5.v * (Lo(0) - Tr(0).i5.a)
            End If
            ' R(0) is taken back out of the left share, so R(0) + R(1), shown later, is the total
            ' at the left support.
            R(1) = TramoRA - R(0)
            R(11) = TramoRB
            TramoRA = 0
            TramoRB = 0
        End If
        ' Single span with a right cantilever: its loads lie beyond the right support, so the
        ' ratio exceeds 1. For example, 1 t at 1 m past a 4 m span passes 1.25, giving 1.25 t on
        ' the right and -0.25 t on the left.
        If Tramos = 1 And VDerecho Then
            TramoRA = R(1)
            TramoRB = R(11)
            R(21) = 0
            CargaLeft = 0
            Dim n As Integer = Tr(11).i1.GetUpperBound(0)
            If n > 0 Then
                For m As Integer = 1 To n
                    DrawCargaTramo(Tr(11).i1(m).v & " t . " & Tr(11).i1(m).a & " m", Lo(1) & " m", Tr(11).i1(m).v, (Tr(11).i1(m).a + Lo(1)) / Lo(1))
                    R(21) = R(21) + Tr(11).i1(m).v
                Next
            End If
            If Tr(11).i2.v > 0 Then
                DrawCargaTramo(Tr(11).i2.v & " t/m . " & Lo(11) & " m . " & (Lo(11) / 2) & " m", Lo(1) & " m", Tr(11).i2.v * Lo(11), ((Lo(11) / 2) + Lo(1)) / Lo(1))
                R(21) = R(21) + (Tr(11).i2.v * Lo(11))
            End If
            If Tr(11).i3.v > 0 Then
                DrawCargaTramo(Tr(11).i3.v & " t/m . " & Tr(11).i3.a & " m . " & (Tr(11).i3.a / 2) & " m", Lo(1) & " m", Tr(11).i3.v * Tr(11).i3.a, ((Tr(11).i3.a / 2) + Lo(1)) / Lo(1))
                R(21) = R(21) + (Tr(11).i3.v * Tr(11).i3.a)
            End If
            n = Tr(11).i4.GetUpperBound(0)
            If n > 0 Then
                For m As Integer = 1 To n
                    DrawCargaTramo(Tr(11).i4(m).v & " t/m . " & (Tr(11).i4(m).b - Tr(11).i4(m).a) & " m . " & (Tr(11).i4(m).a + ((Tr(11).i4(m).b - Tr(11).i4(m).a) / 2)) & " m", Lo(1) & " m", Tr(11).i4(m).v * (Tr(11).i4(m).b - Tr(11).i4(m).a), (((Tr(11).i4(m).a + ((Tr(11).i4(m).b - Tr(11).i4(m).a) / 2)) + Lo(1)) / Lo(1)))
                    R(21) = R(21) + Tr(11).i4(m).v * (Tr(11).i4(m).b - Tr(11).i4(m).a)
                Next
            End If
            If Tr(11).i5.v > 0 Then
                DrawCargaTramo(Tr(11).i5.v & " t/m . " & (Lo(11) - Tr(11).i5.a) & " m . " & (((Lo(11) - Tr(11).i5.a) / 2) + Tr(11).i5.a) & " m", Lo(1) & " m", Tr(11).i5.v * (Lo(11) - Tr(11).i5.a), (((((Lo(11) - Tr(11).i5.a) / 2) + Tr(11).i5.a) + Lo(1)) / Lo(1)))
                R(21) = R(21) + (Tr(11).i5.v * (Lo(11) - Tr(11).i5.a))
            End If
            R(1) = TramoRA
            ' R(21) is subtracted so that R(11) + R(21) is the total at the right support.
            R(11) = TramoRB - R(21)
            TramoRA = 0
            TramoRB = 0
        End If

        ' With several spans, each span gets one tile in the moment row, three rows above the
        ' bottom. That tile shifts the span's shares by the difference of its end moments over its
        ' length. MnF(t - 2) belongs to the support left of span t and MnF(t - 1) to the one on
        ' its right.
        If Tramos > 1 Then
            For t As Integer = 1 To Tramos
                CargaTop = GraphicHeight - 41 - 25 - 25
                If VIzquierdo Then
                    StartPoint = 150
                Else
                    StartPoint = 0
                End If
                CargaLeft = StartPoint + (t - 1) * 250
                Select Case t
                    Case 1
                        If VIzquierdo Then
                            ' For example, MnF(0) - Mn(0) = -2 over a 5 m span gives -0.4, which
                            ' lowers R(1) by 0.4 and raises R(11) by 0.4.
                            RB = CType(Format((MnF(0) - Mn(0)) / Lo(t), "0.###"), Decimal)
                            R(t) += RB
                            R(t + 10) -= RB
                            DrawCargaNegativos(-Mn(0) & " tm  -  " & -MnF(0) & " tm", Lo(t) & " m", RB)
                        Else
                            RB = CType(Format(MnF(0) / Lo(t), "0.###"), Decimal)
                            R(t) += RB
                            R(t + 10) -= RB
                            DrawCargaNegativos(-MnF(0) & " tm", Lo(t) & " m", RB)
                        End If
                    ' The last span subtracts RB from R(t), so it passes -RB to keep the tile's
                    ' figures equal to the changes made to R(t) and R(t + 10).
                    Case Tramos
                        If VDerecho Then
                            RB = CType(Format((Mn(21) + MnF(t - 2)) / Lo(t), "0.###"), Decimal)
                            R(t) -= RB
                            R(t + 10) += RB
                            DrawCargaNegativos(-MnF(t - 2) & " tm  -  " & Mn(21) & " tm", Lo(t) & " m", -RB)
                        Else
                            RB = CType(Format(MnF(t - 2) / Lo(t), "0.###"), Decimal)
                            R(t) -= RB
                            R(t + 10) += RB
                            DrawCargaNegativos(-MnF(t - 2) & " tm", Lo(t) & " m", -RB)
                        End If
                    Case Else
                        RB = CType(Format((MnF(t - 1) - MnF(t - 2)) / Lo(t), "0.###"), Decimal)
                        R(t) += RB
                        R(t + 10) -= RB
                        DrawCargaNegativos(-MnF(t - 2) & " tm  -  " & -MnF(t - 1) & " tm", Lo(t) & " m", RB)
                End Select
            Next
        End If

        ' Gray separators every 41 pixels below the first tile row. CType rounds the count, so a
        ' height of 241 gives 180 / 41 ≈ 4.39, which makes 4 lines.
        Dim n0 As Integer = CType((GraphicHeight - 61) / 41, Integer)
        For n As Integer = 1 To n0
            g.DrawLine(GrayPen, 0, 20 + (n * 41), GraphicWidth, 20 + (n * 41))
        Next
        g.DrawRectangle(BlackPen, 0, 20, GraphicWidth - 1, GraphicHeight - 21)

        ' h3 lifts the row of shares by 25 pixels when the support-total row sits below it.
        Dim h3 As Integer = 0
        If Tramos > 1 Then h3 = 25

        StartPoint = 0
        Dim xh As Integer
        Dim xd As Integer
        ' Left cantilever cells: R(0) next to the first support, and beneath it R(0) + R(1) in a
        ' 140-pixel cell that straddles the support at x = 150.
        If VIzquierdo And Tramos > 1 Then
            StartPoint = 150
            xh = 80
            xd = 143
            g.DrawLine(BlackPen, xh, GraphicHeight - 26 - h3, xh, GraphicHeight)
            Dim rc As New RectangleF(80, GraphicHeight - 26 - h3, 70, 25)
            g.DrawString(R(0) & " t", Font2, BlackBrush, rc, Formato)
            g.DrawLine(BlackPen, xh, GraphicHeight - 26, xh + 70 + 70, GraphicHeight - 26)
            rc = New RectangleF(80, GraphicHeight - 26, 140, 25)
            g.DrawString((R(0) + R(1)) & " t", Font2, BlackBrush, rc, Formato)
        Else
            xd = 0
        End If

        g.DrawString("RA", Font2, BlackBrush, xd, 2)

        ' Support lines at 250-pixel steps, from the label strip down to the row of shares.
        For t As Integer = 1 To Tramos + 2
            xh = StartPoint + (t - 1) * 250
            g.DrawLine(BlackPen, xh, 16, xh, GraphicHeight - 1 - h3)
        Next

        ' Interior support labels follow RA by character code, so t = 1 gives RB and t = 2 gives
        ' RC.
        For t As Integer = 1 To Tramos - 1
            xd = StartPoint + (t * 250)
            g.DrawString("R" + Chr(t + 65), Font2, BlackBrush, xd - 7, 2)
        Next

        ' Each span shows its left share in the 70 pixels after its left support and its right
        ' share in the 70 pixels before its right support. For a single span with a cantilever,
        ' the cantilever total is added back to give the full reaction.
        For t As Integer = 1 To Tramos
            xh = StartPoint + (t - 1) * 250 + 70
            g.DrawLine(BlackPen, xh, GraphicHeight - 26 - h3, xh, GraphicHeight)
            Dim r1 As RectangleF = New RectangleF(xh - 70, GraphicHeight - 26 - h3, 70, 25)
            If VIzquierdo And Tramos = 1 Then
                RB = R(1) + R(0)
            Else
                RB = R(t)
            End If
            g.DrawString(RB & " t", Font2, BlackBrush, r1, Formato)
            xh += 110
            g.DrawLine(BlackPen, xh, GraphicHeight - 26 - h3, xh, GraphicHeight)
            Dim r2 As New RectangleF(xh, GraphicHeight - 26 - h3, 70, 25)
            If VDerecho And Tramos = 1 Then
                RB = R(t + 10) + R(21)
            Else
                RB = R(t + 10)
            End If
            g.DrawString(RB & " t", Font2, BlackBrush, r2, Formato)
        Next

        ' Interior support totals: the right share of span t plus the left share of span t + 1, in
        ' a cell centered on the support.
        For t As Integer = 1 To Tramos - 1
            xh = StartPoint + (t - 1) * 250 + 70 + 70 + 40
            g.DrawLine(BlackPen, xh, GraphicHeight - 26, xh + 140, GraphicHeight - 26)
            Dim rc As New RectangleF(xh, GraphicHeight - 26, 140, 25)
            g.DrawString((R(t + 10) + R(t + 1)) & " t", Font2, BlackBrush, rc, Formato)
        Next

        ' Right cantilever cells mirror the left ones, with R(21) beside the last support and the
        ' sum with the last span's right share beneath it.
        If VDerecho And Tramos > 1 Then
            xd = StartPoint + (Tramos * 250 - 7)
            g.DrawLine(BlackPen, xd + 70 + 7, GraphicHeight - 26 - h3, xd + 70 + 7, GraphicHeight)
            Dim r2 As New RectangleF(xd + 7, GraphicHeight - 26 - h3, 70, 25)
            g.DrawString(R(21) & " t", Font2, BlackBrush, r2, Formato)
            g.DrawLine(BlackPen, xd + 70 + 7 - 70 - 70, GraphicHeight - 26, xd + 70 + 7, GraphicHeight - 26)
            r2 = New RectangleF(xd + 7 - 70, GraphicHeight - 26, 140, 25)
            g.DrawString((R(Tramos + 10) + R(21)) & " t", Font2, BlackBrush, r2, Formato)
        Else
            xd = StartPoint + (Tramos * 250 - 14)
        End If
        ' Last support label; 3 spans give RD.
        g.DrawString("R" + Chr(Tramos + 65), Font2, BlackBrush, xd - 1, 2)

        If Tramos > 1 Then
            g.DrawLine(BlackPen, 0, GraphicHeight - 26 - 41 - 25, GraphicWidth, GraphicHeight - 26 - 41 - 25)
        End If
        g.DrawLine(BlackPen, 0, GraphicHeight - 26 - h3, GraphicWidth, GraphicHeight - 26 - h3)

        ' White pixels become transparent. After Dispose, the tile methods can no longer draw on
        ' g.
        bm.MakeTransparent(WhiteColor)
        g.Dispose()
        FormResultados.PictureBox3.Image = bm

    End Sub

    ''' <summary>
    ''' Counts the rows column t needs, 41 pixels each. There is one row per point load. When there
    ''' is no full-span load, there is one more row for each of the partial, listed and end loads.
    ''' When there is a full-span load, only the point loads and that load are counted.
    ''' </summary>
    Private Sub SetTramoHeight(ByVal t As Integer)

        TramoHeight = Tr(t).i1.GetUpperBound(0)
        Dim n As Integer
        If Tr(t).i2.v > 0 Then
            TramoHeight += 1
        Else
            If Tr(t).i3.v > 0 Then
                TramoHeight += 1
            End If
            n = Tr(t).i4.GetUpperBound(0)
            TramoHeight += n
            If Tr(t).i5.v > 0 Then
                TramoHeight += 1
            End If
        End If
        TramoHeight = TramoHeight * 41

    End Sub

    ''' <summary>
    ''' Moment-row tile: it prints RA on the left and its negation on the right, because a pair of
    ''' end moments shifts the two shares by equal and opposite amounts. It neither moves CargaTop
    ''' nor adds to the totals, since DrawMe updates R itself.
    ''' </summary>
    Public Sub DrawCargaNegativos(ByVal Text1 As String, ByVal Text2 As String, ByVal RA As Decimal)

        Dim bm As New Bitmap(250, 40)
        Dim gr As Graphics = Graphics.FromImage(bm)

        gr.DrawLine(BlackPen, 57, 20, 193, 20)
        gr.DrawLine(BlackPen, 0, 0, 0, 40)
        gr.DrawLine(GrayPen, 50, 0, 50, 40)
        gr.DrawLine(GrayPen, 200, 0, 200, 40)

        gr.DrawString(RA & " t", Font2, BlackBrush, Rect1, Formato)
        gr.DrawString(-RA & " t", Font2, BlackBrush, Rect2, Formato)

        gr.DrawString(Text1, Font2, BlackBrush, Rect3, Formato)
        gr.DrawString(Text2, Font2, BlackBrush, Rect4, Formato)

        g.DrawImage(bm, CargaLeft, CargaTop)
        gr.Dispose() : bm.Dispose()

    End Sub

    ''' <summary>
    ''' Q is the load's resultant, and vRB is the resultant's distance from the left end divided by
    ''' the span length.
    ''' </summary>
    Public Sub DrawCargaTramo(ByVal Text1 As String, ByVal Text2 As String, ByVal Q As Decimal, ByVal vRB As Decimal)

        Dim bm As New Bitmap(250, 40)
        Dim gr As Graphics = Graphics.FromImage(bm)

        gr.DrawLine(BlackPen, 57, 20, 193, 20)
        gr.DrawLine(BlackPen, 0, 0, 0, 40)
        gr.DrawLine(GrayPen, 50, 0, 50, 40)
        gr.DrawLine(GrayPen, 200, 0, 200, 40)

        ' The right share is rounded first, and the left share is the rounded resultant minus it,
        ' so the two printed values add up to the printed load. For example, Q = 10 and vRB =
        ' 0.3333 give 3.333 and 6.667.
        CargaRB = CType(Format(Q * vRB, "0.###"), Decimal)
        CargaRA = CType(Format(CType(CType(Format(Q, "0.###"), Double) - CargaRB, Decimal), "0.###"), Decimal)

        gr.DrawString(CargaRA & " t", Font2, BlackBrush, Rect1, Formato)
        gr.DrawString(CargaRB & " t", Font2, BlackBrush, Rect2, Formato)

        gr.DrawString(Text1, Font2, BlackBrush, Rect3, Formato)
        gr.DrawString(Text2, Font2, BlackBrush, Rect4, Formato)

        g.DrawImage(bm, CargaLeft, CargaTop)
        gr.Dispose() : bm.Dispose()

        TramoRA += CargaRA
        TramoRB += CargaRB
        CargaTop += 41

    End Sub
    ''' <summary>
    ''' Left cantilever tile: the whole resultant goes to the support, printed in the cell next to
    ''' it, with the description in the left 100 pixels.
    ''' </summary>
    Public Sub DrawCargaVIzquierdo(ByVal Text1 As String, ByVal vRA As Decimal)

        Dim bm As New Bitmap(150, 40)
        Dim gr As Graphics = Graphics.FromImage(bm)

        gr.DrawLine(BlackPen, 0, 0, 0, 40)
        gr.DrawLine(GrayPen, 100, 0, 100, 40)

        CargaRA = CType(Format(vRA, "0.###"), Decimal)

        gr.DrawString(CargaRA & " t", Font2, BlackBrush, Rect5, Formato)

        gr.DrawString(Text1, Font2, BlackBrush, Rect6, Formato)

        g.DrawImage(bm, CargaLeft, CargaTop)
        gr.Dispose() : bm.Dispose()

        TramoRA += CargaRA
        CargaTop += 41

    End Sub
    ''' <summary>
    ''' Mirror of the left cantilever tile: the share sits on the left beside the support, and the
    ''' description sits in Rect7. Its sum also builds up in TramoRA, which DrawMe stores in R(21).
    ''' </summary>
    Public Sub DrawCargaVDerecho(ByVal Text1 As String, ByVal vRA As Decimal)

        Dim bm As New Bitmap(150, 40)
        Dim gr As Graphics = Graphics.FromImage(bm)

        gr.DrawLine(BlackPen, 0, 0, 0, 40)
        gr.DrawLine(GrayPen, 50, 0, 50, 40)

        CargaRA = CType(Format(vRA, "0.###"), Decimal)

        gr.DrawString(CargaRA & " t", Font2, BlackBrush, Rect1, Formato)

        gr.DrawString(Text1, Font2, BlackBrush, Rect7, Formato)

        g.DrawImage(bm, CargaLeft, CargaTop)
        gr.Dispose() : bm.Dispose()

        TramoRA += CargaRA
        CargaTop += 41

    End Sub

End Module
