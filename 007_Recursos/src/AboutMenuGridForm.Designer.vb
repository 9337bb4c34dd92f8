Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutMenuGridForm
    Inherits Comun.ControlUX.GalvaraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uxLayoutPanelTable As Windows.Forms.TableLayoutPanel
    Friend WithEvents uxPictureBoxLogo As Windows.Forms.PictureBox
    Friend WithEvents uxLabelNombreProducto As Windows.Forms.Label
    Friend WithEvents uxLabelVersion As Windows.Forms.Label
    Friend WithEvents uxLabelNombreCompañia As Windows.Forms.Label
    Friend WithEvents uxTextBoxDescripcionTextBox As Windows.Forms.TextBox
    Friend WithEvents uxButtonAceptar As Windows.Forms.Button
    Friend WithEvents uxLabelCopyright As Windows.Forms.Label
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutMenuGridForm))
        Me.uxLayoutPanelTable = New System.Windows.Forms.TableLayoutPanel()
        Me.uxPictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.uxLabelNombreProducto = New System.Windows.Forms.Label()
        Me.uxLabelVersion = New System.Windows.Forms.Label()
        Me.uxLabelCopyright = New System.Windows.Forms.Label()
        Me.uxLabelNombreCompañia = New System.Windows.Forms.Label()
        Me.uxTextBoxDescripcionTextBox = New System.Windows.Forms.TextBox()
        Me.uxButtonAceptar = New System.Windows.Forms.Button()
        Me.uxLayoutPanelTable.SuspendLayout()
        CType (Me.uxPictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxLayoutPanelTable
        '
        Me.uxLayoutPanelTable.ColumnCount = 2
        Me.uxLayoutPanelTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33!))
        Me.uxLayoutPanelTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67!))
        Me.uxLayoutPanelTable.Controls.Add(Me.uxPictureBoxLogo, 0, 0)
        Me.uxLayoutPanelTable.Controls.Add(Me.uxLabelNombreProducto, 1, 0)
        Me.uxLayoutPanelTable.Controls.Add(Me.uxLabelVersion, 1, 1)
        Me.uxLayoutPanelTable.Controls.Add(Me.uxLabelCopyright, 1, 2)
        Me.uxLayoutPanelTable.Controls.Add(Me.uxLabelNombreCompañia, 1, 3)
        Me.uxLayoutPanelTable.Controls.Add(Me.uxTextBoxDescripcionTextBox, 1, 4)
        Me.uxLayoutPanelTable.Controls.Add(Me.uxButtonAceptar, 1, 5)
        Me.uxLayoutPanelTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxLayoutPanelTable.Location = New System.Drawing.Point(9, 9)
        Me.uxLayoutPanelTable.Name = "uxLayoutPanelTable"
        Me.uxLayoutPanelTable.RowCount = 6
        Me.uxLayoutPanelTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10!))
        Me.uxLayoutPanelTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10!))
        Me.uxLayoutPanelTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10!))
        Me.uxLayoutPanelTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10!))
        Me.uxLayoutPanelTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.uxLayoutPanelTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10!))
        Me.uxLayoutPanelTable.Size = New System.Drawing.Size(396, 258)
        Me.uxLayoutPanelTable.TabIndex = 0
        '
        'uxPictureBoxLogo
        '
        Me.uxPictureBoxLogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uxPictureBoxLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxPictureBoxLogo.Location = New System.Drawing.Point(3, 3)
        Me.uxPictureBoxLogo.Name = "uxPictureBoxLogo"
        Me.uxLayoutPanelTable.SetRowSpan(Me.uxPictureBoxLogo, 6)
        Me.uxPictureBoxLogo.Size = New System.Drawing.Size(124, 252)
        Me.uxPictureBoxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.uxPictureBoxLogo.TabIndex = 0
        Me.uxPictureBoxLogo.TabStop = false
        '
        'uxLabelNombreProducto
        '
        Me.uxLabelNombreProducto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxLabelNombreProducto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType((0),Byte))
        Me.uxLabelNombreProducto.Location = New System.Drawing.Point(136, 0)
        Me.uxLabelNombreProducto.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.uxLabelNombreProducto.MaximumSize = New System.Drawing.Size(0, 17)
        Me.uxLabelNombreProducto.Name = "uxLabelNombreProducto"
        Me.uxLabelNombreProducto.Size = New System.Drawing.Size(257, 17)
        Me.uxLabelNombreProducto.TabIndex = 0
        Me.uxLabelNombreProducto.Text = "Nombre del producto"
        Me.uxLabelNombreProducto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uxLabelVersion
        '
        Me.uxLabelVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxLabelVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType((0),Byte))
        Me.uxLabelVersion.Location = New System.Drawing.Point(136, 25)
        Me.uxLabelVersion.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.uxLabelVersion.MaximumSize = New System.Drawing.Size(0, 17)
        Me.uxLabelVersion.Name = "uxLabelVersion"
        Me.uxLabelVersion.Size = New System.Drawing.Size(257, 17)
        Me.uxLabelVersion.TabIndex = 1
        Me.uxLabelVersion.Text = "Versión"
        Me.uxLabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uxLabelCopyright
        '
        Me.uxLabelCopyright.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxLabelCopyright.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType((0),Byte))
        Me.uxLabelCopyright.Location = New System.Drawing.Point(136, 50)
        Me.uxLabelCopyright.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.uxLabelCopyright.MaximumSize = New System.Drawing.Size(0, 17)
        Me.uxLabelCopyright.Name = "uxLabelCopyright"
        Me.uxLabelCopyright.Size = New System.Drawing.Size(257, 17)
        Me.uxLabelCopyright.TabIndex = 2
        Me.uxLabelCopyright.Text = "Copyright"
        Me.uxLabelCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uxLabelNombreCompañia
        '
        Me.uxLabelNombreCompañia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxLabelNombreCompañia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType((0),Byte))
        Me.uxLabelNombreCompañia.Location = New System.Drawing.Point(136, 75)
        Me.uxLabelNombreCompañia.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.uxLabelNombreCompañia.MaximumSize = New System.Drawing.Size(0, 17)
        Me.uxLabelNombreCompañia.Name = "uxLabelNombreCompañia"
        Me.uxLabelNombreCompañia.Size = New System.Drawing.Size(257, 17)
        Me.uxLabelNombreCompañia.TabIndex = 3
        Me.uxLabelNombreCompañia.Text = "Nombre de la compañía"
        Me.uxLabelNombreCompañia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uxTextBoxDescripcionTextBox
        '
        Me.uxTextBoxDescripcionTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxTextBoxDescripcionTextBox.Location = New System.Drawing.Point(136, 103)
        Me.uxTextBoxDescripcionTextBox.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.uxTextBoxDescripcionTextBox.Multiline = true
        Me.uxTextBoxDescripcionTextBox.Name = "uxTextBoxDescripcionTextBox"
        Me.uxTextBoxDescripcionTextBox.ReadOnly = true
        Me.uxTextBoxDescripcionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.uxTextBoxDescripcionTextBox.Size = New System.Drawing.Size(257, 123)
        Me.uxTextBoxDescripcionTextBox.TabIndex = 4
        Me.uxTextBoxDescripcionTextBox.TabStop = false
        Me.uxTextBoxDescripcionTextBox.Text = resources.GetString("uxTextBoxDescripcionTextBox.Text")
        '
        'uxButtonAceptar
        '
        Me.uxButtonAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.uxButtonAceptar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxButtonAceptar.Location = New System.Drawing.Point(318, 232)
        Me.uxButtonAceptar.Name = "uxButtonAceptar"
        Me.uxButtonAceptar.Size = New System.Drawing.Size(75, 23)
        Me.uxButtonAceptar.TabIndex = 5
        Me.uxButtonAceptar.Text = "&Aceptar"
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uxButtonAceptar
        Me.ClientSize = New System.Drawing.Size(414, 276)
        Me.Controls.Add(Me.uxLayoutPanelTable)
        Me.DoubleBuffered = true
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType((0),Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "AboutForm"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Acerca de"
        Me.uxLayoutPanelTable.ResumeLayout(false)
        Me.uxLayoutPanelTable.PerformLayout
        CType (Me.uxPictureBoxLogo,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
End Class
