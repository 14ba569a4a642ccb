Imports System.IO

''' <summary>
''' Guardar, Abrir and Exportar, each answering the program's own file dialog.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' Each call makes a new folder under the temp path, named with a fresh GUID so runs do not
    ''' share files, and writes it as all three lines of the settings file.
    ''' </summary>
    Private Shared Function Folder() As String
        Dim d = Path.Combine(Path.GetTempPath(), "crossmatter-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ' The dialogs open in this empty folder: Mono's file dialog can hang while it makes
        ' thumbnails of the pictures in a folder.
        File.WriteAllText(SettingsFile, d & vbCrLf & d & vbCrLf & d)
        Return d
    End Function

    Private Shared Function Settings() As String()
        Return File.ReadAllLines(SettingsFile)
    End Function

    ''' <summary>
    ''' Flattens the beam into one string: the twelve lengths Lo(0) to Lo(11), each load as group
    ''' index, name, type, v, a and b, then the span count and both cantilever flags; cValue is not
    ''' part of it.
    ''' </summary>
    Private Shared Function Beam(ByVal f As Form1) As String
        Dim s = String.Join(" ", Enumerable.Range(0, 12).Select(Function(i) Lo(i)))
        For Each g As Group In f.Tabla1.Controls
            For Each i As Item In g.Controls
                s &= " " & g.TabIndex & i.Name & ":" & i.CargaIndex & "," & i.vValue & "," & i.aValue & "," & i.bValue
            Next
        Next
        Return s & " " & Tramos & VIzquierdo & VDerecho
    End Function

    <Fact>
    Public Sub GuardarWritesTheBeamAndAbrirReadsItBack()
        Dim f = Start()
        Spans(f, "4", "5")
        f.CheckBox1.Checked = True
        Type(f.TextBox2, "1,5")
        f.CheckBox2.Checked = True
        Type(f.TextBox3, "2")
        AddLoad(f, f.Tabla1.Pti, 1)
        Type(f.TextBox5, "0,5")
        AddLoad(f, f.Tabla1.Pt0, 0)
        AddLoad(f, f.Tabla1.Pt0, 2)
        AddLoad(f, f.Tabla1.Pt1, 4)
        Type(f.TextBox4, "3,5")
        AddLoad(f, f.Tabla1.Ptd, 5)
        ' Taken before saving, so the reopened beam is compared with what was built rather than
        ' with what the file holds.
        Dim saved = Beam(f)

        Dim d = Folder()
        Dim name = Path.Combine(d, "viga2.txt")
        Answer(name)
        f.BtnGuardar.PerformClick()
        ' Caption stays Nothing here, while the failing cases below record "Error".
        Assert.Null(Caption)
        ' The whole file text is compared, so any change to the written format fails this check.
        Assert.Equal("1,5P12a0,5t4Q22P02t5Q43,5a1,43b1,67v2Q52a0,8", File.ReadAllText(name))
        Assert.Equal("viga2 - CrossMatter", f.Text)
        Assert.Equal(d, Settings()(1))

        ' Nuevo clears the beam first, so the later equality holds only if Abrir restored every
        ' length and load.
        f.BtnNuevo.PerformClick()
        Answer(name)
        f.BtnAbrir.PerformClick()
        Assert.Null(Caption)
        Assert.Equal(saved, Beam(f))
        Assert.True(f.CheckBox1.Checked And f.CheckBox2.Checked)
        Assert.Equal("viga2 - CrossMatter", f.Text)
        Assert.Equal(d, Settings()(0))
    End Sub

    <Fact>
    Public Sub AbrirRefusesATextThatIsNotABeam()
        Dim f = Start()
        Spans(f, "3", "3")
        Dim name = Path.Combine(Folder(), "nota.txt")
        File.WriteAllText(name, "hola")
        Answer(name)
        f.BtnAbrir.PerformClick()
        Assert.Equal("Error", Caption)
        ' A rejected file leaves a new one-span beam, not the two 3 m spans built before.
        Assert.Equal(1, Tramos)
        Assert.Equal("Nuevo 1 - CrossMatter", f.Text)
    End Sub

    <Fact>
    Public Sub WithoutTheSettingsFileGuardarAndAbrirKeepTheBeam()
        Dim f = Start()
        Spans(f, "3", "4")
        File.Delete(SettingsFile)
        Try
            Answer(Nothing)
            f.BtnGuardar.PerformClick()
            Assert.Equal("Error", Caption)
            Answer(Nothing)
            f.BtnAbrir.PerformClick()
            Assert.Equal("Error", Caption)
            Assert.Equal({3D, 4D}, {Lo(1), Lo(2)})
            Assert.Equal(2, Tramos)
        Finally
            ' Recreates the settings file so later tests find it again.
            Folder()
        End Try
    End Sub

    <Theory>
    <InlineData(2, 7)>
    <InlineData(1, 4)>
    Public Sub ExportarWritesEveryPicture(ByVal spanCount As Integer, ByVal pictures As Integer)
        Dim f = Start()
        Spans(f, Enumerable.Repeat("4", spanCount).ToArray())
        AddLoad(f, f.Tabla1.Pt0, 2)
        Dim Resultados = Siguiente(f)
        Dim d = Folder()
        Answer(Path.Combine(d, "viga.png"), 1)
        Resultados.Button2.PerformClick()
        Dim files = Directory.GetFiles(d).Select(Function(n) Path.GetFileName(n)).OrderBy(Function(n) n).ToArray()
        ' Sorting by name matches the numbering only while there are fewer than ten pictures; two
        ' spans give seven, one span four.
        Assert.Equal(Enumerable.Range(1, pictures).Select(Function(n) "viga - " & n & ".Png").ToArray(), files)
        Using b As New Bitmap(Path.Combine(d, files(0)))
            Assert.Equal(Resultados.PictureBox1.Width, b.Width)
        End Using
        Assert.Equal(d, Settings()(2))
    End Sub

End Class
