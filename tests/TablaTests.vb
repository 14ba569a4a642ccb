''' <summary>
''' The beam table: loads, their selection and values, spans, cantilevers and scrolling.
''' </summary>
Public Class TablaTests

    ''' <summary>
    ''' Lists each load of the group as name and type, in control order.
    ''' </summary>
    Private Shared Function Names(ByVal g As Group) As String
        Return String.Join(" ", g.Controls.Cast(Of Item)().Select(Function(i) i.Name & ":" & i.CargaIndex))
    End Function

    <Fact>
    Public Sub AddsEveryLoadTypeInBothModesNumberedAcrossSpans()
        Dim f = Start()
        Spans(f, "5", "5")
        For type As Integer = 0 To 5
            AddLoad(f, f.Tabla1.Pt0, type)
        Next
        ' Types 2 to 5 are named Q and stand before types 0 and 1, named P, whatever the order
        ' they were added in.
        Assert.Equal("Q1:2 Q2:3 Q3:4 Q4:5 P1:0 P2:1", Names(f.Tabla1.Pt0))
        Dim q3 As Item = f.Tabla1.Pt0.Controls(2)
        ' Type 4 defaults on the 5 m span: 1.43 + 1.67 + 1.9 = 5.
        Assert.Equal({1.43D, 1.67D, 1.9D}, {q3.aValue, q3.bValue, q3.cValue})
        ' Six loads of 50 px each.
        Assert.Equal(300, f.Tabla1.Pt0.Height)

        ' A load added before later ones shifts their numbers, and Q loads stay before P loads.
        AddLoad(f, f.Tabla1.Pt1, 2)
        AddLoad(f, f.Tabla1.Pt1, 0)
        AddLoad(f, f.Tabla1.Pt0, 3)
        AddLoad(f, f.Tabla1.Pt0, 1)
        Assert.Equal("Q1:2 Q2:3 Q3:4 Q4:5 Q5:3 P1:0 P2:1 P3:1", Names(f.Tabla1.Pt0))
        ' Numbering runs across groups, so the second span's loads follow on as Q6 and P4.
        Assert.Equal("Q6:2 P4:0", Names(f.Tabla1.Pt1))
        ' The first span's eight loads of 50 px put the second span 400 px down.
        Assert.Equal(400, f.Tabla1.Pt1.Top)
    End Sub

    <Fact>
    Public Sub ClickSelectsSpanAndLoad()
        Dim f = Start()
        Spans(f, "4", "4")
        AddLoad(f, f.Tabla1.Pt1, 2)
        AddLoad(f, f.Tabla1.Pt1, 3)
        Dim first As Item = f.Tabla1.Pt1.Controls(0)

        ClickOn(f.Tabla1.Pt0)
        Assert.Same(f.Tabla1.Pt0, SelTramo)
        ' Clicking a group's name selects the span alone, with no load.
        Assert.Same(ItemNull, SelItem)
        ' The list index is the span number less one.
        Assert.Equal(0, f.ListBox1.SelectedIndex)

        ClickOn(first)
        Assert.Same(f.Tabla1.Pt1, SelTramo)
        Assert.Same(first, SelItem)
        Assert.Equal(1, f.ListBox1.SelectedIndex)
        ' The value boxes move into the selected load.
        Assert.Same(first, f.TextBox4.Parent)
        Assert.Equal(HighlightColor, first.BackColor)
        Assert.Equal(WindowColor, f.Tabla1.Pt1.Controls(1).BackColor)
    End Sub

    <Fact>
    Public Sub ValueBoxesRoundAndClamp()
        Dim f = Start()
        Spans(f, "5")
        AddLoad(f, f.Tabla1.Pt0, 3)
        ' Type 3 defaults on 5 m: a = 2, b = 3, summing to the length.
        Assert.Equal({2D, 3D}, {SelItem.aValue, SelItem.bValue})

        Type(f.TextBox4, "0,0041")
        ' Values keep three decimals.
        Assert.Equal(0.004D, SelItem.vValue)
        Assert.Equal("0,004 t/m", f.TextBox4.Text)
        Type(f.TextBox4, ",")
        Assert.Equal(0.003D, SelItem.vValue)

        ' a = 5 on a 5 m span leaves 0,01 for b; Esc gives back what the box held.
        Type(f.TextBox5, "5")
        ' b cannot go below 0.01, so a stops at 5 - 0.01.
        Assert.Equal({4.99D, 0.01D}, {SelItem.aValue, SelItem.bValue})
        Type(f.TextBox6, "2", ChrW(27))
        Assert.Equal({4.99D, 0.01D}, {SelItem.aValue, SelItem.bValue})
        Type(f.TextBox6, "1,5")
        ' b = 1.5 sets a = 5 - 1.5.
        Assert.Equal({3.5D, 1.5D}, {SelItem.aValue, SelItem.bValue})
        Assert.Equal("3,5 m", f.TextBox5.Text)

        ' From a over b: a + b + c stays the length.
        AddLoad(f, f.Tabla1.Pt0, 4)
        Type(f.TextBox5, "4")
        Assert.Equal({4.98D, 0.01D, 0.01D}, {SelItem.aValue, SelItem.bValue, SelItem.cValue})
        Type(f.TextBox7, "2")
        ' Each triple here sums to 5, with 0.01 as the least any part takes.
        Assert.Equal({2.99D, 0.01D, 2D}, {SelItem.aValue, SelItem.bValue, SelItem.cValue})
        Type(f.TextBox6, "1")
        Type(f.TextBox7, "4,5")
        Assert.Equal({0.01D, 0.01D, 4.98D}, {SelItem.aValue, SelItem.bValue, SelItem.cValue})

        ' A shorter span clamps its loads again.
        Type(f.TextBox1, "2")
        Dim q1 As Item = f.Tabla1.Pt0.Controls(0)
        ' On 2 m the type 3 load gets a = 1.99 and b = 0.01.
        Assert.Equal({1.99D, 0.01D}, {q1.aValue, q1.bValue})
    End Sub

    <Fact>
    Public Sub TypedPeriodBecomesTheOnlyComma()
        Dim f = Start()
        f.TextBox1.Text = "2"
        Dim period As New KeyPressEventArgs("."c)
        Raise(f.TextBox1, "OnKeyPress", period)
        ' The first period becomes a comma and still goes through.
        Assert.Equal(","c, period.KeyChar)
        Assert.False(period.Handled)

        f.TextBox1.Text = "2,5"
        period = New KeyPressEventArgs("."c)
        Raise(f.TextBox1, "OnKeyPress", period)
        ' With a comma already in the box the second is dropped.
        Assert.True(period.Handled)
    End Sub

    <Fact>
    Public Sub EliminarRenumbersLoadsThenRemovesTheEmptySpan()
        Dim f = Start()
        Spans(f, "3", "4")
        AddLoad(f, f.Tabla1.Pt0, 2)
        AddLoad(f, f.Tabla1.Pt0, 2)
        AddLoad(f, f.Tabla1.Pt1, 2)
        ClickOn(f.Tabla1.Pt0.Controls(0))
        f.BtnEliminarCarga.PerformClick()
        ' Removing Q1 renumbers the loads after it, across spans.
        Assert.Equal("Q1:2", Names(f.Tabla1.Pt0))
        Assert.Equal("Q2:2", Names(f.Tabla1.Pt1))
        ' The load that took its place is selected.
        Assert.Same(f.Tabla1.Pt0.Controls(0), SelItem)

        f.BtnEliminarCarga.PerformClick()
        Assert.Equal("Q1:2", Names(f.Tabla1.Pt1))
        ' With the group emptied no load stays selected.
        Assert.Same(ItemNull, SelItem)
        f.BtnEliminarCarga.PerformClick()
        ' With nothing selected in an empty first span, Eliminar removes the span and the 4 m span
        ' moves up with its load.
        Assert.Equal(1, Tramos)
        Assert.Equal(4D, Lo(1))
        Assert.Equal("Q1:2", Names(f.Tabla1.Pt0))
    End Sub

    <Fact>
    Public Sub CopiarPegarClampsToTheTargetSpan()
        Dim f = Start()
        Spans(f, "5", "2")
        AddLoad(f, f.Tabla1.Pt0, 3)
        Type(f.TextBox4, "3")
        Type(f.TextBox5, "3")
        f.BtnCopiarCarga.PerformClick()
        ClickOn(f.Tabla1.Pt1)
        f.BtnPegarCarga.PerformClick()
        Assert.Equal("Q2:3", Names(f.Tabla1.Pt1))
        ' v is copied; a = 3 is clamped to the 2 m span, leaving b 0.01.
        Assert.Equal({3D, 1.99D, 0.01D}, {SelItem.vValue, SelItem.aValue, SelItem.bValue})
    End Sub

    <Fact>
    Public Sub SpansAndCantilevers()
        Dim f = Start()
        Spans(f, "3", "4", "5")
        AddLoad(f, f.Tabla1.Pt1, 2)

        ' Agregar > inserts a 1 m span after the selected one; loads move with their span.
        f.ListBox1.SelectedIndex = 0
        f.BtnAgregarTramo.PerformClick()
        Assert.Equal(4, Tramos)
        ' The new span goes in at position 2, after span 1.
        Assert.Equal({3D, 1D, 4D, 5D}, {Lo(1), Lo(2), Lo(3), Lo(4)})
        Assert.Equal("Q1:2", Names(f.Tabla1.Pt2))
        Assert.Equal(1, f.ListBox1.SelectedIndex)
        ' Each entry reads span number, " =  " and length.
        Assert.Equal("2 =  1 m", f.ListBox1.Items(1))

        ' Eliminar < and the Delete key remove the selected span.
        f.BtnEliminarTramo.PerformClick()
        Assert.Equal({3D, 4D, 5D}, {Lo(1), Lo(2), Lo(3)})
        Assert.Equal("Q1:2", Names(f.Tabla1.Pt1))
        f.ListBox1.SelectedIndex = 2
        Raise(f.ListBox1, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Assert.Equal(2, Tramos)
        ' Deleting the last span moves the selection to the new last one.
        Assert.Equal(1, f.ListBox1.SelectedIndex)

        ' Fewer spans in the combo drop the loads of the spans left out.
        f.ComboBox1.SelectedIndex = 0
        ' Index 0 means one span, so the second group is emptied and hidden.
        Assert.Equal(0, f.Tabla1.Pt1.Controls.Count)
        Assert.False(f.Tabla1.Pt1.Visible)

        f.CheckBox1.Checked = True
        Assert.True(f.Tabla1.Pti.Visible)
        Type(f.TextBox2, "1,5")
        Assert.Equal(1.5D, Lo(0))
        Assert.Equal("1,5 m", f.TextBox2.Text)
        f.CheckBox2.Checked = True
        Type(f.TextBox3, "2")
        Assert.Equal(2D, Lo(11))
        AddLoad(f, f.Tabla1.Ptd, 1)
        ' With the first span empty, the right cantilever group sits 50 px under it.
        Assert.Equal(f.Tabla1.Pt0.Top + 50, f.Tabla1.Ptd.Top)
        f.CheckBox2.Checked = False
        ' Unchecking the cantilever drops its loads.
        Assert.Equal(0, f.Tabla1.Ptd.Controls.Count)

        f.BtnNuevo.PerformClick()
        ' Nuevo sets both cantilevers and the first span back to 1 m.
        Assert.Equal({1D, 1D, 1D}, {Lo(0), Lo(1), Lo(11)})
        Assert.False(f.CheckBox1.Checked)
        Assert.Equal("Nuevo 1 - CrossMatter", f.Text)
    End Sub

    <Fact>
    Public Sub EliminarTramoKeepsTheCantileverLoads()
        Dim f = Start()
        ' Index 9 gives ten spans.
        f.ComboBox1.SelectedIndex = 9
        f.CheckBox1.Checked = True
        f.CheckBox2.Checked = True
        ' Eliminar on the empty right cantilever removes no span.
        f.BtnEliminarCarga.PerformClick()
        Assert.Equal(10, Tramos)
        AddLoad(f, f.Tabla1.Pti, 2)
        AddLoad(f, f.Tabla1.Pt0, 2)
        AddLoad(f, f.Tabla1.Pt1, 0)
        AddLoad(f, f.Tabla1.Ptd, 2)
        ' Span 1 stays selected in the list while the left cantilever is selected in the table.
        f.ListBox1.SelectedIndex = 0
        ClickOn(f.Tabla1.Pti)
        ' The list selection, span 1, decides what goes; the cantilever group clicked in the table
        ' is kept.
        f.BtnEliminarTramo.PerformClick()
        Assert.Equal(9, Tramos)
        Assert.Equal("Q1:2", Names(f.Tabla1.Pti))
        Assert.Equal("P1:0", Names(f.Tabla1.Pt0))
        ' With span 1's Q gone, the right cantilever's load becomes Q2.
        Assert.Equal("Q2:2", Names(f.Tabla1.Ptd))
    End Sub

    <Fact>
    Public Sub TableScrollsOnceTallerThanItsPanel()
        Dim f = Start()
        Spans(f, "1")
        ' One load-free span fits the panel, so the bar is off.
        Assert.False(f.VScrollBar1.Enabled)
        f.ComboBox1.SelectedIndex = 9
        For i As Integer = 1 To 4
            AddLoad(f, f.Tabla1.Pt0, 2)
        Next
        Assert.True(f.VScrollBar1.Enabled)
        Raise(f, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        ' One wheel notch down moves the table up one 50 px row.
        Assert.Equal(-50, f.Tabla1.Top)
        f.VScrollBar1.Value = 120
        Raise(f.VScrollBar1, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 120))
        ' The bar value is the table's offset in px.
        Assert.Equal(-120, f.Tabla1.Top)
        Raise(f, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
        ' A notch up moves it back 50 px.
        Assert.Equal(-70, f.Tabla1.Top)
    End Sub

End Class
