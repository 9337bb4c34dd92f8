<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompilacionTiempoEjecucionForm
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
        Me.uxbtnCompilarYEjecutar = New System.Windows.Forms.Button()
        Me.uxbtnPegarDesdePortapapeles = New System.Windows.Forms.Button()
        Me.uxgbxEjecucion = New System.Windows.Forms.GroupBox()
        Me.uxtxtMensajes = New Recursos.LabelText()
        Me.uxtxtEspacioDeNombres = New Recursos.LabelText()
        Me.uxtxtParametros = New Recursos.LabelText()
        Me.uxtxtClasePublica = New Recursos.LabelText()
        Me.uxtxtMetodo = New Recursos.LabelText()
        Me.uxtxtReferencias = New Recursos.LabelText()
        Me.uxtxtCodigoFuente = New Recursos.LabelText()
        Me.uxgbxEjecucion.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxbtnCompilarYEjecutar
        '
        Me.uxbtnCompilarYEjecutar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxbtnCompilarYEjecutar.Location = New System.Drawing.Point(823, 165)
        Me.uxbtnCompilarYEjecutar.Name = "uxbtnCompilarYEjecutar"
        Me.uxbtnCompilarYEjecutar.Size = New System.Drawing.Size(150, 30)
        Me.uxbtnCompilarYEjecutar.TabIndex = 5
        Me.uxbtnCompilarYEjecutar.Text = "Compilar y ejecutar"
        Me.uxbtnCompilarYEjecutar.UseVisualStyleBackColor = True
        '
        'uxbtnPegarDesdePortapapeles
        '
        Me.uxbtnPegarDesdePortapapeles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnPegarDesdePortapapeles.Location = New System.Drawing.Point(849, 472)
        Me.uxbtnPegarDesdePortapapeles.Name = "uxbtnPegarDesdePortapapeles"
        Me.uxbtnPegarDesdePortapapeles.Size = New System.Drawing.Size(150, 30)
        Me.uxbtnPegarDesdePortapapeles.TabIndex = 2
        Me.uxbtnPegarDesdePortapapeles.Text = "Pegar desde portapapeles"
        Me.uxbtnPegarDesdePortapapeles.UseVisualStyleBackColor = True
        '
        'uxgbxEjecucion
        '
        Me.uxgbxEjecucion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxEjecucion.Controls.Add(Me.uxtxtMensajes)
        Me.uxgbxEjecucion.Controls.Add(Me.uxtxtEspacioDeNombres)
        Me.uxgbxEjecucion.Controls.Add(Me.uxtxtParametros)
        Me.uxgbxEjecucion.Controls.Add(Me.uxbtnCompilarYEjecutar)
        Me.uxgbxEjecucion.Controls.Add(Me.uxtxtClasePublica)
        Me.uxgbxEjecucion.Controls.Add(Me.uxtxtMetodo)
        Me.uxgbxEjecucion.Location = New System.Drawing.Point(9, 508)
        Me.uxgbxEjecucion.Name = "uxgbxEjecucion"
        Me.uxgbxEjecucion.Size = New System.Drawing.Size(990, 210)
        Me.uxgbxEjecucion.TabIndex = 3
        Me.uxgbxEjecucion.TabStop = False
        Me.uxgbxEjecucion.Text = "Ejecución"
        '
        'uxtxtMensajes
        '
        Me.uxtxtMensajes.AcceptsReturn = True
        Me.uxtxtMensajes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxtxtMensajes.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtMensajes.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtMensajes.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtMensajes.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtMensajes.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtMensajes.Formato = Nothing
        '
        'uxtxtMensajes.Label
        '
        Me.uxtxtMensajes.Label.AutoSize = True
        Me.uxtxtMensajes.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtMensajes.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtMensajes.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtMensajes.Label.Name = "uxlblEtiqueta"
        Me.uxtxtMensajes.Label.Size = New System.Drawing.Size(52, 13)
        Me.uxtxtMensajes.Label.TabIndex = 0
        Me.uxtxtMensajes.Label.Text = "Mensajes"
        Me.uxtxtMensajes.Location = New System.Drawing.Point(18, 56)
        Me.uxtxtMensajes.MargenPanelControles = 0
        Me.uxtxtMensajes.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtMensajes.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtMensajes.Multiline = True
        Me.uxtxtMensajes.Name = "uxtxtMensajes"
        Me.uxtxtMensajes.NombreCampo = Nothing
        Me.uxtxtMensajes.NombreParametro = Nothing
        Me.uxtxtMensajes.Size = New System.Drawing.Size(955, 97)
        Me.uxtxtMensajes.TabIndex = 4
        Me.uxtxtMensajes.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtMensajes.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtEspacioDeNombres
        '
        Me.uxtxtEspacioDeNombres.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxtxtEspacioDeNombres.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtEspacioDeNombres.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtEspacioDeNombres.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtEspacioDeNombres.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtEspacioDeNombres.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtEspacioDeNombres.Formato = Nothing
        '
        'uxtxtEspacioDeNombres.Label
        '
        Me.uxtxtEspacioDeNombres.Label.AutoSize = True
        Me.uxtxtEspacioDeNombres.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtEspacioDeNombres.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtEspacioDeNombres.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtEspacioDeNombres.Label.Name = "uxlblEtiqueta"
        Me.uxtxtEspacioDeNombres.Label.Size = New System.Drawing.Size(169, 13)
        Me.uxtxtEspacioDeNombres.Label.TabIndex = 0
        Me.uxtxtEspacioDeNombres.Label.Text = "Espacio de nombres (Namespace)"
        Me.uxtxtEspacioDeNombres.Location = New System.Drawing.Point(18, 16)
        Me.uxtxtEspacioDeNombres.MargenPanelControles = 0
        Me.uxtxtEspacioDeNombres.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtEspacioDeNombres.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtEspacioDeNombres.Name = "uxtxtEspacioDeNombres"
        Me.uxtxtEspacioDeNombres.NombreCampo = Nothing
        Me.uxtxtEspacioDeNombres.NombreParametro = Nothing
        Me.uxtxtEspacioDeNombres.Size = New System.Drawing.Size(200, 40)
        Me.uxtxtEspacioDeNombres.TabIndex = 0
        Me.uxtxtEspacioDeNombres.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtEspacioDeNombres.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtParametros
        '
        Me.uxtxtParametros.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxtxtParametros.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtParametros.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtParametros.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtParametros.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtParametros.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtParametros.Formato = Nothing
        '
        'uxtxtParametros.Label
        '
        Me.uxtxtParametros.Label.AutoSize = True
        Me.uxtxtParametros.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtParametros.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtParametros.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtParametros.Label.Name = "uxlblEtiqueta"
        Me.uxtxtParametros.Label.Size = New System.Drawing.Size(247, 13)
        Me.uxtxtParametros.Label.TabIndex = 0
        Me.uxtxtParametros.Label.Text = "Parámetros del método (separar con punto y coma)"
        Me.uxtxtParametros.Location = New System.Drawing.Point(645, 16)
        Me.uxtxtParametros.MargenPanelControles = 0
        Me.uxtxtParametros.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtParametros.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtParametros.Name = "uxtxtParametros"
        Me.uxtxtParametros.NombreCampo = Nothing
        Me.uxtxtParametros.NombreParametro = Nothing
        Me.uxtxtParametros.Size = New System.Drawing.Size(328, 40)
        Me.uxtxtParametros.TabIndex = 3
        Me.uxtxtParametros.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtParametros.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtClasePublica
        '
        Me.uxtxtClasePublica.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxtxtClasePublica.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtClasePublica.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtClasePublica.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtClasePublica.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtClasePublica.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtClasePublica.Formato = Nothing
        '
        'uxtxtClasePublica.Label
        '
        Me.uxtxtClasePublica.Label.AutoSize = True
        Me.uxtxtClasePublica.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtClasePublica.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtClasePublica.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtClasePublica.Label.Name = "uxlblEtiqueta"
        Me.uxtxtClasePublica.Label.Size = New System.Drawing.Size(136, 13)
        Me.uxtxtClasePublica.Label.TabIndex = 0
        Me.uxtxtClasePublica.Label.Text = "Clase pública (Public Class)"
        Me.uxtxtClasePublica.Location = New System.Drawing.Point(227, 16)
        Me.uxtxtClasePublica.MargenPanelControles = 0
        Me.uxtxtClasePublica.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtClasePublica.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtClasePublica.Name = "uxtxtClasePublica"
        Me.uxtxtClasePublica.NombreCampo = Nothing
        Me.uxtxtClasePublica.NombreParametro = Nothing
        Me.uxtxtClasePublica.Size = New System.Drawing.Size(200, 40)
        Me.uxtxtClasePublica.TabIndex = 1
        Me.uxtxtClasePublica.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtClasePublica.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtMetodo
        '
        Me.uxtxtMetodo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxtxtMetodo.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtMetodo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtMetodo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtMetodo.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtMetodo.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtMetodo.Formato = Nothing
        '
        'uxtxtMetodo.Label
        '
        Me.uxtxtMetodo.Label.AutoSize = True
        Me.uxtxtMetodo.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtMetodo.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtMetodo.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtMetodo.Label.Name = "uxlblEtiqueta"
        Me.uxtxtMetodo.Label.Size = New System.Drawing.Size(124, 13)
        Me.uxtxtMetodo.Label.TabIndex = 0
        Me.uxtxtMetodo.Label.Text = "Método (Sub o Function)"
        Me.uxtxtMetodo.Location = New System.Drawing.Point(436, 16)
        Me.uxtxtMetodo.MargenPanelControles = 0
        Me.uxtxtMetodo.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtMetodo.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtMetodo.Name = "uxtxtMetodo"
        Me.uxtxtMetodo.NombreCampo = Nothing
        Me.uxtxtMetodo.NombreParametro = Nothing
        Me.uxtxtMetodo.Size = New System.Drawing.Size(200, 40)
        Me.uxtxtMetodo.TabIndex = 2
        Me.uxtxtMetodo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtMetodo.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtReferencias
        '
        Me.uxtxtReferencias.AcceptsReturn = True
        Me.uxtxtReferencias.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtReferencias.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtReferencias.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtReferencias.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtReferencias.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtReferencias.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtReferencias.Formato = Nothing
        '
        'uxtxtReferencias.Label
        '
        Me.uxtxtReferencias.Label.AutoSize = True
        Me.uxtxtReferencias.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtReferencias.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtReferencias.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtReferencias.Label.Name = "uxlblEtiqueta"
        Me.uxtxtReferencias.Label.Size = New System.Drawing.Size(196, 13)
        Me.uxtxtReferencias.Label.TabIndex = 0
        Me.uxtxtReferencias.Label.Text = "Referencias (separar con punto y coma)"
        Me.uxtxtReferencias.Location = New System.Drawing.Point(9, 9)
        Me.uxtxtReferencias.MargenPanelControles = 0
        Me.uxtxtReferencias.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtReferencias.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtReferencias.Multiline = True
        Me.uxtxtReferencias.Name = "uxtxtReferencias"
        Me.uxtxtReferencias.NombreCampo = Nothing
        Me.uxtxtReferencias.NombreParametro = Nothing
        Me.uxtxtReferencias.Size = New System.Drawing.Size(990, 69)
        Me.uxtxtReferencias.TabIndex = 0
        Me.uxtxtReferencias.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtReferencias.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtCodigoFuente
        '
        Me.uxtxtCodigoFuente.AcceptsReturn = True
        Me.uxtxtCodigoFuente.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtCodigoFuente.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtCodigoFuente.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtCodigoFuente.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtCodigoFuente.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtCodigoFuente.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtCodigoFuente.Formato = Nothing
        '
        'uxtxtCodigoFuente.Label
        '
        Me.uxtxtCodigoFuente.Label.AutoSize = True
        Me.uxtxtCodigoFuente.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtCodigoFuente.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtCodigoFuente.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtCodigoFuente.Label.Name = "uxlblEtiqueta"
        Me.uxtxtCodigoFuente.Label.Size = New System.Drawing.Size(73, 13)
        Me.uxtxtCodigoFuente.Label.TabIndex = 0
        Me.uxtxtCodigoFuente.Label.Text = "Código fuente"
        Me.uxtxtCodigoFuente.Location = New System.Drawing.Point(9, 78)
        Me.uxtxtCodigoFuente.MargenPanelControles = 0
        Me.uxtxtCodigoFuente.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtCodigoFuente.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtCodigoFuente.Multiline = True
        Me.uxtxtCodigoFuente.Name = "uxtxtCodigoFuente"
        Me.uxtxtCodigoFuente.NombreCampo = Nothing
        Me.uxtxtCodigoFuente.NombreParametro = Nothing
        Me.uxtxtCodigoFuente.Size = New System.Drawing.Size(990, 394)
        Me.uxtxtCodigoFuente.TabIndex = 1
        Me.uxtxtCodigoFuente.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtCodigoFuente.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'CompilacionTiempoEjecucionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.uxgbxEjecucion)
        Me.Controls.Add(Me.uxbtnPegarDesdePortapapeles)
        Me.Controls.Add(Me.uxtxtReferencias)
        Me.Controls.Add(Me.uxtxtCodigoFuente)
        Me.Name = "CompilacionTiempoEjecucionForm"
        Me.Tag = "Resumir16"
        Me.Text = "Entorno de pruebas para compilaciones en tiempo de ejecución"
        Me.uxgbxEjecucion.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxtxtCodigoFuente As Recursos.LabelText
    Friend WithEvents uxbtnCompilarYEjecutar As Button
    Friend WithEvents uxtxtReferencias As Recursos.LabelText
    Friend WithEvents uxtxtClasePublica As Recursos.LabelText
    Friend WithEvents uxtxtEspacioDeNombres As Recursos.LabelText
    Friend WithEvents uxtxtMetodo As Recursos.LabelText
    Friend WithEvents uxbtnPegarDesdePortapapeles As Button
    Friend WithEvents uxtxtParametros As Recursos.LabelText
    Friend WithEvents uxgbxEjecucion As System.Windows.Forms.GroupBox
    Friend WithEvents uxtxtMensajes As Recursos.LabelText
End Class
