#Region "Imports"
Imports Recursos.Comun
Imports System.IO
Imports System.Windows.Forms
#End Region

Namespace ImpresionInformes2

''' <summary>
''' Report handler for XML reports. Writing runs each query defined for the report in the database
''' and appends the returned XML text to the report file. It then copies that file as the working
''' copy used by view, print and save.
''' </summary>
Public Class ManejadorInformeXML
    Inherits ManejadorInforme

    ''' <summary>
    ''' False because the state lives in the file at FileInfoGuardado.
    ''' </summary>
    Public Overrides ReadOnly Property EscribeEnMemoria As Boolean
        Get
            Return False
        End Get
    End Property

#Region "Constructores"
    Public Sub New(ByRef objetoImpresion As ImpresionInformes2)
        MyBase.New(objetoImpresion)
        myExtensionesSoportadas.Add(".xml")
    End Sub
#End Region


    ''' <summary>
    ''' For each query row returned for the report's IdInforme, builds a filter string and an
    ''' ordered list of values from the field definitions and the first record, then calls
    ''' ModificarXml. GuardarCopia runs last, so the copy includes everything appended.
    ''' </summary>
    Protected Overrides Sub EscribirInterno(ByRef informe As Informe)
        Dim tablaInforme As DataTable
        Dim cadenaWhere As String
        Dim valores As List(Of String)
        Dim dtConsulta As DataTable
        ' informe.DataRow must carry an IdInforme column, and each returned row must carry
        ' IdConsulta.
        tablaInforme = Datos.Select("up_in_Consultas_Select", "@IdInforme", informe.DataRow("IdInforme"))
        For Each drConsulta As DataRow In tablaInforme.Rows

            dtConsulta = Datos.Select("up_in_TiposDato_Select_Consulta", "@IdConsulta", drConsulta.Item("IdConsulta"))
            ' A query with no field definitions, or a Nothing table, runs unfiltered, without
            ' @CadenaWhere or @Valores.
            If dtConsulta IsNot Nothing AndAlso dtConsulta.Rows.Count > 0 Then
                cadenaWhere = String.Empty
                valores = New List(Of String)

                For Each drFilaCampo As DataRow In dtConsulta.Rows
                    ' Rows with EsProcedimiento = 1 build "Param = value" pairs joined by ", ",
                    ' and other rows build "Table.Column IN (?)" conditions joined by " AND ". The
                    ' separator is chosen by the entry being added, not by the previous one.
                    If CInt(drFilaCampo.Item("EsProcedimiento")) = 1 Then
                        ' Without NombreTabla, CampoValor is written literally into the string and
                        ' nothing is added to valores. For example, NombreParametro @Tipo and
                        ' CampoValor 5 give "@Tipo = 5".
                        If Datos.IsNullOrNothingOrEmpty(drFilaCampo, "NombreTabla") Then
                            If Not String.IsNullOrEmpty(cadenaWhere) Then cadenaWhere &= ", "
                            cadenaWhere &= CStr(drFilaCampo.Item("NombreParametro")) & " = " & CStr(drFilaCampo.Item("CampoValor"))
                        Else
                            'Se comprueba que dentro del registro hay un registro con ese dato
                            If informe.ListaRegistros(0)(CStr(drFilaCampo.Item("CampoValor"))) IsNot DBNull.Value Then
                                ' Reached only when the first record's column named by CampoValor
                                ' is not DBNull. The entry gets a ? placeholder, and its value is
                                ' appended to valores in the same order.
                                If Not String.IsNullOrEmpty(cadenaWhere) Then cadenaWhere &= ", "
                                cadenaWhere &= CStr(drFilaCampo.Item("NombreParametro")) & " = ?"
                                valores.Add(CStr(informe.ListaRegistros(0)(CStr(drFilaCampo.Item("CampoValor")))))
                            End If
                        End If
                    Else
                        ' CampoValor is both the record column that is read and the column written
                        ' after NombreTabla. For example, table Pedidos, CampoValor IdCliente and
                        ' a record value of 42 give "Pedidos.IdCliente IN (?)" with valores
                        ' ["42"]. A DBNull value adds no condition, and ListaRegistros(0) requires
                        ' at least one record.
                        If informe.ListaRegistros(0)(CStr(drFilaCampo.Item("CampoValor"))) IsNot DBNull.Value Then
                            If Not String.IsNullOrEmpty(cadenaWhere) Then cadenaWhere &= " AND "
                            cadenaWhere &= CStr(drFilaCampo.Item("NombreTabla")) & "." & CStr(drFilaCampo.Item("CampoValor")) & " IN (?)"
                            valores.Add(CStr(informe.ListaRegistros(0)(CStr(drFilaCampo.Item("CampoValor")))))
                        End If
                    End If
                Next
                ' Values are passed in the order their placeholders appear. If cadenaWhere is
                ' still empty here, ModificarXml also leaves out @Valores.
                ModificarXml(CInt(drConsulta.Item("IdConsulta")), cadenaWhere, informe.FileInfo.FullName, valores)

            Else
                ModificarXml(CInt(drConsulta.Item("IdConsulta")), String.Empty, informe.FileInfo.FullName)
            End If


        Next

        ' The copy is made after every query has appended its output, so it contains all of it.
        GuardarCopia(informe)
    End Sub

    ''' <summary>
    ''' Opens the working XML copy by path in a new MDI child window.
    ''' </summary>
    Protected Overrides Sub VisualizarInterno(ByRef informe As Informe)
        Dim visualizador As VisualizadorForm

        visualizador = New VisualizadorForm

        visualizador.MdiParent = GLOBAL_FormularioPrincipalInstancia

        visualizador.Ruta = informe.FileInfoGuardado.FullName

        visualizador.Show()
    End Sub

    ''' <summary>
    ''' Uses the configured printer, else the system default; if both are empty, it warns and does
    ''' not print.
    ''' </summary>
    Protected Overrides Sub ImprimirInterno(ByRef informe As Informe)
        'Mejora propuesta en v.2.9.2 Pasarle el nombre de la impresora
        Dim configuracionImprimir As ConfiguracionImprimir
        Dim nombreImpresora As String

        configuracionImprimir = Me.myObjetoImpresion.ConfiguracionImprimir

        If String.IsNullOrEmpty(configuracionImprimir.Impresora) Then
            Dim nombreImpresoraPorDefecto As String
            nombreImpresoraPorDefecto = WindowsAPI.CogerImpresoraPorDefecto()

            If String.IsNullOrEmpty(nombreImpresoraPorDefecto) Then
                MsgBox("No hay impresora predeterminada.", MsgBoxStyle.Exclamation, "Imprimir")
                Exit Sub
            Else
                nombreImpresora = nombreImpresoraPorDefecto
            End If
        Else
            nombreImpresora = configuracionImprimir.Impresora
        End If

        ' The XML copy is printed as plain text with the configured copies and collation.
        Impresiones.ImprimirTextoPlano(informe.FileInfoGuardado.FullName, nombreImpresora, configuracionImprimir.Copias, configuracionImprimir.Intercalar)

    End Sub

    ''' <summary>
    ''' Unlike the Excel, Word and PDF handlers, there is no Escribible check: the source is always
    ''' copied and keeps its extension. For example, Datos.xml becomes Datos + suffix + .xml.
    ''' </summary>
    Public Overrides Sub GuardarCopia(ByRef informe As Informe)
        Dim configuracionGuardar As ConfiguracionGuardar
        Dim fi As IO.FileInfo
        Dim rutaArchivo As String

        configuracionGuardar = Me.myObjetoImpresion.ConfiguracionGuardar

        fi = informe.FileInfo

        rutaArchivo = fi.DirectoryName & "\" & fi.Name.Replace(fi.Extension, String.Empty) & Office.GeneraNombreArchivo & fi.Extension


        ' One copy per Informe; CopyFile throws if the target exists.
        If informe.FileInfoGuardado Is Nothing Then
            My.Computer.FileSystem.CopyFile(informe.FileInfo.FullName, rutaArchivo)
            informe.FileInfoGuardado = New IO.FileInfo(rutaArchivo)
        End If


    End Sub

    Protected Overrides Sub GuardarInterno(ByRef informe As Informe)
        Dim configuracionGuardar As ConfiguracionGuardar
        configuracionGuardar = Me.myObjetoImpresion.ConfiguracionGuardar

        ' FormatoOrigen stores or opens the XML copy. PDF prints it as plain text to a printer
        ' found by "PDF", with 0 copies and collation True. Other values do nothing, and
        ' FileInfoGuardado must already be set by Escribir.
        If configuracionGuardar.OpcionesGuardarComo = OpcionesGuardarComo.FormatoOrigen Then
            If configuracionGuardar.UsarModuloArchivos Then
                ' An IdTipoPropietario equal to Nothing (its type's default) stops with a warning.
                ' Otherwise the id comes from the first record's CampoId column.
                If Me.myObjetoImpresion.IdTipoPropietario = Nothing Then
                    MsgBox("No se ha suministrado el IdTipoPropietario.", MsgBoxStyle.Exclamation, "Guardar")
                    Exit Sub
                Else
                    informe.AsignarEnModuloArchivos(Me.myObjetoImpresion.ConfiguracionModuloArchivos.IdTipoPropietario,
                                                    Me.myObjetoImpresion.ConfiguracionModuloArchivos.IdArchivoTipo,
                                                    informe.ListaRegistros(0).Item(Me.myObjetoImpresion.CampoId),
                                                    String.Empty, informe.FileInfoGuardado.FullName)
                End If
            Else
                Select Case configuracionGuardar.AccionGuardar
                    Case ConfiguracionGuardar.TipoAccionGuardar.AbrirDirectamente
                        ' Opens the copy through the shell with its associated program.
                        Dim processInicio As New Process
                        processInicio.StartInfo.FileName = informe.FileInfoGuardado.FullName
                        processInicio.StartInfo.UseShellExecute = True
                        WindowsAPI.PrepararAperturaConProgramaAsociado(processInicio.StartInfo)
                        processInicio.Start()
                    Case ConfiguracionGuardar.TipoAccionGuardar.AbrirDialogo
                        Dim sfdGuardar As New SaveFileDialog

                        sfdGuardar.Title = "Guardar archivo " & informe.FileInfo.Name
                        sfdGuardar.AddExtension = True
                        ' The filter follows the source extension, e.g. "Documento XML (*.xml) |
                        ' *.xml". The chosen file is overwritten.
                        sfdGuardar.Filter = "Documento XML (*" & informe.FileInfo.Extension & ") | *" & informe.FileInfo.Extension
                        sfdGuardar.FileName = informe.FileInfoGuardado.Name

                        If sfdGuardar.ShowDialog = Windows.Forms.DialogResult.OK Then
                            My.Computer.FileSystem.CopyFile(informe.FileInfoGuardado.FullName, sfdGuardar.FileName, True)
                        End If
                        sfdGuardar.Dispose()
                    Case Else
                        'No hay acción definida, no se hace nada.
                End Select
            End If
        ElseIf configuracionGuardar.OpcionesGuardarComo = OpcionesGuardarComo.PDF Then
            Impresiones.ImprimirTextoPlano(informe.FileInfoGuardado.FullName,
                                      WindowsAPI.BuscarNombreImpresora("PDF"), 0, True)
        End If

    End Sub


#Region "ModificarXml"
    ''' <summary>
    ''' Runs one query through up_in_Consultas_EjecucionConsulta and appends the Xml column of the
    ''' first row of its first table to the file at ruta. Any exception, including a missing result
    ''' row, is logged with ControlErrores.LogModulo and swallowed. EscribirInterno therefore goes
    ''' on to the next query and still makes the copy.
    ''' </summary>
    Private Sub ModificarXml(ByVal idConsulta As Integer, ByVal cadenaFiltro As String, ByVal ruta As String, Optional ByVal valores As List(Of String) = Nothing)
        'Me quedo con la consutla, y la ejecuto con la up_in_Consultas_EjecucionConsulta
        'Que devuelve los parámetros tmb. y creo un Datataset con campo y valor
        Dim ds As DataSet
        Dim parametros As New Datos.GestorParametros
        Try
            parametros.Add("@IdConsulta", idConsulta)
            ' @CadenaWhere and @Valores are sent together only for a non-empty filter, and valores
            ' is serialised by Datos.CogeValoresJson.
            If Not String.IsNullOrEmpty(cadenaFiltro) Then
                parametros.Add("@CadenaWhere", cadenaFiltro)
                parametros.Add("@Valores", Datos.CogeValoresJson(valores))
            End If

            ds = Datos.SelectDataSet("up_in_Consultas_EjecucionConsulta", parametros)

            ' The first table is renamed so the next line can reach it by name.
            ds.Tables(0).TableName = "Consulta"

            ' Append mode (True) adds each query's XML after the existing file content, so output
            ' from several queries, or from repeated writes, accumulates in the same source file.
            My.Computer.FileSystem.WriteAllText(ruta, CStr(ds.Tables("Consulta").Rows(0).Item("Xml")), True)
            'Como windows no es case sensitive, pues no se coge la tabla "consulta" en vez de Consulta.
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

#End Region
End Class

End Namespace
