Imports Recursos.Comun

''' <summary>
''' Pide el nombre y la fórmula (NCalc) de una columna calculada sobre el grid de resultados de
''' AgrupadosNuevoModiForm y ExportacionesUsuarioModiForm. Las columnas se escriben entre corchetes
''' con su nombre en la tabla, por ejemplo [Importe] * 2; el llamante las pasa como parámetros.
''' </summary>
Public Class AgrupadosFormulaForm
    Inherits Comun.ControlUX.GalvaraForm

    Private WithEvents uxlstColumnas As New ListBox
    Private WithEvents uxtxtNombre As New TextBox
    Private WithEvents uxtxtFormula As New TextBox
    Private WithEvents uxbtnAgregar As New Button
    Private WithEvents uxbtnLeyenda As New Button
    Private WithEvents uxbtnAceptar As New Button
    Private WithEvents uxbtnCancelar As New Button

    ''' <summary>
    ''' Grid cuyas columnas se ofrecen para la fórmula. Se asigna antes de ShowDialog.
    ''' </summary>
    Public Property DataGrid As DataGridView

    ''' <summary>
    ''' The name and the formula are trimmed when read, so a name made only of spaces counts as
    ''' empty in Aceptar's check.
    ''' </summary>
    Public ReadOnly Property NombreCol() As String
        Get
            Return uxtxtNombre.Text.Trim
        End Get
    End Property

    Public ReadOnly Property Formula() As String
        Get
            Return uxtxtFormula.Text.Trim
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Dim lblColumnas As New Label With {.Text = "Columnas", .Location = New Point(8, 8), .AutoSize = True}
        Dim lblNombre As New Label With {.Text = "Nombre de la columna", .Location = New Point(220, 8), .AutoSize = True}
        Dim lblFormula As New Label With {.Text = "Fórmula", .Location = New Point(220, 56), .AutoSize = True}
        uxlstColumnas.SetBounds(8, 26, 160, 200)
        uxbtnAgregar.SetBounds(174, 26, 38, 33)
        uxbtnAgregar.Text = ">"
        uxbtnAgregar.Tag = "Siguiente16"
        uxtxtNombre.SetBounds(220, 26, 260, 20)
        uxtxtFormula.SetBounds(220, 74, 260, 152)
        uxtxtFormula.Multiline = True
        uxbtnLeyenda.SetBounds(220, 236, 85, 23)
        uxbtnLeyenda.Text = "Leyenda"
        uxbtnLeyenda.Tag = "Pizarra16"
        uxbtnAceptar.SetBounds(334, 236, 70, 23)
        uxbtnAceptar.Text = "Aceptar"
        uxbtnCancelar.SetBounds(410, 236, 70, 23)
        uxbtnCancelar.Text = "Cancelar"
        uxbtnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New Control() {lblColumnas, lblNombre, lblFormula, uxlstColumnas, uxbtnAgregar, uxtxtNombre, uxtxtFormula, uxbtnLeyenda, uxbtnAceptar, uxbtnCancelar})
        Me.AcceptButton = uxbtnAceptar
        Me.CancelButton = uxbtnCancelar
        Me.ClientSize = New Size(490, 268)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "AgrupadosFormulaForm"
        Me.Tag = "Calculadora16"
        Me.Text = "Fórmula"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Only visible columns are listed, each by its DataPropertyName, or by its Name when it is
    ''' unbound. For example, a column named colImp that is bound to Importe is listed as Importe.
    ''' When DataGrid is not set, the list stays empty.
    ''' </summary>
    Private Sub AgrupadosFormulaForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ControlUX.CargaIconos(Me)
            If DataGrid IsNot Nothing Then
                For Each columna As DataGridViewColumn In DataGrid.Columns
                    If columna.Visible Then
                        uxlstColumnas.Items.Add(If(String.IsNullOrEmpty(columna.DataPropertyName), columna.Name, columna.DataPropertyName))
                    End If
                Next
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The button and a double-click on the list share this handler. The chosen column, wrapped in
    ''' brackets, replaces any selected formula text or goes in at the cursor, so Importe inserts
    ''' [Importe].
    ''' </summary>
    Private Sub uxbtnAgregar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnAgregar.Click, uxlstColumnas.DoubleClick
        If uxlstColumnas.SelectedIndex >= 0 Then
            uxtxtFormula.SelectedText = "[" & CStr(uxlstColumnas.SelectedItem) & "]"
            uxtxtFormula.Focus()
        End If
    End Sub

    Private Sub uxbtnLeyenda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnLeyenda.Click
        Dim myForm As New AgrupadosFormulaLeyendaForm
        myForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Only the name is checked, so an empty formula still closes with OK. The caller reads both
    ''' values through NombreCol and Formula.
    ''' </summary>
    Private Sub uxbtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnAceptar.Click
        If NombreCol = String.Empty Then
            MsgBox("Introduzca el nombre de la columna.", MsgBoxStyle.Exclamation, "Fórmula")
            uxtxtNombre.Focus()
            Exit Sub
        End If
        ' ShowDialog returns OK here, while Cancelar returns Cancel through its own DialogResult
        ' without needing a handler.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
