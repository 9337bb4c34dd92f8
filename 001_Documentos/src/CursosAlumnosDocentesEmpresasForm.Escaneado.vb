Option Strict On
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.DatosConst
Partial Public Class CursosAlumnosDocentesEmpresasForm
    Inherits Comun.ControlUX.GalvaraFormBusqueda
#Region "Enumeraciones"
    Public Enum ModoAperturaFormulario As Integer
        ConDatos = 0
        Libre = 1
    End Enum
#End Region
#Region "Delegados"
    Private Delegate Sub CargaAlumnosDelegate()
    Private Delegate Sub CargaDocentesDelegate()
    Private Delegate Sub CargaDocumentacionAlumnosPivotDelegate()
    Private Delegate Sub CargaDocumentacionDocentesPivotDelegate()
    Private Delegate Sub PintaGridAlumnosDelegate()
    Private Delegate Sub PintaGridDocentesDelegate()
#End Region
#Region "Variables"
    'Me hago una variable del idcurso para poder traerme la doc. adjunta al curso
#End Region
#Region "Métodos"
    Private Sub GridKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            If IsNumeric(e.KeyChar) Then
                ' Digits are appended one by one to build the code until Enter arrives.
                uxtxtCodigoBarras.Valor &= e.KeyChar
            ElseIf e.KeyChar = Chr(13) Then
                uxtxtCodigoBarras.Focus()
                ' Focus must move first so the Enter keystroke reaches the barcode box and not the
                ' grid.
                SendKeys.Send(e.KeyChar)
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
#End Region
#Region "Eventos"
    ''' <summary>
    ''' Metodo que se ejecuta cuando el escaneado de los documentos asociados ha finalizado.
    ''' </summary>
    Private Sub myEscanearForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myEscanearForm.FinGuardado

        ' Any exception is logged, and the remaining rows are skipped.
        Try
            Dim DtDatos As DataTable = myEscanearForm.DataTable
            Dim ogestorParametros As New Comun.Datos.GestorParametros
            Dim myRow As DataRow
            ' Only the first row's path and name are stored as the course attachment. An empty
            ' table inserts nothing, and the loop then does nothing.
            If DtDatos.Rows.Count > 0 Then
                'Inserto en la tabla de documentos adjuntos el documento escaneado.
                ogestorParametros.Add("@IdDocumentoAdjunto", DBNull.Value, SqlDbType.Int, 4, ParameterDirection.InputOutput)
                ogestorParametros.Add("@Ruta", DtDatos.Rows(0)("RutaCompleta"))
                ogestorParametros.Add("@Nombre", DtDatos.Rows(0)("Imagen"))
                ogestorParametros.Add("@TipoDoc", "pdf")
                ogestorParametros.Add("@IdCursoDocumentacionEscaneada", iIdCurso)
                Datos.Execute("up_fx_DocumentosAdjuntos_Insert", ogestorParametros)
            End If
            'Recorrido por las lineas del datatable: cada codigo de barras
            'numerico se pasa a la caja de codigo de barras.
            For Each myRow In DtDatos.Rows
                If Not myRow("CodigoBarras") Is DBNull.Value AndAlso IsNumeric(myRow("CodigoBarras")) Then
                    uxtxtCodigoBarras.Valor = Trim(CStr(myRow("CodigoBarras")))
                    ' The Enter key handler runs directly on each code, as if it were typed and
                    ' confirmed. Valor is overwritten for every row, so each code must be handled
                    ' before the next one is set.
                    uxtxtCodigoBarras_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.Enter))
                End If
            Next myRow
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub
#End Region

End Class
