Module Module1

#Region "Variables y constantes"

    Public VIzquierdo, VDerecho As Boolean 'Etiqueta el tipo de viga, True = voladizo.
    '// Variables para las Splines.
    Public Structure StructureA '// Estructura A, valor V.
        Public v As Decimal
    End Structure
    Public Structure StructureB '// Estructura B, valores a y v.
        Public a As Decimal
        Public v As Decimal
    End Structure
    Public Structure StructureC '// Estructura C.
        Public a As Decimal
        Public b As Decimal
        Public v As Decimal
    End Structure
    Public Structure StructureIndex '// Estructura Spline.
        Public i1() As StructureB
        Public i2 As StructureA
        Public i3 As StructureB
        Public i4() As StructureC
        Public i5 As StructureB
    End Structure

    '// Array con los tramos que generan los momentos del extremo izquierdo o derecho de la viga.
    Public R(21) As Decimal
    '// Array con los tramos generadores de los Momentos.(Ahora en la posición 0 va el momento de la izquierda y en 21 el de la derecha)
    Public Mn(21) As Decimal
    '// Array con los tramos de los momentos todos juntos para la forma de obtenerlos.
    Public MnF(8) As Decimal
    ''' <summary>
    ''' Index 0 is the left cantilever, 1 to 10 the spans and 11 the right cantilever, matching the
    ''' drawing order.
    ''' </summary>
    Public Lo(11) As Decimal '// Tramos, han de ser rellenados por el usuario. ('double' no admite numero de 20 decimales).
    ''' <summary>
    ''' Xm(i) is measured from the left support of span i. A value of zero or less means no
    ''' dimension is drawn.
    ''' </summary>
    Public Xm(10) As Decimal '// Array auxliar para almacenar los valores de pX, es decir las distancias hasta las cargas puntuales.
    Public Sp(11)() As Decimal '// Array donde almacenamos la informacion de los puntos de las splines.
    ''' <summary>
    ''' Points are ordered along the span. Two points with the same a mark a jump in shear.
    ''' </summary>
    Public Spr(11)() As StructureB '// Array de la estructura B, donde almacenaremos los datos de cada Spline.
    Public Tr(11) As StructureIndex '// Array de StructureIndex.

    ''' <summary>
    ''' The path follows the process working directory, which may differ from the program folder.
    ''' </summary>
    Public SettingsFile As String = Environment.CurrentDirectory & "\CrossMatter Settings"

    Public BlackPen As New Pen(Color.Black)
    Public GrayPen As New Pen(Color.Gainsboro)
    Public BluePen As New Pen(Color.Blue)
    Public RedPen As New Pen(Color.Red)
    Public GreenPen As New Pen(Color.Teal)
    Public VioletPen As New Pen(Color.FromArgb(95, 55, 176))
    Public CyanPen As New Pen(Color.FromArgb(40, 154, 230))
    Public ControlPen As New Pen(SystemColors.Control)
    Public ControlDarkPen As New Pen(SystemColors.ControlDark)
    Public BlackBrush As New SolidBrush(Color.Black)
    Public WhiteBrush As New SolidBrush(Color.White)
    Public BlueBrush As New SolidBrush(Color.Blue)
    Public RedBrush As New SolidBrush(Color.Red)
    Public GreenBrush As New SolidBrush(Color.DarkSeaGreen)
    Public GreenBrush2 As New SolidBrush(Color.DarkGreen)
    Public VioletBrush As New SolidBrush(Color.FromArgb(95, 55, 176))
    Public CyanBrush As New SolidBrush(Color.FromArgb(114, 206, 233))
    Public HighlightColor As Color = SystemColors.Highlight
    Public WindowColor As Color = SystemColors.Window
    Public WhiteColor As Color = Color.White
    Public Font1 As New Font("Verdana", 9)
    Public Font2 As New Font("arial", 8)
    Public Font3 As New Font("Arial", 9)
    Public Font4 As New Font("Microsoft Sans Serif", 8)
    Public FontVerdana10 As New Font("Verdana", 10, FontStyle.Bold)
    Public FontVerdana12 As New Font("Verdana", 12, FontStyle.Bold)
    Public Formato As New StringFormat
    Public FormatD As New StringFormat
    Public FormatI As New StringFormat
    Public FormResultados As New Form2
    Public FormResumen As New Form3

    Public ItemNull As New Item 'Esta es la base de Item.
    Public SelItem As Item ' Item seleccionado.
    Public SelTramo As Group ' Tramo seleccionado.
    Public Foc As TextBox '// Variable auxiliar para guardar la informacion del TextBox seleccionado.
    Public TextEsc As String
    Public Progress As Decimal ' procentage de progeso en la barra.

    Public TextBoxArray As Array
    Public Tramos As Integer ' Numero de tramos de la viga.

    Public resources As New System.Resources.ResourceManager(GetType(Form2))
    Public ImgI, ImgD As Bitmap

#End Region

    Public Sub SelectTramo(ByVal g As Integer, Optional ByVal i As Integer = 0)
        SelTramo.DeselectMe()
        ' g indexes the controls of Tabla1. SelTramo must already be set, since the previous group
        ' is deselected first.
        SelTramo = CType(Form1.DefInstance.Tabla1.Controls.Item(g), Group)
        SelTramo.SelectMe()

        Dim selT As Integer = SelTramo.TabIndex
        ' TabIndex 0 and 11 are the cantilevers and have no list entry, so span n is list item n -
        ' 1.
        If selT <> 0 And selT <> 11 Then Form1.DefInstance.ListBox1.SelectedIndex = selT - 1

        If SelTramo.Controls.Count = 0 Then
            ' An empty group selects ItemNull so the text boxes always have a parent item.
            SelectItem(ItemNull)
        Else
            SelectItem(CType(SelTramo.Controls.Item(i), Item))
        End If
    End Sub

    Public Sub SelectItem(ByVal i As Item)
        SelItem.DeselectMe()
        SelItem = i
        Form1.DefInstance.SetTextBoxValues()
        ' Adding the shared text boxes here moves them out of the previous item, since a control
        ' has only one parent.
        SelItem.Controls.AddRange(CType(TextBoxArray, Control()))
        SelItem.SelectMe()
    End Sub

    '// Lee la informacion de la cadena pasada desde 'CargasItem' y la almacena en los objetos item del tranos del SelTramo.
    Public cNum, Q, P As Integer '// Contadores.
    ''' <summary>
    ''' Reading starts at cNum. cNum, Q and P are not reset here, so the caller sets cNum and item
    ''' names keep counting across calls. Each load is Q or P, a one-digit load index, the value,
    ''' then optionally 'a' and a distance, with 'b' and a second distance for index 4. With L = 6,
    ''' "Q42a1b2" gives v = 2, a = 1, b = 2 and c = 3.
    ''' </summary>
    Public Sub Cargar_items(ByVal Texto As String)
        Dim L As Decimal = Lo(SelTramo.TabIndex)
        Dim Caracter As String = Texto.Chars(cNum)
        ' Reading stops at the first load not introduced by Q or P, such as one after a 't' or
        ' 'v'.
        While Caracter = "Q" Or Caracter = "P"
            Dim Cifras As String
            Dim ItemD As New Item()
            If Caracter = "Q" Then
                Q = Q + 1
                ItemD.Name = "Q" & Q
            Else
                P = P + 1
                ItemD.Name = "P" & P
            End If

            Caracter = Texto.Chars(cNum + 1) : ItemD.CargaIndex = CByte(Caracter)
            Cifras = "" : cNum += 2 : Caracter = Texto.Chars(cNum)
            While Caracter <> "t" And Caracter <> "P" And Caracter <> "Q" And Caracter <> "a" And Caracter <> "v"
                Cifras += Caracter : cNum += 1
                If Texto.Length = cNum Then Exit While
                Caracter = Texto.Chars(cNum)
            End While
            ItemD.vValue = CDec(Cifras)

            If Caracter = "a" Then
                cNum += 1 : Caracter = Texto.Chars(cNum) : Cifras = ""
                ' For index 4 the text must hold a 'b' after 'a', otherwise Chars runs past the
                ' end and throws.
                If ItemD.CargaIndex = 4 Then
                    While Caracter <> "b"
                        Cifras += Texto.Chars(cNum) : cNum += 1 : Caracter = Texto.Chars(cNum)
                    End While
                    ItemD.aValue = CDec(Cifras)
                    cNum += 1 : Cifras = "" : Caracter = Texto.Chars(cNum)
                    While Caracter <> "t" And Caracter <> "v" And Caracter <> "Q" And Caracter <> "P"
                        Cifras += Texto.Chars(cNum) : cNum += 1
                        If Texto.Length = cNum Then Exit While
                        Caracter = Texto.Chars(cNum)
                    End While
                    ItemD.bValue = CDec(Cifras)
                    ItemD.cValue = CDec(Format(L - ItemD.aValue - ItemD.bValue, "0.##"))
                Else
                    While Caracter <> "t" And Caracter <> "v" And Caracter <> "Q" And Caracter <> "P"
                        Cifras += Caracter
                        cNum += 1
                        If Texto.Length = cNum Then Exit While
                        Caracter = Texto.Chars(cNum)
                    End While
                    ItemD.aValue = CDec(Cifras)
                    ' The rest of the span is derived and rounded to two decimals; for example, L
                    ' = 5 and a = 1.25 give b = 3.75.
                    ItemD.bValue = CDec(Format(L - ItemD.aValue, "0.##"))
                End If
            End If
            ' Items stack 50 px apart, and the group grows to fit them.
            ItemD.Top = SelTramo.Controls.Count * 50
            SelTramo.Height = ItemD.Top + 50
            ItemD.Left = 59
            SelTramo.Controls.Add(ItemD)
        End While
    End Sub

    '// Limita los posibles numeros introducidos en cada textbox en funcion de las variables a introducir.
    Public Sub Redondear(ByVal e As TextBox)
        ' An empty box or a lone comma becomes 0 before any conversion.
        If e.Text = "" Or e.Text = "," Then e.Text = 0
        ' A load of index 1 on a cantilever (TabIndex 0 with TextBox5, or 11 with TextBox6) is
        ' only rounded, so zero is allowed there.
        If SelTramo.Controls.Count > 0 And SelItem.CargaIndex = 1 AndAlso (SelTramo.TabIndex = 0 And e.Name = "TextBox5" Or SelTramo.TabIndex = 11 And e.Name = "TextBox6") Then
            e.Text = Format(CDec(e.Text), "0.##") : Exit Sub
        End If
        Select Case e.Name
            Case "TextBox5", "TextBox6", "TextBox7"
                ' Only an exact zero is replaced. Other values, negatives included, are just
                ' rounded to two decimals.
                If CDbl(e.Text) = 0 Then e.Text = 0.01
                e.Text = Format(CDec(e.Text), "0.##")
            Case "TextBox4"
                ' The text is compared as a number. TextBox4 keeps three decimals with a floor of
                ' 0.003, so 0.0041 becomes 0.004.
                If e.Text < 0.003 Then e.Text = 0.003
                e.Text = Format(CDec(e.Text), "0.###")
            Case Else
                ' All other boxes have a floor of 0.03 and keep two decimals.
                If e.Text < 0.03 Then e.Text = 0.03
                e.Text = Format(CDec(e.Text), "0.##")
        End Select
    End Sub

End Module
