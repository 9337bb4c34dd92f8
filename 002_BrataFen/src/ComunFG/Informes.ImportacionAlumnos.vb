' Imports the alumnos of one or more courses from an XML file, validating each participant and
' saving the valid ones through a stored procedure. The file is read into a DataSet, whose
' inferred tables are then walked from Grupo to Participantes to Participante by their generated
' _Id keys, with the matching Empresa and CentroDeTrabajo rows looked up per participant. Each
' participant's errors are collected in one string and skip the insert. Each failed participant is
' added to one summary shown at the end. Errors outside the per-record handling stop the import
' and are logged instead of shown.
Imports System.Xml
Imports Recursos
Imports Recursos.Comun

Namespace ComunFG
    Partial Public Class Informes

#Region "Cursos"
        ''' <summary>
        ''' Importar los alumnos de un curso desde un archivo XML
        ''' </summary>
        ''' <param name="gestorDocumentos">Gestor de documentos</param>
        Public Shared Sub AlumnosCursoImportarXML(ByRef gestorDocumentos As Impresiones.GestorDocumentos)
            ' Its tables and their Grupo_Id, Participantes_Id and Participante_Id columns come
            ' from DataSet.ReadXml schema inference on the nested XML elements, so the code
            ' depends on that exact element nesting.
            Dim dtsXML As DataSet
            ' Initialised to Nothing so the Finally block can test it even when XmlReader.Create
            ' throws before assigning it.
            Dim xmlConfiguracion As XmlReader = Nothing
            Try
                dtsXML = New DataSet

                ' Configuracion XML
                xmlConfiguracion = System.Xml.XmlReader.Create(gestorDocumentos.Ruta)

                ' Lectura del XML
                dtsXML.ReadXml(xmlConfiguracion)
                ' Accumulates the report for every failed participant across all groups; it is
                ' only shown after all loops finish.
                Dim mensaje As String = ""
                ' Errors for the current participant only, one line per failed check, each ending
                ' in vbCrLf.
                Dim errorRegistro As String = ""

                ' Indexing Tables by a name that the file did not produce returns Nothing, so a
                ' file without Grupo, Participantes or Participante elements throws here or in the
                ' inner loops and ends in the outer Catch.
                For Each fila As DataRow In dtsXML.Tables("Grupo").Rows
                    ' Converted implicitly to Integer, so a missing or non-numeric value also
                    ' throws to the outer Catch.
                    Dim grupoID As Integer = fila.Item("Grupo_Id")
                    ' Every group rescans the whole Participantes table and keeps only the rows
                    ' that belong to it, so work grows with the product of the table sizes.
                    For Each filaParticipantes As DataRow In dtsXML.Tables("Participantes").Rows
                        If CInt(filaParticipantes.Item("Grupo_Id")) = grupoID Then
                            ' Same pattern one level down: the full Participante table is scanned
                            ' for rows whose Participantes_Id matches the container row selected
                            ' above.
                            For Each filaParticipante As DataRow In dtsXML.Tables("Participante").Rows
                                If CInt(filaParticipante.Item("Participantes_Id")) = CInt(filaParticipantes.Item("Participantes_Id")) Then
                                    ' Must be cleared per participant because the variable lives
                                    ' outside the loops; otherwise one record's errors would block
                                    ' and be reported with every later one.
                                    errorRegistro = ""
                                    ' Key used to find this participant's optional company and
                                    ' workplace rows.
                                    Dim participanteID As Integer = filaParticipante.Item("Participante_Id")
                                    ' A new parameter set per participant, so values from a
                                    ' previous insert never carry over.
                                    Dim gp As New Recursos.Comun.Datos.GestorParametros

                                    'Comprobaciones campos de los participantes

                                    Dim filaEmpresa As DataRow = Recursos.Comun.Datos.CompruebaValorRegistro(dtsXML.Tables("Empresa"), "Participante_Id", participanteID)
                                    ' Either lookup may yield Nothing when the participant has no
                                    ' such element; the empresa and centro blocks below then skip
                                    ' both validation and their parameters.
                                    Dim filaCentro As DataRow = Recursos.Comun.Datos.CompruebaValorRegistro(dtsXML.Tables("CentroDeTrabajo"), "Participante_Id", participanteID)

                                    'Validación campos de la hoja del alumno

                                    Select Case CInt(filaParticipante.Item("TipoDocumentoIdentidad"))
                                        ' Type 0 must pass the DNI check; an empty value fails it
                                        ' as well, since nulls are passed in as an empty string.
                                        Case 0  'Campo obligatorio. Admitimos letras con los otros tipos
                                            If Not Recursos.Comun.Datos.RegExp.ValidarDocumentoIdentificacion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("DocumentoIdentidad"), "")), Recursos.Comun.Datos.RegExp.TipoDocumentoIdentificacion.DNI) Then errorRegistro &= "El documento de identidad introducido no es válido." & vbCrLf
                                        ' Types 1 and 3 are only required to be non-empty; their
                                        ' format is not checked.
                                        Case 1, 3
                                            If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("DocumentoIdentidad"), "")) = String.Empty Then errorRegistro &= "El documento de identidad introducido no es válido." & vbCrLf
                                        ' Type 2 is checked as an NIE. Any other type value
                                        ' matches no Case and gets no document check at all.
                                        Case 2
                                            If Not Recursos.Comun.Datos.RegExp.ValidarDocumentoIdentificacion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("DocumentoIdentidad"), "")), Recursos.Comun.Datos.RegExp.TipoDocumentoIdentificacion.NIE) Then errorRegistro &= "El documento de identidad introducido no es válido." & vbCrLf
                                    End Select

                                    ' This and the following checks share one rule: an empty or
                                    ' null field is accepted, and only a non-empty value must
                                    ' match the pattern. NUSS must be exactly 11 or 12 digits, so
                                    ' a 10-digit value fails.
                                    If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("NUSS"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("NUSS"), "")), "^[0-9]{11,12}$") Then errorRegistro &= "El NUSS introducido no es válido." & vbCrLf
                                    ' The pattern needs word characters, dots, percent or hyphens
                                    ' before the @, at least one dotted domain label after it, and
                                    ' a final part of 2 to 7 characters.
                                    If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("Email"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("Email"), "")), "^[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7}$") Then errorRegistro &= "El Email introducido no es válido." & vbCrLf
                                    ' Five digits whose first two are not both zero: 28001 passes
                                    ' through the first alternative, 05001 through the second,
                                    ' while 00123 matches none of the three alternatives and
                                    ' fails.
                                    If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("CodigoPostal"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("CodigoPostal"), "")), "^([1-9]{2}|[0-9][1-9]|[1-9][0-9])[0-9]{3}$") Then errorRegistro &= "El Código postal introducido no es válido." & vbCrLf
                                    ' Landline must be 8 or 9 digits with no spaces or prefix; the
                                    ' same rule is reused for company and workplace phones and the
                                    ' fax.
                                    If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("TelefonoFijo"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("TelefonoFijo"), "")), "^\d{8,9}$") Then errorRegistro &= "El teléfono fijo introducido no es válido." & vbCrLf
                                    ' Mobile must be 9 digits starting with 6 or 7: 612345678
                                    ' passes, 812345678 and 61234567 fail.
                                    If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("TelefonoMovil"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("TelefonoMovil"), "")), "^[6-7]\d{8}$") Then errorRegistro &= "El teléfono móvil introducido no es válido." & vbCrLf

                                    'Validación campos de la hoja de la empresa

                                    If Not filaEmpresa Is Nothing Then
                                        ' The company CIF is only checked when present; NUSS,
                                        ' postal code and phone use the same patterns as the
                                        ' participant's fields.
                                        If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaEmpresa.Item("CIFEmpresa"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarDocumentoIdentificacion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaEmpresa.Item("CIFEmpresa"), "")), Recursos.Comun.Datos.RegExp.TipoDocumentoIdentificacion.CIF) Then errorRegistro &= "El CIF de la empresa introducido no es válido." & vbCrLf
                                        If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaEmpresa.Item("NussEmpresa"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaEmpresa.Item("NussEmpresa"), "")), "^[0-9]{11,12}$") Then errorRegistro &= "El NUSS de la empresa introducido no es válido." & vbCrLf
                                        If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaEmpresa.Item("CpEmpresa"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaEmpresa.Item("CpEmpresa"), "")), "^([1-9]{2}|[0-9][1-9]|[1-9][0-9])[0-9]{3}$") Then errorRegistro &= "El Código postal de la empresa introducido no es válido." & vbCrLf
                                        If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaEmpresa.Item("TelefonoEmpresa"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaEmpresa.Item("TelefonoEmpresa"), "")), "^\d{8,9}$") Then errorRegistro &= "El teléfono de la empresa introducido no es válido." & vbCrLf
                                    End If

                                    'Validación campos de la hoja del centro de trabajo

                                    If Not filaCentro Is Nothing Then
                                        ' Workplace checks mirror the company ones but have no
                                        ' document field; the fax gets the landline rule.
                                        If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaCentro.Item("NussCentroTrabajo"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaCentro.Item("NussCentroTrabajo"), "")), "^[0-9]{11,12}$") Then errorRegistro &= "El NUSS del centro de trabajo introducido no es válido." & vbCrLf
                                        If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaCentro.Item("CPCentrotrabajo"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaCentro.Item("CPCentrotrabajo"), "")), "^([1-9]{2}|[0-9][1-9]|[1-9][0-9])[0-9]{3}$") Then errorRegistro &= "El Código postal del centro de trabajo introducido no es válido." & vbCrLf
                                        If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaCentro.Item("TelefonoCentroTrabajo"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaCentro.Item("TelefonoCentroTrabajo"), "")), "^\d{8,9}$") Then errorRegistro &= "El teléfono del centro de trabajo introducido no es válido." & vbCrLf
                                        If CStr(Recursos.Comun.Datos.IsNullOrNothing(filaCentro.Item("FaxCentroTrabajo"), "")) <> String.Empty Then If Not Recursos.Comun.Datos.RegExp.ValidarExpresion(CStr(Recursos.Comun.Datos.IsNullOrNothing(filaCentro.Item("FaxCentroTrabajo"), "")), "^\d{8,9}$") Then errorRegistro &= "El fax del centro de trabajo introducido no es válido." & vbCrLf
                                    End If


                                    ' Any failed check skips the insert for this participant only;
                                    ' the loops go on to the next record.
                                    If errorRegistro = String.Empty Then

                                        ' Course identifiers come from the group row, so every
                                        ' participant in the same group is inserted against the
                                        ' same course.
                                        gp.Add("@NombreAño", fila.Item("NombreAño"))
                                        gp.Add("@CodigoPlan", fila.Item("CodigoPlan"))
                                        gp.Add("@CodigoAccion", fila.Item("CodigoAccion"))
                                        gp.Add("@CodigoCurso", fila.Item("CodigoCurso"))

                                        'Datos del alumno
                                        gp.Add("@TipoDocumentoIdentidad", filaParticipante.Item("TipoDocumentoIdentidad"))
                                        ' Values are passed as read from the XML, not through the
                                        ' empty-string substitution used by the checks above.
                                        gp.Add("@DocumentoIdentidad", filaParticipante.Item("DocumentoIdentidad"))
                                        gp.Add("@Nombre", filaParticipante.Item("Nombre"))
                                        gp.Add("@PrimerApellido", filaParticipante.Item("PrimerApellido"))
                                        gp.Add("@SegundoApellido", filaParticipante.Item("SegundoApellido"))
                                        gp.Add("@FechaNacimiento", filaParticipante.Item("FechaNacimiento"))
                                        gp.Add("@Sexo", filaParticipante.Item("Sexo"))
                                        gp.Add("@NUSS", filaParticipante.Item("NUSS"))
                                        gp.Add("@Email", filaParticipante.Item("Email"))
                                        gp.Add("@Direccion", filaParticipante.Item("Direccion"))
                                        gp.Add("@NumeroDireccion", filaParticipante.Item("NumeroDireccion"))

                                        gp.Add("@CodigoPostal", filaParticipante.Item("CodigoPostal"))
                                        gp.Add("@Poblacion", filaParticipante.Item("Poblacion"))
                                        gp.Add("@IdProvincia", filaParticipante.Item("IdProvincia"))
                                        gp.Add("@TelefonoFijo", filaParticipante.Item("TelefonoFijo"))
                                        gp.Add("@TelefonoMovil", filaParticipante.Item("TelefonoMovil"))
                                        gp.Add("@Estudios", filaParticipante.Item("Estudios"))
                                        gp.Add("@Discapacidad", filaParticipante.Item("Discapacidad"))
                                        gp.Add("@CategoriaProfesional", filaParticipante.Item("CategoriaProfesional"))
                                        gp.Add("@NoCualificado", filaParticipante.Item("NoCualificado"))
                                        gp.Add("@AreaFuncional", filaParticipante.Item("AreaFuncional"))
                                        gp.Add("@GrupoCotizacion", filaParticipante.Item("GrupoCotizacion"))
                                        gp.Add("@TipoContrato", filaParticipante.Item("TipoContrato"))
                                        gp.Add("@Pyme", filaParticipante.Item("Pyme"))
                                        gp.Add("@IdTipoJornada", filaParticipante.Item("IdTipoJornada"))
                                        gp.Add("@IdTipoDuracionContrato", filaParticipante.Item("IdTipoDuracionContrato"))
                                        gp.Add("@VictimaTerrorismoViolenciaGenero", filaParticipante.Item("VictimaTerrorismoViolenciaGenero"))
                                        gp.Add("@TrabajadorAfectadoERE", filaParticipante.Item("TrabajadorAfectadoERE"))
                                        gp.Add("@TrabajadorSectorCrisis", filaParticipante.Item("TrabajadorSectorCrisis"))
                                        gp.Add("@Inmigrante", filaParticipante.Item("Inmigrante"))
                                        gp.Add("@Desempleado", filaParticipante.Item("Desempleado"))
                                        gp.Add("@DemandantePrimerEmpleo", filaParticipante.Item("DemandantePrimerEmpleo"))
                                        gp.Add("@ProvieneServicioPublicoEmpleo", filaParticipante.Item("ProvieneServicioPublicoEmpleo"))

                                        ' Company parameters are added only when the participant
                                        ' has a company element, so the procedure receives a
                                        ' shorter parameter set otherwise.
                                        If Not filaEmpresa Is Nothing Then

                                            gp.Add("@CIFEmpresa", filaEmpresa.Item("CIFEmpresa"))
                                            gp.Add("@RazonSocialEmpresa", filaEmpresa.Item("RazonSocialEmpresa"))
                                            gp.Add("@NussEmpresa", filaEmpresa.Item("NussEmpresa"))
                                            gp.Add("@DomicilioEmpresa", filaEmpresa.Item("DomicilioEmpresa"))
                                            gp.Add("@NumeroDireccionEmpresa", filaEmpresa.Item("NumeroDireccionEmpresa"))
                                            gp.Add("@CpEmpresa", filaEmpresa.Item("CpEmpresa"))
                                            gp.Add("@PoblacionEmpresa", filaEmpresa.Item("PoblacionEmpresa"))
                                            gp.Add("@IdProvinciaEmpresa", filaEmpresa.Item("IdProvinciaEmpresa"))
                                            gp.Add("@TelefonoEmpresa", filaEmpresa.Item("TelefonoEmpresa"))
                                            gp.Add("@SectorEmpresa", filaEmpresa.Item("SectorEmpresa"))
                                            gp.Add("@ConvenioEmpresa", filaEmpresa.Item("ConvenioEmpresa"))
                                            gp.Add("@ActividadEmpresa", filaEmpresa.Item("ActividadEmpresa"))

                                        End If

                                        ' Likewise the workplace parameters are present only when
                                        ' a CentroDeTrabajo row was found.
                                        If Not filaCentro Is Nothing Then

                                            'Datos del centro de trabajo
                                            gp.Add("@RazonSocialCentroTrabajo", filaCentro.Item("RazonSocialCentroTrabajo"))
                                            gp.Add("@DireccionCentroTrabajo", filaCentro.Item("DireccionCentroTrabajo"))
                                            gp.Add("@NumeroCentroTrabajo", filaCentro.Item("NumeroCentroTrabajo"))
                                            gp.Add("@LocalidadCentroTrabajo", filaCentro.Item("LocalidadCentroTrabajo"))
                                            gp.Add("@IdProvinciaCentroTrabajo", filaCentro.Item("IdProvinciaCentroTrabajo"))
                                            gp.Add("@CPCentrotrabajo", filaCentro.Item("CPCentrotrabajo"))
                                            gp.Add("@TelefonoCentroTrabajo", filaCentro.Item("TelefonoCentroTrabajo"))
                                            gp.Add("@FaxCentroTrabajo", filaCentro.Item("FaxCentroTrabajo"))
                                            gp.Add("@SectorCentroTrabajo", filaCentro.Item("SectorCentroTrabajo"))
                                            gp.Add("@NussCentroTrabajo", filaCentro.Item("NussCentroTrabajo"))

                                        End If

                                        ' Added last, after all optional groups, and sent with
                                        ' every insert.
                                        gp.Add("@IdIdentidad", GLOBAL_IdIdentidad)

                                        ' The inner Try keeps a database failure local to this
                                        ' participant: the exception message joins the record's
                                        ' errors and the import continues.
                                        Try
                                            Recursos.Comun.Datos.Execute("up_fx_AlumnosCurso_Insert_ImportacionXML", gp)
                                        Catch ex As Exception
                                            ' A leading space separates the message from any text
                                            ' already in the string, which is empty at this point
                                            ' because inserts only run when validation passed.
                                            errorRegistro &= " " & ex.Message & vbCrLf
                                        End Try

                                    End If

                                    ' Covers both validation failures and insert failures, since
                                    ' both write to errorRegistro.
                                    If errorRegistro <> String.Empty Then
                                        ' Each entry reads "- Curso: " followed by NombreAño,
                                        ' CodigoPlan, CodigoAccion and CodigoCurso joined by " -
                                        ' ", then "Alumno: " with name and both surnames, a line
                                        ' break, the record's error lines and a blank line.
                                        mensaje &= "- Curso: " & CStr(Recursos.Comun.Datos.IsNullOrNothing(fila.Item("NombreAño"), "")) & " - " & _
                                            CStr(Recursos.Comun.Datos.IsNullOrNothing(fila.Item("CodigoPlan"), "")) & " - " & _
                                            CStr(Recursos.Comun.Datos.IsNullOrNothing(fila.Item("CodigoAccion"), "")) & " - " & _
                                            CStr(Recursos.Comun.Datos.IsNullOrNothing(fila.Item("CodigoCurso"), "")) & " - " & _
                                            "Alumno: " & CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("Nombre"), "")) & _
                                            " " & CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("PrimerApellido"), "")) & _
                                            " " & CStr(Recursos.Comun.Datos.IsNullOrNothing(filaParticipante.Item("SegundoApellido"), "")) & vbCrLf & _
                                            errorRegistro & vbCrLf
                                    End If

                                End If
                            Next filaParticipante
                        End If
                    Next filaParticipantes
                Next fila

                ' Only failures are reported; a fully successful import shows no message.
                If mensaje <> String.Empty Then
                    mensaje = "Los siguientes alumnos no han sido procesados correctamente: " & vbCrLf & mensaje
                    MsgBox(mensaje, MsgBoxStyle.OkOnly, "Importación de alumnos")
                End If


            Catch ex As Exception
                ' Reached for problems outside the per-record handling, such as an unreadable
                ' file, malformed XML, missing tables or columns, or failed conversions.
                ' Participants inserted before the failure stay saved, and the collected summary
                ' is not shown.
                ControlErrores.LogModulo(ex, True)
            Finally
                ' Closes the reader whether the import finished, failed mid-way or never opened
                ' the file.
                If xmlConfiguracion IsNot Nothing Then xmlConfiguracion.Close()
            End Try
        End Sub
#End Region

    End Class
End Namespace
