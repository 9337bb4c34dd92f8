<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RealizarLlamadaForm
    Inherits Comun.ControlUX.GalvaraForm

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
        Me.uxPanelLlamadas = New Recursos.PanelLlamadas
        Me.SuspendLayout()
        '
        'uxPanelLlamadas
        '
        Me.uxPanelLlamadas.BackColor = System.Drawing.Color.Transparent
        Me.uxPanelLlamadas.ColumnaMostrar = Nothing
        Me.uxPanelLlamadas.ColumnaTelefono = Nothing
        Me.uxPanelLlamadas.ColumnaValor = Nothing
        Me.uxPanelLlamadas.DataTable = Nothing
        Me.uxPanelLlamadas.Location = New System.Drawing.Point(-1, 6)
        Me.uxPanelLlamadas.MaximumSize = New System.Drawing.Size(500, 65)
        Me.uxPanelLlamadas.MinimumSize = New System.Drawing.Size(220, 65)
        Me.uxPanelLlamadas.Name = "uxPanelLlamadas"
        Me.uxPanelLlamadas.Procedimiento = Nothing
        Me.uxPanelLlamadas.Size = New System.Drawing.Size(262, 65)
        Me.uxPanelLlamadas.TabIndex = 0
        '
        'RealizarLlamadaForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(261, 78)
        Me.Controls.Add(Me.uxPanelLlamadas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RealizarLlamadaForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Realizar llamada"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxPanelLlamadas As Recursos.PanelLlamadas
End Class
