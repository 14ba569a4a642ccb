''' <summary>
''' Checks that startup shows a visible new beam titled Nuevo 1, with one 1 m span selected.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsANewBeam()
        Dim f = Start()
        Assert.True(f.Visible)
        Assert.Equal("Nuevo 1 - CrossMatter", f.Text)
        Assert.Equal({"1 =  1 m"}, f.ListBox1.Items.Cast(Of String)().ToArray())
        Assert.Equal(1, Tramos)
        Assert.Same(f.Tabla1.Pt0, SelTramo)
    End Sub

End Class
