' Form1 is an editor for a beam: lengths live in Lo by index, 0 and 11 for the end groups switched
' on by CheckBox1 and CheckBox2 and 1 to Tramos for the spans listed in ListBox1. Loads are Item
' controls held in the Group controls of Tabla1, and shared variables such as SelTramo, SelItem
' and Foc carry the current group, the current load and the load textbox being edited. TextBox1 to
' TextBox3 edit lengths and TextBox4 to TextBox7 edit the vValue, aValue, bValue and cValue of
' SelItem, each committing on Leave, so handlers move focus to ListBox1 or Label3 to commit.
' Structural changes go through ComboBox1_SelectedIndexChanged, which sets Tramos and clears
' groups above it. Beams are saved to and read from a marker-separated text format, and the last
' open and save folders are kept in CrossMatter.SettingsFile.
Imports System.IO

Public Class Form1

    ''' <summary>
    ''' Set by the constructor, so DefInstance returns the most recently constructed Form1 unless it
    ''' is assigned explicitly.
    ''' </summary>
    Private Shared FormDefInstance As Form1

    Public Shared Property DefInstance() As Form1
        Get
            Return FormDefInstance
        End Get
        Set(ByVal Value As Form1)
            FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        ' Assigned before InitializeComponent, so DefInstance already refers to this form while
        ' designer code runs.
        FormDefInstance = Me

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region " Variables "
    ''' <summary>
    ''' x is shared by many handlers both as a loop counter and as the group index passed to
    ''' SelectTramo, so any handler that loops with x overwrites a value another set; the file
    ''' handler declares its own local x.
    ''' </summary>
    Private x As Integer
    Private y As Integer
    ''' <summary>
    ''' Copy buffer filled by BtnCopiarCarga and read by BtnPegarCarga; a CargaCopyVValue equal to
    ''' vbEmpty (zero) is taken as nothing copied, so a load whose vValue is zero cannot be pasted.
    ''' </summary>
    Private CargaIndexCopy As Integer
    Private CargaCopyAValue As Decimal
    Private CargaCopyBValue As Decimal
    Private CargaCopyVValue As Decimal
#End Region

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order TextBox4 to TextBox7 matches vValue, aValue, bValue, cValue; the Enter handler and
        ' HideTextBoxSelection walk this array.
        TextBoxArray = New Windows.Forms.Control() {Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox7}

        Progress = 144
        ' Formato centres text, FormatD aligns it right (Far) and FormatI left (Near), all three
        ' centred vertically.
        Formato.Alignment = StringAlignment.Center : Formato.LineAlignment = StringAlignment.Center
        FormatD.Alignment = StringAlignment.Far : FormatD.LineAlignment = StringAlignment.Center
        FormatI.Alignment = StringAlignment.Near : FormatI.LineAlignment = StringAlignment.Center
        ' The form starts as a new document, with all lengths at 1 and one span.
        Me.BtnNuevo_Click(sender, e)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Combo index 0 means one span, so Tramos runs from 1 to 10; adding is disabled at 10 so
        ' BtnAgregarTramo never shifts a length into Lo(11).
        Tramos = Me.ComboBox1.SelectedIndex + 1
        Me.BtnAgregarTramo.Enabled = Tramos < 10
        Me.ListBox1.Items.Clear()
        For x = 1 To Tramos
            Me.ListBox1.Items.Add(x & " =  " & Lo(x) & " m") 'comboBox
        Next
        ' Setting the selection raises ListBox1_SelectedIndexChanged, which selects the last span
        ' when TextBox1 holds a committed length.
        Me.ListBox1.SelectedIndex = Tramos - 1
        ' Groups above the new span count lose their loads, so lowering the count deletes loads on
        ' the dropped spans while their Lo values stay.
        For x = Tramos + 1 To 10
            Me.Tabla1.ClearTramo(x)
        Next
        Me.Tabla1.Display()
        Me.ListBox1.Focus()
    End Sub
    'MANEJO DE EVENTOS

    ' --------MANEJO DE EVENTOS--- mixeado, textbox de editar y datos--------------------------------------------------
    Private Sub MixedTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Enter, TextBox2.Enter, TextBox3.Enter
        ' Cuts the text at its last space, e.g. "2,5 m" becomes "2,5", so the number is edited
        ' without its unit; TextEsc keeps it for Esc.
        sender.Text = sender.Text.Substring(0, sender.Text.LastIndexOf(" ")) 'sobreescritura

        TextEsc = sender.Text
        If sender Is Me.TextBox1 Then 'esto es para copiar en el tab que se esta modificando
            x = ListBox1.SelectedIndex
            ' The list entry shows dots while its length is edited; the Leave handler writes the
            ' final label back.
            ListBox1.Items(x) = x + 1 & " = ....."
        End If
    End Sub
    Private Sub MixedTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox2.KeyPress, TextBox3.KeyPress
        ' Enter and Esc only move focus, which raises Leave and commits; Esc first restores
        ' TextEsc, so the old value is what gets committed.
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            Me.ListBox1.Focus()
        ElseIf e.KeyChar = ChrW(27) Then
            e.Handled = True
            sender.Text = TextEsc
            ListBox1.Focus()

        ElseIf e.KeyChar = ChrW(8) Then
            'key backspace
        Else
            ' Anything but digits, comma, period and backspace is swallowed with a beep; the
            ' checks below still run but the key is already handled.
            If InStr("0123456789,.", e.KeyChar) = 0 Then
                e.Handled = True
                Beep()
            End If

            ' A period is turned into a comma, so the comma is the only decimal separator that
            ' reaches the text.
            If e.KeyChar = "." Then
                e.KeyChar = ","
            End If

            ' A second comma is refused unless the current selection holds the existing comma,
            ' e.g. in "1,5" with nothing selected a typed "." becomes "," and is rejected.
            If InStr(sender.SelectedText, ",") = 0 And e.KeyChar = "," And InStr(sender.text, ",") > 0 Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    Private Sub MixedTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave, TextBox2.Leave, TextBox3.Leave
        Redondear(sender)
        ' TextBox2 writes Lo(0), TextBox3 writes Lo(11) and TextBox1 writes the span selected in
        ' ListBox1, whose list label is rebuilt from the same value.
        Dim aValue As Decimal = sender.text
        If sender Is Me.TextBox2 Then
            Lo(0) = aValue
        ElseIf sender Is Me.TextBox3 Then
            Lo(11) = aValue
        Else
            x = ListBox1.SelectedIndex
            Lo(x + 1) = aValue
            ListBox1.Items(x) = x + 1 & " =  " & aValue & " m"
        End If
        sender.text = aValue & " m"

        ' After a length change each load of the selected group is refitted: SelItem is reused as
        ' the loop variable because FixTextboxValues works only on SelItem, treating aValue as the
        ' edited field, and the original SelItem is restored afterwards.
        If SelTramo.Controls.Count > 0 Then
            Dim aux As Item = SelItem
            For Each SelItem In SelTramo.Controls()
                FixTextboxValues(TextBox5)
                SelItem.Refresh()
            Next
            SelItem = aux
            TextBox5.Text = SelItem.aValue & " m"
            TextBox6.Text = SelItem.bValue & " m"
            TextBox7.Text = SelItem.cValue & " m"
        End If
    End Sub
    ' -------------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------------
    Private Sub BtnEliminarTramo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEliminarTramo.Click
        Dim Carga As Item
        ' cQ and cP count the Q and P loads of the deleted span, used to renumber later loads so
        ' numbers stay consecutive.
        Dim cP, cQ, Numero, count As Integer
        If Tramos > 1 Then
            count = ListBox1.SelectedIndex
            ' Lengths after the deleted span move down one place and the freed last slot Lo(10) is
            ' reset to 1.
            For x = count + 1 To Tramos - 1
                Lo(x) = Lo(x + 1)
            Next
            Lo(10) = 1

            For Each Carga In Tabla1.Controls(count + 1).Controls()
                If Carga.Name.Chars(0) = "Q" Then cQ += 1 Else cP += 1
            Next

            ' When the tenth span is deleted there is nothing to shift; its loads are cleared
            ' later by the ComboBox1 handler.
            If count < 9 Then
                Tabla1.Controls(count + 1).Controls.Clear()
                For x = count + 1 To Tramos - 1
                    Dim Tramo As Group = Tabla1.Controls(x)
                    Dim SigTramo As Group = Tabla1.Controls(x + 1)
                    Tramo.Height = SigTramo.Height
                    If SigTramo.Controls.Count > 0 Then
                        ' Controls(0) is taken each time because adding a control to Tramo removes
                        ' it from SigTramo, so the next load is always at index 0; e.g. with cQ =
                        ' 2 a load Q5 is renamed Q3.
                        For y = SigTramo.Controls.Count - 1 To 0 Step -1 'voy llevando el cargaIndex de SigTramo a Tramo
                            Numero = Microsoft.VisualBasic.Right(SigTramo.Controls(0).Name, Len(SigTramo.Controls(0).Name) - 1)
                            Select Case SigTramo.Controls(0).Name.Chars(0)
                                Case "Q" : SigTramo.Controls(0).Name = "Q" & Numero - cQ
                                Case "P" : SigTramo.Controls(0).Name = "P" & Numero - cP
                            End Select
                            SigTramo.Controls(0).Refresh()
                            Tramo.Controls.Add(SigTramo.Controls(0))
                        Next
                    End If
                Next
            End If

            ' Loads on the right end group PtD are numbered after the spans, so they are
            ' renumbered too when that group is in use.
            If VDerecho Then
                For Each Carga In Tabla1.PtD.Controls
                    Numero = Microsoft.VisualBasic.Right(Carga.Name, Len(Carga.Name) - 1)
                    Select Case Carga.Name.Chars(0)
                        Case "Q" : Carga.Name = "Q" & Numero - cQ
                        Case "P" : Carga.Name = "P" & Numero - cP
                    End Select
                    Carga.Refresh()
                Next
            End If

            ' Raises ComboBox1_SelectedIndexChanged, which lowers Tramos by one; e.g. with Tramos
            ' = 3 and the last span (count 2) deleted, Tramos becomes 2 and count drops to 1.
            ComboBox1.SelectedIndex = Tramos - 2
            If count >= Tramos Then count -= 1
            ListBox1.SelectedIndex = count
            SelectTramo(count + 1, 0)
            ListBox1.Focus()
        End If


    End Sub
    Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown
        ' Enter jumps to the length editor for the selected span; Delete removes that span.
        If e.KeyCode = Keys.Enter Then TextBox1.Focus()
        If e.KeyCode = Keys.Delete Then
            BtnEliminarTramo_Click(sender, e)
        End If
    End Sub
    Private Sub ChangeListBox1SelectedIndex()
        ' List index plus one gives the group index, since group 0 is the left end group.
        x = Me.ListBox1.SelectedIndex + 1
        TextBox1.Text = Lo(x) & " m"
        SelectTramo(x, 0)
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        'si el textbox no esta rellenado, change no modifica nada

        If InStr(TextBox1.Text, "m") > 0 Then
            ChangeListBox1SelectedIndex()
        End If
    End Sub
    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        TextBox1.Focus()
    End Sub
    Private Sub BtnAgregarTramo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAgregarTramo.Click
        ' count is the selected span number; the new span is inserted after it at count + 1.
        Dim count As Integer = Me.ListBox1.SelectedIndex + 1
        ' Lengths shift up from the end, e.g. Tramos = 3 and count = 2 copy Lo(3) into Lo(4) and
        ' set Lo(3) = 1.
        For x = Tramos + 1 To count + 2 Step -1
            Lo(x) = Lo(x - 1)
        Next
        Lo(count + 1) = 1
        For x = Tramos To count + 1 Step -1
            Dim Tramo1 As Group = Tabla1.Controls(x)
            Dim Tramo2 As Group = Tabla1.Controls(x + 1)
            If Tramo1.Controls.Count > 0 Then 'aqui chequeo si el tramo tiene items, cargas
                ' Each pass moves Controls(0), as adding to Tramo2 removes the load from Tramo1;
                ' load names are not renumbered here.
                For y As Integer = 0 To Tramo1.Controls.Count - 1
                    Dim nItem As Item = Tramo1.Controls(0)
                    Tramo2.Controls.Add(nItem)
                Next
            End If
            Tramo2.Height = Tramo1.Height
        Next
        ' The new group is empty after the shift and gets the default height 50.
        Tabla1.Controls(count + 1).Height = 50
        ' Raises ComboBox1_SelectedIndexChanged, raising Tramos by one and rebuilding the list,
        ' before the new span is selected.
        ComboBox1.SelectedIndex = Tramos
        ListBox1.SelectedIndex = count
    End Sub
    Private Sub ToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        ' Moving focus to Label3 first fires Leave on any load textbox, committing its edit before
        ' a new load is added.
        Me.Label3.Focus()
        x = ToolBar2.Buttons.IndexOf(e.Button)
        ' While ToolBar1 button 0 is pushed the same ToolBar2 button yields a load type two
        ' higher.
        If ToolBar1.Buttons(0).Pushed Then x += 2
        Me.Tabla1.AddItem(x)
    End Sub
    Private Sub BtnNuevo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnNuevo.Click
        For x = 0 To 11 : Lo(x) = 1 : Next
        For x = 1 To 10
            Me.Tabla1.ClearTramo(x)
        Next
        ' Setting SelectedIndex to the value it already has raises no event, so the handler is
        ' called directly when the index is already 0.
        If Me.ComboBox1.SelectedIndex = 0 Then
            Me.ComboBox1_SelectedIndexChanged(sender, e)
        Else
            Me.ComboBox1.SelectedIndex = 0
        End If
        Me.CheckBox1.Checked = False
        Me.CheckBox2.Checked = False
        ChangeToolBar1ButtonPushed(False)
        ' The save dialog strips the last 14 characters, " - CrossMatter", from this title to
        ' propose a file name, here "Nuevo 1".
        Me.Text = "Nuevo 1 - CrossMatter"
    End Sub


    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        VIzquierdo = CheckBox1.Checked
        Me.TextBox2.Enabled = VIzquierdo
        ' Turning the left end on selects group 0; turning it off deletes its loads, keeps Lo(0)
        ' and selects span 1.
        If VIzquierdo Then
            Me.TextBox2.Text = Lo(0) & " m"
            x = 0
        Else
            Me.TextBox2.Text = ""
            x = 1
            Tabla1.ClearTramo(0)
        End If
        Tabla1.Display()
        SelectTramo(x, 0)
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        VDerecho = CheckBox2.Checked
        Me.TextBox3.Enabled = VDerecho
        ' Turning the right end on selects group 11; turning it off deletes its loads and selects
        ' the last span, Tramos.
        If VDerecho Then
            Me.TextBox3.Text = Lo(11) & " m"
            x = 11
        Else
            Me.TextBox3.Text = ""
            x = Tramos
            Tabla1.ClearTramo(11)
        End If
        Tabla1.Display()
        SelectTramo(x, 0)
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ChangeToolBar1ButtonPushed(ToolBar1.Buttons.IndexOf(e.Button) <> 0)
    End Sub

    Private Sub ChangeToolBar1ButtonPushed(ByVal Concentrada As Boolean)
        Me.Label3.Focus()
        ' False pushes button 0 and widens ToolBar2 to 252 with images 2 and 3; True pushes button
        ' 1, narrows it to 126 and uses images 0 and 1.
        Select Case Concentrada
            Case False
                Me.ToolBar1.Buttons(0).Pushed = True
                Me.ToolBar1.Buttons(1).Pushed = False
                Me.ToolBar2.Width = 252
                Me.ToolBar2.Buttons(0).ImageIndex = 2
                Me.ToolBar2.Buttons(1).ImageIndex = 3
            Case True
                Me.ToolBar1.Buttons(0).Pushed = False
                Me.ToolBar1.Buttons(1).Pushed = True
                Me.ToolBar2.Width = 126
                Me.ToolBar2.Buttons(0).ImageIndex = 0
                Me.ToolBar2.Buttons(1).ImageIndex = 1
        End Select
    End Sub

    Private Sub BtnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSiguiente.Click
        Me.Cursor = Cursors.WaitCursor
        ' A new Form2 is made on every click; this form is only hidden, since closing it ends the
        ' whole program.
        FormResultados = New Form2
        FormResultados.WindowState = Me.WindowState
        FormResultados.Show()
        Me.Hide()
        Me.Cursor = Cursors.Default
    End Sub

    ' SCROLLING

    Public Sub Scroll()
        ' Tabla1 scrolls inside Panel1 through a negative Top; the bar is used only when Tabla1 is
        ' more than 3 pixels taller than the panel.
        Me.VScrollBar1.Enabled = Me.Tabla1.Height > Me.Panel1.Height + 3
        Me.VScrollBar1.Maximum = Tabla1.Height - 1
        ' With Maximum at height minus 1 and LargeChange at panel height plus 2, the highest value
        ' a user reaches is Tabla1.Height - Panel1.Height - 2.
        Me.VScrollBar1.LargeChange = Me.Panel1.Height + 2
        If Not Me.VScrollBar1.Enabled Then
            Me.Tabla1.Top = 0
            VScrollBar1.Value = 0
        ElseIf Me.Tabla1.Height + Me.Tabla1.Top < Me.Panel1.Height Then
            Me.Tabla1.Top = -(Me.Tabla1.Height - Me.Panel1.Height)
            Me.VScrollBar1.Value = -Me.Tabla1.Top
        End If
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        Me.Tabla1.Top = -Me.VScrollBar1.Value
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The wheel scrolls only while no load textbox is being edited, in steps of 50 pixels.
        If Me.VScrollBar1.Enabled And Foc Is Nothing Then
            If e.Delta < 0 Then
                ' The lower limit matches the highest reachable bar value, e.g. height 500 and
                ' panel 300 give 198, so a value of 180 moves to 198, not 230.
                If Me.VScrollBar1.Value + 50 > Me.VScrollBar1.Maximum - Me.Panel1.Height - 1 Then
                    Me.VScrollBar1.Value = Me.VScrollBar1.Maximum - Me.Panel1.Height - 1
                Else
                    Me.VScrollBar1.Value = Me.VScrollBar1.Value + 50
                End If
            End If
            If e.Delta > 0 Then
                If Me.VScrollBar1.Value - 50 < 0 Then
                    Me.VScrollBar1.Value = 0
                Else : Me.VScrollBar1.Value = Me.VScrollBar1.Value - 50
                End If
            End If
            Me.Tabla1.Top = 0 - Me.VScrollBar1.Value
        End If
    End Sub
    '' -----------------------------
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Scroll()
    End Sub

    Private Sub BtnEliminarCarga_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEliminarCarga.Click
        ' With no loads on the selected span, Eliminar removes the span itself; an empty
        ' cantilever is left as it is.
        If SelTramo.Controls.Count > 0 Then
            Tabla1.DeleteSelectedItem()
        ElseIf SelTramo.TabIndex <> 0 And SelTramo.TabIndex <> 11 Then

            BtnEliminarTramo_Click(sender, e)
        End If
    End Sub
    '-----------------------------------------------------------------------------------------------------------------



    'funcion para guardar cargar


    Private Sub BtnAbrirBtnGuardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click, BtnAbrir.Click
        ' A runtime error while reading the chosen file, including reading past the end of the
        ' text, resets to a new beam and shows the invalid-document message. Any other error, in
        ' a save or before the file is read, keeps the beam.
        On Error GoTo ErrorHandler
        ' These locals shadow the form fields, so parsing does not disturb the shared x.
        Dim aux, selector, x, CargaIndex As Integer
        Dim Filename, Str, Archivo As String

        ' The settings file holds three lines: the open folder, the save folder and the export
        ' folder. All three are written back after a successful open or save.
        Dim srr As New StreamReader(CrossMatter.SettingsFile)

        ' The settings file is read before either dialog opens; if it cannot be opened, Filename
        ' is still Nothing and the handler shows only the could-not message.
        Dim dirOpen As String = srr.ReadLine
        Dim dirSave As String = srr.ReadLine
        Dim dirExport As String = srr.ReadLine

        srr.Close()

        If sender Is BtnAbrir Then
            Dim dlg As New OpenFileDialog
            With dlg
                .InitialDirectory = dirOpen
                .Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
                ' FilterIndex 2 preselects "All files".
                .FilterIndex = 2
            End With
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strm As Stream = dlg.OpenFile

                Filename = dlg.FileName
                If Not (strm Is Nothing) Then
                    srr = New StreamReader(strm)
                    ' The beam is reset before reading, so any part the file leaves out keeps its
                    ' new-document value.
                    Me.BtnNuevo_Click(sender, e)

                    Archivo = srr.ReadToEnd
                    Dim s As String = Archivo.Chars(0)


                    ' A first character other than "t" means the file starts with a left end
                    ' length, read up to the first "t", "Q" or "P"; a load marker then hands the
                    ' text to Cargar_items from cNum, which returns the position after the loads
                    ' in cNum.
                    If s <> "t" Then
                        While s <> "t" And s <> "Q" And s <> "P"
                            Str = Str & s
                            x += 1
                            s = Archivo.Chars(x)
                        End While
                        Lo(0) = Str
                        Str = ""
                        Me.CheckBox1.Checked = True
                        If s <> "t" Then
                            SelTramo = Tabla1.Pti
                            cNum = x
                            Cargar_items(Archivo)
                            x = cNum
                        End If
                    End If

                    ' Skips the "t" and reads span lengths; each marker closes the current length,
                    ' e.g. "t5t4" gives Lo(1) = "5" and Lo(2) = "4", aux ends at 2 and ComboBox1
                    ' is set to index 1.
                    x += 1
                    s = Archivo.Chars(x)
                    While s <> "v"
                        If s = "t" Or s = "Q" Or s = "P" Then
                            aux += 1
                            Lo(aux) = Str

                            ' After a span's loads cNum points at the next marker: the end of text
                            ' or "v" ends the spans, and a "t" starts the next length.
                            If s <> "t" Then
                                SelTramo = Tabla1.Controls(aux)


                                cNum = x
                                Cargar_items(Archivo)
                                x = cNum

                                If Len(Archivo) = x Then Exit While
                                s = Archivo.Chars(x)
                                If s = "v" Then Exit While
                            End If
                            Str = ""
                            x += 1
                            s = Archivo.Chars(x)
                        End If
                        Str = Str & s
                        x += 1
                        If Len(Archivo) = x Then aux += 1 : Lo(aux) = Str : Exit While
                        s = Archivo.Chars(x)
                        If s = "v" Then aux += 1 : Lo(aux) = Str
                    End While
                    Me.ComboBox1.SelectedIndex = aux - 1

                    ' Text after "v" up to the first load marker or the end is the right end
                    ' length; any remainder is parsed as loads of PtD.
                    If s = "v" Then
                        Str = ""
                        x += 1
                        While s <> "Q" And s <> "P"
                            Str = Str & Archivo.Chars(x)
                            x += 1
                            If Len(Archivo) = x Then Exit While
                            s = Archivo.Chars(x)
                        End While
                        Lo(11) = Str
                        Me.CheckBox2.Checked = True

                        If Len(Archivo) <> x Then
                            SelTramo = Tabla1.PtD
                            cNum = x
                            Cargar_items(Archivo)
                        End If

                    End If
                    Tabla1.Display()
                    ' Q and P are set to vbEmpty (zero) once parsing ends.
                    Q = vbEmpty : P = vbEmpty
                    ' Setting SelectedIndex or Checked to the value it already has raises no
                    ' event, e.g. a one-span file leaves ComboBox1 at index 0, so the handlers are
                    ' called directly to refresh lists, textboxes and selection.
                    ComboBox1_SelectedIndexChanged(sender, e)
                    CheckBox1_CheckedChanged(sender, e)
                    CheckBox2_CheckedChanged(sender, e)
                    srr.Close()
                End If
                strm.Close()
                ' selector is 1 after an open, 2 after a save and stays 0 when a dialog is
                ' cancelled, so the settings file is rewritten only on success.
                selector = 1
            End If
        Else 'sender= BtnGuardar
            Dim dlg As New SaveFileDialog
            With dlg
                .InitialDirectory = dirSave
                .Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
                .FilterIndex = 2
                .DefaultExt = "txt"
                .AddExtension = True
                .FileName = Microsoft.VisualBasic.Left(Me.Text, Len(Me.Text) - 14)
            End With
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strm As Stream = dlg.OpenFile
                If Not (strm Is Nothing) Then

                    Dim swr As New StreamWriter(strm)

                    ' Each load is written as the first letter of its name, its type and vValue,
                    ' plus "a" and aValue except for types 0 and 2, plus "b" and bValue for type
                    ' 4; e.g. Lo(0) = 2 with load Q1 of type 1, vValue 3 and aValue 0,5 gives
                    ' "2Q13a0,5".
                    If Me.TextBox2.Enabled Then
                        Archivo = Lo(0)
                        For Each item As Item In Tabla1.Pti.Controls
                            CargaIndex = item.CargaIndex() 'la cosa mas chapucera nunca hecha
                            Archivo = Archivo & item.Name.Chars(0) & CargaIndex & item.vValue
                            If CargaIndex <> 0 And CargaIndex <> 2 Then _
                                Archivo = Archivo & "a" & item.aValue
                            If CargaIndex = 4 Then Archivo = Archivo & "b" & item.bValue
                        Next
                    End If

                    ' Spans 1 to Tramos are written, each opened by "t" and its length.
                    For x = 0 To Me.ComboBox1.SelectedIndex
                        Archivo = Archivo & "t" & Lo(x + 1)
                        For Each item As Item In Tabla1.Controls(x + 1).Controls
                            CargaIndex = item.CargaIndex
                            Archivo = Archivo & item.Name.Chars(0) & CargaIndex & item.vValue
                            If CargaIndex <> 0 And CargaIndex <> 2 Then _
                                Archivo = Archivo & "a" & item.aValue
                            If CargaIndex = 4 Then Archivo = Archivo & "b" & item.bValue
                        Next
                    Next

                    ' The right end is written only while CheckBox2 has enabled TextBox3, opened
                    ' by "v".
                    If Me.TextBox3.Enabled Then
                        Archivo = Archivo & "v" & Lo(11)
                        For Each item As Item In Tabla1.PtD.Controls
                            CargaIndex = item.CargaIndex()
                            Archivo = Archivo & item.Name.Chars(0) & CargaIndex & item.vValue
                            If CargaIndex <> 0 And CargaIndex <> 2 Then _
                                Archivo = Archivo & "a" & item.aValue
                            If CargaIndex = 4 Then Archivo = Archivo & "b" & item.bValue
                        Next
                    End If
                    swr.Write(Archivo)

                    swr.Close()
                End If
                strm.Close()

                Filename = dlg.FileName
                selector = 2
            End If
        End If

        If selector Then
            Archivo = Filename
            ' The title keeps the file name without folder or extension, e.g. "dir\viga.txt" gives
            ' "viga - CrossMatter".
            If Archivo.LastIndexOf(".") > 0 Then
                Archivo = Archivo.Remove(Archivo.LastIndexOf("."), Len(Archivo) - Archivo.LastIndexOf("."))
            End If

            Me.Text = Archivo.Remove(0, Archivo.LastIndexOf(Path.DirectorySeparatorChar) + 1) & " - CrossMatter"

            Archivo = Filename.Substring(0, Filename.LastIndexOf(Path.DirectorySeparatorChar))
            ' Only the folder for the action just done is replaced; the export folder is written
            ' back unchanged.
            If selector = 1 Then dirOpen = Archivo Else : dirSave = Archivo
            Dim swr2 As New StreamWriter(CrossMatter.SettingsFile)
            swr2.Write(dirOpen & vbCrLf & dirSave & vbCrLf & dirExport)
            swr2.Close()
        End If
        Exit Sub

ErrorHandler:
        If Not srr Is Nothing Then srr.Close()
        ' Save errors, and errors before a file was chosen, keep the current beam.
        If sender Is BtnGuardar Or Filename Is Nothing Then
            MsgBox("No se pudo " & LCase(sender.Text) & " el archivo", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If
        BtnNuevo_Click(sender, e)

        MsgBox("El archivo que intenta abrir no es un documento valido", MsgBoxStyle.Exclamation, "Error")
    End Sub

    ' FIN ARCHIVOS
    Public Sub MixedTextBoxTabla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress, TextBox5.KeyPress, TextBox6.KeyPress, TextBox7.KeyPress
        ' Same key filter as the length editors, except Enter and Esc move focus to Label3, whose
        ' focus fires Leave and commits.
        If e.KeyChar = ChrW(13) Then 'enter
            e.Handled = True
            Me.Label3.Focus()
        ElseIf e.KeyChar = ChrW(27) Then 'esc
            e.Handled = True
            sender.Text = TextEsc
            Me.Label3.Focus()
        ElseIf e.KeyChar = ChrW(8) Then
            'key backspace
        Else
            If InStr("0123456789,.", e.KeyChar) = 0 Then
                e.Handled = True
                Beep()
            End If

            If e.KeyChar = "." Then
                e.KeyChar = ","
            End If

            If InStr(sender.SelectedText, ",") = 0 And e.KeyChar = "," And InStr(sender.Text, ",") > 0 Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    Private Sub MixedTextBoxTabla_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox4.MouseMove, TextBox5.MouseMove, TextBox6.MouseMove, TextBox7.MouseMove
        ' Hover highlighting is off while a load textbox is being edited.
        If Foc Is Nothing Then ShowSelection(sender)
    End Sub

    Private Sub MixedTextBoxTabla_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.MouseLeave, TextBox5.MouseLeave, TextBox6.MouseLeave, TextBox7.MouseLeave
        If Foc Is Nothing Then HideSelection(sender)
    End Sub

    Private Sub MixedTextBoxTabla_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.Enter, TextBox5.Enter, TextBox6.Enter, TextBox7.Enter
        ' Foc holds the textbox being edited until its Leave handler clears it.
        Foc = sender
        sender.Text = sender.Text.Substring(0, sender.Text.LastIndexOf(" ")) 'sobreescritura
        TextEsc = sender.Text
        ShowSelection(sender)
        For Each TextBox As TextBox In TextBoxArray
            ' The other load textboxes move to Top 60, the spot SetTextBoxPosition gives unused
            ' fields, so only the edited one shows.
            If Not TextBox Is sender Then TextBox.Top = 60
        Next
    End Sub
    Private Sub MixedTextBoxTabla_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.Leave, TextBox5.Leave, TextBox6.Leave, TextBox7.Leave
        ' The edited field is written to SelItem first and FixTextboxValues then adjusts the
        ' others; Foc is cleared before HideTextBoxSelection, which acts only when Foc is Nothing.
        Redondear(Foc)
        If Foc Is Me.TextBox4 Then
            SelItem.vValue = Foc.Text
        ElseIf Foc Is Me.TextBox5 Then
            SelItem.aValue = Foc.Text
        ElseIf Foc Is Me.TextBox6 Then
            SelItem.bValue = Foc.Text
        ElseIf Foc Is Me.TextBox7 Then
            SelItem.cValue = Foc.Text
        End If
        FixTextboxValues(Foc)
        TextBox4.Text = SelItem.vValue & " t/m"
        TextBox5.Text = SelItem.aValue & " m"
        TextBox6.Text = SelItem.bValue & " m"
        TextBox7.Text = SelItem.cValue & " m"
        Foc = Nothing
        SetTextBoxPosition()
        HideTextBoxSelection()
    End Sub

    Public Sub FixTextboxValues(ByVal e As TextBox)
        ' A group's TabIndex is its Lo index, so tLength is the length of the selected span or end
        ' group.
        Dim tLength As Decimal = Lo(SelTramo.TabIndex)
        Select Case SelItem.CargaIndex
            ' Types 1, 3 and 5 keep aValue + bValue = tLength with each at least 0,01, e.g.
            ' tLength 5 and aValue 4,995 give aValue 4,99 and bValue 0,01; group 11 lets aValue
            ' reach tLength and group 0 lets bValue reach it.
            Case 1, 3, 5
                If e Is Me.TextBox5 Then
                    If SelTramo.TabIndex = 11 And SelItem.aValue >= tLength Then
                        SelItem.aValue = tLength
                        SelItem.bValue = 0
                    Else
                        If SelItem.aValue + 0.02 > tLength Then SelItem.aValue = tLength - 0.01
                        SelItem.bValue = tLength - SelItem.aValue
                    End If
                Else
                    If SelTramo.TabIndex = 0 And SelItem.bValue >= tLength Then
                        SelItem.bValue = tLength
                        SelItem.aValue = 0
                    Else
                        If SelItem.bValue + 0.02 > tLength Then SelItem.bValue = tLength - 0.01
                        SelItem.aValue = tLength - SelItem.bValue
                    End If
                End If

            ' Type 4 keeps aValue + bValue + cValue = tLength, e.g. tLength 4, aValue 3,5 and
            ' bValue 1 exceed it, so aValue becomes 3,98, bValue 0,01 and cValue 0,01.
            Case 4
                If e IsNot Me.TextBox7 Then
                    If e Is Me.TextBox5 Then
                        If SelItem.aValue + SelItem.bValue + 0.03 > tLength Then
                            SelItem.aValue = tLength - 0.02
                            SelItem.bValue = 0.01
                        End If
                    Else
                        If SelItem.aValue + SelItem.bValue + 0.03 > tLength Then
                            SelItem.aValue = 0.01
                            SelItem.bValue = tLength - 0.02
                        End If
                    End If
                    SelItem.cValue = tLength - SelItem.aValue - SelItem.bValue
                Else
                    If SelItem.bValue + SelItem.cValue + 0.03 > tLength Then
                        SelItem.bValue = 0.01
                        SelItem.cValue = tLength - 0.02
                    End If
                    SelItem.aValue = tLength - SelItem.bValue - SelItem.cValue
                End If
        End Select
        ' Each value is rounded to at most two decimals through Format "0.##"; types 0 and 2 get
        ' only this step.
        SelItem.aValue = Format(SelItem.aValue, "0.##")
        SelItem.bValue = Format(SelItem.bValue, "0.##")
        SelItem.cValue = Format(SelItem.cValue, "0.##")
    End Sub

    Public Sub HideTextBoxSelection()
        ' Acts only when nothing is being edited, and restores any box still drawn with a border.
        If Foc Is Nothing Then
            For Each TextBox As TextBox In TextBoxArray
                If TextBox.BorderStyle = BorderStyle.FixedSingle Then HideSelection(TextBox)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Highlighted boxes are white with a border and placed a few pixels up, left and wider than in
    ''' HideSelection, whose tops match SetTextBoxPosition for the current load type.
    ''' </summary>
    Private Sub ShowSelection(ByVal e As TextBox)
        e.BackColor = Color.White
        e.ForeColor = Color.Black
        e.BorderStyle = BorderStyle.FixedSingle
        If e Is Me.TextBox4 Then
            e.Left = 181 : e.Width = 59 : e.Top = 17
        Else
            e.Left = 125 : e.Width = 48
        End If
        If e Is Me.TextBox7 Then
            e.Top = 30
        End If
        Select Case SelItem.CargaIndex
            Case 1, 3, 5
                If e Is Me.TextBox5 Then
                    e.Top = 6
                ElseIf e Is Me.TextBox6 Then
                    e.Top = 26
                End If

            Case 4
                If e Is Me.TextBox5 Then
                    e.Top = 1
                ElseIf e Is Me.TextBox6 Then
                    e.Top = 16
                End If
        End Select
    End Sub
    Public Sub HideSelection(ByVal e As TextBox)
        e.BackColor = SystemColors.Highlight
        e.ForeColor = Color.White
        e.BorderStyle = BorderStyle.None
        If e Is Me.TextBox4 Then
            e.Left = 183 : e.Width = 57 : e.Top = 19
        Else
            e.Left = 127 : e.Width = 46
        End If
        If e Is Me.TextBox7 Then
            e.Top = 33
        End If
        Select Case SelItem.CargaIndex
            Case 1, 3, 5
                If e Is Me.TextBox5 Then
                    e.Top = 8
                ElseIf e Is Me.TextBox6 Then
                    e.Top = 28
                End If

            Case 4
                If e Is Me.TextBox5 Then
                    e.Top = 3
                ElseIf e Is Me.TextBox6 Then
                    e.Top = 18
                End If
        End Select
    End Sub

    Public Sub SetTextBoxValues()
        Me.TextBox4.Text = SelItem.vValue & " t/m"
        TextBox5.Text = SelItem.aValue & " m"
        Me.TextBox6.Text = SelItem.bValue & " m"
        Me.TextBox7.Text = SelItem.cValue & " m"
        SetTextBoxPosition()
    End Sub
    Public Sub SetTextBoxPosition()
        ' Type decides which fields show: 0 and 2 only the value, 1, 3 and 5 aValue and bValue, 4
        ' all three distances; the rest sit at Top 60.
        Me.TextBox4.Top = 19
        Select Case SelItem.CargaIndex
            Case 0, 2
                TextBox5.Top = 60
                Me.TextBox6.Top = 60
                Me.TextBox7.Top = 60
            Case 1, 3, 5
                Me.TextBox5.Top = 8
                Me.TextBox6.Top = 28
                Me.TextBox7.Top = 60
            Case 4
                Me.TextBox5.Top = 3
                Me.TextBox6.Top = 18
                Me.TextBox7.Top = 33
        End Select
    End Sub

    Private Sub MixedControls_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, Panel1.MouseDown, Label1.MouseDown, Label2.MouseDown, Label3.MouseDown, ToolBar1.MouseDown, ToolBar2.MouseDown
        ' Clicking the background moves focus to Label3, committing any open edit through the
        ' Leave handlers.
        Me.Label3.Focus()
    End Sub
    ''' <summary>
    ''' End stops the whole program, including a Form2 opened by BtnSiguiente.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        End
    End Sub
    Private Sub BtnPegarCarga_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPegarCarga.Click
        If CargaCopyVValue = vbEmpty Then Exit Sub
        ' The copied values are written to SelItem after AddItem, then refitted by
        ' FixTextboxValues with aValue as the edited field, e.g. a type 1 load with aValue 3
        ' pasted on a span of length 2 gets aValue 1,99 and bValue 0,01.
        Tabla1.AddItem(CargaIndexCopy)
        SelItem.vValue = CargaCopyVValue
        If CargaIndexCopy <> 0 And CargaIndexCopy <> 2 Then
            SelItem.aValue = CargaCopyAValue
            If CargaIndexCopy = 1 Then
                Select Case SelTramo.TabIndex
                    ' For type 1 an aValue equal to Lo(11) becomes zero on the left end group, a
                    ' zero becomes Lo(11) on the right end group and 0,01 on a span.
                    Case 0 : If CargaCopyAValue = Lo(11) Then SelItem.aValue = vbEmpty
                    Case 11 : If CargaCopyAValue = vbEmpty Then SelItem.aValue = Lo(11)
                    Case Else : If CargaCopyAValue = vbEmpty Then SelItem.aValue = 0.01
                End Select
            ElseIf CargaIndexCopy = 4 Then
                SelItem.bValue = CargaCopyBValue
            End If
            FixTextboxValues(Me.TextBox5)
        End If
        SelectItem(SelItem)
    End Sub

    Private Sub BtnCopiarCarga_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCopiarCarga.Click
        ' aValue and bValue are copied only for types that use them; otherwise the buffer keeps
        ' older values, which paste does not read for those types.
        If SelItem Is ItemNull Then Exit Sub

        CargaIndexCopy = SelItem.CargaIndex
        CargaCopyVValue = SelItem.vValue
        If CargaIndexCopy <> 0 And CargaIndexCopy <> 2 Then
            CargaCopyAValue = SelItem.aValue
            If CargaIndexCopy = 4 Then
                CargaCopyBValue = SelItem.bValue
            End If
        End If
    End Sub

    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        ' Both key handlers mark every key handled; the span count is otherwise set by code such
        ' as BtnAgregarTramo, BtnEliminarTramo and the file handler.
        e.Handled = True
    End Sub

    Private Sub ComboBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox1.KeyDown
        e.Handled = True
    End Sub
    ' FIN GUARDAR CARGAS

End Class
