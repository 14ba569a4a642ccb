' Builds the result graphics for up to twelve spans, indices 0 to 11, from the load items in the
' groups of Form1's Tabla1. On load the per-span arrays are reset, then SetCargas turns each
' group's items into sorted point entries in Tr(i).i1 and into merged distributed ranges stored in
' i2, i3, i4 and i5. AddSubPoints then turns those positions into a sorted division list Sp(i) for
' each span. Both steps run before any DrawMe call. Escale reads the three scale boxes, redraws
' two graphics and stacks the picture boxes, adding three extra boxes only when Tramos > 1.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.ComponentModel
Imports System.Drawing.Imaging
Public Class Form2

    ' EVENTOS DE CARGA
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        'Introducimos el Icono
        Me.Icon = Form1.DefInstance.Icon
        'txt de la BARRA del Form  
        Me.Text = Strings.Left(Form1.DefInstance.Text, Len(Form1.DefInstance.Text) - 11) & "Resultados - CrossMatter"
        'Flechas de coaccion

        ImgI = resources.GetObject("ImgFlecha")
        ' The clone is flipped instead of ImgI, so ImgI and ImgD end up as mirror images of each
        ' other.
        ImgD = ImgI.Clone
        ImgD.RotateFlip(RotateFlipType.RotateNoneFlipX)
        'Caracteristicas de las vigas
        For i = 0 To 11
            ' Each span starts with a single slot at index 0, because later code fills entries
            ' from index 1. Zeroing i2, i3 and i5 means a span without that kind of load keeps
            ' position 0 and value 0.
            ReDim Tr(i).i1(0)
            ReDim Sp(i)(0)
            Tr(i).i2.v = 0
            Tr(i).i3.a = 0
            Tr(i).i3.v = 0
            ReDim Tr(i).i4(0)
            Tr(i).i5.a = 0
            Tr(i).i5.v = 0
            ReDim Spr(i)(0)
        Next i
        ReDim R(21)
        ' Order matters: AddSubPoints reads the Tr fields filled by SetCargas, and the graphics
        ' are drawn only after both have run.
        SetCargas()
        AddSubPoints()

        GraphicB.DrawMe()
        ' Graphics C and D are drawn only for more than one span, matching the three boxes shown
        ' below and the extra rows Escale places.
        If Tramos > 1 Then
            GraphicC.DrawMe()
            GraphicD.DrawMe()
        End If
        PictureBox5.Visible = Tramos > 1
        PictureBox2.Visible = Tramos > 1
        PictureBox4.Visible = Tramos > 1

        'Dibja Grafica de Area de Acero pilares
        GraphicE.DrawMe()

        'Dibuja Grafica Vigas Negativos Armadura vertical 
        GraphicF.DrawMe()

        ' Runs last, after the visibility of the boxes has been set, because the layout depends on
        ' Tramos.
        Escale()


    End Sub

    ''' <summary>
    ''' función que ordena los componentes de la ventana (form2) verticalmente (Picturebox)
    ''' </summary>
    Public Sub Escale()
        ' Each scale box holds a number, a space and a unit, for example "2,5 m/cm". The text
        ' before the last space goes through CDbl and is multiplied by 37.8, so 2,5 gives 94.5.
        GraphicA.EscL = CDbl(TextBox1.Text.Substring(0, TextBox1.Text.LastIndexOf(" "))) * 37.8
        GraphicA.EscF = CDbl(TextBox2.Text.Substring(0, TextBox2.Text.LastIndexOf(" "))) * 37.8

        ' GraphicG shares GraphicA's first scale but takes its second scale from TextBox3.
        GraphicG.EscL = GraphicA.EscL
        GraphicG.EscF = CDbl(TextBox3.Text.Substring(0, TextBox3.Text.LastIndexOf(" "))) * 37.8

        GraphicA.DrawMe()
        GraphicG.DrawMe()

        ' Boxes are stacked from the bottom of PictureBox1 with 10 between them. For example,
        ' PictureBox1 at Top 0 with Height 200 puts PictureBox7 at 210.
        Dim Tx As Integer = PictureBox1.Top + PictureBox1.Height + 10
        PictureBox7.Top = Tx
        Tx = Tx + PictureBox7.Height + 10
        ' With a single span the three middle boxes keep their place, and PictureBox3 follows
        ' PictureBox7 directly.
        If Tramos > 1 Then
            PictureBox2.Top = Tx
            Tx += PictureBox2.Height + 10
            PictureBox4.Top = Tx
            Tx += PictureBox4.Height + 10
            PictureBox5.Top = Tx
            Tx += PictureBox5.Height + 10
        End If
        ' The last box gets a 20 gap instead of 10.
        PictureBox3.Top = Tx
        Tx += PictureBox3.Height + 20
        PictureBox6.Top = Tx

    End Sub

    ''' <summary>
    ''' Función que prepara las cargas de cálculo para cada una de las vigas
    ''' </summary>
    Private Sub SetCargas()
        Dim Grp As Group, Itm As Item
        Dim i1, n1, Cont, i2, i3, i5, n4 As Integer
        Dim Igual As Boolean
        Dim Lx, Ly As Decimal
        Dim z() As Decimal, t() As StructureC, t1() As StructureC
        For i1 = 0 To 11
            ' The first twelve controls of Tabla1 are cast to Group, and position i1 becomes the
            ' span index used for Tr, Lo and Sp. A group with no controls keeps the values reset
            ' in Form2_Load.
            Grp = CType(Form1.DefInstance.Tabla1.Controls.Item(i1), Group)
            'Nº de Controles
            n1 = Grp.Controls.Count
            'Si hay alguno
            If n1 > 0 Then
                'Inicializamos contadores y carga temporal
                Cont = 0 : n4 = 0
                'Recorremos cada control
                For i2 = 0 To n1 - 1
                    Itm = CType(Grp.Controls.Item(i2), Item)
                    ' Indices 0 and 1 are single-position loads: index 1 uses the item's aValue,
                    ' and index 0 places the load at mid-span, Lo(i1)/2. Every other index becomes
                    ' a range from a to b in t.
                    Select Case Itm.CargaIndex
                        Case 0, 1
                            'Si la carga empieza desde el apoyo
                            If Itm.CargaIndex = 1 Then
                                Lx = Itm.aValue
                            Else
                                Lx = Lo(i1) / 2
                            End If
                            'Miramos si hay alguna fuerza definida en esa longitud
                            For i3 = 1 To Cont
                                ' Equal positions are merged: two loads of 3 at position 2 become
                                ' one entry of 6. GoTo eti skips adding a new slot and moves to
                                ' the next item.
                                If Tr(i1).i1(i3).a = Lx Then
                                    Tr(i1).i1(i3).v = Tr(i1).i1(i3).v + Itm.vValue
                                    GoTo eti
                                End If
                            Next
                            'si no sumamos en Lx
                            Cont = Cont + 1
                            ' Entries run from 1 to Cont, and index 0 stays unused.
                            ReDim Preserve Tr(i1).i1(Cont)
                            Tr(i1).i1(Cont).a = Lx
                            Tr(i1).i1(Cont).v = Itm.vValue
                        Case Else
                            n4 = n4 + 1
                            ReDim Preserve t(n4)
                            t(n4).v = Itm.vValue
                            ' Index 2 covers the whole span, 3 runs from 0 to aValue, 4 runs from
                            ' aValue to aValue+bValue, and 5 runs from aValue to the span end. Any
                            ' other index leaves a and b at their default.
                            Select Case Itm.CargaIndex
                                Case 2
                                    t(n4).a = 0
                                    t(n4).b = Lo(i1)
                                Case 3
                                    t(n4).a = 0
                                    t(n4).b = Itm.aValue
                                Case 4
                                    t(n4).a = Itm.aValue
                                    t(n4).b = Itm.aValue + Itm.bValue
                                Case 5
                                    t(n4).a = Itm.aValue
                                    t(n4).b = Lo(i1)
                            End Select
                    End Select
eti:            Next
                'reordenamos Tr(i1).i1 (si hay més de 1 carga puntual)
                For i2 = 1 To Cont
                    ' Selection sort by position. Lx starts at Lo+1 so that any position inside
                    ' the span counts as smaller. The value v is swapped together with its
                    ' position, so 3,1,2 becomes 1,3,2 and then 1,2,3.
                    Lx = Lo(i1) + 1
                    For i3 = i2 To Cont
                        If Lx > Tr(i1).i1(i3).a Then
                            Lx = Tr(i1).i1(i3).a
                            i5 = i3
                        End If
                    Next
                    'Cambio de posiciones de Cargas puntuales
                    Ly = Tr(i1).i1(i5).v
                    Tr(i1).i1(i5).a = Tr(i1).i1(i2).a
                    Tr(i1).i1(i5).v = Tr(i1).i1(i2).v
                    Tr(i1).i1(i2).a = Lx
                    Tr(i1).i1(i2).v = Ly
                Next

                If n4 > 0 Then
                    'Creamos puntos de dividiscion para las cargas puntuales Z()
                    ReDim z(1) : z(0) = t(1).a : z(0) = t(1).b : Cont = 1
                    ' Collects each distinct range end and start into z. An endpoint equal to one
                    ' already stored is skipped. After sorting, Cont is reduced to z's upper
                    ' bound.
                    For i2 = 1 To n4
                        Igual = False
                        For i3 = 0 To Cont - 1
                            If t(i2).b = z(i3) Then Igual = True
                        Next
                        If Igual = False Then
                            ReDim Preserve z(Cont)
                            z(Cont) = t(i2).b : Cont = Cont + 1
                        End If

                        Igual = False
                        For i3 = 0 To Cont - 1
                            If t(i2).a = z(i3) Then Igual = True
                        Next
                        If Igual = False Then
                            ReDim Preserve z(Cont)
                            z(Cont) = t(i2).a : Cont = Cont + 1
                        End If
                    Next
                    Array.Sort(z) : Cont = Cont - 1

                    'añadimos la nueva informacion al array original t
                    i5 = n4
                    ' A range that strictly contains breakpoint z(i2) is split: its left part
                    ' a..z(i2) is appended as a new entry, and the original keeps z(i2)..b.
                    ' Because z is ascending, 0..6 with breakpoints 2 and 4 becomes 0..2, 2..4 and
                    ' 4..6. When this finishes, i5 is the count.
                    For i2 = 1 To Cont - 1
                        For i3 = 1 To n4
                            If t(i3).a < z(i2) And t(i3).b > z(i2) Then
                                i5 = i5 + 1
                                ReDim Preserve t(i5)
                                t(i5).v = t(i3).v
                                t(i5).a = t(i3).a
                                t(i5).b = z(i2)
                                t(i3).a = z(i2)
                            End If
                        Next
                    Next
                    'Reordenamos y limitamos la carga entre intervalos Lx, Ly
                    n4 = 0 : ReDim t1(0)
                    ' No piece now crosses a breakpoint, so every piece ending at z(i2) starts at
                    ' z(i2-1). Their values are summed into one interval. For example, 0..6 with
                    ' value 2 plus 2..4 with value 3 gives 0..2:2, 2..4:5 and 4..6:2.
                    For i2 = 1 To Cont
                        Igual = False
                        For i3 = 1 To i5
                            If t(i3).b = z(i2) Then
                                Igual = True
                            End If
                        Next
                        If Igual = True Then
                            n4 = n4 + 1
                            ReDim Preserve t1(n4)
                            t1(n4).a = z(i2 - 1) : t1(n4).b = z(i2)
                            For i3 = 1 To i5
                                If t(i3).b = z(i2) Then
                                    t1(n4).v = t1(n4).v + t(i3).v
                                End If
                            Next
                        End If
                    Next
                    ' n4 is raised by one so that the loop copies t1(1) through t1(old n4) into t.
                    ' Touching intervals with equal values are joined: 0..2:2, 2..4:2 and 4..6:5
                    ' become 0..4:2 and 4..6:5. i5 ends as the merged count.
                    n4 = n4 + 1 : i5 = 0 : ReDim t(0)
                    For i2 = 2 To n4
                        i5 = i5 + 1 : ReDim Preserve t(i5)
                        t(i5).a = t1(i2 - 1).a : t(i5).b = t1(i2 - 1).b : t(i5).v = t1(i2 - 1).v
                        If i2 = n4 Then Exit For
                        ' The loop counter is advanced inside the loop to consume each joined
                        ' interval. Exit For stops before t1(i2) would read past the last entry.
                        Do While t(i5).v = t1(i2).v And t(i5).b = t1(i2).a
                            t(i5).b = t1(i2).b : i2 = i2 + 1
                            If i2 = n4 Then Exit For
                        Loop
                    Next


                    'Si es un tramo contínuo pasamos las cargas a Tr(i1).i2.v
                    If t(1).a = 0 And t(1).b = Lo(i1) Then Tr(i1).i2.v = t(1).v
                    'CargaTriangular o Parcial (apoyo izquierda)
                    n4 = 0
                    ' The intervals are disjoint, so at most one starts at 0 (stored in i3) and at
                    ' most one ends at Lo (stored in i5). Strictly interior intervals are appended
                    ' to i4 from index 1. A whole-span interval matches none of these tests.
                    For i2 = 1 To i5
                        If t(i2).a = 0 And t(i2).b < Lo(i1) Then
                            Tr(i1).i3.a = t(i2).b
                            Tr(i1).i3.v = t(i2).v
                        End If
                        If t(i2).a > 0 And t(i2).b = Lo(i1) Then
                            Tr(i1).i5.a = t(i2).a
                            Tr(i1).i5.v = t(i2).v
                        End If
                        If t(i2).a > 0 And t(i2).b < Lo(i1) Then
                            n4 = n4 + 1
                            ReDim Preserve Tr(i1).i4(n4)
                            Tr(i1).i4(n4).a = t(i2).a
                            Tr(i1).i4(n4).b = t(i2).b
                            Tr(i1).i4(n4).v = t(i2).v
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ordena los puntos en que dividimos la viga por su longitud. Cada vector Tr(i1).i1 corresponde a una viga.
    ''' </summary>
    Private Sub AddSubPoints()
        Dim Igual As Boolean, i1, i2, i3, i4 As Integer
        ' For each span, point positions are copied into Sp(i1) from index 1, and the i3 and i5
        ' positions and each i4 start and end are appended. A candidate equal to an existing entry
        ' is not appended. The whole array is then sorted.
        For i1 = 0 To 11
            'Numero de puntos
            i2 = Tr(i1).i1.GetUpperBound(0)

            Igual = False
            If i2 > 0 Then
                'Ponemos apoyo en vi() si existe
                If i1 = 0 Then
                    'Comprobamos si existe apoyo superior en viga empotrada en el lado izquierdo
                    If Tr(0).i1(1).a = 0 Then
                        'Restamos uno en fuerza puntual
                        i2 = i2 - 1 : ReDim Sp(0)(i2)
                        'Ponemos apoyo del Voladizo Izq en Sp(0)
                        For i3 = 1 To i2
                            Sp(0)(i3) = Tr(0).i1(i3 + 1).a
                        Next
                        Igual = True
                    End If
                Else
                    If i1 = 11 Then
                        'Comprobamos si existe apoyo superior en viga empotrada en el lado derecho
                        If Tr(i1).i1(i2).a = Lo(11) Then
                            i2 = i2 - 1 : ReDim Sp(11)(i2)
                            'Ponemos apoyo del Voladizo Der en Sp(11)
                            For i3 = 1 To i2
                                Sp(11)(i3) = Tr(i1).i1(i3).a
                            Next
                            Igual = True
                        End If
                    End If
                End If
            End If


            If Igual = False Then
                ' Otherwise every point position is copied. With no points, Sp(i1) keeps only
                ' index 0.
                ReDim Sp(i1)(i2)
                For i3 = 1 To i2
                    Sp(i1)(i3) = Tr(i1).i1(i3).a
                Next
            End If

            'Añadimos puntos de división
            Igual = False
            ' The duplicate scans include index 0, so a candidate equal to the existing Sp(i1)(0)
            ' entry is not appended.
            For i3 = 0 To i2
                If Tr(i1).i3.a = Sp(i1)(i3) Then Igual = True
            Next
            If Igual = False Then
                i2 = i2 + 1
                ReDim Preserve Sp(i1)(i2)
                Sp(i1)(i2) = Tr(i1).i3.a
            End If

            Igual = False
            For i3 = 0 To i2
                If Tr(i1).i5.a = Sp(i1)(i3) Then Igual = True
            Next
            If Igual = False Then
                i2 = i2 + 1
                ReDim Preserve Sp(i1)(i2)
                Sp(i1)(i2) = Tr(i1).i5.a
            End If

            ' The i4 list starts at index 1, so a span with no interior ranges skips this loop.
            For i3 = 1 To Tr(i1).i4.GetUpperBound(0)
                Igual = False
                For i4 = 0 To i2
                    If Tr(i1).i4(i3).a = Sp(i1)(i4) Then Igual = True
                Next
                If Igual = False Then
                    i2 = i2 + 1
                    ReDim Preserve Sp(i1)(i2)
                    Sp(i1)(i2) = Tr(i1).i4(i3).a
                End If

                Igual = False
                For i4 = 0 To i2
                    If Tr(i1).i4(i3).b = Sp(i1)(i4) Then Igual = True
                Next
                If Igual = False Then
                    i2 = i2 + 1
                    ReDim Preserve Sp(i1)(i2)
                    Sp(i1)(i2) = Tr(i1).i4(i3).b
                End If
            Next
            ' Sorting covers index 0 as well, so the final order mixes it in with the added
            ' points.
            Array.Sort(Sp(i1))
            i2 = 0
        Next 'i1

    End Sub

    ''' <summary>
    ''' Controla las teclas pulsadas en las cajas de escala
    ''' </summary>
    Private Sub MixedControls_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox2.KeyPress, TextBox3.KeyPress
        'Añadido 02.05.06
        If e.KeyChar = Chr(13) Then
            ' Enter moves focus to Label1, which fires Leave on the box. Leave rounds the value,
            ' restores the unit and rescales.
            e.Handled = True : Label1.Focus()
            Exit Sub
        ElseIf e.KeyChar = Chr(8) Then
            ' Backspace is let through untouched.
            Exit Sub
        ElseIf e.KeyChar = Chr(27) Then
            e.Handled = True
            ' Escape restores TextEsc, the bare number saved when the box was entered, and then
            ' leaves the box.
            sender.Text = TextEsc
            Label1.Focus()
            Exit Sub
        End If

        'si encuentra caracteres diferentes de (números, punto ',') cancela la tecla
        If InStr("0123456789,.", e.KeyChar) = 0 Then
            e.Handled = True
            Beep()
        End If
        'permite meter coma
        If e.KeyChar = "." Then
            ' A typed point is turned into a comma.
            e.KeyChar = ","
        End If

        'no admite 2 comas
        If InStr(sender.SelectedText, ",") = 0 AndAlso (e.KeyChar = "," And InStr(sender.text, ",") > 0) Then
            e.Handled = True
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Quita la unidad del texto al entrar en el control
    ''' </summary>
    Private Sub mixedTextbox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Enter, TextBox2.Enter, TextBox3.Enter
        ' Removes the last space and the unit after it, and saves the bare number for Escape. The
        ' text must contain a space, which Leave always appends.
        sender.Text = sender.Text.Substring(0, sender.Text.LastIndexOf(" "))
        TextEsc = sender.text
    End Sub

    ''' <summary>
    ''' Sale de la controles y redondea a 1 valor
    ''' </summary>
    Private Sub mixedcontrols_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave, TextBox2.Leave, TextBox3.Leave
        ' The unit is appended before Escale because Escale cuts the text at its last space.
        Redondear(CType(sender, System.Windows.Forms.TextBox))
        If sender Is TextBox1 Then
            TextBox1.AppendText(" m/cm")
        Else
            sender.AppendText(" t/cm")
        End If
        Escale()
    End Sub

#Region "Botones Salvar, Volver, Cerrar"

    ''' <summary>
    ''' Boton Salvar
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim FichExc As New SaveFileDialog, Sr As StreamReader
        Dim dirOpen, dirSave, Dir As String, Formato As System.Drawing.Imaging.ImageFormat
        Dim i As Integer
        'Leemos archivo de ruta
        Sr = New StreamReader(SettingsFile)
        dirOpen = Sr.ReadLine
        dirSave = Sr.ReadLine
        With FichExc
            .InitialDirectory = Sr.ReadLine
            .Filter = "Mapa de bits de 24 bits (*.bmp,*.dib)|*.bmp|PNG (*.png)|*.png|GIF (*.gif)|*.gif|JPEG (*.jpg,*.jpeg,*.jpe,*.jfif)|*.jpeg|TIFF (*.tif,*.tiff)|*.tiff"
            .FilterIndex = 1 : .DefaultExt = "bmp" : .AddExtension = True
            ' The suggested file name is Form1's title minus its last 14 characters.
            .FileName = Strings.Left(Form1.DefInstance.Text, Len(Form1.DefInstance.Text) - 14)
        End With

        Sr.Close()

        If FichExc.ShowDialog() = DialogResult.OK Then
            ' FilterIndex starts at 1 and follows the order of the filter list.
            Select Case FichExc.FilterIndex
                Case 1
                    Formato = ImageFormat.Bmp
                Case 2
                    Formato = ImageFormat.Png
                Case 3
                    Formato = ImageFormat.Gif
                Case 4
                    Formato = ImageFormat.Jpeg
                Case 5
                    Formato = ImageFormat.Tiff
            End Select
            Dir = FichExc.FileName
            'quitamos la extension del nombre
            Dir = Dir.Substring(0, Dir.LastIndexOf("."))
            SaveGraphic(PictureBox1, 0, 0, Dir, 1, Formato)
            SaveGraphic(PictureBox7, 0, 0, Dir, 2, Formato)
            ' File numbers have no gaps: 1 and 2 always, 3 to 5 only for several spans, then
            ' PictureBox3 and PictureBox6 take the next two numbers.
            If Tramos > 1 Then
                SaveGraphic(PictureBox2, 12, 0, Dir, 3, Formato)
                SaveGraphic(PictureBox4, 10, 10, Dir, 4, Formato)
                SaveGraphic(PictureBox5, 12, 12, Dir, 5, Formato)
                i = 6
            Else
                i = 3
            End If
            SaveGraphic(PictureBox3, 10, 10, Dir, i, Formato)
            SaveGraphic(PictureBox6, 10, 10, Dir, i + 1, Formato)
            'guarda ruta

            Dir = Dir.Substring(0, Dir.LastIndexOf(Path.DirectorySeparatorChar))
            Dim Sw As StreamWriter = New StreamWriter(SettingsFile)
            Try
                Sw.Write(dirOpen & vbCrLf & dirSave & vbCrLf & Dir)
            Finally
                Sw.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Makes a bitmap w by h larger than the box, fills it white and draws the box's image offset
    ''' by half the padding, so the margin is shared on both sides. p.Image must be set.
    ''' </summary>
    Private Sub SaveGraphic(ByVal p As PictureBox, ByVal w As Integer, ByVal h As Integer, ByVal s As String, ByVal n As Integer, ByVal f As System.Drawing.Imaging.ImageFormat)
        'a=anchura algo mayor-alto altura algo mayor
        Dim Bm As New Bitmap(p.Width + w, p.Height + h)
        'Creamos objeto Graphic en Bm
        Dim Gr As Graphics = Graphics.FromImage(Bm)
        Gr.Clear(Color.White)
        'Dibujamos la imagen en el objeto Graphic
        Gr.DrawImage(p.Image, CInt(w / 2), CInt(h / 2))
        Bm.Save(s & " - " & n.ToString & "." & f.ToString, f)
        Gr.Dispose() : Bm.Dispose()
    End Sub


    Private Sub BtnResumen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnResumen.Click
        ' A new Form3 is created only while the current one is hidden, otherwise the open one gets
        ' focus. FormResumen must already refer to a form for Visible to be read.
        If FormResumen.Visible = False Then
            FormResumen = New Form3
            FormResumen.Show()
        Else
            FormResumen.Focus()
        End If
    End Sub

    Private Sub BtnAtras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAtras.Click
        ' Closing runs Form2_Closing, which shows Form1 again.
        Me.Close()
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, not just this form.
    ''' </summary>
    Private Sub BtnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCerrar.Click
        End
    End Sub

#End Region

    ''' <summary>
    ''' Shows Form1 again and also closes the summary form, whether or not it is visible.
    ''' </summary>
    Private Sub Form2_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        Form1.DefInstance.Show()
        FormResumen.Close()
    End Sub

    Private Sub MixedControls_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown, PictureBox1.MouseDown, PictureBox2.MouseDown, PictureBox3.MouseDown, PictureBox4.MouseDown, PictureBox5.MouseDown, PictureBox6.MouseDown, PictureBox7.MouseDown, MyBase.MouseDown
        ' Any click on the background or a picture takes focus from a scale box, so its Leave
        ' handler applies the new scale.
        Label1.Focus()
    End Sub
End Class
