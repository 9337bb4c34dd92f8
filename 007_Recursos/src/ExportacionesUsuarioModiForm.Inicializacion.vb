#Region "Imports"


Imports Recursos.Comun
Imports Recursos.Comun.ControlUX

#End Region

Partial Public Class ExportacionesUsuarioModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20

#Region "Controles"

#End Region

#Region "Eventos y generadores de estos"

#End Region

#Region "Declaraciones"

    Public Property DataTableGeneral As DataTable
    Public Property DataGridGeneral As DataGridView

    ''' <summary>
    ''' These properties are read in PreInicializacion, so they must be set before it runs. A null
    ''' name gives the title "Exportaciones de " with nothing after it.
    ''' </summary>
    Public Property NombreFormularioProcedencia As String
    Public Property IconoFormularioProcedencia As String

    Public Property ModoWebService As Boolean

#End Region

#Region "Inicialización y configuración del formulario"

    Public Overrides Sub PreInicializacion()
        Try

            'Nombre y Tipo de Identiticador
            Me.Text = "Exportaciones de " & Me.NombreFormularioProcedencia

            'Asignacion icono
            If Not String.IsNullOrEmpty(Me.IconoFormularioProcedencia) Then
                ' The icon is only stored when a name is given; otherwise Tag keeps whatever value
                ' it already had.
                Me.Tag = Me.IconoFormularioProcedencia
            End If

            If Me.ModoWebService Then
                Me.iTipoAccesoDatos = TipoAccesoDatosFormulario.Personalizado
            End If

            'Se configuran las dos tablas, una para campos y otra para valores
            Me.myTableCampos.Columns.AddRange(New DataColumn() _
            {New DataColumn("Campo", Type.GetType("System.String")) _
             , New DataColumn("CampoNombre", Type.GetType("System.String")) _
             , New DataColumn("Fecha", Type.GetType("System.String")) _
             , New DataColumn("NombrePropio", Type.GetType("System.String"))})
            'Nombre propio creado para las funcionalidades de grabado, en el multiselect el toString devuelve campo nombre d manera automática
            Me.myTableValores.Columns.AddRange(New DataColumn() _
             {New DataColumn("Funcion", Type.GetType("System.String")) _
              , New DataColumn("CampoValor", Type.GetType("System.String")) _
              , New DataColumn("CampoValor2", Type.GetType("System.String")) _
              , New DataColumn("CampoValorNombre", Type.GetType("System.String")) _
              , New DataColumn("Porcentaje", Type.GetType("System.Int32")) _
              , New DataColumn("Decimales", Type.GetType("System.Int32")) _
              , New DataColumn("IndiceColumna", Type.GetType("System.Int32")) _
              , New DataColumn("IndiceColumna2", Type.GetType("System.Int32")) _
              , New DataColumn("Formula", Type.GetType("System.String")) _
              , New DataColumn("Total", Type.GetType("System.Double")) _
                , New DataColumn("NombrePropio", Type.GetType("System.String"))})
            'Nombre propio creado para las funcionalidades de grabado, en el multiselect el toString devuelve campo nombre d manera automática

        Catch ex As Exception
            ' The exception is logged and not rethrown. If it comes from the column setup, the
            ' form continues with incomplete tables.
            Call ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The grouped data lives in myTableCampos and myTableValores, so this always returns an empty
    ''' table.
    ''' </summary>
    Public Overrides Function CargarDatos() As DataTable
        Return New DataTable()
    End Function

    Public Overrides Sub CargarControles()
        Try

            'Sólo debe cargar controles si no es nuevo
            If Me.Id = 0 Then

                ' The name box is only hidden for new exports in web service mode. For saved
                ' exports its visibility is not changed here.
                Me.uxtxtNombreAgrupado.Visible = Not ModoWebService

            Else

                'Se rellenan las datatables con las funciones del select
                Me.myTableCampos = Datos.Select("up_ExportacionesUsuario_Campos_Select",
                                                "@IdExportacionUsuario", Me.Id)

                ' Both tables are replaced by the query results here, so for a saved export the
                ' columns come from these procedures and the schema built in PreInicializacion is
                ' discarded; for a new export (Id = 0) that schema stays in use.
                Me.myTableValores = Datos.Select("up_ExportacionesUsuario_Valores_Select",
                                                 "@IdExportacionUsuario", Me.Id)

                'ACTUALIZACION DE CONTROLES

                'Aquí se hacen invisibles las fechas añadidas a los grids para evitar duplicidades de campos
                For Each iDataRow As DataRow In Me.myTableCampos.Rows
                    Me.CompruebaVisiblesFechas(iDataRow("Campo").ToString)

                    'Ahora se borra, para que no haya duplicidades, evidentemente el tratamiento con el resto
                    'de campos, en estos es un problema nulo
                    If IsDBNull(iDataRow("Fecha")) Then
                        ' Only rows without a Fecha value remove their list item, and the removal
                        ' uses the Campo text as the item key. Rows with a date keep the field in
                        ' the list. A key that is not in the list removes nothing.
                        Me.uxlstCampos.Items.RemoveByKey(iDataRow("Campo").ToString)
                    End If
                Next

                ' Accepting here marks the loaded rows as unchanged, so any later RowState check
                ' sees only the user's edits as changes.
                Me.myTableCampos.AcceptChanges()

                'Aquí se hacen invisibles las funciones añadidas a los grids para evitar duplicidades de campos
                For Each iDataRow As DataRow In Me.myTableValores.Rows
                    Me.CompruebaVisiblesFunciones(iDataRow("CampoValor").ToString)

                    ' Contador is matched by exact, case-sensitive text. When it appears more than
                    ' once, the later removals find no item and have no effect.
                    If iDataRow("Funcion").ToString() = "Contador" Then
                        Me.uxlstValores.Items.RemoveByKey("Contador")
                    End If
                Next

                Me.myTableValores.AcceptChanges()

                'Se recalculan los resultados de la agrupación
                Me.RecalculaResultados()

            End If

        Catch ex As Exception
            ' A failure while loading is logged and swallowed, so the form can stay open with only
            ' part of a saved definition loaded.
            Call ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

End Class
