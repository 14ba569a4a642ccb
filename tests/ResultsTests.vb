''' <summary>
''' The results window: fixed-end moments, balancing, reactions, maximum-moment positions and the
''' diagrams, for the beams a user builds in the table.
''' </summary>
Public Class ResultsTests

    ''' <summary>
    ''' Each of the four pictures checked must hold an image at least 20 px high.
    ''' </summary>
    Private Shared Sub AssertDrawn(ByVal Resultados As Form2)
        For Each p As PictureBox In New PictureBox() {Resultados.PictureBox1, Resultados.PictureBox7, Resultados.PictureBox3, Resultados.PictureBox6}
            Assert.NotNull(p.Image)
            Assert.True(p.Height >= 20)
        Next
    End Sub

    <Fact>
    Public Sub TwoUniformSpansAndAtras()
        Dim f = Start()
        Spans(f, "4", "4")
        AddLoad(f, f.Tabla1.Pt0, 2)
        AddLoad(f, f.Tabla1.Pt1, 2)
        Dim Resultados = Siguiente(f)
        Assert.True(Resultados.Visible)
        Assert.False(f.Visible)
        Assert.Equal("Nuevo 1 - Resultados - CrossMatter", Resultados.Text)

        ' Pinned far ends: the inner ends take wL²/8.
        Assert.Equal({0D, -4D, 4D, 0D}, {Mn(1), Mn(2), Mn(3), Mn(4)})
        ' Both inner ends already stand at 4 and -4, so B has nothing to balance and keeps -4.
        Assert.Equal(-4D, MnF(0))
        ' wL²/8 = 4 on 4 m gives w = 2 t/m, so each span carries 8 t: its pinned end takes 4 - 4/4
        ' = 3 and its end at B 4 + 1 = 5.
        Assert.Equal({3D, 5D, 5D, 3D}, {R(1), R(11), R(2), R(12)})
        ' Shear falls to zero at reaction over w: 3 / 2 = 1.5 m from A, and 5 / 2 = 2.5 m from B
        ' in span 2.
        Assert.Equal({1.5D, 2.5D}, {Xm(1), Xm(2)})
        AssertDrawn(Resultados)
        Assert.NotNull(Resultados.PictureBox2.Image)
        Assert.NotNull(Resultados.PictureBox5.Image)

        Resultados.BtnAtras.PerformClick()
        Application.DoEvents()
        Assert.True(f.Visible)
        Assert.False(Resultados.Visible)
    End Sub

    <Fact>
    Public Sub BothCantilevers()
        Dim f = Start()
        Spans(f, "4", "4")
        f.CheckBox1.Checked = True
        f.CheckBox2.Checked = True
        For Each g As Group In New Group() {f.Tabla1.Pti, f.Tabla1.Pt0, f.Tabla1.Pt1, f.Tabla1.Ptd}
            AddLoad(f, g, 2)
        Next
        Dim Resultados = Siguiente(f)

        ' Fixed ends at A and C, where the 1 m cantilevers hold 1 tm.
        Assert.Equal({-1D, 2.667D, -2.667D, 2.667D, -2.667D, 1D}, {Mn(0), Mn(1), Mn(2), Mn(3), Mn(4), Mn(21)})
        ' Releasing A from 2.667 to the cantilever's 1 carries half of the 1.667 to B: -2.667 -
        ' 0.833 = -3.5, and likewise from C.
        Assert.Equal(-3.5D, MnF(0), 2)
        ' Each 1 m cantilever under 2 t/m carries 2 t.
        Assert.Equal({2D, 2D}, {R(0), R(21)})
        ' Span 1 ends: 4 + (1 - 3.5) / 4 = 3.375 at A, plus the cantilever's 2 t; 4 + 0.625 =
        ' 4.625 at B on each side.
        Assert.Equal(5.375D, R(0) + R(1), 2)
        Assert.Equal(9.25D, R(11) + R(2), 2)
        Assert.Equal(5.375D, R(12) + R(21), 2)
        ' 3.375 / 2 = 1.6875 m, where shear from A falls to zero.
        Assert.Equal(1.688D, Xm(1), 2)
        AssertDrawn(Resultados)
    End Sub

    <Fact>
    Public Sub SingleSpanWithPointLoad()
        Dim f = Start()
        Spans(f, "4")
        AddLoad(f, f.Tabla1.Pt0, 1)
        Type(f.TextBox5, "1")
        Dim Resultados = Siguiente(f)
        ' A 2 t load at 1 m on 4 m splits 2·3/4 = 1.5 to A and 2·1/4 = 0.5 to B; the moment peaks
        ' under the load.
        Assert.Equal({1.5D, 0.5D}, {R(1), R(11)})
        Assert.Equal(1D, Xm(1))
        AssertDrawn(Resultados)
        ' PictureBox2, where GraphicB draws the fixed-end moments, is hidden with a single span.
        Assert.False(Resultados.PictureBox2.Visible)
    End Sub

    <Fact>
    Public Sub SingleSpanWithLeftCantileverLiftsTheFarSupport()
        Dim f = Start()
        Spans(f, "4")
        f.CheckBox1.Checked = True
        AddLoad(f, f.Tabla1.Pti, 2)
        Siguiente(f)
        Assert.Equal(2.25D, R(0) + R(1))
        ' The 2 t cantilever resultant stands 0.5 m out, so its 1 tm gives B -1/4 t and A takes 2
        ' + 0.25.
        Assert.Equal(-0.25D, R(11))
    End Sub

    <Fact>
    Public Sub FixedEndMomentsFollowLoadPositions()
        Dim f = Start()
        Spans(f, "4", "4", "4")
        f.CheckBox1.Checked = True
        Type(f.TextBox2, "2")
        f.CheckBox2.Checked = True
        Type(f.TextBox3, "2")
        ' Cantilever positions: from the free end on the left, from the support on the right.
        AddLoad(f, f.Tabla1.Pti, 1)
        Type(f.TextBox5, "0,5")
        AddLoad(f, f.Tabla1.Ptd, 1)
        Type(f.TextBox5, "0,5")
        ' Middle span: 2 t at 1 m and 2 t/m from the support to 2 m.
        AddLoad(f, f.Tabla1.Pt1, 1)
        Type(f.TextBox5, "1")
        AddLoad(f, f.Tabla1.Pt1, 3)
        Type(f.TextBox5, "2")
        Siguiente(f)
        ' A 2 t load 0.5 m from the free end of the 2 m cantilever acts 1.5 m from A: -(2 × 1.5) =
        ' -3; on the right, 2 × 0.5 = 1.
        Assert.Equal(-3D, Mn(0))
        Assert.Equal(1D, Mn(21))
        ' The point load gives 2·1·3²/4² = 1.125 and -2·1²·3/4² = -0.375; 2 t/m from 0 to 2 m adds
        ' 1.833 and -0.833.
        Assert.Equal({2.958D, -1.208D}, {Mn(3), Mn(4)})
    End Sub

    <Fact>
    Public Sub EveryLoadTypeOnEveryPartBalancesTheReactions()
        Dim f = Start()
        Spans(f, "4", "5", "3")
        f.CheckBox1.Checked = True
        f.CheckBox2.Checked = True
        Dim total As Decimal
        For Each g As Group In New Group() {f.Tabla1.Pti, f.Tabla1.Pt0, f.Tabla1.Pt1, f.Tabla1.Pt2, f.Tabla1.Ptd}
            For type As Integer = 0 To 5
                AddLoad(f, g, type)
                Select Case type
                    ' total sums each load's resultant: v for point loads, v times the span for
                    ' type 2, v·a for type 3 and v·b for types 4 and 5.
                    Case 0, 1 : total += SelItem.vValue
                    Case 2 : total += SelItem.vValue * Lo(g.TabIndex)
                    Case 3 : total += SelItem.vValue * SelItem.aValue
                    Case Else : total += SelItem.vValue * SelItem.bValue
                End Select
            Next
        Next
        Dim Resultados = Siguiente(f)
        Assert.Equal(total, R.Sum(), 1)
        For t As Integer = 1 To 3
            Assert.InRange(Xm(t), 0.01D, Lo(t))
        Next
        AssertDrawn(Resultados)
    End Sub

    <Fact>
    Public Sub ScaleBoxesRedrawTheBeamAndTheShear()
        Dim f = Start()
        Spans(f, "4", "4")
        AddLoad(f, f.Tabla1.Pt0, 2)
        Dim Resultados = Siguiente(f)
        Dim w = Resultados.PictureBox1.Width, h = Resultados.PictureBox1.Height, v = Resultados.PictureBox7.Height
        Type(Resultados.TextBox1, "2")
        Assert.Equal("2 m/cm", Resultados.TextBox1.Text)
        Assert.InRange(Resultados.PictureBox1.Width, 2 * w - 32, 2 * w - 28)
        Type(Resultados.TextBox2, "2")
        ' GraphicA makes the picture Top + 60 high with Top = 30 + Max·EscF, so the taller load
        ' adds about 75 px.
        Assert.InRange(Resultados.PictureBox1.Height, h + 74, h + 77)
        Type(Resultados.TextBox3, "1")
        Assert.True(Resultados.PictureBox7.Height > v)
        Assert.Equal(Resultados.PictureBox1.Bottom + 10, Resultados.PictureBox7.Top)
    End Sub

    <Fact>
    Public Sub CerrarEndsTheProgram()
        If Environment.GetEnvironmentVariable("CROSSMATTER_CHILD") = "Cerrar" Then
            Siguiente(Start()).BtnCerrar.PerformClick()
            Assert.True(False, "Cerrar returned")
        End If
        ' The same test in a runner of its own, since End stops the whole process.
        Dim p As New ProcessStartInfo("mono", """" & Environment.GetCommandLineArgs()(0) & """ CrossMatter.Tests.dll -method " & Me.GetType().FullName & ".CerrarEndsTheProgram")
        p.UseShellExecute = False
        p.RedirectStandardOutput = True
        p.EnvironmentVariables("CROSSMATTER_CHILD") = "Cerrar"
        Dim child = Process.Start(p)
        Dim output = child.StandardOutput.ReadToEnd()
        child.WaitForExit()
        ' Exit code 0 and no "Total:" summary in the output show the child stopped inside the
        ' test.
        Assert.Equal(0, child.ExitCode)
        Assert.DoesNotContain("Total:", output)
    End Sub

End Class
