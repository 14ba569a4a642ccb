''' <summary>
''' A control that stacks section panels in one column, with the optional panels Pti above and Ptd
''' below, and sizes itself to fit them. Each section holds Item controls, each one 50 pixels tall
''' and named by a letter P or Q and then a number. That number counts up across all sections in
''' index order. AddItem and DeleteSelectedItem work on the section in SelTramo, renumber
''' same-letter items in later sections, restack the section and call Display.
''' </summary>
Public Class Tabla
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Every For X in this class uses this field as its counter, because Visual Basic names ignore
    ''' case.
    ''' </summary>
    Private x As Integer

    Public Sub New()
        MyBase.New()

        'Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()
        SelTramo = Pt0
        SelItem = ItemNull
    End Sub

    Public Sub Display()
        'Posicionando la tabla
        Pti.Visible = VIzquierdo
        Ptd.Visible = VDerecho
        If VIzquierdo Then
            Pt0.Top = Pti.Height
        Else
            Pt0.Top = 0
        End If
        ' Sections at indexes 2 to Tramos are shown, each directly under the control before it;
        ' indexes above Tramos up to 10 are hidden.
        For X = 2 To Tramos
            Controls(X).Visible = True
            Controls(X).Top = Controls(X - 1).Top + Controls(X - 1).Height
        Next
        For X = Tramos + 1 To 10
            Controls(X).Visible = False
        Next
        Ptd.Top = Controls(Tramos).Top + Controls(Tramos).Height

        ' The control's height ends at the bottom of Ptd if it is shown, else at the bottom of the
        ' last section.
        If VDerecho Then
            Me.Height = Ptd.Top + Ptd.Height
        Else
            Me.Height = Controls(Tramos).Top + Controls(Tramos).Height
        End If
        Form1.DefInstance.Scroll()
    End Sub

    Public Sub ClearTramo(ByVal i As Integer)
        With Controls(i)
            .Controls.Clear()
            ' An emptied section keeps the height of one 50-pixel row.
            .Height = 50
            .Refresh()
        End With
    End Sub

    Public Sub DeleteSelectedItem()
        Dim Y, k As Integer
        Dim Nombre, Letra As String
        ' k is kept for renumbering and for choosing the next selection.
        k = SelTramo.Controls.IndexOf(SelItem)
        Letra = SelTramo.Controls(k).Name.Chars(0)
        SelTramo.Controls.Remove(SelItem)
        ' The section shrinks by one row, but never below 50.
        If SelTramo.Height > 50 Then SelTramo.Height -= 50
        SelTramo.Refresh()
        For X = 0 To SelTramo.Controls.Count - 1
            SelTramo.Controls(X).Top = 50 * X
        Next
        Display()
        ' For example, deleting P2 from P1, P2, P3 leaves P3 at index k, and it is renamed P2.
        For X = k To SelTramo.Controls.Count - 1
            Nombre = SelTramo.Controls(X).Name
            If Nombre.Chars(0) = Letra Then
                SelTramo.Controls(X).Name = Nombre.Chars(0) & CDbl(Microsoft.VisualBasic.Right(Nombre, Len(Nombre) - 1)) - 1
                SelTramo.Controls(X).Refresh()
            End If
        Next

        ' Later sections are renumbered the same way, so the numbers stay continuous.
        For X = SelTramo.TabIndex + 1 To 11
            For Y = Controls(X).Controls.Count - 1 To 0 Step -1
                Nombre = Controls(X).Controls(Y).Name
                If Nombre.Chars(0) = Letra Then
                    Nombre = Microsoft.VisualBasic.Right(Nombre, Len(Nombre) - 1)
                    Controls(X).Controls(Y).Name = Letra & CDbl(Nombre) - 1
                    Controls(X).Controls(Y).Refresh()
                End If
            Next
        Next

        ' The item now at k is selected, or the last item if the deleted one was last.
        X = SelTramo.Controls.Count
        If X > 0 Then
            If k > X - 1 Then
                SelectItem(SelTramo.Controls(X - 1))
            Else
                SelectItem(SelTramo.Controls(k))
            End If
        Else
            ' The group is empty now, so no load stays selected.
            SelectItem(ItemNull)
        End If
    End Sub

    Public Sub AddItem(ByVal i As Integer)
        Dim Ii As Integer
        Dim NuevoItem As New Item
        Dim L As Decimal
        Dim E As Item
        Dim Letra As String

        ' Kinds 0 and 1 are P items; every other kind is a Q item.
        Select Case i
            Case 0, 1
                Letra = "P"
            Case Else
                Letra = "Q"
        End Select

        ' Same-letter items up to the selected section are counted, plus one; with two P items
        ' before, the new one is P3.
        For X = 0 To SelTramo.TabIndex
            For Each E In Controls(X).Controls
                If E.Name.Chars(0) = Letra Then Ii += 1
            Next
        Next
        Ii += 1

        NuevoItem.Name = Letra & Ii
        NuevoItem.CargaIndex = i

        NuevoItem.vValue = 2

        L = Lo(SelTramo.TabIndex)
        ' For example, L=5 gives a=2 and b=3; for kind 4, L=7 gives a=2, b=2.33 and c=2.67.
        If i = 1 Or i = 3 Or i = 5 Then NuevoItem.aValue = Format(L / 2.5, "0.##") : NuevoItem.bValue = Format(L - NuevoItem.aValue, "0.##")
        If i = 4 Then
            NuevoItem.aValue = Format(L / 3.5, "0.##")
            NuevoItem.bValue = Format(L / 3, "0.##")
            NuevoItem.cValue = Format(L - NuevoItem.aValue - NuevoItem.bValue, "0.##")
        End If
        SelTramo.Controls.Add(NuevoItem)
        ' Later items continue the numbering after the new one.
        For X = SelTramo.TabIndex + 1 To 11
            For Each E In Controls(X).Controls
                If E.Name.Chars(0) = Letra Then
                    Ii += 1
                    E.Name = Letra & Ii
                    E.Refresh()
                End If
            Next
        Next

        ' SendToBack moves the P items, from the first P onward, to the end of the collection, so
        ' after restacking they sit below the Q items.
        If Letra = "Q" Then
            For Each E In SelTramo.Controls
                If E.Name.Chars(0) = "P" Then
                    Ii = SelTramo.Controls.IndexOf(E)
                    Do While SelTramo.Controls(Ii).Name.Chars(0) = "P"
                        SelTramo.Controls(Ii).SendToBack()
                    Loop
                    Exit For
                End If
            Next
        End If
        Ii = SelTramo.Controls.Count

        ' Top is set from collection order, and the section fits exactly Ii rows.
        For X = 0 To Ii - 1
            SelTramo.Controls(X).Top = X * 50
        Next
        SelTramo.Height = Ii * 50
        SelTramo.Refresh()

        SelectItem(NuevoItem)
        Display()
    End Sub

End Class
