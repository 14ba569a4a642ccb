Imports System.Reflection

''' <summary>
''' Drives the program as a user would: starts Form1 as the program's start does, clicks, types
''' and answers its dialogs.
''' </summary>
Module Ui
    Public Function Start() As Form1
        ' A new process has no cantilevers; Nuevo leaves the check boxes of a new form unchanged.
        VIzquierdo = False : VDerecho = False
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Raises a protected On... event method of a control, as a click or key would.</summary>
    Public Sub Raise(ByVal c As Object, ByVal name As String, ByVal e As EventArgs)
        Dim t As Type = c.GetType()
        Dim m As MethodInfo = Nothing
        While m Is Nothing
            m = t.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, New Type() {e.GetType()}, Nothing)
            t = t.BaseType
        End While
        m.Invoke(c, New Object() {e})
        Application.DoEvents()
    End Sub

    Public Sub ClickOn(ByVal c As Control)
        Raise(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    ''' <summary>Presses button i of a tool bar.</summary>
    Public Sub Tool(ByVal bar As ToolBar, ByVal i As Integer)
        Raise(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(i)))
    End Sub

    ''' <summary>Sets the number of spans and their lengths in the combo, the list and the Longitud box.</summary>
    Public Sub Spans(ByVal f As Form1, ByVal ParamArray lengths() As String)
        f.ComboBox1.SelectedIndex = lengths.Length - 1
        For i As Integer = 0 To lengths.Length - 1
            f.ListBox1.SelectedIndex = i
            Type(f.TextBox1, lengths(i))
        Next
    End Sub

    ''' <summary>Selects a span or cantilever and adds a load of type 0 to 5 with ToolBar1 and ToolBar2.</summary>
    Public Sub AddLoad(ByVal f As Form1, ByVal g As Group, ByVal type As Integer)
        ClickOn(g)
        Tool(f.ToolBar1, If(type < 2, 1, 0))
        Tool(f.ToolBar2, If(type < 2, type, type - 2))
    End Sub

    ''' <summary>Enters a box, types the text over what is there and ends with Enter.</summary>
    Public Sub Type(ByVal box As TextBox, ByVal text As String, Optional ByVal key As Char = ChrW(13))
        box.Focus()
        Application.DoEvents()
        box.Text = text
        Raise(box, "OnKeyPress", New KeyPressEventArgs(key))
    End Sub
End Module

Module Dialogs
    ''' <summary>Caption of the last message box answered.</summary>
    Public Caption As String

    ''' <summary>
    ''' Answers the next file dialog with fileName (Nothing cancels it) and the file type typeIndex
    ''' (0 based, -1 keeps it), and closes every message box with OK, keeping its caption.
    ''' </summary>
    Public Sub Answer(ByVal fileName As String, Optional ByVal typeIndex As Integer = -1)
        Caption = Nothing
        If Not Ticker Is Nothing Then Ticker.Stop()
        Dim answered, seen As Boolean
        Ticker = New Timer With {.Interval = 100}
        AddHandler Ticker.Tick, Sub()
                               For Each fm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   Dim buttons = fm.Controls.OfType(Of Button)()
                                   If fm.GetType().Name = "DialogForm" And Not answered Then
                                       ' Answered a tick after it shows, once it has listed its folder.
                                       answered = seen
                                       seen = True
                                       If Not answered Then Continue For
                                       Dim boxes = fm.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox))
                                       Dim kind = boxes.First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList)
                                       If typeIndex >= 0 Then kind.SelectedIndex = typeIndex
                                       If fileName Is Nothing Then
                                           buttons.First(Function(b) b.Text = "Cancel").PerformClick()
                                       Else
                                           boxes.First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = fileName
                                           buttons.First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick()
                                       End If
                                   ElseIf fm.GetType().Name = "MessageBoxForm" Then
                                       Caption = fm.Text
                                       buttons.First().PerformClick()
                                   End If
                               Next
                           End Sub
        Ticker.Start()
    End Sub

    Private Ticker As Timer
End Module

Module Results
    ''' <summary>Opens the results window as Siguiente does.</summary>
    Public Function Siguiente(ByVal f As Form1) As Form2
        f.BtnSiguiente.PerformClick()
        Application.DoEvents()
        Return FormResultados
    End Function
End Module
