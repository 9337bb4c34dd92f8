<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OrdenarConfigForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.uxButtonSalir = New System.Windows.Forms.Button()
        Me.uxButtonAplicar = New System.Windows.Forms.Button()
        Me.uxButtonAnadirDescendente = New System.Windows.Forms.Button()
        Me.uxButtonAnadirAscendente = New System.Windows.Forms.Button()
        Me.uxLabelOrdenAplicar = New System.Windows.Forms.Label()
        Me.uxListBoxOrdenAplicar = New System.Windows.Forms.ListBox()
        Me.uxLabelColumnasDisponibles = New System.Windows.Forms.Label()
        Me.uxListBoxColumnasDisponibles = New System.Windows.Forms.ListBox()
        Me.uxButtonEliminar = New System.Windows.Forms.Button()
        Me.uxToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'uxButtonSalir
        '
        Me.uxButtonSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxButtonSalir.Location = New System.Drawing.Point(406, 421)
        Me.uxButtonSalir.Name = "uxButtonSalir"
        Me.uxButtonSalir.Size = New System.Drawing.Size(90, 50)
        Me.uxButtonSalir.TabIndex = 8
        Me.uxButtonSalir.Tag = "Salir"
        Me.uxButtonSalir.Text = "Salir"
        Me.uxButtonSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxToolTip.SetToolTip(Me.uxButtonSalir, "Cierra la ventana actual")
        Me.uxButtonSalir.UseVisualStyleBackColor = True
        '
        'uxButtonAplicar
        '
        Me.uxButtonAplicar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxButtonAplicar.Location = New System.Drawing.Point(308, 421)
        Me.uxButtonAplicar.Name = "uxButtonAplicar"
        Me.uxButtonAplicar.Size = New System.Drawing.Size(90, 50)
        Me.uxButtonAplicar.TabIndex = 7
        Me.uxButtonAplicar.Tag = "CheckSi"
        Me.uxButtonAplicar.Text = "Aplicar"
        Me.uxButtonAplicar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxToolTip.SetToolTip(Me.uxButtonAplicar, "Aplica la ordenación")
        Me.uxButtonAplicar.UseVisualStyleBackColor = True
        '
        'uxButtonAnadirDescendente
        '
        Me.uxButtonAnadirDescendente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxButtonAnadirDescendente.Location = New System.Drawing.Point(112, 421)
        Me.uxButtonAnadirDescendente.Name = "uxButtonAnadirDescendente"
        Me.uxButtonAnadirDescendente.Size = New System.Drawing.Size(90, 50)
        Me.uxButtonAnadirDescendente.TabIndex = 5
        Me.uxButtonAnadirDescendente.Tag = "OrdenarDesc"
        Me.uxButtonAnadirDescendente.Text = "Añadir"
        Me.uxButtonAnadirDescendente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxToolTip.SetToolTip(Me.uxButtonAnadirDescendente, "Añade ordenación descendente para la columna seleccionada")
        Me.uxButtonAnadirDescendente.UseVisualStyleBackColor = True
        '
        'uxButtonAnadirAscendente
        '
        Me.uxButtonAnadirAscendente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxButtonAnadirAscendente.Location = New System.Drawing.Point(14, 421)
        Me.uxButtonAnadirAscendente.Name = "uxButtonAnadirAscendente"
        Me.uxButtonAnadirAscendente.Size = New System.Drawing.Size(90, 50)
        Me.uxButtonAnadirAscendente.TabIndex = 4
        Me.uxButtonAnadirAscendente.Tag = "OrdenarAsc"
        Me.uxButtonAnadirAscendente.Text = "Añadir"
        Me.uxButtonAnadirAscendente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxToolTip.SetToolTip(Me.uxButtonAnadirAscendente, "Añade ordenación ascendente para la columna seleccionada")
        Me.uxButtonAnadirAscendente.UseVisualStyleBackColor = True
        '
        'uxLabelOrdenAplicar
        '
        Me.uxLabelOrdenAplicar.AutoSize = True
        Me.uxLabelOrdenAplicar.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxLabelOrdenAplicar.Location = New System.Drawing.Point(255, 5)
        Me.uxLabelOrdenAplicar.Name = "uxLabelOrdenAplicar"
        Me.uxLabelOrdenAplicar.Size = New System.Drawing.Size(92, 13)
        Me.uxLabelOrdenAplicar.TabIndex = 2
        Me.uxLabelOrdenAplicar.Text = "Orden a aplicar"
        '
        'uxListBoxOrdenAplicar
        '
        Me.uxListBoxOrdenAplicar.DisplayMember = "Texto"
        Me.uxListBoxOrdenAplicar.FormattingEnabled = True
        Me.uxListBoxOrdenAplicar.Location = New System.Drawing.Point(258, 21)
        Me.uxListBoxOrdenAplicar.Name = "uxListBoxOrdenAplicar"
        Me.uxListBoxOrdenAplicar.Size = New System.Drawing.Size(240, 394)
        Me.uxListBoxOrdenAplicar.TabIndex = 3
        Me.uxListBoxOrdenAplicar.ValueMember = "Columna"
        '
        'uxLabelColumnasDisponibles
        '
        Me.uxLabelColumnasDisponibles.AutoSize = True
        Me.uxLabelColumnasDisponibles.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxLabelColumnasDisponibles.Location = New System.Drawing.Point(12, 5)
        Me.uxLabelColumnasDisponibles.Name = "uxLabelColumnasDisponibles"
        Me.uxLabelColumnasDisponibles.Size = New System.Drawing.Size(128, 13)
        Me.uxLabelColumnasDisponibles.TabIndex = 0
        Me.uxLabelColumnasDisponibles.Text = "Columnas disponibles"
        '
        'uxListBoxColumnasDisponibles
        '
        Me.uxListBoxColumnasDisponibles.FormattingEnabled = True
        Me.uxListBoxColumnasDisponibles.Location = New System.Drawing.Point(15, 21)
        Me.uxListBoxColumnasDisponibles.Name = "uxListBoxColumnasDisponibles"
        Me.uxListBoxColumnasDisponibles.Size = New System.Drawing.Size(240, 394)
        Me.uxListBoxColumnasDisponibles.TabIndex = 1
        '
        'uxButtonEliminar
        '
        Me.uxButtonEliminar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxButtonEliminar.Location = New System.Drawing.Point(210, 421)
        Me.uxButtonEliminar.Name = "uxButtonEliminar"
        Me.uxButtonEliminar.Size = New System.Drawing.Size(90, 50)
        Me.uxButtonEliminar.TabIndex = 6
        Me.uxButtonEliminar.Tag = "CheckNo"
        Me.uxButtonEliminar.Text = "Eliminar"
        Me.uxButtonEliminar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxToolTip.SetToolTip(Me.uxButtonEliminar, "Elimina la ordenación seleccionada")
        Me.uxButtonEliminar.UseVisualStyleBackColor = True
        '
        'OrdenarConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 478)
        Me.Controls.Add(Me.uxButtonEliminar)
        Me.Controls.Add(Me.uxButtonAnadirDescendente)
        Me.Controls.Add(Me.uxButtonAnadirAscendente)
        Me.Controls.Add(Me.uxLabelOrdenAplicar)
        Me.Controls.Add(Me.uxListBoxOrdenAplicar)
        Me.Controls.Add(Me.uxLabelColumnasDisponibles)
        Me.Controls.Add(Me.uxListBoxColumnasDisponibles)
        Me.Controls.Add(Me.uxButtonSalir)
        Me.Controls.Add(Me.uxButtonAplicar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "OrdenarConfigForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ordenar configurable"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uxButtonSalir As System.Windows.Forms.Button
    Friend WithEvents uxButtonAplicar As System.Windows.Forms.Button
    Friend WithEvents uxButtonAnadirDescendente As System.Windows.Forms.Button
    Friend WithEvents uxButtonAnadirAscendente As System.Windows.Forms.Button
    Friend WithEvents uxLabelOrdenAplicar As System.Windows.Forms.Label
    Friend WithEvents uxListBoxOrdenAplicar As System.Windows.Forms.ListBox
    Friend WithEvents uxLabelColumnasDisponibles As System.Windows.Forms.Label
    Friend WithEvents uxListBoxColumnasDisponibles As System.Windows.Forms.ListBox
    Friend WithEvents uxButtonEliminar As System.Windows.Forms.Button
    Friend WithEvents uxToolTip As System.Windows.Forms.ToolTip

End Class
