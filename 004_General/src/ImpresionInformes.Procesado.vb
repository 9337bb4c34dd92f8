#Region "Imports"
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Office
Imports Recursos.Declaraciones
Imports System.Collections
Imports System.IO
#End Region

Partial Public Class ImpresionInformes

#Region "Procesado"

    ''' <summary>
    ''' Generates every selected report for the selected source records and then previews,
    ''' prints, exports to PDF, saves to disk, stores in the file module or mails the result,
    ''' following the flags. All flags False is a plain preview; enBlanco generates each report
    ''' once without records. With AgruparInformes all the records go in one report; otherwise
    ''' each record gets its own.
    ''' </summary>
    Private Sub Procesar(ByVal enBlanco As Boolean, ByVal imprimir As Boolean, ByVal pdf As Boolean, ByVal outlook As Boolean, ByVal disco As Boolean, ByVal bbdd As Boolean, ByVal avisos As Boolean, ByVal devExpress As Boolean)
        ' This is the only line that reads devExpress. It therefore leads to the same mail form as
        ' outlook, which sends through Outlook unless avisos is also set.
        Dim bEmail As Boolean = outlook OrElse avisos OrElse devExpress
        Dim sImpresoraPDF As String = String.Empty
        Dim sCarpetaDisco As String = String.Empty
        Dim myGrupos As New List(Of List(Of DataRow))
        Dim myListArchivosGenerados As New List(Of ArchivoGeneradoParaOutlook)

        Try
            ' Inicializar must run first. Without it the method warns and returns before reading
            ' any table.
            If Not bInicializado Then
                MsgBox("Debe llamar a Inicializar() antes que esta función.", MsgBoxStyle.Exclamation, "Error")
                Exit Sub
            End If

            ' The heading rows that CargarInformes inserts have an empty Nombre: they are not
            ' reports.
            myListInformesSeleccionados = New List(Of DataRow)
            ' Whatever comes back, possibly Nothing, is filtered down to the rows with a Nombre.
            Dim myListRegistrosInformes = CompruebaValorRegistros(myDataTableInformes, "Imprimir", sTextoSeleccionados)
            If myListRegistrosInformes IsNot Nothing Then
                For Each drInforme As DataRow In myListRegistrosInformes
                    If CogeTextoSinNulos(drInforme("Nombre")) <> String.Empty Then myListInformesSeleccionados.Add(drInforme)
                Next
            End If
            If myListInformesSeleccionados.Count = 0 Then
                MsgBox("Seleccione un informe.", MsgBoxStyle.Information, "Informes")
                Exit Sub
            End If

            ' Nothing becomes an empty list so that the count check below, the groups and the
            ' attachment loop can all use it.
            myListElementosOrigenSeleccionados = CompruebaValorRegistros(myDataTableElementosOrigen, "Imprimir", sTextoSeleccionados)
            If myListElementosOrigenSeleccionados Is Nothing Then myListElementosOrigenSeleccionados = New List(Of DataRow)
            ' With enBlanco no record is required. Any records that are selected are then not
            ' placed in a group, because the single group is empty.
            If Not enBlanco AndAlso myListElementosOrigenSeleccionados.Count = 0 Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Informes")
                Exit Sub
            End If

            ' Looked up only for pdf. Word files and non-Crystal reports print to this printer,
            ' while Crystal reports export to PDF directly.
            If pdf Then sImpresoraPDF = WindowsAPI.BuscarNombreImpresora(sTextoImpresoraPDF)
            If disco Then
                Using myFolderBrowserDialog As New FolderBrowserDialog
                    myFolderBrowserDialog.Description = "Carpeta donde guardar los informes"
                    ' Cancelling the dialog ends the whole run before any report is generated.
                    If myFolderBrowserDialog.ShowDialog <> DialogResult.OK Then Exit Sub
                    sCarpetaDisco = myFolderBrowserDialog.SelectedPath
                End Using
            End If

            ' Runs before GenerarInforme writes templates and copies into the temporary Informes
            ' folder.
            ComprobarExistenciaCarpetaInformes()

            ' Example with 3 selected records and 2 reports: grouping gives 1 group and 2
            ' generations; without it there are 3 groups and 6 generations; enBlanco gives 1 empty
            ' group and 2 generations.
            If enBlanco Then
                myGrupos.Add(New List(Of DataRow))
            ElseIf bAgruparInformes Then
                myGrupos.Add(myListElementosOrigenSeleccionados)
            Else
                For Each drRegistro As DataRow In myListElementosOrigenSeleccionados
                    myGrupos.Add(New List(Of DataRow) From {drRegistro})
                Next
            End If

            ' The total is groups times reports. The bar steps before every generation, including
            ' those that GenerarInforme returns empty for.
            InicializarBarraProgreso("Generando informes", myGrupos.Count * myListInformesSeleccionados.Count)
            For Each myGrupo As List(Of DataRow) In myGrupos
                For Each drInforme As DataRow In myListInformesSeleccionados
                    IncrementarBarraProgreso()
                    Dim sFiltro As String = String.Empty
                    Dim myParametros As New Dictionary(Of String, String)
                    Dim sRutaInforme As String = GenerarInforme(drInforme, myGrupo, sFiltro, myParametros)
                    ' An empty path means the report row was not found or had no binary. That
                    ' report is skipped for this group, and the others still run.
                    If sRutaInforme = String.Empty Then Continue For
                    Dim sExtension As String = Path.GetExtension(sRutaInforme).ToLower

                    ' Only one branch runs, in this priority: imprimir, then pdf, then any mix of
                    ' email, disk and database, and otherwise a preview.
                    If imprimir Then
                        Select Case sExtension
                            Case ".rpt"
                                ' A Crystal report prints with the filter and parameters that
                                ' GenerarInforme filled in through CogerFiltroYParametros, over
                                ' myDataSet.
                                Impresiones.ImprimirReport(sRutaInforme, sFiltro, myParametros, myDataSet, WindowsAPI.CogerImpresoraPorDefecto, 1, True)
                            Case ".doc", ".docx"
                                Impresiones.ImprimirWord(sRutaInforme, WindowsAPI.CogerImpresoraPorDefecto, 1, True)
                            Case Else
                                MostrarEnVisualizador(sRutaInforme, sFiltro, myParametros, myDataSet, True, WindowsAPI.CogerImpresoraPorDefecto)
                        End Select
                    ElseIf pdf Then
                        Select Case sExtension
                            Case ".rpt"
                                ' The Crystal report is exported to PDF and the exported file is
                                ' previewed.
                                MostrarEnVisualizador(Impresiones.ExportarReportAPDF(sRutaInforme, sFiltro, myParametros, myDataSet, Nothing, Nothing), String.Empty)
                            Case ".doc", ".docx"
                                Impresiones.ImprimirWord(sRutaInforme, sImpresoraPDF, 1, True)
                            Case Else
                                MostrarEnVisualizador(sRutaInforme, sFiltro, myParametros, myDataSet, True, sImpresoraPDF)
                        End Select
                    ElseIf bEmail OrElse disco OrElse bbdd Then
                        ' A Crystal report travels as its PDF export; any other report as the
                        ' generated file.
                        Dim sRutaArchivo As String = sRutaInforme
                        ' A Crystal report is exported once per generation, and that one file then
                        ' serves disk, database and mail alike.
                        If sExtension = ".rpt" Then sRutaArchivo = Impresiones.ExportarReportAPDF(sRutaInforme, sFiltro, myParametros, myDataSet, Nothing, Nothing)

                        ' The True argument overwrites any file of the same name already in the
                        ' chosen folder.
                        If disco Then File.Copy(sRutaArchivo, Path.Combine(sCarpetaDisco, Path.GetFileName(sRutaArchivo)), True)

                        If bbdd Then
                            Dim sIdsPropietarios As String = CogerIdsRegistros(myGrupo)
                            Dim iIdPropietarioArchivo As Integer = iIdPropietario
                            ' The file is assigned to the group's first record, with every id of
                            ' the group passed as a comma list. For example, a group of records 7
                            ' and 9 gives owner 7 and ids "7,9". In a blank run the owner is
                            ' iIdPropietario.
                            If myGrupo.Count > 0 Then iIdPropietarioArchivo = CInt(myGrupo(0)(sCampoValorId))
                            AsignarEnModuloArchivos(iIdPropietarioArchivo, sIdsPropietarios, sRutaArchivo)
                        End If

                        If bEmail Then
                            ' A blank report gives a single entry with id 0 and no address.
                            ' Otherwise each record of the group gets its own entry pointing at
                            ' the same file, so a grouped report goes to every record in it.
                            If myGrupo.Count = 0 Then
                                myListArchivosGenerados.Add(New ArchivoGeneradoParaOutlook(drInforme, 0, String.Empty, sRutaArchivo, Path.GetFileName(sRutaArchivo)))
                            Else
                                For Each drRegistro As DataRow In myGrupo
                                    myListArchivosGenerados.Add(New ArchivoGeneradoParaOutlook(drInforme, drRegistro, CInt(drRegistro(sCampoValorId)), CogerEmail(drRegistro), sRutaArchivo, Path.GetFileName(sRutaArchivo)))
                                Next
                            End If
                        End If
                    Else
                        MostrarEnVisualizador(sRutaInforme, sFiltro, myParametros, myDataSet, True)
                    End If
                Next
            Next

            If bEmail Then
                ' The files already stored in the file module for each record go with its mail.
                If bIncluirAdjuntosModuloArchivos AndAlso iIdTipoPropietario <> 0 Then
                    ' This reads the selected records, not the groups, so any selected record gets
                    ' its stored files even in a blank run.
                    For Each drRegistro As DataRow In myListElementosOrigenSeleccionados
                        Dim myDataTableArchivos As DataTable = Datos.Select("up_Archivos_Select", "@IdTipoPropietario", iIdTipoPropietario, "@IdPropietario", drRegistro(sCampoValorId))
                        ' A record whose query returns Nothing contributes no attachments.
                        If myDataTableArchivos Is Nothing Then Continue For
                        For Each drArchivo As DataRow In myDataTableArchivos.Rows
                            If DescargarArchivoAdjunto(drArchivo) Then
                                Dim sRutaAdjunto As String = WindowsAPI.CogerCarpetaTemporalGalvara & "\Adjuntos\" & CStr(drArchivo("Documento"))
                                ' Attachment entries carry Nothing as their report row, and the
                                ' path is built from the temporary Adjuntos folder and the
                                ' Documento name.
                                myListArchivosGenerados.Add(New ArchivoGeneradoParaOutlook(Nothing, drRegistro, CInt(drRegistro(sCampoValorId)), CogerEmail(drRegistro), sRutaAdjunto, CStr(drArchivo("Documento"))))
                            End If
                        Next
                    Next
                End If

                myGenerarCorreosForm = New GenerarCorreosForm
                myGenerarCorreosForm.ArchivosGenerados = myListArchivosGenerados
                myGenerarCorreosForm.DataTableElementosOrigen = myDataTableElementosOrigen
                myGenerarCorreosForm.DataGridView = myDataGridView
                myGenerarCorreosForm.CampoValorId = sCampoValorId
                myGenerarCorreosForm.IdTipoPropietario = iIdTipoPropietario
                myGenerarCorreosForm.EnviarPorAvisos = avisos
                myGenerarCorreosForm.IdTipoPropietarioRegistroAvisos = iIdTipoPropietarioRegistroAvisos
                myGenerarCorreosForm.CampoValorEmail = sCampoValorEmail
                myGenerarCorreosForm.IdConfiguracionEnvios = iIdConfiguracionEnvios
                myGenerarCorreosForm.AgruparEmail = bAgruparEmail
                myGenerarCorreosForm.AgruparEmailsEnBlanco = bAgruparEmailsEnBlanco
                myGenerarCorreosForm.AgruparInformes = bAgruparInformes
                myGenerarCorreosForm.EnviarSinVisualizar = bEnviarSinVisualizar
                ' ShowDialog blocks, so Procesar returns only after the user sends or leaves the
                ' mail form.
                myGenerarCorreosForm.ShowDialog()
            End If

        Catch ex As Exception
            ' Any failure ends the run at that point. Files generated before it remain in the
            ' temporary folders.
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the report's template to the temporary Informes folder under a name of its own
    ''' and fills it for the records: Word and XML templates are merged here with their queries,
    ''' a Crystal report gets its record filter and parameters. Returns the file, or an empty
    ''' string when the report has no template.
    ''' </summary>
    Private Function GenerarInforme(ByVal dataRowInforme As DataRow, ByVal registros As List(Of DataRow), ByRef filtro As String, ByRef parametros As Dictionary(Of String, String)) As String
        ' The report is reread by IdInforme, so the template binary and Comprimido come from this
        ' row, not from the selection row.
        Dim drInforme As DataRow = SelectRegistro("up_in_Informes_Select", "@IdInforme", dataRowInforme("IdInforme"))
        If drInforme Is Nothing Then Return String.Empty
        Dim sNombreInforme As String = CogeTextoSinNulos(drInforme("Nombre"))
        ' bUsarInformeBeta switches the binary column. The missing-report message covers whichever
        ' column is in use.
        Dim sColumnaBinario As String = If(bUsarInformeBeta, "InformeBeta", "Informe")
        If drInforme(sColumnaBinario) Is DBNull.Value Then
            MsgBox(String.Format("No existe el informe {0}.", sNombreInforme), MsgBoxStyle.Information, "Información")
            Return String.Empty
        End If

        Dim sCarpeta As String = WindowsAPI.CogerCarpetaTemporalGalvara & "\Informes"
        Dim sPlantilla As String = sCarpeta & "\" & sNombreInforme
        ' With bOmitirDescarga the template already in the folder is reused, and File.Copy below
        ' fails if it is not there.
        If Not bOmitirDescarga Then
            If CInt(IsNullOrNothing(drInforme("Comprimido"), 0)) = 1 Then
                ' A compressed report is a self-extracting program that leaves the template in
                ' the folder.
                Dim sRutaExe As String = sCarpeta & "\" & Path.GetFileNameWithoutExtension(sNombreInforme) & ".exe"
                ConvertirBinarioEnArchivo(sRutaExe, CType(drInforme(sColumnaBinario), Byte()))
                Using myProcess As Process = Process.Start(sRutaExe)
                    ' Waiting for the program to exit ensures the template exists before the copy,
                    ' and lets the exe be deleted.
                    myProcess.WaitForExit()
                End Using
                File.Delete(sRutaExe)
            Else
                ConvertirBinarioEnArchivo(sPlantilla, CType(drInforme(sColumnaBinario), Byte()))
            End If
        End If

        ' Each generation works on its own copy, named after the records when asked to.
        Dim sSufijo As String = String.Empty
        ' The identifier field takes precedence and uses the first record only. For example, an
        ' identifier value ABC gives "_ABC", while ids 7 and 9 with bConcatenarCampoValorId give
        ' "_7_9".
        If registros.Count > 0 AndAlso sCampoIdentificador <> String.Empty Then
            sSufijo = "_" & CogeTextoSinNulos(registros(0)(sCampoIdentificador))
        ElseIf registros.Count > 0 AndAlso bConcatenarCampoValorId Then
            sSufijo = "_" & CogerIdsRegistros(registros).Replace(",", "_")
        End If
        ' For example, Factura.docx with suffix "_7" becomes Factura_7_ followed by the 17-digit
        ' timestamp and .docx, so repeated generations for the same record do not collide.
        Dim sRuta As String = sCarpeta & "\" & Path.GetFileNameWithoutExtension(sNombreInforme) & sSufijo & "_" & Now.ToString("yyyyMMddHHmmssfff") & Path.GetExtension(sNombreInforme)
        ' The template stays as it is. Only the copy is filled, and the True argument overwrites
        ' any earlier copy of that exact name.
        File.Copy(sPlantilla, sRuta, True)

        Select Case Path.GetExtension(sRuta).ToLower
            Case ".doc", ".docx"
                myGestorWord = New GestorWord
                myGestorWord.RutaWord = sRuta
                For Each drConsulta As DataRow In Datos.Select("up_in_Consultas_Select", "@IdInforme", drInforme("IdInforme")).Rows
                    Dim myValores As New List(Of String)
                    ' Each query gets its own value list, so its ? marks line up only with its own
                    ' values. All queries write into the same GestorWord.
                    ModificarWord(CInt(drConsulta("IdConsulta")), CogerFiltroConsulta(CInt(drConsulta("IdConsulta")), registros, myValores), sRuta, myValores)
                Next
                ' The document is saved once, after every query has been merged.
                myGestorWord.GuardarWord()
            Case ".xml"
                ' ModificarXml appends, so the copy starts empty.
                File.WriteAllText(sRuta, String.Empty)
                For Each drConsulta As DataRow In Datos.Select("up_in_Consultas_Select", "@IdInforme", drInforme("IdInforme")).Rows
                    Dim myValores As New List(Of String)
                    ModificarXml(CInt(drConsulta("IdConsulta")), CogerFiltroConsulta(CInt(drConsulta("IdConsulta")), registros, myValores), sRuta, myValores)
                Next
            Case Else
                ' A Crystal file is left unchanged. Only the ByRef filter and parameters are
                ' filled, for the print or export step to apply.
                CogerFiltroYParametros(CInt(drInforme("IdInforme")), registros, filtro, parametros)
        End Select

        Return sRuta
    End Function

    ''' <summary>
    ''' Record filter and parameters of a Crystal report for the records: a type-data row with a
    ''' parameter name and no table is a constant parameter, with a table a parameter read from
    ''' the record, and without a parameter name a clause {Tabla.Campo} IN [values].
    ''' </summary>
    Private Sub CogerFiltroYParametros(ByVal idInforme As Integer, ByVal registros As List(Of DataRow), ByRef filtro As String, ByRef parametros As Dictionary(Of String, String))
        Dim myDataTableTiposDato As DataTable = Datos.Select("up_in_TiposDato_Select_OrigenImpresion", "@IdInforme", idInforme, "@IdOrigenImpresion", iIdOrigenImpresion)
        filtro = String.Empty
        ' Both ByRef outputs are reset first. When there is no type data or no record, they stay
        ' empty, so a blank report runs unfiltered and without parameters.
        parametros.Clear()
        If myDataTableTiposDato Is Nothing OrElse registros.Count = 0 Then Exit Sub

        For Each drTipoDato As DataRow In myDataTableTiposDato.Rows
            Dim sCampoValor As String = CStr(drTipoDato("CampoValor"))
            If Not IsNullOrNothingOrEmpty(drTipoDato("NombreParametro")) Then
                If IsNullOrNothingOrEmpty(drTipoDato("NombreTabla")) Then
                    ' Without a table, the CampoValor text is itself the parameter's value.
                    parametros(CStr(drTipoDato("NombreParametro"))) = sCampoValor
                ElseIf registros(0)(sCampoValor) IsNot DBNull.Value Then
                    parametros(CStr(drTipoDato("NombreParametro"))) = CStr(registros(0)(sCampoValor))
                End If
            Else
                Dim sValores As String = CogerValores(registros, sCampoValor)
                ' When every record is null for the field, no clause is added.
                If sValores <> String.Empty Then
                    If filtro <> String.Empty Then filtro &= " AND "
                    ' For example, table Cursos, field IdCurso and records 7 and 9 give
                    ' {Cursos.IdCurso} IN [7,9]. Later clauses are joined with AND, and the values
                    ' are not quoted.
                    filtro &= String.Format("{{{0}.{1}}} IN [{2}]", CStr(drTipoDato("NombreTabla")), sCampoValor, sValores)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Filter of a Word or XML query for the records, from up_in_TiposDato_Select_Consulta:
    ''' procedure parameters as "@Param = value" joined by commas, table fields as
    ''' "Tabla.Campo IN (values)" joined by AND. A record's value stands as ? and goes, in that
    ''' order, to valores.
    ''' </summary>
    Private Function CogerFiltroConsulta(ByVal idConsulta As Integer, ByVal registros As List(Of DataRow), ByVal valores As List(Of String)) As String
        Dim sFiltro As String = String.Empty
        Dim myDataTableCampos As DataTable = Datos.Select("up_in_TiposDato_Select_Consulta", "@IdConsulta", idConsulta)
        ' On this early return valores is left untouched.
        If myDataTableCampos Is Nothing OrElse registros.Count = 0 Then Return String.Empty

        For Each drCampo As DataRow In myDataTableCampos.Rows
            Dim sCampoValor As String = CStr(drCampo("CampoValor"))
            ' EsProcedimiento = 1 makes the row a procedure parameter; any other value makes it a
            ' table field clause.
            If CInt(drCampo("EsProcedimiento")) = 1 Then
                If IsNullOrNothingOrEmpty(drCampo("NombreTabla")) Then
                    If sFiltro <> String.Empty Then sFiltro &= ", "
                    ' Without a table, the constant is written into the text itself and adds
                    ' nothing to valores.
                    sFiltro &= CStr(drCampo("NombreParametro")) & " = " & sCampoValor
                ElseIf registros(0)(sCampoValor) IsNot DBNull.Value Then
                    If sFiltro <> String.Empty Then sFiltro &= ", "
                    ' For example, @IdCurso read from record 7 adds "@IdCurso = ?" and puts "7" in
                    ' valores.
                    sFiltro &= CStr(drCampo("NombreParametro")) & " = ?"
                    valores.Add(CStr(registros(0)(sCampoValor)))
                End If
            Else
                ' The count taken before adding lets the placeholders cover only this field's
                ' values. For example, with one value already present and records 7 and 9, the
                ' clause is "Cursos.IdCurso IN (?,?)" and valores ends as the earlier value, "7",
                ' "9".
                Dim iValores As Integer = valores.Count
                For Each drRegistro As DataRow In registros
                    If Not IsNullOrNothing(drRegistro(sCampoValor)) Then valores.Add(CStr(drRegistro(sCampoValor)))
                Next
                If valores.Count > iValores Then
                    If sFiltro <> String.Empty Then sFiltro &= " AND "
                    ' The result can mix both separators when a query has both parameters and
                    ' table fields.
                    sFiltro &= CStr(drCampo("NombreTabla")) & "." & sCampoValor & " IN (" & String.Join(",", Enumerable.Repeat("?", valores.Count - iValores)) & ")"
                End If
            End If
        Next
        Return sFiltro
    End Function

    ''' <summary>
    ''' The progress form, when the caller gave one, may belong to another thread.
    ''' </summary>
    Private Sub InicializarBarraProgreso(ByVal sTitulo As String, ByVal iNumeroTotal As Integer)
        If _BarraProgresoForm Is Nothing Then Exit Sub
        If _BarraProgresoForm.InvokeRequired Then
            ' Invoke runs the call on the thread that owns the form and waits for it to finish.
            _BarraProgresoForm.Invoke(New Inicializacion_BarraProgreso_Delegate(AddressOf _BarraProgresoForm.Inicializacion), sTitulo, iNumeroTotal)
        Else
            _BarraProgresoForm.Inicializacion(sTitulo, iNumeroTotal)
        End If
    End Sub

    Private Sub IncrementarBarraProgreso()
        ' Without a progress form every step is a no-op.
        If _BarraProgresoForm Is Nothing Then Exit Sub
        If _BarraProgresoForm.InvokeRequired Then
            _BarraProgresoForm.Invoke(New IncrementarBarraProgreso_Delegate(AddressOf _BarraProgresoForm.IncrementaElemento))
        Else
            _BarraProgresoForm.IncrementaElemento()
        End If
    End Sub

    ''' <summary>
    ''' Null values are skipped. For example, values 7, null and 9 give "7,9", and no usable value
    ''' gives an empty string.
    ''' </summary>
    Private Shared Function CogerValores(ByVal registros As List(Of DataRow), ByVal campo As String) As String
        Dim myListValores As New List(Of String)
        For Each drRegistro As DataRow In registros
            If Not IsNullOrNothing(drRegistro(campo)) Then myListValores.Add(CStr(drRegistro(campo)))
        Next
        Return String.Join(",", myListValores)
    End Function

    Private Function CogerIdsRegistros(ByVal registros As List(Of DataRow)) As String
        ' The same list feeds the file-module owner ids and the "_7_9" style name suffix.
        Return CogerValores(registros, sCampoValorId)
    End Function

    Private Function CogerEmail(ByVal registro As DataRow) As String
        ' With no email column configured, or the column absent from the record's table, the
        ' address is empty instead of an exception.
        If String.IsNullOrEmpty(sCampoValorEmail) OrElse Not registro.Table.Columns.Contains(sCampoValorEmail) Then Return String.Empty
        Return CogeTextoSinNulos(registro(sCampoValorEmail))
    End Function

#End Region

End Class
