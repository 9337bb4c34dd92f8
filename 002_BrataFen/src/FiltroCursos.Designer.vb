<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class FiltroCursos
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.uxchkCentro = New System.Windows.Forms.CheckBox()
        Me.uxcmbCentro = New Recursos.ComboBoxI()
        Me.uxcmbLugar = New Recursos.ComboBoxI()
        Me.uxchkLugar = New System.Windows.Forms.CheckBox()
        Me.uxchkFechaInicio = New System.Windows.Forms.CheckBox()
        Me.uxchkFechaFin = New System.Windows.Forms.CheckBox()
        Me.uxpckFechaInicioDesde = New System.Windows.Forms.DateTimePicker()
        Me.uxpckFechaInicioHasta = New System.Windows.Forms.DateTimePicker()
        Me.uxpckFechaFinDesde = New System.Windows.Forms.DateTimePicker()
        Me.uxpckFechaFinHasta = New System.Windows.Forms.DateTimePicker()
        Me.uxlblFechaInicio = New System.Windows.Forms.Label()
        Me.uxlblFechaFin = New System.Windows.Forms.Label()
        Me.uxchkEstado = New System.Windows.Forms.CheckBox()
        Me.uxlstEstado = New System.Windows.Forms.ListBox()
        Me.uxchkConClaseEn = New System.Windows.Forms.CheckBox()
        Me.uxchkCodigo = New System.Windows.Forms.CheckBox()
        Me.uxtxtCodigo = New System.Windows.Forms.TextBox()
        Me.uxpckConClaseEn = New System.Windows.Forms.DateTimePicker()
        Me.SuspendLayout()
        '
        'uxchkCentro
        '
        Me.uxchkCentro.AutoSize = True
        Me.uxchkCentro.Location = New System.Drawing.Point(6, 31)
        Me.uxchkCentro.Name = "uxchkCentro"
        Me.uxchkCentro.Size = New System.Drawing.Size(57, 17)
        Me.uxchkCentro.TabIndex = 2
        Me.uxchkCentro.Text = "Centro"
        Me.uxchkCentro.UseVisualStyleBackColor = True
        '
        'uxcmbCentro
        '
        Me.uxcmbCentro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbCentro.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbCentro.FormattingEnabled = True
        Me.uxcmbCentro.Location = New System.Drawing.Point(66, 29)
        Me.uxcmbCentro.MiembroMostrar = Nothing
        Me.uxcmbCentro.MiembroValor = Nothing
        Me.uxcmbCentro.Name = "uxcmbCentro"
        Me.uxcmbCentro.ProcSelect = Nothing
        Me.uxcmbCentro.SeleccionarSiempre = True
        Me.uxcmbCentro.Size = New System.Drawing.Size(269, 21)
        Me.uxcmbCentro.TabIndex = 3
        Me.uxcmbCentro.UsarComboEscribe = True
        Me.uxcmbCentro.Visible = False
        '
        'uxcmbLugar
        '
        Me.uxcmbLugar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbLugar.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbLugar.FormattingEnabled = True
        Me.uxcmbLugar.Location = New System.Drawing.Point(66, 54)
        Me.uxcmbLugar.MiembroMostrar = Nothing
        Me.uxcmbLugar.MiembroValor = Nothing
        Me.uxcmbLugar.Name = "uxcmbLugar"
        Me.uxcmbLugar.ProcSelect = Nothing
        Me.uxcmbLugar.SeleccionarSiempre = True
        Me.uxcmbLugar.Size = New System.Drawing.Size(269, 21)
        Me.uxcmbLugar.TabIndex = 5
        Me.uxcmbLugar.UsarComboEscribe = True
        Me.uxcmbLugar.Visible = False
        '
        'uxchkLugar
        '
        Me.uxchkLugar.AutoSize = True
        Me.uxchkLugar.Location = New System.Drawing.Point(6, 56)
        Me.uxchkLugar.Name = "uxchkLugar"
        Me.uxchkLugar.Size = New System.Drawing.Size(53, 17)
        Me.uxchkLugar.TabIndex = 4
        Me.uxchkLugar.Text = "Lugar"
        Me.uxchkLugar.UseVisualStyleBackColor = True
        Me.uxchkLugar.Visible = False
        '
        'uxchkFechaInicio
        '
        Me.uxchkFechaInicio.AutoSize = True
        Me.uxchkFechaInicio.Location = New System.Drawing.Point(6, 81)
        Me.uxchkFechaInicio.Name = "uxchkFechaInicio"
        Me.uxchkFechaInicio.Size = New System.Drawing.Size(62, 17)
        Me.uxchkFechaInicio.TabIndex = 6
        Me.uxchkFechaInicio.Text = "F. inicio"
        Me.uxchkFechaInicio.UseVisualStyleBackColor = True
        '
        'uxchkFechaFin
        '
        Me.uxchkFechaFin.AutoSize = True
        Me.uxchkFechaFin.Location = New System.Drawing.Point(6, 106)
        Me.uxchkFechaFin.Name = "uxchkFechaFin"
        Me.uxchkFechaFin.Size = New System.Drawing.Size(49, 17)
        Me.uxchkFechaFin.TabIndex = 10
        Me.uxchkFechaFin.Text = "F. fin"
        Me.uxchkFechaFin.UseVisualStyleBackColor = True
        '
        'uxpckFechaInicioDesde
        '
        Me.uxpckFechaInicioDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaInicioDesde.Location = New System.Drawing.Point(66, 78)
        Me.uxpckFechaInicioDesde.Name = "uxpckFechaInicioDesde"
        Me.uxpckFechaInicioDesde.Size = New System.Drawing.Size(84, 20)
        Me.uxpckFechaInicioDesde.TabIndex = 7
        Me.uxpckFechaInicioDesde.Visible = False
        '
        'uxpckFechaInicioHasta
        '
        Me.uxpckFechaInicioHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaInicioHasta.Location = New System.Drawing.Point(161, 78)
        Me.uxpckFechaInicioHasta.Name = "uxpckFechaInicioHasta"
        Me.uxpckFechaInicioHasta.Size = New System.Drawing.Size(84, 20)
        Me.uxpckFechaInicioHasta.TabIndex = 9
        Me.uxpckFechaInicioHasta.Visible = False
        '
        'uxpckFechaFinDesde
        '
        Me.uxpckFechaFinDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaFinDesde.Location = New System.Drawing.Point(66, 103)
        Me.uxpckFechaFinDesde.Name = "uxpckFechaFinDesde"
        Me.uxpckFechaFinDesde.Size = New System.Drawing.Size(84, 20)
        Me.uxpckFechaFinDesde.TabIndex = 11
        Me.uxpckFechaFinDesde.Visible = False
        '
        'uxpckFechaFinHasta
        '
        Me.uxpckFechaFinHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaFinHasta.Location = New System.Drawing.Point(161, 103)
        Me.uxpckFechaFinHasta.Name = "uxpckFechaFinHasta"
        Me.uxpckFechaFinHasta.Size = New System.Drawing.Size(84, 20)
        Me.uxpckFechaFinHasta.TabIndex = 13
        Me.uxpckFechaFinHasta.Visible = False
        '
        'uxlblFechaInicio
        '
        Me.uxlblFechaInicio.AutoSize = True
        Me.uxlblFechaInicio.Location = New System.Drawing.Point(148, 82)
        Me.uxlblFechaInicio.Name = "uxlblFechaInicio"
        Me.uxlblFechaInicio.Size = New System.Drawing.Size(13, 13)
        Me.uxlblFechaInicio.TabIndex = 8
        Me.uxlblFechaInicio.Text = "a"
        Me.uxlblFechaInicio.Visible = False
        '
        'uxlblFechaFin
        '
        Me.uxlblFechaFin.AutoSize = True
        Me.uxlblFechaFin.Location = New System.Drawing.Point(148, 107)
        Me.uxlblFechaFin.Name = "uxlblFechaFin"
        Me.uxlblFechaFin.Size = New System.Drawing.Size(13, 13)
        Me.uxlblFechaFin.TabIndex = 12
        Me.uxlblFechaFin.Text = "a"
        Me.uxlblFechaFin.Visible = False
        '
        'uxchkEstado
        '
        Me.uxchkEstado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkEstado.AutoSize = True
        Me.uxchkEstado.Location = New System.Drawing.Point(341, 5)
        Me.uxchkEstado.Name = "uxchkEstado"
        Me.uxchkEstado.Size = New System.Drawing.Size(59, 17)
        Me.uxchkEstado.TabIndex = 16
        Me.uxchkEstado.Text = "Estado"
        Me.uxchkEstado.UseVisualStyleBackColor = True
        '
        'uxlstEstado
        '
        Me.uxlstEstado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstEstado.FormattingEnabled = True
        Me.uxlstEstado.IntegralHeight = False
        Me.uxlstEstado.Location = New System.Drawing.Point(341, 21)
        Me.uxlstEstado.Name = "uxlstEstado"
        Me.uxlstEstado.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstEstado.Size = New System.Drawing.Size(120, 102)
        Me.uxlstEstado.TabIndex = 17
        Me.uxlstEstado.Visible = False
        '
        'uxchkConClaseEn
        '
        Me.uxchkConClaseEn.AutoSize = True
        Me.uxchkConClaseEn.Location = New System.Drawing.Point(251, 81)
        Me.uxchkConClaseEn.Name = "uxchkConClaseEn"
        Me.uxchkConClaseEn.Size = New System.Drawing.Size(88, 17)
        Me.uxchkConClaseEn.TabIndex = 14
        Me.uxchkConClaseEn.Text = "Con clase en"
        Me.uxchkConClaseEn.UseVisualStyleBackColor = True
        '
        'uxchkCodigo
        '
        Me.uxchkCodigo.AutoSize = True
        Me.uxchkCodigo.Location = New System.Drawing.Point(6, 6)
        Me.uxchkCodigo.Name = "uxchkCodigo"
        Me.uxchkCodigo.Size = New System.Drawing.Size(65, 17)
        Me.uxchkCodigo.TabIndex = 0
        Me.uxchkCodigo.Text = "C. curso"
        Me.uxchkCodigo.UseVisualStyleBackColor = True
        '
        'uxtxtCodigo
        '
        Me.uxtxtCodigo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtCodigo.Location = New System.Drawing.Point(66, 4)
        Me.uxtxtCodigo.Name = "uxtxtCodigo"
        Me.uxtxtCodigo.Size = New System.Drawing.Size(269, 20)
        Me.uxtxtCodigo.TabIndex = 1
        Me.uxtxtCodigo.Visible = False
        '
        'uxpckConClaseEn
        '
        Me.uxpckConClaseEn.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckConClaseEn.Location = New System.Drawing.Point(251, 97)
        Me.uxpckConClaseEn.Name = "uxpckConClaseEn"
        Me.uxpckConClaseEn.Size = New System.Drawing.Size(84, 20)
        Me.uxpckConClaseEn.TabIndex = 15
        Me.uxpckConClaseEn.Visible = False
        '
        'FiltroCursos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxpckConClaseEn)
        Me.Controls.Add(Me.uxtxtCodigo)
        Me.Controls.Add(Me.uxchkCodigo)
        Me.Controls.Add(Me.uxchkConClaseEn)
        Me.Controls.Add(Me.uxlstEstado)
        Me.Controls.Add(Me.uxchkEstado)
        Me.Controls.Add(Me.uxpckFechaFinHasta)
        Me.Controls.Add(Me.uxpckFechaFinDesde)
        Me.Controls.Add(Me.uxpckFechaInicioHasta)
        Me.Controls.Add(Me.uxpckFechaInicioDesde)
        Me.Controls.Add(Me.uxchkFechaFin)
        Me.Controls.Add(Me.uxchkFechaInicio)
        Me.Controls.Add(Me.uxcmbLugar)
        Me.Controls.Add(Me.uxchkLugar)
        Me.Controls.Add(Me.uxcmbCentro)
        Me.Controls.Add(Me.uxchkCentro)
        Me.Controls.Add(Me.uxlblFechaFin)
        Me.Controls.Add(Me.uxlblFechaInicio)
        Me.MinimumSize = New System.Drawing.Size(465, 130)
        Me.Name = "FiltroCursos"
        Me.Size = New System.Drawing.Size(465, 130)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxchkCentro As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbCentro As Recursos.ComboBoxI
    Friend WithEvents uxcmbLugar As Recursos.ComboBoxI
    Friend WithEvents uxchkLugar As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkFechaInicio As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkFechaFin As System.Windows.Forms.CheckBox
    Friend WithEvents uxpckFechaInicioDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxpckFechaInicioHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxpckFechaFinDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxpckFechaFinHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblFechaInicio As System.Windows.Forms.Label
    Friend WithEvents uxlblFechaFin As System.Windows.Forms.Label
    Friend WithEvents uxchkEstado As System.Windows.Forms.CheckBox
    Friend WithEvents uxlstEstado As System.Windows.Forms.ListBox
    Friend WithEvents uxchkConClaseEn As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkCodigo As System.Windows.Forms.CheckBox
    Friend WithEvents uxtxtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents uxpckConClaseEn As System.Windows.Forms.DateTimePicker


End Class
