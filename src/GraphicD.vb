''' <summary>
''' Builds a bitmap of an iterative joint-balancing table for a beam of Tramos spans and places it
''' in FormResultados.PictureBox5. DrawMe computes span stiffnesses (t1) and joint shares (t2), then
''' calls SetTableDSize, which runs the same balancing without drawing so the bitmap size is known.
''' DrawMe then repeats the balancing and draws one block per joint and pass through DrawTableAB,
''' DrawTableAC and DrawTableAD. Those helpers read the shared v array and TableLeft/TableTop, so
''' both must be filled just before each call, and they paint on g. Carry-overs move between joints
''' through MI and accumulate in MnF. Passes alternate between odd and even joints until every
''' carry-over falls within a small tolerance.
''' </summary>
Module GraphicD
    ''' <summary>
    ''' Stiffness per span, rounded to three decimals; index k belongs to span Lo(k + 1).
    ''' </summary>
    Dim t1(9) As Decimal
    ''' <summary>
    ''' Share of a joint's balancing moment sent to its left-hand span, t1(k)/(t1(k)+t1(k+1)); the
    ''' right-hand span takes 1 minus this.
    ''' </summary>
    Dim t2(8) As Decimal
    ''' <summary>
    ''' Carry-overs waiting at each support, each half of a distributed value; zeroed once inside
    ''' the tolerance. SetTableDSize also writes it, so DrawMe starts from what that dry run left.
    ''' </summary>
    Dim MI(10) As Decimal
    ''' <summary>
    ''' Values read by the block helpers: v(0) balancing moment, v(1)/v(2) its left and right parts,
    ''' v(3)/v(4) running end moment and its negation, v(5)/v(6) carry-overs received; DrawTableAD
    ''' reads v(3) and v(4) differently.
    ''' </summary>
    Dim v(6) As Decimal
    ''' <summary>
    ''' Text cells inside the 121-pixel blocks: 0 to 4 for DrawTableAB, 5 to 11 for DrawTableAC, and
    ''' 5, 6, 10, 11, 12 for DrawTableAD.
    ''' </summary>
    Dim Rect(12) As RectangleF
    ''' <summary>
    ''' Position in the main bitmap where the next helper pastes its block.
    ''' </summary>
    Dim TableLeft As Integer
    Dim TableTop As Integer
    ''' <summary>
    ''' Top of the current pass row; starts at 104 and moves 63 pixels down per half pass.
    ''' </summary>
    Dim TableACTop As Integer
    Dim TableDWidth As Integer
    Dim TableDHeight As Integer
    ''' <summary>
    ''' Exists only while DrawMe runs; the helpers draw on it and it is disposed at the end.
    ''' </summary>
    Dim g As Graphics





    ''' <summary>
    ''' Example with Tramos = 2, both end flags False, Lo(1) = 4, Lo(2) = 5: t1(0) = 0.75/4 shown as
    ''' 0.188, t1(1) = 0.15, t2(0) = 0.188/0.338 = 0.556, so the middle support sends 0.556 left and
    ''' 0.444 right.
    ''' </summary>
    Public Sub DrawMe()
        Dim i As Integer

        ' Cells are 60 pixels wide and 21 high; a cell at x = 30 is centred across both halves of
        ' a 120-pixel block.
        Rect(0) = New RectangleF(30, 0, 60, 21)
        Rect(1) = New RectangleF(0, 21, 60, 21)
        Rect(2) = New RectangleF(60, 21, 60, 21)
        Rect(3) = New RectangleF(0, 42, 60, 21)
        Rect(4) = New RectangleF(60, 42, 60, 21)
        Rect(5) = New RectangleF(0, 10, 60, 21)
        Rect(6) = New RectangleF(60, 10, 60, 21)
        Rect(7) = New RectangleF(30, 42, 60, 21)
        Rect(8) = New RectangleF(0, 63, 60, 21)
        Rect(9) = New RectangleF(60, 63, 60, 21)
        Rect(10) = New RectangleF(0, 84, 60, 21)
        Rect(11) = New RectangleF(60, 84, 60, 21)
        Rect(12) = New RectangleF(30, 63, 60, 21)

        ' End spans use 1/L when the matching end flag is set and 0.75/L otherwise; interior spans
        ' use 1/L. Format rounds to three decimals and the string is converted back to Decimal.
        If VIzquierdo = True Then
            t1(0) = Format(1 / Lo(1), "0.###")
        Else
            t1(0) = Format(CDec(0.75 / Lo(1)), "0.###")
        End If
        For i = 2 To Tramos - 1
            t1(i - 1) = Format(1 / Lo(i), "0.###")
        Next
        If VDerecho = True Then
            t1(Tramos - 1) = Format(1 / Lo(Tramos), "0.###")
        Else
            t1(Tramos - 1) = Format(CDec(0.75 / Lo(Tramos)), "0.###")
        End If
        ' Every later distribution multiplies by these rounded shares, so each step's results stay
        ' rounded to three decimals.
        t2(0) = Format((t1(0) / (t1(0) + t1(1))), "0.###")
        For i = 2 To Tramos - 1
            t2(i - 1) = Format((t1(i - 1) / (t1(i - 1) + t1(i))), "0.###")
        Next
        ' Must follow the t1 and t2 setup, since the dry run uses t2.
        SetTableDSize()
        Dim bm As New Bitmap(TableDWidth, TableDHeight)

        g = Graphics.FromImage(bm)
        g.DrawString("K", Font1, BlackBrush, 13, 24)
        g.DrawString("%", Font1, BlackBrush, 11, 45)
        g.DrawString("Mep", Font1, BlackBrush, 5, 67)
        g.DrawLine(BlackPen, 0, 20, TableDWidth - 5, 20)
        g.DrawLine(BlackPen, 0, 41, TableDWidth - 5, 41)
        g.DrawLine(BlackPen, 0, 62, TableDWidth - 5, 62)
        g.DrawLine(BlackPen, 0, 83, TableDWidth - 5, 83)
        g.DrawLine(BlackPen, 0, 20, 0, TableDHeight)
        g.DrawLine(BlackPen, 38, 15, 38, TableDHeight)
        g.DrawLine(BlackPen, 118, 15, 118, TableDHeight)
        Dim j As Integer
        ' Column count is one per span plus one per set end flag; a divider is drawn every 120
        ' pixels.
        j = Tramos
        Dim P As Integer
        If VIzquierdo = True Then j += 1
        If VDerecho = True Then j += 1

        For i = 1 To j
            P = 118 + 120 * i
            g.DrawLine(BlackPen, P, 15, P, TableDHeight)
        Next
        g.DrawLine(BlackPen, TableDWidth - 5, 15, TableDWidth - 5, TableDHeight)
        ' A left end flag shifts the letters one column right. Chr(i + 66) gives C for i = 1.
        If VIzquierdo = True Then P = 113 Else P = 33
        g.DrawString("A", Font1, BlackBrush, P, 0)
        If VIzquierdo = True Then P = 233 Else P = 113
        g.DrawString("B", Font1, BlackBrush, P, 0)
        If Tramos > 2 Then
            For i = 1 To Tramos - 2
                g.DrawString(Chr(i + 66), Font1, BlackBrush, P + 120 * i, 0)
            Next
        End If
        If VDerecho = True Then P = TableDWidth - 90 Else P = TableDWidth - 10
        g.DrawString(Chr(Tramos - 1 + 66), Font1, BlackBrush, P, 0)

        ' P offsets the later cells: 120 when the left end flag adds a column, otherwise 0, and
        ' the first span's cell narrows to 80 pixels.
        If VIzquierdo = True Then
            DrawString(118, 20, 120, 21, t1(0), Formato)
            DrawString(118, 41, 117, 21, t2(0), FormatD)
            DrawString(241, 41, 120, 21, 1 - t2(0), FormatI)
            P = 120
        Else
            DrawString(38, 20, 80, 21, t1(0), Formato)
            DrawString(38, 41, 77, 21, t2(0), FormatD)
            DrawString(121, 41, 120, 21, 1 - t2(0), FormatI)
            P = 0
        End If

        For i = 2 To Tramos - 1
            DrawString(P + 120 * (i - 1), 20, 120, 21, t1(i - 1), Formato)
            DrawString(P + 120 * (i - 1), 41, 117, 21, t2(i - 1), FormatD)
            DrawString(P + 3 + 120 * i, 41, 120, 21, 1 - t2(i - 1), FormatI)
        Next

        ' The last span's K cell is 120 wide with a right end column, 80 without.
        If VDerecho = True Then j = 120 Else j = 80
        DrawString(P + 120 * (Tramos - 1), 20, j, 21, t1(Tramos - 1), Formato)

        ' Mep values come in pairs: Mn(2i) on the left and Mn(2i+1) on the right for i = 1 to
        ' Tramos - 1; the end flags add Mn(0), Mn(1) and Mn(Tramos*2), Mn(21).
        If VIzquierdo = True Then
            DrawString(38, 62, 77, 21, Mn(0) & " tm", FormatD)
            DrawString(P + 3, 62, 120, 21, Mn(1) & " tm", FormatI)
        End If

        For i = 1 To Tramos - 1
            DrawString(P + 120 * (i - 1), 62, 117, 21, Mn(i * 2) & " tm", FormatD)
            DrawString(P + 3 + 120 * i, 62, 120, 21, Mn(i * 2 + 1) & " tm", FormatI)
        Next
        If VDerecho = True Then
            DrawString(P + 120 * (Tramos - 1), 62, 117, 21, Mn(Tramos * 2) & " tm", FormatD)
            DrawString(P + 3 + 120 * Tramos, 62, 120, 21, Mn(21) & " tm", FormatI)
        End If

        ' Block left edge: 58 + 60 = 118 puts a 121-wide block's centre line on the first
        ' support's divider, and a left end flag moves it 120 further right.
        j = 58
        If VIzquierdo = True Then j += 120
        ' The first pass covers odd joints only: the unbalanced sum of the two fixed-end moments
        ' is split by t2, and half of each part goes to MI.
        For i = 1 To Tramos - 1 Step 2
            ' Example: Mn(2) = -10, Mn(3) = 6, t2(0) = 0.556 gives v(0) = 4, v(1) = 2.224, v(2) =
            ' 1.776, MI(0) = 1.112 and MI(1) = 0.888.
            v(0) = -(Mn(i * 2) + Mn(i * 2 + 1))
            v(1) = Format(t2(i - 1) * v(0), "0.###")
            v(2) = v(0) - v(1)
            ' v(3) is the joint's end moment so far, and MnF keeps it as the base for later
            ' passes.
            v(3) = Mn(i * 2) + MI(i - 1) + v(1)
            v(4) = -v(3)
            MnF(i - 1) = v(3)
            MI(i - 1) = Format(v(1) / 2, "0.###")
            MI(i) = Format(v(2) / 2, "0.###")
            ' A block is drawn only when something is unbalanced, but the first joint always gets
            ' one so the row is never empty.
            If v(0) <> 0 Or i = 1 Then
                TableLeft = j + (i - 1) * 120
                TableTop = 83
                DrawTableAB()
            End If
        Next


        ' Two spans with no end flags have a single joint, so no further rows follow.
        If Tramos > 2 Or VDerecho = True Or VIzquierdo = True Then
            TableACTop = 104
            If VIzquierdo = True Then
                TableLeft = 58
                TableTop = TableACTop

                ' The left end balances its two moments plus the carry-over it received and sends
                ' half back into MI(0); v(4) keeps the incoming value for DrawTableAD's arrow.
                v(0) = -(Mn(0) + Mn(1) + MI(0))
                v(1) = Mn(0)
                v(2) = -Mn(0)
                v(4) = MI(0)
                MI(0) = Format((v(0) / 2), "0.###")
                DrawTableAD()
            Else : MI(0) = 0
            End If

            ' Even joints balance their fixed-end moments together with the carry-overs just made
            ' by the odd joints; v(5) and v(6) save those before MI is overwritten.
            For i = 2 To Tramos - 1 Step 2
                v(5) = MI(i - 1)
                v(6) = MI(i)
                v(0) = -(MI(i - 1) + MI(i) + Mn(i * 2) + Mn(i * 2 + 1))
                v(1) = Format(t2(i - 1) * v(0), "0.###")
                v(2) = v(0) - v(1)
                v(3) = Mn(i * 2) + MI(i - 1) + v(1)
                v(4) = -v(3)
                MnF(i - 1) = v(3)
                MI(i - 1) = Format((v(1) / 2), "0.###")
                MI(i) = Format((v(2) / 2), "0.###")

                If v(0) <> 0 Or v(5) <> 0 Or v(6) <> 0 Or i = 2 Then
                    TableTop = TableACTop
                    TableLeft = j + (i - 1) * 120
                    DrawTableAC()
                End If


            Next

            If VDerecho = True Then
                TableLeft = j + (Tramos - 1) * 120
                ' With an odd span count the right end block is placed one row lower than with an
                ' even count.
                Select Case Tramos
                    Case 3, 5, 7, 9
                        TableTop = TableACTop + 63
                    Case Else
                        TableTop = TableACTop
                End Select

                ' Mirrors the left end: Mn(21) fills the end cells and v(3) keeps the incoming
                ' carry-over.
                v(0) = -(Mn(Tramos * 2) + Mn(21) + MI(Tramos - 1))
                v(1) = -Mn(21)
                v(2) = Mn(21)
                v(3) = MI(Tramos - 1)
                MI(Tramos - 1) = Format((v(0) / 2), "0.###")
                DrawTableAD()
            Else : MI(Tramos - 1) = 0
            End If

            ' Each loop turn is an odd half pass then an even half pass, each 63 pixels below the
            ' last.
            Dim flag As Boolean = True

            Do Until flag = False
                TableACTop += 63

                For i = 1 To Tramos - 1 Step 2
                    ' A joint is rebalanced when either carry-over exceeds 0.003 in size;
                    ' otherwise both drop to 0 and stop propagating.
                    If MI(i - 1) < -0.003 Or MI(i - 1) > 0.003 Or MI(i) < -0.003 Or MI(i) > 0.003 Then
                        TableLeft = j + (i - 1) * 120
                        TableTop = TableACTop

                        v(5) = MI(i - 1)
                        v(6) = MI(i)
                        v(0) = -(MI(i - 1) + MI(i))
                        v(1) = Format(t2(i - 1) * v(0), "0.###")
                        v(2) = v(0) - v(1)
                        ' Later passes have no fixed-end moments: only carry-overs are balanced,
                        ' and the distributed part is added to the running MnF.
                        v(3) = MnF(i - 1) + MI(i - 1) + v(1)
                        v(4) = -v(3)
                        MnF(i - 1) = v(3)
                        MI(i - 1) = Format((v(1) / 2), "0.###")
                        MI(i) = Format((v(2) / 2), "0.###")
                        DrawTableAC()
                    Else
                        MI(i - 1) = 0
                        MI(i) = 0
                    End If
                Next
                ' Only the left end, the even joints and the right end can ask for another turn;
                ' odd-joint work alone does not continue the loop.
                flag = False
                If VIzquierdo = True Then
                    ' Ends use a looser tolerance of 0.006.
                    If MI(0) > 0.006 Or MI(0) < -0.006 Then
                        flag = True
                        TableLeft = 58
                        TableTop = TableACTop + 63

                        v(0) = -MI(0)
                        v(1) = Mn(0)
                        v(2) = -Mn(0)
                        v(4) = MI(0)
                        MI(0) = Format((v(0) / 2), "0.###")
                        DrawTableAD()

                    Else : MI(0) = 0
                    End If
                Else : MI(0) = 0
                End If

                TableACTop += 63

                For i = 2 To Tramos - 1 Step 2
                    If MI(i - 1) < -0.003 Or MI(i - 1) > 0.003 Or MI(i) < -0.003 Or MI(i) > 0.003 Then
                        flag = True
                        TableLeft = j + (i - 1) * 120
                        TableTop = TableACTop
                        v(5) = MI(i - 1)
                        v(6) = MI(i)
                        v(0) = -(MI(i - 1) + MI(i))
                        v(1) = Format(t2(i - 1) * v(0), "0.###")
                        v(2) = v(0) - v(1)
                        v(3) = MnF(i - 1) + MI(i - 1) + v(1)
                        v(4) = -v(3)
                        MnF(i - 1) = v(3)
                        MI(i - 1) = Format((v(1) / 2), "0.###")
                        MI(i) = Format((v(2) / 2), "0.###")
                        DrawTableAC()
                    Else
                        MI(i - 1) = 0
                        MI(i) = 0
                    End If
                Next

                If VDerecho = True Then
                    If MI(Tramos - 1) > 0.006 Or MI(Tramos - 1) < -0.006 Then
                        flag = True
                        TableLeft = j + (Tramos - 1) * 120
                        Select Case Tramos
                            Case 3, 5, 7, 9
                                TableTop = TableACTop + 63
                            Case Else
                                TableTop = TableACTop
                        End Select
                        v(0) = -MI(Tramos - 1)
                        v(1) = -Mn(21)
                        v(2) = Mn(21)
                        v(3) = MI(Tramos - 1)
                        MI(Tramos - 1) = Format((v(0) / 2), "0.###")
                        DrawTableAD()
                    Else : MI(Tramos - 1) = 0
                    End If
                Else : MI(Tramos - 1) = 0
                End If
            Loop
        End If
        ' White pixels, including the blocks' filled cells, become transparent; g is released
        ' before the image is handed to the picture box.
        bm.MakeTransparent(WhiteColor)
        g.Dispose()
        FormResultados.PictureBox5.Image = bm

    End Sub
    Private Sub DrawString(ByVal n1 As Integer, ByVal n2 As Integer, ByVal n3 As Integer, ByVal n4 As Integer, ByVal t As String, ByVal a As StringFormat)
        g.DrawString(t, Font2, BlackBrush, New RectangleF(n1, n2, n3, n4), a)

    End Sub

    Private Sub DrawTableAC()

        ' Block of 121 × 106: incoming carry-overs with arrow images on top, then the balancing
        ' cell, the two distributed values and the two end moments.
        Dim bm As New Bitmap(121, 106)

        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.FillRectangle(WhiteBrush, Rect(7))
        gr.DrawLine(BlackPen, 60, 0, 60, 42)
        gr.DrawRectangle(BlackPen, 30, 42, 60, 21)
        gr.DrawRectangle(BlackPen, 0, 63, 120, 42)
        gr.DrawLine(BlackPen, 0, 84, 120, 84)
        gr.DrawLine(BlackPen, 60, 63, 60, 105)

        ' For Decimal, Nothing compares as 0, so a zero carry-over gets neither arrow nor text.
        If v(5) <> Nothing Then
            gr.DrawImage(ImgI, 2, 0)
            gr.DrawString(v(5) & " tm", Font2, BlackBrush, Rect(5), Formato)
        End If

        If v(6) <> Nothing Then
            gr.DrawImage(ImgD, (118 - 8) - 7, 0)
            gr.DrawString(v(6) & " tm", Font2, BlackBrush, Rect(6), Formato)
        End If

        gr.DrawString(v(0) & " tm", Font2, BlackBrush, Rect(7), Formato)
        gr.DrawString(v(1) & " tm", Font2, BlackBrush, Rect(8), Formato)
        gr.DrawString(v(2) & " tm", Font2, BlackBrush, Rect(9), Formato)
        gr.DrawString(v(3) & " tm", Font2, BlackBrush, Rect(10), Formato)
        gr.DrawString(v(4) & " tm", Font2, BlackBrush, Rect(11), Formato)
        ' Pastes at TableLeft/TableTop, so callers must set both first.
        g.DrawImage(bm, TableLeft, TableTop)
        gr.Dispose() : bm.Dispose()
    End Sub

    '---------------------------------------------------
    Private Sub DrawTableAB()
        '---------------------------------------------------
        Dim bm As New Bitmap(121, 64)

        ' First-pass block, 121 × 64: balancing moment on top, distributed parts below, then the
        ' end moments.
        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.FillRectangle(WhiteBrush, Rect(0))
        gr.DrawLine(BlackPen, 0, 0, 120, 0)
        gr.DrawLine(BlackPen, 30, 0, 30, 21)
        gr.DrawLine(BlackPen, 90, 0, 90, 21)
        gr.DrawRectangle(BlackPen, 0, 21, 120, 42)
        gr.DrawLine(BlackPen, 0, 42, 120, 42)
        gr.DrawLine(BlackPen, 60, 21, 60, 63)

        gr.DrawString(v(0) & " tm", Font2, BlackBrush, Rect(0), Formato)
        gr.DrawString(v(1) & " tm", Font2, BlackBrush, Rect(1), Formato)
        gr.DrawString(v(2) & " tm", Font2, BlackBrush, Rect(2), Formato)
        gr.DrawString(v(3) & " tm", Font2, BlackBrush, Rect(3), Formato)
        gr.DrawString(v(4) & " tm", Font2, BlackBrush, Rect(4), Formato)

        g.DrawImage(bm, TableLeft, TableTop)
        gr.Dispose() : bm.Dispose()
    End Sub
    '---------------------------------------------------
    Private Sub DrawTableAD()
        '---------------------------------------------------
        Dim bm As New Bitmap(121, 106)

        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.FillRectangle(WhiteBrush, Rect(12))
        gr.DrawLine(BlackPen, 60, 0, 60, 63)
        gr.DrawRectangle(BlackPen, 30, 63, 60, 21)
        gr.DrawRectangle(BlackPen, 0, 84, 120, 21)
        gr.DrawLine(BlackPen, 60, 84, 60, 105)

        ' TableLeft = 58 marks the left end block, whose incoming carry-over is in v(4) and drawn
        ' from the right; any other position is treated as the right end, reading v(3).
        If TableLeft = 58 Then
            If v(4) <> Nothing Then
                gr.DrawImage(ImgD, (118 - 8) - 7, 0)
                gr.DrawString(v(4) & " tm", Font2, BlackBrush, Rect(6), Formato)
            End If

        Else
            If v(3) <> Nothing Then
                gr.DrawImage(ImgI, 2, 0)
                gr.DrawString(v(3) & " tm", Font2, BlackBrush, Rect(5), Formato)
            End If

        End If
        gr.DrawString(v(0) & " tm", Font2, BlackBrush, Rect(12), Formato)
        gr.DrawString(v(1) & " tm", Font2, BlackBrush, Rect(10), Formato)
        gr.DrawString(v(2) & " tm", Font2, BlackBrush, Rect(11), Formato)

        g.DrawImage(bm, TableLeft, TableTop)
        gr.Dispose() : bm.Dispose()
    End Sub
    ''' <summary>
    ''' Runs DrawMe's balancing without drawing to count the rows the picture needs, and sets the
    ''' width from the column count.
    ''' </summary>
    Private Sub SetTableDSize()
        Dim j As Integer = Tramos

        If VIzquierdo = True Then j += 1
        If VDerecho = True Then j += 1
        ' Example: Tramos = 3 with no end flags gives 3 × 120 - 80 = 280, so TableDWidth = 38 +
        ' 280 + 5 = 323; two columns or fewer give 160 and a width of 203.
        If j > 2 Then
            j = j * 120 - 80
        Else
            j = 120 + 40
        End If

        TableDWidth = 38 + j + 5
        ' This local v hides the module array, so the dry run leaves the drawing values alone; MI
        ' and MnF are still shared.
        Dim v(4) As Decimal
        Dim i As Integer
        For i = 1 To Tramos - 1 Step 2
            v(0) = -(Mn(i * 2) + Mn(i * 2 + 1))
            v(1) = Format(t2(i - 1) * v(0), "0.###")
            v(2) = v(0) - v(1)
            v(3) = Mn(i * 2) + MI(i - 1) + v(1)
            MnF(i - 1) = v(3)
            MI(i - 1) = Format(v(1) / 2, "0.###")
            MI(i) = Format(v(2) / 2, "0.###")
        Next

        If VIzquierdo = True Then
            v(0) = -(Mn(0) + Mn(1) + MI(0))
            MI(0) = Format(v(0) / 2, "0.###")
        Else : MI(0) = 0
        End If
        For i = 2 To Tramos - 1 Step 2
            v(0) = -(MI(i - 1) + MI(i) + Mn(i * 2) + Mn(i * 2 + 1))
            v(1) = Format(t2(i - 1) * v(0), "0.###")
            v(2) = v(0) - v(1)
            v(3) = Mn(i * 2) + MI(i - 1) + v(1)
            MnF(i - 1) = v(3)
            MI(i - 1) = Format((v(1) / 2), "0.###")
            MI(i) = Format((v(2) / 2), "0.###")

        Next

        If VDerecho = True Then
            v(0) = -(Mn(Tramos * 2) + Mn(21) + MI(Tramos - 1))
            MI(Tramos - 1) = Format(v(0) / 2, "0.###")
        Else : MI(Tramos - 1) = 0
        End If

        ' 147 covers the header and the first-pass row; other layouts add the 63-pixel second row.
        If Tramos = 2 And VDerecho = False And VIzquierdo = False Then
            TableDHeight = 147
        Else
            TableDHeight = 147 + 63
        End If

        Dim flag As Boolean = True
        Dim flagA As Boolean
        Dim flagT As Boolean

        ' Same convergence as DrawMe: flagA marks odd-joint work and flagT the rest, and each one
        ' set adds a 63-pixel row. Only flagT continues the loop.
        Do Until flag = False
            flagA = False
            flagT = False
            For i = 1 To Tramos - 1 Step 2
                If MI(i - 1) < -0.003 Or MI(i - 1) > 0.003 Or MI(i) < -0.003 Or MI(i) > 0.003 Then
                    flagA = True
                    v(0) = -(MI(i - 1) + MI(i))
                    v(1) = Format(t2(i - 1) * v(0), "0.###")
                    v(2) = v(0) - v(1)
                    v(3) = MnF(i - 1) + MI(i - 1) + v(1)
                    MnF(i - 1) = v(3)
                    MI(i - 1) = Format((v(1) / 2), "0.###")
                    MI(i) = Format((v(2) / 2), "0.###")
                Else
                    MI(i - 1) = 0
                    MI(i) = 0
                End If
            Next

            If VIzquierdo = True Then
                If MI(0) > 0.006 Or MI(0) < -0.006 Then
                    flagT = True
                    v(0) = -MI(0)
                    MI(0) = Format((v(0) / 2), "0.###")

                Else : MI(0) = 0
                End If
            Else : MI(0) = 0
            End If

            For i = 2 To Tramos - 1 Step 2
                If MI(i - 1) < -0.003 Or MI(i - 1) > 0.003 Or MI(i) < -0.003 Or MI(i) > 0.003 Then
                    flagT = True
                    v(0) = -(MI(i - 1) + MI(i))
                    v(1) = Format(t2(i - 1) * v(0), "0.###")
                    v(2) = v(0) - v(1)
                    v(3) = MnF(i - 1) + MI(i - 1) + v(1)
                    MnF(i - 1) = v(3)
                    MI(i - 1) = Format((v(1) / 2), "0.###")
                    MI(i) = Format((v(2) / 2), "0.###")
                Else
                    MI(i - 1) = 0
                    MI(i) = 0
                End If
            Next

            If VDerecho = True Then
                If MI(Tramos - 1) > 0.006 Or MI(Tramos - 1) < -0.006 Then
                    flagT = True
                    v(0) = -MI(Tramos - 1)
                    MI(Tramos - 1) = Format((v(0) / 2), "0.###")

                Else : MI(Tramos - 1) = 0
                End If
            Else : MI(Tramos - 1) = 0
            End If

            flag = flagT
            If flagA = True Then TableDHeight += 63
            If flagT = True Then TableDHeight += 63
        Loop
    End Sub
End Module
