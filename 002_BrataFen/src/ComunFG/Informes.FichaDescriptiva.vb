' Fills a Word template with the descriptive sheet of one training action, using data loaded from
' stored procedures. Word is driven by late binding, so every call on the Word objects is resolved
' at run time. The procedure replaces text placeholders and fills table cells. Optional sections
' whose web text is empty are blanked and their tables deleted. The procedure then saves and
' closes Word, or leaves it visible, and always releases the COM objects at the end.
Imports Recursos.Comun
Imports Recursos.Comun.ControlErrores

Namespace ComunFG

    Partial Public Class Informes

#Region "PRUEBA CLS DOC"

#Region "Funciones Privadas"

#End Region 'Funciones Privadas

#Region "Funciones Públicas"


        ''' <summary>
        ''' Opens the template at gestorDocumentos.Ruta and fills it for idAccion; only Ruta and
        ''' Guardar are read from the manager. Errors are logged and not rethrown, so the caller
        ''' gets no exception when filling fails.
        ''' </summary>
        Public Shared Sub FichaDescriptivaAccionFormativa(ByRef gestorDocumentos As Recursos.Comun.Impresiones.GestorDocumentos, ByVal idAccion As Integer)

            ' Declared outside the Try so the Catch and Finally blocks can quit Word and release
            ' both COM references.
            Dim appWord As Object = Nothing
            Dim documento As Object = Nothing

            Try

                ' Checked before Word is started, so a missing path throws without creating a Word
                ' process.
                If String.IsNullOrEmpty(gestorDocumentos.Ruta) Then
                    Throw New Exception("No se ha enviado la ruta del documento.")
                End If

                '1.- Creamos el objeto de Word
                appWord = CreateObject("Word.Application")

                '2.- Accedemos al documento
                documento = appWord.Documents.Open(gestorDocumentos.Ruta)

                Dim oRow As DataRow
                ' The first result table holds the single header row for the action, and the
                ' second holds its topics in the order they will be listed in table 3.
                Dim ds As DataSet = Recursos.Comun.Datos.SelectDataSet("up_imprime_ficha_accion", "@accion", idAccion)
                If ds Is Nothing = False Then
                    oRow = ds.Tables(0).Rows(0)
                    Dim TablaTemaAAFF As DataTable = ds.Tables(1)
                    ' The literacy modules come from a separate query and are only appended when
                    ' the action has at least one topic.
                    Dim TablaModulosAlfabetizacion As DataTable = Recursos.Comun.Datos.Select("up_fx_AccionesFormativas_ModulosAlfabetizacion_Select", "@IdAccion", idAccion)

                    If Not oRow Is Nothing Then
                        ' RELLENAMOS LA CABECERA
                        Dim Cadena As Object
                        Dim Web As String
                        Dim WebCertificacion As String
                        Dim WebRequisitos As String
                        'Ficha Descriptiva
                        Cadena = appWord.Selection.Find
                        With Cadena
                            .Text = "xFichaDescriptivaCabecerax"
                            .Replacement.Text = oRow("FichaDescriptivaCabecera")
                            .Forward = True
                            .Wrap = 1
                        End With
                        ' Clearing the local only drops this reference. Execute is called on
                        ' Selection.Find again and relies on the settings just made staying on the
                        ' selection's Find object.
                        Cadena = Nothing
                        appWord.Selection.Find.Execute(Replace:=2)
                        'Denominación
                        Cadena = appWord.Selection.Find
                        With Cadena
                            .Text = "xDenominacionCabecerax"
                            .Replacement.Text = oRow("DenominacionCabecera")
                            .Forward = True
                            .Wrap = 1
                        End With
                        Cadena = Nothing
                        appWord.Selection.Find.Execute(Replace:=2)
                        Cadena = appWord.Selection.Find
                        With Cadena
                            .Text = "xdenominacionx"
                            .Replacement.Text = oRow("denominacion")
                            .Forward = True
                            .Wrap = 1
                        End With
                        Cadena = Nothing
                        appWord.Selection.Find.Execute(Replace:=2)
                        'Código 
                        Cadena = appWord.Selection.Find
                        With Cadena
                            .Text = "xCodigoAAFFCabecerax"
                            .Replacement.Text = oRow("CodigoAAFFCabecera")
                            .Forward = True
                            .Wrap = 1
                        End With
                        Cadena = Nothing
                        appWord.Selection.Find.Execute(Replace:=2)

                        Cadena = appWord.Selection.Find
                        With Cadena
                            .Text = "xcodigox"
                            .Replacement.Text = oRow("codigo")
                            .Forward = True
                            .Wrap = 1
                        End With
                        Cadena = Nothing
                        appWord.Selection.Find.Execute(Replace:=2)


                        'Modalidad de Impartición
                        Cadena = appWord.Selection.Find
                        With Cadena
                            .Text = "xModalidadImparticionCabecerax"
                            .Replacement.Text = oRow("ModalidadImparticionCabecera")
                            .Forward = True
                            .Wrap = 1
                        End With
                        Cadena = Nothing
                        appWord.Selection.Find.Execute(Replace:=2)
                        'Texto Libre Modalidad de Impartición
                        Dim TextoLIbreModalidad As Object
                        ' The same Find pattern fills the free text of the delivery mode under a
                        ' differently named variable.
                        TextoLIbreModalidad = appWord.Selection.Find
                        With TextoLIbreModalidad
                            .Text = "xtextox"
                            .Replacement.Text = oRow("TextoModalidad")
                            .Forward = True
                            .Wrap = 1
                        End With
                        TextoLIbreModalidad = Nothing
                        appWord.Selection.Find.Execute(Replace:=2)
                        '' Texto Web Colectivos
                        Web = Recursos.Comun.Datos.IsNullOrNothing(oRow("ColectivosWeb"), String.Empty)
                        If Web = String.Empty Then
                            Web = Recursos.Comun.Datos.IsNullOrNothing(oRow("RequisitosPart"), String.Empty)
                        End If
                        ' With no text, the section heading placeholder is replaced by an empty
                        ' string. Table 1 is kept for now and deleted at the end, so the numbering
                        ' of tables 2 to 5 stays valid while they are filled.
                        If Web = String.Empty Then

                            Dim CaracteristicasCabecera As Object
                            CaracteristicasCabecera = appWord.Selection.Find
                            With CaracteristicasCabecera
                                .Text = "xCaracteristicasCabecerax"
                                .Replacement.Text = String.Empty
                                .Forward = True
                                .Wrap = 1
                            End With
                            CaracteristicasCabecera = Nothing
                            appWord.Selection.Find.Execute(Replace:=2)


                        Else
                            Dim CaracteristicasCabecera As Object
                            CaracteristicasCabecera = appWord.Selection.Find
                            With CaracteristicasCabecera
                                .Text = "xCaracteristicasCabecerax"
                                .Replacement.Text = oRow("CaracteristicasCabecera")
                                .Forward = True
                                .Wrap = 1
                            End With
                            CaracteristicasCabecera = Nothing
                            appWord.Selection.Find.Execute(Replace:=2)
                            ' Table 1 is the section's one-cell table, and its first cell receives
                            ' the whole text.
                            documento.tables(1).cell(1, 1).Range.Text = "" & Web
                        End If
                        Dim objetivos As String
                        Dim objEspecificos As String
                        ' The action's own objectives are used when they exist. When Objetivos is
                        ' empty, both values are taken from the _accion columns, so any
                        ' ObjEspecificos value is discarded in that case.
                        objetivos = Recursos.Comun.Datos.IsNullOrNothing(oRow("Objetivos"), String.Empty)
                        objEspecificos = Recursos.Comun.Datos.IsNullOrNothing(oRow("ObjEspecificos"), String.Empty)
                        If objetivos = String.Empty Then
                            objetivos = Recursos.Comun.Datos.IsNullOrNothing(oRow("Objetivos_Accion"), String.Empty)
                            objEspecificos = Recursos.Comun.Datos.IsNullOrNothing(oRow("objetivosespecificos_accion"), String.Empty)
                        End If
                        '' OBJETIVOS
                        Dim xObjetivosCabecera As Object
                        xObjetivosCabecera = appWord.Selection.Find
                        With xObjetivosCabecera
                            .Text = "xObjetivosCabecerax"
                            .Replacement.Text = oRow("ObjetivosCabecera")
                            .Forward = True
                            .Wrap = 1
                        End With
                        xObjetivosCabecera = Nothing
                        appWord.Selection.Find.Execute(Replace:=2)


                        ' General and specific objectives share one cell, separated by a line
                        ' break.
                        documento.tables(2).cell(1, 1).Range.Text = "" & objetivos & vbCrLf & objEspecificos
                        Dim xContenidosCabecera As Object
                        xContenidosCabecera = appWord.Selection.Find
                        With xContenidosCabecera
                            .Text = "xContenidosCabecerax"
                            .Replacement.Text = oRow("ContenidosCabecera")
                            .Forward = True
                            .Wrap = 1
                        End With
                        xContenidosCabecera = Nothing
                        appWord.Selection.Find.Execute(Replace:=2)

                        ' Table 3 holds two rows per entry: a shaded title row at i - 1 and a
                        ' detail row at i. The template is expected to start with two rows, so the
                        ' first topic uses rows 1 and 2 without adding any.
                        Dim i As Integer
                        If TablaTemaAAFF.Rows.Count > 0 Then
                            i = 2
                            For Each dr As DataRow In TablaTemaAAFF.Rows
                                ' From the second topic on, two rows are appended first. With
                                ' three topics, i goes 2, 4, 6, filling rows 1-2, 3-4 and 5-6, and
                                ' i ends at 8.
                                If i >= 3 Then
                                    documento.tables(3).rows.add
                                    documento.tables(3).rows.add
                                End If
                                ' The title is built as order, name and delivery mode in
                                ' parentheses, for example "3. Name (Mode)".
                                documento.tables(3).cell(i - 1, 1).Range.Text = "" & dr("Orden") & ". " & dr("Nombre") &
                                                                                " (" & dr("Modalidad") & ")"

                                ' Title rows get a fixed background color, and the same value is
                                ' used for the module titles below.
                                documento.tables(3).cell(i - 1, 1).Shading.BackgroundPatternColor = 15132390
                                documento.tables(3).cell(i, 1).Range.Text = vbCrLf & dr("ObservacionesTeo") & vbCrLf
                                i = i + 2
                            Next
                            ' Modules continue at the i left by the topics loop. They always add
                            ' two rows first, because every row that already existed was used by
                            ' the topics.
                            For Each dr As DataRow In TablaModulosAlfabetizacion.Rows
                                documento.tables(3).rows.Add
                                documento.tables(3).rows.Add
                                documento.tables(3).cell(i - 1, 1).Range.Text = "" & dr("NombreModulo") & " (" & dr("Duracion") & " horas)"
                                documento.tables(3).cell(i - 1, 1).Shading.BackgroundPatternColor = 15132390
                                documento.tables(3).cell(i, 1).Range.Text = "" & dr("Descripcion")
                                i = i + 2
                            Next
                        Else
                            ' Without topics, the action's content text goes into the first cell,
                            ' and no modules are listed.
                            documento.tables(3).cell(1, 1).Range.Text = "" & oRow("Contenidos_Accion")
                        End If

                        ' The certification section follows the same rule as the target-groups
                        ' one: with empty text the heading placeholder is blanked, and table 4 is
                        ' deleted later.
                        WebCertificacion = Recursos.Comun.Datos.IsNullOrNothing(oRow("CertificacionWeb"), String.Empty)
                        If WebCertificacion = String.Empty Then
                            Dim CertificacionCabecera As Object
                            CertificacionCabecera = appWord.Selection.Find
                            With CertificacionCabecera
                                .Text = "xCertificacionCabecerax"
                                .Replacement.Text = String.Empty
                                .Forward = True
                                .Wrap = 1
                            End With
                            CertificacionCabecera = Nothing
                            appWord.Selection.Find.Execute(Replace:=2)
                        Else
                            Dim CertificacionCabecera As Object
                            CertificacionCabecera = appWord.Selection.Find
                            With CertificacionCabecera
                                .Text = "xCertificacionCabecerax"
                                .Replacement.Text = oRow("CertificacionCabecera")
                                .Forward = True
                                .Wrap = 1
                            End With
                            CertificacionCabecera = Nothing
                            appWord.Selection.Find.Execute(Replace:=2)
                            documento.tables(4).cell(1, 1).Range.Text = "" & WebCertificacion
                        End If


                        ' The technical requirements section follows the same rule, and its table
                        ' is table 5.
                        WebRequisitos = Recursos.Comun.Datos.IsNullOrNothing(oRow("RequisitosTecnicosWeb"), String.Empty)
                        If WebRequisitos = String.Empty Then
                            Dim xRequisitosCabecera As Object
                            xRequisitosCabecera = appWord.Selection.Find
                            With xRequisitosCabecera
                                .Text = "xRequisitosCabecerax"
                                .Replacement.Text = String.Empty
                                .Forward = True
                                .Wrap = 1
                            End With
                            xRequisitosCabecera = Nothing
                            appWord.Selection.Find.Execute(Replace:=2)
                        Else
                            Dim xRequisitosCabecera As Object
                            xRequisitosCabecera = appWord.Selection.Find
                            With xRequisitosCabecera
                                .Text = "xRequisitosCabecerax"
                                .Replacement.Text = oRow("RequisitosCabecera")
                                .Forward = True
                                .Wrap = 1
                            End With
                            xRequisitosCabecera = Nothing
                            appWord.Selection.Find.Execute(Replace:=2)
                            documento.tables(5).cell(1, 1).Range.Text = "" & WebRequisitos
                        End If
                        ' Tables are deleted from the highest index down (5, then 4, then 1).
                        ' Deleting table 1 first would renumber the others, and the later deletes
                        ' would then hit the wrong tables.
                        If WebRequisitos = String.Empty Then
                            documento.tables(5).Delete
                        End If
                        If WebCertificacion = String.Empty Then
                            documento.tables(4).Delete
                        End If
                        If Web = String.Empty Then
                            documento.tables(1).Delete
                        End If
                    End If
                End If

                ' Moves the selection to page 1 (What 1, Count 1), so the document opens at its
                ' start when it is left visible.
                appWord.Selection.GoTo(What:=1, Count:=1)
                ' When the document is not to be saved, Word is shown to the user with the filled
                ' document still open. Otherwise Quit(True) saves the changes and closes Word.
                If Not gestorDocumentos.Guardar Then
                    appWord.Visible = True
                Else
                    appWord.Quit(True)
                End If
            Catch ex As Exception
                ' On any failure the error is logged and Word is closed without saving, so a
                ' half-filled template is not written over the original.
                LogModulo(ex)
                If Not appWord Is Nothing Then
                    Try
                        ' Quit can fail on its own, for example if Word has already gone away. Its
                        ' error is logged separately so that it does not replace the original one.
                        appWord.Quit(False)
                    Catch exQuit As Exception
                        LogModulo(exQuit)
                    End Try
                End If
            Finally
                ' Collecting and waiting for finalizers before and after the release frees any
                ' remaining runtime wrappers for Word objects, such as Find or table references.
                ' Otherwise those wrappers could keep the Word process alive.
                GC.Collect()
                GC.WaitForPendingFinalizers()
                ' FinalReleaseComObject drops every reference count of the wrapper. The document
                ' is released before the application that owns it.
                If Not documento Is Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(documento) Then
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(documento)
                    documento = Nothing
                End If
                ' The application object is released last, once nothing that depends on it is
                ' still held.
                If Not appWord Is Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(appWord) Then
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(appWord)
                    appWord = Nothing
                End If
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Try
        End Sub

#End Region 'Funciones Públicas

#End Region 'PRUEBA CLS DOC

    End Class

End Namespace
