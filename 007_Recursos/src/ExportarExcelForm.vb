Imports Recursos.Comun

''' <summary>
''' Importación de datos en un formulario de modificación (botón "Importar datos" de
''' GalvaraFormModi20): lee una hoja guardada como CSV (primera fila con los nombres de los campos,
''' separada por ";" o ","), pone cada fila en los controles del formulario cuyo NombreCampo
''' coincide con una columna y la guarda como registro nuevo.
''' </summary>
Public Class ExportarExcelForm
    Inherits Comun.ControlUX.GalvaraForm

    Private WithEvents uxbtnAbrir As New Button
    Private WithEvents uxbtnImportar As New Button
    Private WithEvents uxbtnSalir As New Button
    Private uxgrdDatos As New DataGridView
    Private myDataTable As DataTable
    Private bGuardando As Boolean

    ''' <summary>
    ''' Formulario que recibe los datos; se asigna antes de ShowDialog.
    ''' </summary>
    Public Property Formulario As Comun.ControlUX.GalvaraFormModi20

    ''' <summary>
    ''' True mientras se guarda una fila en el formulario.
    ''' </summary>
    Public ReadOnly Property Guardando() As Boolean
        Get
            Return bGuardando
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.SuspendLayout()
        uxgrdDatos.SetBounds(8, 8, 620, 300)
        uxgrdDatos.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        uxgrdDatos.ReadOnly = True
        uxgrdDatos.AllowUserToAddRows = False
        uxbtnAbrir.SetBounds(8, 316, 90, 25)
        uxbtnAbrir.Text = "Abrir archivo"
        uxbtnImportar.SetBounds(462, 316, 80, 25)
        uxbtnImportar.Text = "Importar"
        uxbtnImportar.Enabled = False
        uxbtnSalir.SetBounds(548, 316, 80, 25)
        uxbtnSalir.Text = "Salir"
        For Each boton As Button In New Button() {uxbtnAbrir, uxbtnImportar, uxbtnSalir}
            boton.Anchor = AnchorStyles.Bottom Or If(boton Is uxbtnAbrir, AnchorStyles.Left, AnchorStyles.Right)
        Next
        Me.Controls.AddRange(New Control() {uxgrdDatos, uxbtnAbrir, uxbtnImportar, uxbtnSalir})
        Me.ClientSize = New Size(636, 349)
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "ExportarExcelForm"
        Me.Tag = "Excel16"
        Me.Text = "Importar datos"
        Me.ResumeLayout(False)
    End Sub

    Private Sub ExportarExcelForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ControlUX.CargaIconos(Me)
    End Sub

    Private Sub uxbtnAbrir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnAbrir.Click
        Try
            Using dlg As New OpenFileDialog
                dlg.Filter = "Archivos CSV (*.csv)|*.csv|Todos los archivos (*.*)|*.*"
                If dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                myDataTable = LeerCsv(dlg.FileName)
            End Using
            uxgrdDatos.DataSource = myDataTable
            uxbtnImportar.Enabled = myDataTable.Rows.Count > 0
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Lee el CSV: la primera línea da los nombres de las columnas.
    ''' </summary>
    Private Shared Function LeerCsv(ByVal ruta As String) As DataTable
        Dim tabla As New DataTable
        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(ruta, System.Text.Encoding.Default)
            Dim primera As String = parser.PeekChars(4096)
            parser.SetDelimiters(If(primera IsNot Nothing AndAlso primera.Contains(";"), ";", ","))
            parser.HasFieldsEnclosedInQuotes = True
            If parser.EndOfData Then Return tabla
            For Each nombre As String In parser.ReadFields()
                tabla.Columns.Add(nombre.Trim)
            Next
            While Not parser.EndOfData
                Dim campos As String() = parser.ReadFields()
                Dim fila As DataRow = tabla.NewRow
                For i As Integer = 0 To Math.Min(campos.Length, tabla.Columns.Count) - 1
                    If campos(i) = String.Empty Then
                        fila(i) = DBNull.Value
                    Else
                        fila(i) = campos(i)
                    End If
                Next
                tabla.Rows.Add(fila)
            End While
        End Using
        Return tabla
    End Function

    Private Sub uxbtnImportar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnImportar.Click
        Dim iImportados As Integer
        Try
            For Each fila As DataRow In myDataTable.Rows
                If Formulario Is Nothing OrElse Formulario.IsDisposed Then Exit For
                PonerValores(Formulario, fila)
                bGuardando = True
                Try
                    ' Guardar y nuevo: leaves the form empty for the next row.
                    Formulario.myToolStripButtonGuardarNuevo_Click(Me, EventArgs.Empty)
                Finally
                    bGuardando = False
                End Try
                iImportados += 1
            Next
            MsgBox(iImportados & " registro(s) importado(s).", MsgBoxStyle.Information, Me.Text)
            Me.Close()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Pone la fila en los controles de modificación cuyo NombreCampo es una columna del archivo.
    ''' </summary>
    Private Sub PonerValores(ByVal control As Control, ByVal fila As DataRow)
        For Each hijo As Control In control.Controls
            Dim controlModificacion As ControlUX.IControlModificacion = TryCast(hijo, ControlUX.IControlModificacion)
            If controlModificacion IsNot Nothing Then
                If Not String.IsNullOrEmpty(controlModificacion.NombreCampo) AndAlso fila.Table.Columns.Contains(controlModificacion.NombreCampo) Then
                    controlModificacion.PonerValor(fila)
                End If
            Else
                PonerValores(hijo, fila)
            End If
        Next
    End Sub

    Private Sub uxbtnSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnSalir.Click
        Me.Close()
    End Sub

End Class
