<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltroPlanesAcciones
    Inherits System.Windows.Forms.UserControl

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
        Me.uxPanelAnos = New System.Windows.Forms.Panel
        Me.uxchkTodoAnos = New System.Windows.Forms.CheckBox
        Me.uxchkAnos = New System.Windows.Forms.CheckBox
        Me.uxlstAnos = New System.Windows.Forms.ListBox
        Me.uxPanelTiposPlan = New System.Windows.Forms.Panel
        Me.uxchkTodoTiposPlan = New System.Windows.Forms.CheckBox
        Me.uxchkTiposPlan = New System.Windows.Forms.CheckBox
        Me.uxlstTiposPlan = New System.Windows.Forms.ListBox
        Me.uxPanelPlanes = New System.Windows.Forms.Panel
        Me.uxtxtCodigoPlan = New System.Windows.Forms.TextBox
        Me.uxchkCodigoPlan = New System.Windows.Forms.CheckBox
        Me.uxtxtDenominacionPlan = New System.Windows.Forms.TextBox
        Me.uxchkDenominacionPlan = New System.Windows.Forms.CheckBox
        Me.uxchkPropios = New System.Windows.Forms.CheckBox
        Me.uxchkActivos = New System.Windows.Forms.CheckBox
        Me.uxchkTodoPlanes = New System.Windows.Forms.CheckBox
        Me.uxchkPlanes = New System.Windows.Forms.CheckBox
        Me.uxlstPlanes = New System.Windows.Forms.ListBox
        Me.uxPanelAcciones = New System.Windows.Forms.Panel
        Me.uxtxtCodigoAccion = New System.Windows.Forms.TextBox
        Me.uxchkCodigoAccion = New System.Windows.Forms.CheckBox
        Me.uxtxtDenominacionAccion = New System.Windows.Forms.TextBox
        Me.uxchkDenominacionAccion = New System.Windows.Forms.CheckBox
        Me.uxchkAcciones = New System.Windows.Forms.CheckBox
        Me.uxchkTodoAcciones = New System.Windows.Forms.CheckBox
        Me.uxlstAcciones = New System.Windows.Forms.ListBox
        Me.uxPanelModalidades = New System.Windows.Forms.Panel
        Me.uxchkModalidades = New System.Windows.Forms.CheckBox
        Me.uxchkTodoModalidades = New System.Windows.Forms.CheckBox
        Me.uxlstModalidades = New System.Windows.Forms.ListBox
        Me.uxPanelAnos.SuspendLayout()
        Me.uxPanelTiposPlan.SuspendLayout()
        Me.uxPanelPlanes.SuspendLayout()
        Me.uxPanelAcciones.SuspendLayout()
        Me.uxPanelModalidades.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxPanelAnos
        '
        Me.uxPanelAnos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxPanelAnos.Controls.Add(Me.uxchkTodoAnos)
        Me.uxPanelAnos.Controls.Add(Me.uxchkAnos)
        Me.uxPanelAnos.Controls.Add(Me.uxlstAnos)
        Me.uxPanelAnos.Location = New System.Drawing.Point(3, 3)
        Me.uxPanelAnos.Name = "uxPanelAnos"
        Me.uxPanelAnos.Size = New System.Drawing.Size(65, 135)
        Me.uxPanelAnos.TabIndex = 0
        '
        'uxchkTodoAnos
        '
        Me.uxchkTodoAnos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkTodoAnos.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkTodoAnos.Location = New System.Drawing.Point(3, 117)
        Me.uxchkTodoAnos.Name = "uxchkTodoAnos"
        Me.uxchkTodoAnos.Size = New System.Drawing.Size(45, 17)
        Me.uxchkTodoAnos.TabIndex = 2
        Me.uxchkTodoAnos.Text = "Todo"
        Me.uxchkTodoAnos.UseVisualStyleBackColor = True
        '
        'uxchkAnos
        '
        Me.uxchkAnos.AutoSize = True
        Me.uxchkAnos.Location = New System.Drawing.Point(3, 3)
        Me.uxchkAnos.Name = "uxchkAnos"
        Me.uxchkAnos.Size = New System.Drawing.Size(45, 17)
        Me.uxchkAnos.TabIndex = 0
        Me.uxchkAnos.Text = "Año"
        Me.uxchkAnos.UseVisualStyleBackColor = True
        '
        'uxlstAnos
        '
        Me.uxlstAnos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlstAnos.Enabled = False
        Me.uxlstAnos.FormattingEnabled = True
        Me.uxlstAnos.IntegralHeight = False
        Me.uxlstAnos.Location = New System.Drawing.Point(3, 20)
        Me.uxlstAnos.Name = "uxlstAnos"
        Me.uxlstAnos.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstAnos.Size = New System.Drawing.Size(60, 95)
        Me.uxlstAnos.TabIndex = 1
        '
        'uxPanelTiposPlan
        '
        Me.uxPanelTiposPlan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxPanelTiposPlan.Controls.Add(Me.uxchkTodoTiposPlan)
        Me.uxPanelTiposPlan.Controls.Add(Me.uxchkTiposPlan)
        Me.uxPanelTiposPlan.Controls.Add(Me.uxlstTiposPlan)
        Me.uxPanelTiposPlan.Location = New System.Drawing.Point(69, 3)
        Me.uxPanelTiposPlan.Name = "uxPanelTiposPlan"
        Me.uxPanelTiposPlan.Size = New System.Drawing.Size(95, 135)
        Me.uxPanelTiposPlan.TabIndex = 1
        '
        'uxchkTodoTiposPlan
        '
        Me.uxchkTodoTiposPlan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkTodoTiposPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkTodoTiposPlan.Location = New System.Drawing.Point(3, 117)
        Me.uxchkTodoTiposPlan.Name = "uxchkTodoTiposPlan"
        Me.uxchkTodoTiposPlan.Size = New System.Drawing.Size(63, 17)
        Me.uxchkTodoTiposPlan.TabIndex = 2
        Me.uxchkTodoTiposPlan.Text = "Todo"
        Me.uxchkTodoTiposPlan.UseVisualStyleBackColor = True
        '
        'uxchkTiposPlan
        '
        Me.uxchkTiposPlan.AutoSize = True
        Me.uxchkTiposPlan.Location = New System.Drawing.Point(3, 3)
        Me.uxchkTiposPlan.Name = "uxchkTiposPlan"
        Me.uxchkTiposPlan.Size = New System.Drawing.Size(85, 17)
        Me.uxchkTiposPlan.TabIndex = 0
        Me.uxchkTiposPlan.Text = "Tipo de plan"
        Me.uxchkTiposPlan.UseVisualStyleBackColor = True
        '
        'uxlstTiposPlan
        '
        Me.uxlstTiposPlan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlstTiposPlan.Enabled = False
        Me.uxlstTiposPlan.FormattingEnabled = True
        Me.uxlstTiposPlan.IntegralHeight = False
        Me.uxlstTiposPlan.Location = New System.Drawing.Point(3, 20)
        Me.uxlstTiposPlan.Name = "uxlstTiposPlan"
        Me.uxlstTiposPlan.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstTiposPlan.Size = New System.Drawing.Size(90, 95)
        Me.uxlstTiposPlan.TabIndex = 1
        '
        'uxPanelPlanes
        '
        Me.uxPanelPlanes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxPanelPlanes.Controls.Add(Me.uxtxtDenominacionPlan)
        Me.uxPanelPlanes.Controls.Add(Me.uxtxtCodigoPlan)
        Me.uxPanelPlanes.Controls.Add(Me.uxchkCodigoPlan)
        Me.uxPanelPlanes.Controls.Add(Me.uxchkDenominacionPlan)
        Me.uxPanelPlanes.Controls.Add(Me.uxchkPropios)
        Me.uxPanelPlanes.Controls.Add(Me.uxchkActivos)
        Me.uxPanelPlanes.Controls.Add(Me.uxchkTodoPlanes)
        Me.uxPanelPlanes.Controls.Add(Me.uxchkPlanes)
        Me.uxPanelPlanes.Controls.Add(Me.uxlstPlanes)
        Me.uxPanelPlanes.Location = New System.Drawing.Point(165, 3)
        Me.uxPanelPlanes.Name = "uxPanelPlanes"
        Me.uxPanelPlanes.Size = New System.Drawing.Size(205, 135)
        Me.uxPanelPlanes.TabIndex = 2
        '
        'uxtxtCodigoPlan
        '
        Me.uxtxtCodigoPlan.Location = New System.Drawing.Point(83, 1)
        Me.uxtxtCodigoPlan.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtCodigoPlan.Multiline = True
        Me.uxtxtCodigoPlan.Name = "uxtxtCodigoPlan"
        Me.uxtxtCodigoPlan.Size = New System.Drawing.Size(30, 18)
        Me.uxtxtCodigoPlan.TabIndex = 2
        Me.uxtxtCodigoPlan.Visible = False
        '
        'uxchkCodigoPlan
        '
        Me.uxchkCodigoPlan.AutoSize = True
        Me.uxchkCodigoPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkCodigoPlan.Location = New System.Drawing.Point(47, 3)
        Me.uxchkCodigoPlan.Name = "uxchkCodigoPlan"
        Me.uxchkCodigoPlan.Size = New System.Drawing.Size(41, 16)
        Me.uxchkCodigoPlan.TabIndex = 1
        Me.uxchkCodigoPlan.Text = "Cód"
        Me.uxchkCodigoPlan.UseVisualStyleBackColor = True
        Me.uxchkCodigoPlan.Visible = False
        '
        'uxtxtDenominacionPlan
        '
        Me.uxtxtDenominacionPlan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtDenominacionPlan.Location = New System.Drawing.Point(150, 1)
        Me.uxtxtDenominacionPlan.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtDenominacionPlan.Multiline = True
        Me.uxtxtDenominacionPlan.Name = "uxtxtDenominacionPlan"
        Me.uxtxtDenominacionPlan.Size = New System.Drawing.Size(53, 18)
        Me.uxtxtDenominacionPlan.TabIndex = 4
        Me.uxtxtDenominacionPlan.Visible = False
        '
        'uxchkDenominacionPlan
        '
        Me.uxchkDenominacionPlan.AutoSize = True
        Me.uxchkDenominacionPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkDenominacionPlan.Location = New System.Drawing.Point(114, 3)
        Me.uxchkDenominacionPlan.Name = "uxchkDenominacionPlan"
        Me.uxchkDenominacionPlan.Size = New System.Drawing.Size(41, 16)
        Me.uxchkDenominacionPlan.TabIndex = 3
        Me.uxchkDenominacionPlan.Text = "Den"
        Me.uxchkDenominacionPlan.UseVisualStyleBackColor = True
        Me.uxchkDenominacionPlan.Visible = False
        '
        'uxchkPropios
        '
        Me.uxchkPropios.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkPropios.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkPropios.Location = New System.Drawing.Point(106, 117)
        Me.uxchkPropios.Name = "uxchkPropios"
        Me.uxchkPropios.Size = New System.Drawing.Size(63, 17)
        Me.uxchkPropios.TabIndex = 8
        Me.uxchkPropios.Text = "Propios"
        Me.uxchkPropios.UseVisualStyleBackColor = True
        '
        'uxchkActivos
        '
        Me.uxchkActivos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkActivos.Checked = True
        Me.uxchkActivos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkActivos.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkActivos.Location = New System.Drawing.Point(48, 117)
        Me.uxchkActivos.Name = "uxchkActivos"
        Me.uxchkActivos.Size = New System.Drawing.Size(63, 17)
        Me.uxchkActivos.TabIndex = 7
        Me.uxchkActivos.Text = "Activos"
        Me.uxchkActivos.UseVisualStyleBackColor = True
        '
        'uxchkTodoPlanes
        '
        Me.uxchkTodoPlanes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkTodoPlanes.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkTodoPlanes.Location = New System.Drawing.Point(3, 117)
        Me.uxchkTodoPlanes.Name = "uxchkTodoPlanes"
        Me.uxchkTodoPlanes.Size = New System.Drawing.Size(63, 17)
        Me.uxchkTodoPlanes.TabIndex = 6
        Me.uxchkTodoPlanes.Text = "Todo"
        Me.uxchkTodoPlanes.UseVisualStyleBackColor = True
        '
        'uxchkPlanes
        '
        Me.uxchkPlanes.AutoSize = True
        Me.uxchkPlanes.Location = New System.Drawing.Point(3, 3)
        Me.uxchkPlanes.Name = "uxchkPlanes"
        Me.uxchkPlanes.Size = New System.Drawing.Size(47, 17)
        Me.uxchkPlanes.TabIndex = 0
        Me.uxchkPlanes.Text = "Plan"
        Me.uxchkPlanes.UseVisualStyleBackColor = True
        '
        'uxlstPlanes
        '
        Me.uxlstPlanes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstPlanes.Enabled = False
        Me.uxlstPlanes.FormattingEnabled = True
        Me.uxlstPlanes.IntegralHeight = False
        Me.uxlstPlanes.Location = New System.Drawing.Point(3, 20)
        Me.uxlstPlanes.Name = "uxlstPlanes"
        Me.uxlstPlanes.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstPlanes.Size = New System.Drawing.Size(200, 95)
        Me.uxlstPlanes.TabIndex = 5
        '
        'uxPanelAcciones
        '
        Me.uxPanelAcciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxPanelAcciones.Controls.Add(Me.uxtxtDenominacionAccion)
        Me.uxPanelAcciones.Controls.Add(Me.uxtxtCodigoAccion)
        Me.uxPanelAcciones.Controls.Add(Me.uxchkCodigoAccion)
        Me.uxPanelAcciones.Controls.Add(Me.uxchkDenominacionAccion)
        Me.uxPanelAcciones.Controls.Add(Me.uxchkAcciones)
        Me.uxPanelAcciones.Controls.Add(Me.uxchkTodoAcciones)
        Me.uxPanelAcciones.Controls.Add(Me.uxlstAcciones)
        Me.uxPanelAcciones.Location = New System.Drawing.Point(467, 3)
        Me.uxPanelAcciones.Name = "uxPanelAcciones"
        Me.uxPanelAcciones.Size = New System.Drawing.Size(305, 135)
        Me.uxPanelAcciones.TabIndex = 4
        '
        'uxtxtCodigoAccion
        '
        Me.uxtxtCodigoAccion.Location = New System.Drawing.Point(95, 1)
        Me.uxtxtCodigoAccion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtCodigoAccion.Multiline = True
        Me.uxtxtCodigoAccion.Name = "uxtxtCodigoAccion"
        Me.uxtxtCodigoAccion.Size = New System.Drawing.Size(30, 18)
        Me.uxtxtCodigoAccion.TabIndex = 2
        Me.uxtxtCodigoAccion.Visible = False
        '
        'uxchkCodigoAccion
        '
        Me.uxchkCodigoAccion.AutoSize = True
        Me.uxchkCodigoAccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkCodigoAccion.Location = New System.Drawing.Point(59, 3)
        Me.uxchkCodigoAccion.Name = "uxchkCodigoAccion"
        Me.uxchkCodigoAccion.Size = New System.Drawing.Size(41, 16)
        Me.uxchkCodigoAccion.TabIndex = 1
        Me.uxchkCodigoAccion.Text = "Cód"
        Me.uxchkCodigoAccion.UseVisualStyleBackColor = True
        Me.uxchkCodigoAccion.Visible = False
        '
        'uxtxtDenominacionAccion
        '
        Me.uxtxtDenominacionAccion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtDenominacionAccion.Location = New System.Drawing.Point(162, 1)
        Me.uxtxtDenominacionAccion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtDenominacionAccion.Multiline = True
        Me.uxtxtDenominacionAccion.Name = "uxtxtDenominacionAccion"
        Me.uxtxtDenominacionAccion.Size = New System.Drawing.Size(141, 18)
        Me.uxtxtDenominacionAccion.TabIndex = 4
        Me.uxtxtDenominacionAccion.Visible = False
        '
        'uxchkDenominacionAccion
        '
        Me.uxchkDenominacionAccion.AutoSize = True
        Me.uxchkDenominacionAccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkDenominacionAccion.Location = New System.Drawing.Point(126, 3)
        Me.uxchkDenominacionAccion.Name = "uxchkDenominacionAccion"
        Me.uxchkDenominacionAccion.Size = New System.Drawing.Size(41, 16)
        Me.uxchkDenominacionAccion.TabIndex = 3
        Me.uxchkDenominacionAccion.Text = "Den"
        Me.uxchkDenominacionAccion.UseVisualStyleBackColor = True
        Me.uxchkDenominacionAccion.Visible = False
        '
        'uxchkAcciones
        '
        Me.uxchkAcciones.AutoSize = True
        Me.uxchkAcciones.Location = New System.Drawing.Point(3, 3)
        Me.uxchkAcciones.Name = "uxchkAcciones"
        Me.uxchkAcciones.Size = New System.Drawing.Size(59, 17)
        Me.uxchkAcciones.TabIndex = 0
        Me.uxchkAcciones.Text = "Acción"
        Me.uxchkAcciones.UseVisualStyleBackColor = True
        '
        'uxchkTodoAcciones
        '
        Me.uxchkTodoAcciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkTodoAcciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkTodoAcciones.Location = New System.Drawing.Point(3, 117)
        Me.uxchkTodoAcciones.Name = "uxchkTodoAcciones"
        Me.uxchkTodoAcciones.Size = New System.Drawing.Size(63, 17)
        Me.uxchkTodoAcciones.TabIndex = 6
        Me.uxchkTodoAcciones.Text = "Todo"
        Me.uxchkTodoAcciones.UseVisualStyleBackColor = True
        '
        'uxlstAcciones
        '
        Me.uxlstAcciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstAcciones.Enabled = False
        Me.uxlstAcciones.FormattingEnabled = True
        Me.uxlstAcciones.IntegralHeight = False
        Me.uxlstAcciones.Location = New System.Drawing.Point(3, 20)
        Me.uxlstAcciones.Name = "uxlstAcciones"
        Me.uxlstAcciones.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstAcciones.Size = New System.Drawing.Size(300, 95)
        Me.uxlstAcciones.TabIndex = 5
        '
        'uxPanelModalidades
        '
        Me.uxPanelModalidades.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxPanelModalidades.Controls.Add(Me.uxchkModalidades)
        Me.uxPanelModalidades.Controls.Add(Me.uxchkTodoModalidades)
        Me.uxPanelModalidades.Controls.Add(Me.uxlstModalidades)
        Me.uxPanelModalidades.Location = New System.Drawing.Point(371, 3)
        Me.uxPanelModalidades.Name = "uxPanelModalidades"
        Me.uxPanelModalidades.Size = New System.Drawing.Size(95, 135)
        Me.uxPanelModalidades.TabIndex = 3
        '
        'uxchkModalidades
        '
        Me.uxchkModalidades.AutoSize = True
        Me.uxchkModalidades.Location = New System.Drawing.Point(3, 3)
        Me.uxchkModalidades.Name = "uxchkModalidades"
        Me.uxchkModalidades.Size = New System.Drawing.Size(75, 17)
        Me.uxchkModalidades.TabIndex = 0
        Me.uxchkModalidades.Text = "Modalidad"
        Me.uxchkModalidades.UseVisualStyleBackColor = True
        '
        'uxchkTodoModalidades
        '
        Me.uxchkTodoModalidades.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkTodoModalidades.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkTodoModalidades.Location = New System.Drawing.Point(3, 117)
        Me.uxchkTodoModalidades.Name = "uxchkTodoModalidades"
        Me.uxchkTodoModalidades.Size = New System.Drawing.Size(63, 17)
        Me.uxchkTodoModalidades.TabIndex = 2
        Me.uxchkTodoModalidades.Text = "Todo"
        Me.uxchkTodoModalidades.UseVisualStyleBackColor = True
        '
        'uxlstModalidades
        '
        Me.uxlstModalidades.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstModalidades.Enabled = False
        Me.uxlstModalidades.FormattingEnabled = True
        Me.uxlstModalidades.IntegralHeight = False
        Me.uxlstModalidades.Location = New System.Drawing.Point(3, 20)
        Me.uxlstModalidades.Name = "uxlstModalidades"
        Me.uxlstModalidades.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstModalidades.Size = New System.Drawing.Size(90, 95)
        Me.uxlstModalidades.TabIndex = 1
        '
        'FiltroPlanesAcciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxPanelModalidades)
        Me.Controls.Add(Me.uxPanelAcciones)
        Me.Controls.Add(Me.uxPanelPlanes)
        Me.Controls.Add(Me.uxPanelTiposPlan)
        Me.Controls.Add(Me.uxPanelAnos)
        Me.Name = "FiltroPlanesAcciones"
        Me.Size = New System.Drawing.Size(774, 141)
        Me.uxPanelAnos.ResumeLayout(False)
        Me.uxPanelAnos.PerformLayout()
        Me.uxPanelTiposPlan.ResumeLayout(False)
        Me.uxPanelTiposPlan.PerformLayout()
        Me.uxPanelPlanes.ResumeLayout(False)
        Me.uxPanelPlanes.PerformLayout()
        Me.uxPanelAcciones.ResumeLayout(False)
        Me.uxPanelAcciones.PerformLayout()
        Me.uxPanelModalidades.ResumeLayout(False)
        Me.uxPanelModalidades.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxPanelAnos As System.Windows.Forms.Panel
    Friend WithEvents uxchkTodoAnos As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkAnos As System.Windows.Forms.CheckBox
    Friend WithEvents uxlstAnos As System.Windows.Forms.ListBox
    Friend WithEvents uxPanelTiposPlan As System.Windows.Forms.Panel
    Friend WithEvents uxchkTodoTiposPlan As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkTiposPlan As System.Windows.Forms.CheckBox
    Friend WithEvents uxlstTiposPlan As System.Windows.Forms.ListBox
    Friend WithEvents uxPanelPlanes As System.Windows.Forms.Panel
    Friend WithEvents uxchkPropios As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkActivos As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkTodoPlanes As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkPlanes As System.Windows.Forms.CheckBox
    Friend WithEvents uxlstPlanes As System.Windows.Forms.ListBox
    Friend WithEvents uxPanelAcciones As System.Windows.Forms.Panel
    Friend WithEvents uxPanelModalidades As System.Windows.Forms.Panel
    Friend WithEvents uxchkModalidades As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkTodoModalidades As System.Windows.Forms.CheckBox
    Friend WithEvents uxlstModalidades As System.Windows.Forms.ListBox
    Friend WithEvents uxchkAcciones As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkTodoAcciones As System.Windows.Forms.CheckBox
    Friend WithEvents uxlstAcciones As System.Windows.Forms.ListBox
    Friend WithEvents uxtxtCodigoPlan As System.Windows.Forms.TextBox
    Friend WithEvents uxchkCodigoPlan As System.Windows.Forms.CheckBox
    Friend WithEvents uxtxtDenominacionPlan As System.Windows.Forms.TextBox
    Friend WithEvents uxchkDenominacionPlan As System.Windows.Forms.CheckBox
    Friend WithEvents uxtxtCodigoAccion As System.Windows.Forms.TextBox
    Friend WithEvents uxchkCodigoAccion As System.Windows.Forms.CheckBox
    Friend WithEvents uxtxtDenominacionAccion As System.Windows.Forms.TextBox
    Friend WithEvents uxchkDenominacionAccion As System.Windows.Forms.CheckBox

End Class
