' Reads an XML file at the path in gestorDocumentos.Ruta into a DataSet and inserts each
' AccionFormativa row into the plan identified by gestorDocumentos.Id, through one
' stored-procedure call per row. For each row, it collects the related material and e-learning
' content IDs from nested child tables and passes them as comma-separated strings. The first
' exception stops the loop, and the error is logged rather than passed to the caller.
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Impresiones
Imports Recursos.Comun

Namespace ComunFG
    ''' <summary>
    ''' Clase para el control de las manipulaciones de Informes.
    ''' </summary>
    Partial Public Class Informes

        Public Shared Sub AccionesFormativasImportarXML(ByRef gestorDocumentos As GestorDocumentos)
            Dim cargar As Integer
            Dim IdAccionFormativa As Integer
            Dim myDataSet As New DataSet
            Dim gc As GestorParametros
            Dim IdMateriales As String
            Dim IdContenidosElearning As String
            Dim filaXML, filaXML2, filaXML3 As DataRow

            IdMateriales = String.Empty
            IdContenidosElearning = String.Empty

            Try
                ' ReadXml builds the tables from the XML nesting and adds generated _Id columns
                ' that link each nested element to its parent row, so the loops below rely on
                ' those columns rather than on values from the file.
                Using lectorXML As Xml.XmlReader = Xml.XmlReader.Create(gestorDocumentos.Ruta)
                    myDataSet.ReadXml(lectorXML)
                End Using

                ' If the file has no AccionFormativa element, this lookup returns Nothing and
                ' .Rows throws, which ends up in the Catch block.
                For Each filaXML In myDataSet.Tables("AccionFormativa").Rows
                    ' This is the DataSet-generated parent key, used only to find this action's
                    ' child rows, never sent to the database.
                    IdAccionFormativa = filaXML.Item("AccionFormativa_Id")
                    gc = New GestorParametros
                    ' Starts at 0 as InputOutput so the procedure can write back the new action's
                    ' ID, which is read after Execute.
                    gc.Add("@IdAccion", 0, ParameterDirection.InputOutput)
                    gc.Add("@IdPlan", gestorDocumentos.Id)
                    gc.Add("@Codigo", filaXML.Item("Codigo"))
                    gc.Add("@CodigoAAFF", filaXML.Item("CodigoAAFF"))
                    gc.Add("@Denominacion", filaXML.Item("Denominacion"))
                    gc.Add("@DenominacionCorta", filaXML.Item("DenominacionCorta"))
                    gc.Add("@IdTipoPrioridadCompetencia", filaXML.Item("IdTipoPrioridadCompetencia"))
                    gc.Add("@IdIdioma", filaXML.Item("IdIdioma"))
                    gc.Add("@Modalidad", filaXML.Item("Modalidad"))
                    gc.Add("@HorasTeoricas", filaXML.Item("HorasTeoricas"))
                    gc.Add("@HorasPracticas", filaXML.Item("HorasPracticas"))
                    gc.Add("@HorasPresenciales", filaXML.Item("HorasPresenciales"))
                    gc.Add("@TutoriasPresenciales", filaXML.Item("TutoriasPresenciales"))
                    gc.Add("@TutoriasADistancia", filaXML.Item("TutoriasADistancia"))
                    gc.Add("@HorasTeleformacion", filaXML.Item("HorasTeleformacion"))
                    gc.Add("@NivelFormacion", filaXML.Item("NivelFormacion"))
                    gc.Add("@Objetivos", filaXML.Item("Objetivos"))
                    gc.Add("@ObjetivosEspecificos", filaXML.Item("ObjetivosEspecificos"))
                    gc.Add("@Contenidos", filaXML.Item("Contenidos"))
                    gc.Add("@ContenidosModulosTrasversales", filaXML.Item("ContenidosModulosTransversales"))
                    gc.Add("@CertificacionParticipacionAprovechamiento", filaXML.Item("CertificacionParticipacionAprovechamiento"))
                    gc.Add("@CualificacionDocente", filaXML.Item("CualificacionDocente"))
                    gc.Add("@AulaTeorica", filaXML.Item("AulaTeorica"))
                    gc.Add("@TallerDe", filaXML.Item("TallerDe"))
                    gc.Add("@TallerDeTexto", filaXML.Item("TallerDeTexto"))
                    gc.Add("@PuestoTrabajo", filaXML.Item("PuestoTrabajo"))
                    gc.Add("@AulaInformatica", filaXML.Item("AulaInformatica"))
                    gc.Add("@Material", filaXML.Item("Material"))
                    gc.Add("@Instalaciones", filaXML.Item("Instalaciones"))
                    gc.Add("@IdManualPrincipal", filaXML.Item("IdManualPrincipal"))

                    'Materiales
                    IdMateriales = String.Empty
                    ' Both tables are needed: Materiales holds one row per action, linked by
                    ' AccionFormativa_Id, and Material holds the items under it, linked by
                    ' Materiales_Id. For example, an action whose Materiales row has Materiales_Id
                    ' 0, with two Material rows (IdMaterial 5 and 9, each with Materiales_Id 0),
                    ' builds "5,9,".
                    If myDataSet.Tables.Contains("Materiales") AndAlso myDataSet.Tables.Contains("Material") Then
                        For Each filaXML2 In myDataSet.Tables("Materiales").Rows
                            ' CInt throws on a DBNull value, so a missing link column aborts the
                            ' whole import.
                            If CInt(filaXML2.Item("AccionFormativa_Id")) = IdAccionFormativa Then
                                For Each filaXML3 In myDataSet.Tables("Material").Rows
                                    If CInt(filaXML3.Item("Materiales_Id")) = CInt(filaXML2.Item("Materiales_Id")) Then
                                        IdMateriales = IdMateriales & CStr(filaXML3.Item("IdMaterial")) & ","
                                    End If
                                Next
                            End If
                        Next
                    End If

                    ' Reset for each action, following the same two-level matching as the
                    ' materials, through ContenidosElearning_Id.
                    IdContenidosElearning = String.Empty
                    If myDataSet.Tables.Contains("ContenidosElearning") AndAlso myDataSet.Tables.Contains("ContenidoElearning") Then
                        For Each filaXML2 In myDataSet.Tables("ContenidosElearning").Rows
                            If CInt(filaXML2.Item("AccionFormativa_Id")) = IdAccionFormativa Then
                                For Each filaXML3 In myDataSet.Tables("ContenidoElearning").Rows
                                    If CInt(filaXML3.Item("ContenidosElearning_Id")) = CInt(filaXML2.Item("ContenidosElearning_Id")) Then
                                        IdContenidosElearning = IdContenidosElearning & CStr(filaXML3.Item("IdContenidoElearning")) & ","
                                    End If
                                Next
                            End If
                        Next
                    End If

                    ' Drops the trailing comma, turning "5,9," into "5,9". An action with no
                    ' children keeps an empty string, not DBNull.
                    If IdMateriales.Length > 0 Then IdMateriales = Left(IdMateriales, IdMateriales.Length - 1)
                    If IdContenidosElearning.Length > 0 Then IdContenidosElearning = Left(IdContenidosElearning, IdContenidosElearning.Length - 1)

                    gc.Add("@CadenaIdsMateriales", IdMateriales)
                    gc.Add("@CadenaIdsContenidosElearning", IdContenidosElearning)

                    Recursos.Comun.Datos.Execute("up_fx_AccionesFormativas_Insert_ImportacionXML", gc)
                    ' Holds only the ID returned for the current row, and each iteration
                    ' overwrites it.
                    cargar = gc("@IdAccion").Value
                Next
            Catch ex As Exception
                ControlErrores.LogModulo(ex, True)
            End Try
        End Sub

    End Class
End Namespace
