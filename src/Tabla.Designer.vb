Partial Class Tabla
    Inherits System.Windows.Forms.Control

    'Control reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Ptd = New CrossMatter.Group
        Me.Pt9 = New CrossMatter.Group
        Me.Pt8 = New CrossMatter.Group
        Me.Pt7 = New CrossMatter.Group
        Me.Pt6 = New CrossMatter.Group
        Me.Pt5 = New CrossMatter.Group
        Me.Pt4 = New CrossMatter.Group
        Me.Pt3 = New CrossMatter.Group
        Me.Pt2 = New CrossMatter.Group
        Me.Pt1 = New CrossMatter.Group
        Me.Pt0 = New CrossMatter.Group
        Me.Pti = New CrossMatter.Group
        Me.SuspendLayout()
        '
        'Ptd
        '
        Me.Ptd.Text = "Voladizo Derecho"
        Me.Ptd.Location = New System.Drawing.Point(0, 572)
        Me.Ptd.Name = "Ptd"
        Me.Ptd.Size = New System.Drawing.Size(305, 50)
        Me.Ptd.TabIndex = 11
        '
        'Pt9
        '
        Me.Pt9.Text = "Tramo 10"
        Me.Pt9.Location = New System.Drawing.Point(0, 520)
        Me.Pt9.Name = "Pt9"
        Me.Pt9.Size = New System.Drawing.Size(305, 50)
        Me.Pt9.TabIndex = 10
        '
        'Pt8
        '
        Me.Pt8.Text = "Tramo 9"
        Me.Pt8.Location = New System.Drawing.Point(0, 468)
        Me.Pt8.Name = "Pt8"
        Me.Pt8.Size = New System.Drawing.Size(305, 50)
        Me.Pt8.TabIndex = 9
        '
        'Pt7
        '
        Me.Pt7.Text = "Tramo 8"
        Me.Pt7.Location = New System.Drawing.Point(0, 416)
        Me.Pt7.Name = "Pt7"
        Me.Pt7.Size = New System.Drawing.Size(305, 50)
        Me.Pt7.TabIndex = 8
        '
        'Pt6
        '
        Me.Pt6.Text = "Tramo 7"
        Me.Pt6.Location = New System.Drawing.Point(0, 364)
        Me.Pt6.Name = "Pt6"
        Me.Pt6.Size = New System.Drawing.Size(305, 50)
        Me.Pt6.TabIndex = 7
        '
        'Pt5
        '
        Me.Pt5.Text = "Tramo 6"
        Me.Pt5.Location = New System.Drawing.Point(0, 312)
        Me.Pt5.Name = "Pt5"
        Me.Pt5.Size = New System.Drawing.Size(305, 50)
        Me.Pt5.TabIndex = 6
        '
        'Pt4
        '
        Me.Pt4.Text = "Tramo 5"
        Me.Pt4.Location = New System.Drawing.Point(0, 260)
        Me.Pt4.Name = "Pt4"
        Me.Pt4.Size = New System.Drawing.Size(305, 50)
        Me.Pt4.TabIndex = 5
        '
        'Pt3
        '
        Me.Pt3.Text = "Tramo 4"
        Me.Pt3.Location = New System.Drawing.Point(0, 208)
        Me.Pt3.Name = "Pt3"
        Me.Pt3.Size = New System.Drawing.Size(305, 50)
        Me.Pt3.TabIndex = 4
        '
        'Pt2
        '
        Me.Pt2.Text = "Tramo 3"
        Me.Pt2.Location = New System.Drawing.Point(0, 156)
        Me.Pt2.Name = "Pt2"
        Me.Pt2.Size = New System.Drawing.Size(305, 50)
        Me.Pt2.TabIndex = 3
        '
        'Pt1
        '
        Me.Pt1.Text = "Tramo 2"
        Me.Pt1.Location = New System.Drawing.Point(0, 104)
        Me.Pt1.Name = "Pt1"
        Me.Pt1.Size = New System.Drawing.Size(305, 50)
        Me.Pt1.TabIndex = 2
        '
        'Pt0
        '
        Me.Pt0.Text = "Tramo 1"
        Me.Pt0.Location = New System.Drawing.Point(0, 52)
        Me.Pt0.Name = "Pt0"
        Me.Pt0.Size = New System.Drawing.Size(305, 50)
        Me.Pt0.TabIndex = 1
        '
        'Pti
        '
        Me.Pti.Text = "Voladizo Izquierdo"
        Me.Pti.Name = "Pti"
        Me.Pti.Size = New System.Drawing.Size(305, 50)
        Me.Pti.TabIndex = 0
        '
        'Tabla
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Pti, Me.Pt0, Me.Pt1, Me.Pt2, Me.Pt3, Me.Pt4, Me.Pt5, Me.Pt6, Me.Pt7, Me.Pt8, Me.Pt9, Me.Ptd})
        Me.Name = "Tabla"
        Me.Size = New System.Drawing.Size(327, 638)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Pti As Group
    Friend WithEvents Pt1 As Group
    Friend WithEvents Pt2 As Group
    Friend WithEvents Pt0 As Group
    Friend WithEvents Ptd As Group
    Friend WithEvents Pt9 As Group
    Friend WithEvents Pt3 As Group
    Friend WithEvents Pt8 As Group
    Friend WithEvents Pt7 As Group
    Friend WithEvents Pt6 As Group
    Friend WithEvents Pt5 As Group
    Friend WithEvents Pt4 As Group
End Class
