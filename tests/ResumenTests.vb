''' <summary>
''' The summary window that Resumen opens from the results window.
''' </summary>
Public Class ResumenTests

    ''' <summary>
    ''' One line per row of subitem texts joined by spaces, with rows joined by " | ".
    ''' </summary>
    Private Shared Function Rows(ByVal l As ListView) As String
        Return String.Join(" | ", l.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))))
    End Function

    <Fact>
    Public Sub ResumenListsSupportsAndSpansAndCloses()
        Dim f = Start()
        Spans(f, "4", "4")
        AddLoad(f, f.Tabla1.Pt0, 2)
        AddLoad(f, f.Tabla1.Pt1, 2)
        Dim Resultados = Siguiente(f)
        Resultados.BtnResumen.PerformClick()
        Dim first = FormResumen
        Assert.True(first.Visible)
        ' B sums 5 t from each span and shows -MnF(0) = 4 tm; the pinned ends show no moment.
        Assert.Equal("A 3 t 0 tm | B 10 t 4 tm | C 3 t 0 tm", Rows(first.ListView1))
        Assert.Equal("AB 4 m 1,5 m | BC 4 m 2,5 m", Rows(first.ListView2))

        ' Pressed again while open it stays the same window; closed, a new one is shown.
        Resultados.BtnResumen.PerformClick()
        Assert.Same(first, FormResumen)
        first.Close()
        Resultados.BtnResumen.PerformClick()
        Assert.NotSame(first, FormResumen)
        Assert.True(FormResumen.Visible)

        Resultados.BtnAtras.PerformClick()
        Application.DoEvents()
        ' Going back also hides the summary window.
        Assert.False(FormResumen.Visible)
    End Sub

    <Fact>
    Public Sub ResumenShowsTheCantileverMomentOnOneSpan()
        Dim f = Start()
        Spans(f, "4")
        f.CheckBox1.Checked = True
        AddLoad(f, f.Tabla1.Pti, 1)
        Type(f.TextBox4, "2")
        Type(f.TextBox5, "0")
        Siguiente(f).BtnResumen.PerformClick()
        ' A 2 t load at the free end of the 1 m cantilever holds 2 tm at A; the 4 m span gives B
        ' -2/4 = -0.5 t, so A takes 2.5 t.
        Assert.Equal("A 2,5 t 2 tm | B -0,5 t 0 tm", Rows(FormResumen.ListView1))
    End Sub

End Class
