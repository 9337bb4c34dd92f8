' Edits a saved grouping of a source form's data. PreInicializacion titles the window, takes the
' caller's icon, picks the data-access mode and builds empty field and value tables.
' CargarControles leaves a new grouping (Id 0) with those empty tables. For a saved grouping it
' loads both tables by Id, removes already-used entries from the pick lists, drops fields missing
' from DataTableGeneral and recalculates results.
Imports System.Math
Imports Recursos.Comun

Partial Public Class AgrupadosNuevoModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

    ''' <summary>
    ''' Its column names are checked in CargarControles, so it must be set before an existing
    ''' grouping is loaded.
    ''' </summary>
    Public Property DataTableGeneral As DataTable
    Public Property DataGridGeneral As DataGridView

    Public Property NombreFormularioProcedencia As String
        Get
            Return _NombreFormularioProcedencia
        End Get
        Set(ByVal value As String)
            _NombreFormularioProcedencia = value
        End Set
    End Property
    ''' <summary>
    ''' Copied into Tag only when not empty, so a missing icon keeps the form's default Tag.
    ''' </summary>
    Public Property IconoFormularioProcedencia As String
        Get
            Return _IconoFormularioProcedencia
        End Get
        Set(ByVal value As String)
            _IconoFormularioProcedencia = value
        End Set
    End Property
    ''' <summary>
    ''' When true, data access becomes Personalizado and a new grouping hides the name box.
    ''' </summary>
    Public Property ModoWebService As Boolean
        Get
            Return _ModoWebService
        End Get
        Set(ByVal value As Boolean)
            _ModoWebService = value
        End Set
    End Property

    Public Overrides Sub PreInicializacion()
        Try
            ' For example, "Clientes" gives the title "Agrupados de Clientes".
            Me.Text = "Agrupados de " & NombreFormularioProcedencia
            If Not String.IsNullOrEmpty(IconoFormularioProcedencia) Then
                Me.Tag = IconoFormularioProcedencia
            End If
            If ModoWebService Then
                Me.iTipoAccesoDatos = ControlUX.TipoAccesoDatosFormulario.Personalizado
            End If

            ' These columns only serve a new grouping, because CargarControles replaces both
            ' tables with query results when Id is not 0.
            With Me.myTableCampos
                .Columns.AddRange(New DataColumn() {New DataColumn("Campo", System.Type.GetType("System.String")), New DataColumn("CampoNombre", System.Type.GetType("System.String")), New DataColumn("Fecha", System.Type.GetType("System.String"))})
            End With

            With Me.myTableValores
                .Columns.AddRange(New DataColumn() {New DataColumn("Funcion", System.Type.GetType("System.String")), New DataColumn("CampoValor", System.Type.GetType("System.String")), New DataColumn("CampoValor2", System.Type.GetType("System.String")), New DataColumn("CampoValorNombre", System.Type.GetType("System.String")), New DataColumn("Porcentaje", System.Type.GetType("System.Int32")), New DataColumn("Decimales", System.Type.GetType("System.Int32")), New DataColumn("IndiceColumna", System.Type.GetType("System.Int32")), New DataColumn("IndiceColumna2", System.Type.GetType("System.Int32")), New DataColumn("Formula", System.Type.GetType("System.String")), New DataColumn("Total", System.Type.GetType("System.Double"))})
            End With

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Public Overrides Function CargarDatos() As DataTable
        ' Returns an empty table because the grouping's rows are loaded in CargarControles.
        Return New DataTable
    End Function


    Public Overrides Sub CargarControles()
        Try
            If Me.Id = 0 Then
                Me.uxtxtNombreAgrupado.Visible = Not ModoWebService
                Return
            End If

            ' Both queries use the same @IdAgrupado parameter.
            myTableCampos = Datos.Select("up_Agrupados_Campos_Select", "@IdAgrupado", Me.Id)
            myTableValores = Datos.Select("up_Agrupados_Valores_Select", "@IdAgrupado", Me.Id)

            For Each row As DataRow In myTableCampos.Rows
                CompruebaVisiblesFechas(row("Campo").ToString)
                ' A field with a null Fecha is removed from uxlstCampos by its key.
                If IsDBNull(row("Fecha")) Then
                    uxlstCampos.Items.RemoveByKey(row("Campo").ToString)
                End If
            Next

            '1- Recorre los campos que se leyeron de la BD
            '2- Si el campo de la BD no esta en el datatable general se marca para borrar
            For Each row As DataRow In myTableCampos.Rows
                ' A field whose CampoNombre is not a column of DataTableGeneral is marked for
                ' deletion.
                If DataTableGeneral.Columns(row("CampoNombre").ToString) Is Nothing Then
                    row.Delete()
                End If
            Next row
            ' AcceptChanges removes the rows marked by Delete, so the table holds only fields that
            ' still exist.
            myTableCampos.AcceptChanges()

            For Each row As DataRow In myTableValores.Rows
                CompruebaVisiblesFunciones(row("CampoValor").ToString)
                ' The match is exact and case-sensitive, so only the literal "Contador" removes
                ' that list item.
                If row("Funcion").ToString = "Contador" Then
                    uxlstValores.Items.RemoveByKey("Contador")
                End If
            Next row

            Me.myTableValores.AcceptChanges()
            RecalculaResultados()


        Catch ex As Exception
            ' Errors are logged, not rethrown, so a load that fails partway can leave the tables
            ' and lists half filled.
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

End Class
