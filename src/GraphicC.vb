''' <summary>
''' Draws a row of K formulas, one tile per span, into a bitmap shown in FormResultados.PictureBox4.
''' DrawMe sizes the bitmap, sets the shared rectangles and the shared Graphics g, then calls the
''' two tile routines left to right with a running x offset. Each routine paints on its own bitmap
''' and copies it onto g, so they work only after DrawMe has set g and the rectangles. An end span
''' whose flag is False gets the 190-pixel tile with the 3/4 factor; every other span gets the
''' 160-pixel 1/L tile.
''' </summary>
Module GraphicC
    Dim g As Graphics
    Dim Rect1, Rect2, Rect3, Rect4, Rect5, Rect6, Rect7, Rect8, Rect9, Rect10, Rect11, Rect12, Rect13, Rect14 As RectangleF

    Sub DrawMe()

        ' K and its subscript, then the fractions over and under the line at y 26 and the result.
        Rect1 = New RectangleF(4, 16, 12, 20)
        Rect2 = New RectangleF(13, 24, 22, 16)
        Rect3 = New RectangleF(34, 16, 13, 20)
        Rect4 = New RectangleF(119, 16, 13, 20)
        Rect5 = New RectangleF(89, 16, 13, 20)
        Rect6 = New RectangleF(67, 12, 10, 20)
        Rect7 = New RectangleF(131, 16, 58, 20)
        Rect8 = New RectangleF(101, 16, 58, 20)
        Rect9 = New RectangleF(47, 9, 20, 16)
        Rect10 = New RectangleF(47, 27, 20, 16)
        Rect11 = New RectangleF(77, 9, 40, 16)
        Rect12 = New RectangleF(77, 27, 40, 16)
        Rect13 = New RectangleF(47, 9, 40, 16)
        Rect14 = New RectangleF(47, 27, 40, 16)

        Dim I, W, H As Integer

        Dim NewImage As Bitmap

        ' Each span takes 160 pixels, and each end flag that is False adds 30 for its wider tile;
        ' e.g. Tramos 3 with only VIzquierdo False gives 510, with tiles at x 0, 190 and 350.
        W = Tramos * 160
        If VIzquierdo = False Then W += 30
        If VDerecho = False Then W += 30

        NewImage = New Bitmap(W, 53)
        g = Graphics.FromImage(NewImage)

        If VIzquierdo Then
            ' H is still 0 here, so the first tile starts at the left edge; H then moves past that
            ' tile's width.
            DrawTramoEmpotradoEmpotrado(1, H)
            H = 160
        Else
            DrawTramoApoyadoEmpotrado(1, H)
            H = 190
        End If

        ' Middle spans always use the 160-pixel tile.
        For I = 2 To Tramos - 1

            DrawTramoEmpotradoEmpotrado(I, H)
            H += 160

        Next

        If VDerecho Then
            DrawTramoEmpotradoEmpotrado(Tramos, H)
        Else
            DrawTramoApoyadoEmpotrado(Tramos, H)
        End If

        ' The frame is drawn after the tiles so none of them covers it.
        g.DrawRectangle(BlackPen, 0, 0, W - 1, 52)

        NewImage.MakeTransparent(WhiteColor)
        g.Dispose()
        FormResultados.PictureBox4.Image = NewImage

    End Sub

    Sub DrawTramoApoyadoEmpotrado(ByVal i As Integer, ByVal l As Integer)
        Dim NewImagen As Bitmap, g2 As Graphics
        NewImagen = New Bitmap(190, 53)
        g2 = Graphics.FromImage(NewImagen)
        ' A vertical line at the right edge separates this tile from the next one.
        g2.DrawLine(BlackPen, 189, 0, 189, 53)
        g2.DrawString("K", Font3, BlackBrush, Rect1, FormatI)
        ' Subscript letters come from the span number: span 1 gives "AB", span 2 gives "BC".
        g2.DrawString(Chr(i + 64) & Chr(i + 65), Font2, BlackBrush, Rect2, FormatI)
        g2.DrawString("=", Font3, BlackBrush, Rect3, FormatI)
        g2.DrawLine(BlackPen, 47, 26, 67, 26)
        g2.DrawString(".", Font3, BlackBrush, Rect6)
        g2.DrawLine(BlackPen, 77, 26, 117, 26)
        g2.DrawString("=", Font3, BlackBrush, Rect4, FormatI)

        g2.DrawString("3", Font2, BlackBrush, Rect9, Formato)
        g2.DrawString("4", Font2, BlackBrush, Rect10, Formato)
        g2.DrawString("1", Font2, BlackBrush, Rect11, Formato)
        g2.DrawString(Lo(i) & " m", Font2, BlackBrush, Rect12, Formato)

        ' Format rounds to at most three decimals, and the string is converted back to Decimal;
        ' e.g. Lo 4 gives 0.1875, shown as 0.188.
        Dim K As Decimal = Format(CDec(0.75 / Lo(i)), "0.###")
        g2.DrawString(K, Font2, BlackBrush, Rect7, FormatI)
        g.DrawImage(NewImagen, l, 0)
        ' The tile is already copied onto g, so its bitmap and Graphics can be released.
        g2.Dispose() : NewImagen.Dispose()

    End Sub

    Sub DrawTramoEmpotradoEmpotrado(ByVal i As Integer, ByVal l As Integer)
        Dim NewImagen As Bitmap, g2 As Graphics
        NewImagen = New Bitmap(160, 53)
        g2 = Graphics.FromImage(NewImagen)
        g2.DrawLine(BlackPen, 159, 0, 159, 53)
        g2.DrawString("K", Font3, BlackBrush, Rect1, FormatI)
        g2.DrawString(Chr(i + 64) & Chr(i + 65), Font2, BlackBrush, Rect2, FormatI)
        g2.DrawString("=", Font3, BlackBrush, Rect3, FormatI)
        g2.DrawLine(BlackPen, 47, 26, 87, 26)
        g2.DrawString("1", Font2, BlackBrush, Rect13, Formato)
        g2.DrawString(Lo(i) & " m", Font2, BlackBrush, Rect14, Formato)
        g2.DrawString("=", Font3, BlackBrush, Rect5, FormatI)
        ' This uses the same rounding as the wider tile: Lo 3 gives 0.333.
        Dim K As Decimal = Format(1 / Lo(i), "0.###")
        g2.DrawString(K, Font2, BlackBrush, Rect8, FormatI)
        g.DrawImage(NewImagen, l, 0)
        g2.Dispose() : NewImagen.Dispose()
    End Sub

End Module
