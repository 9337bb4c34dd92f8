<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InformesGeneradosAntiguos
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
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxCrystalReportViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.uxlstAgrupamiento = New System.Windows.Forms.ListView()
        Me.uxchkRefrescar = New Recursos.CheckBoxI()
        Me.uxtxtTitulo = New Recursos.LabelText()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxCrystalReportViewer
        '
        Me.uxCrystalReportViewer.ActiveViewIndex = -1
        Me.uxCrystalReportViewer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxCrystalReportViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxCrystalReportViewer.DisplayGroupTree = False
        Me.uxCrystalReportViewer.Location = New System.Drawing.Point(179, 1)
        Me.uxCrystalReportViewer.Margin = New System.Windows.Forms.Padding(2)
        Me.uxCrystalReportViewer.Name = "uxCrystalReportViewer"
        Me.uxCrystalReportViewer.SelectionFormula = ""
        Me.uxCrystalReportViewer.ShowCloseButton = False
        Me.uxCrystalReportViewer.ShowGroupTreeButton = False
        Me.uxCrystalReportViewer.ShowRefreshButton = False
        Me.uxCrystalReportViewer.Size = New System.Drawing.Size(839, 731)
        Me.uxCrystalReportViewer.TabIndex = 7
        Me.uxCrystalReportViewer.ViewTimeSelectionFormula = ""
        '
        'uxlstAgrupamiento
        '
        Me.uxlstAgrupamiento.AllowDrop = True
        Me.uxlstAgrupamiento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlstAgrupamiento.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.uxlstAgrupamiento.Location = New System.Drawing.Point(1, 101)
        Me.uxlstAgrupamiento.MultiSelect = False
        Me.uxlstAgrupamiento.Name = "uxlstAgrupamiento"
        Me.uxlstAgrupamiento.Size = New System.Drawing.Size(178, 610)
        Me.uxlstAgrupamiento.TabIndex = 8
        Me.uxlstAgrupamiento.UseCompatibleStateImageBehavior = False
        Me.uxlstAgrupamiento.View = System.Windows.Forms.View.List
        '
        'uxchkRefrescar
        '
        Me.uxchkRefrescar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkRefrescar.AutoSize = True
        Me.uxchkRefrescar.Checked = True
        Me.uxchkRefrescar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkRefrescar.Location = New System.Drawing.Point(5, 715)
        Me.uxchkRefrescar.Name = "uxchkRefrescar"
        Me.uxchkRefrescar.Size = New System.Drawing.Size(149, 17)
        Me.uxchkRefrescar.TabIndex = 10
        Me.uxchkRefrescar.Text = "Actualizar si cambia datos"
        Me.uxchkRefrescar.UseVisualStyleBackColor = True
        '
        'uxtxtTitulo
        '
        Me.uxtxtTitulo.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtTitulo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtTitulo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtTitulo.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtTitulo.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtTitulo.Formato = Nothing
        Me.uxtxtTitulo.Label.AutoSize = True
        Me.uxtxtTitulo.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtTitulo.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtTitulo.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtTitulo.Label.Name = "uxlblEtiqueta"
        Me.uxtxtTitulo.Label.Size = New System.Drawing.Size(33, 13)
        Me.uxtxtTitulo.Label.TabIndex = 0
        Me.uxtxtTitulo.Label.Text = "Título"
        Me.uxtxtTitulo.Location = New System.Drawing.Point(5, 3)
        Me.uxtxtTitulo.MargenPanelControles = 0
        Me.uxtxtTitulo.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtTitulo.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtTitulo.Multiline = True
        Me.uxtxtTitulo.Name = "uxtxtTitulo"
        Me.uxtxtTitulo.NombreCampo = Nothing
        Me.uxtxtTitulo.NombreParametro = Nothing
        Me.uxtxtTitulo.Size = New System.Drawing.Size(171, 95)
        Me.uxtxtTitulo.TabIndex = 9
        Me.uxtxtTitulo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtTitulo.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'InformesGeneradosAntiguos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 736)
        Me.Controls.Add(Me.uxchkRefrescar)
        Me.Controls.Add(Me.uxtxtTitulo)
        Me.Controls.Add(Me.uxCrystalReportViewer)
        Me.Controls.Add(Me.uxlstAgrupamiento)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "GenerarInformeForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Presupuesto16"
        Me.Text = "Generar informe"
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxchkRefrescar As CheckBoxI
    Friend WithEvents uxtxtTitulo As LabelText
    Friend WithEvents uxlstAgrupamiento As System.Windows.Forms.ListView
    Private WithEvents uxCrystalReportViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
End Class
