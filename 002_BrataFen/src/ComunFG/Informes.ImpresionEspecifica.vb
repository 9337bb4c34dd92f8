' Builds export and print files from stored-procedure results: a CSV of course announcement lines,
' a Word contract filled from a teacher-course record, a supplier file handed to an external
' import executable, and a monthly or yearly communication XML. Each method fetches its rows
' through the shared Select helpers, then picks a target path. A save dialog can overwrite
' GestorDocumentos.Ruta, but when it is not shown, Ruta must already hold the path given by the
' caller. After writing, the methods that take a GestorDocumentos open the file in a
' VisualizadorForm parented to the main MDI window when Mostrar is set.
#Region "Imports"

Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Impresiones
Imports Recursos.Comun.Office
Imports Recursos.Comun.ControlErrores
Imports Recursos.Declaraciones
Imports Recursos.ImpresionInformes2

#End Region

Namespace ComunFG
Partial Public Class Informes

#Region "Informes que se imprimen de forma específica"

    ''' Función que genera un archivo CSV para exportarlo a Hootsuite
    ''' <summary>
    ''' Función que genera un archivo CSV para exportarlo a Hootsuite
    ''' </summary>
    Public Shared Sub ExportarCSVHootsuite(ByRef gestorDocumentos As GestorDocumentos, ByVal CadenaIdsCurso As String)
        Try
            Dim tabla As DataTable
            ' The procedure receives the whole id list as one string, so this makes a single query
            ' that returns one row per course.
            tabla = [Select]("up_fx_CursosDeAccion_Select_HerramientasInnovadoras_Csv", "@CadenaIdsCurso", CadenaIdsCurso)
            ' With no table, the method returns before any dialog or file is created.
            If tabla Is Nothing Then Exit Sub
            ' CheckFileExists is False so the user can type a new file name. GeneraNombreArchivo
            ' supplies the varying part of the suggested name.
            If gestorDocumentos.Guardar = True Then
                Dim dlgAbrir As New OpenFileDialog

                dlgAbrir.CheckPathExists = True
                dlgAbrir.CheckFileExists = False
                dlgAbrir.FileName = "exportacion" & Office.GeneraNombreArchivo() & ".csv"
                If dlgAbrir.ShowDialog() = DialogResult.OK Then
                    gestorDocumentos.Ruta = dlgAbrir.FileName
                Else
                    Exit Sub
                End If
            End If

            ' The False argument truncates an existing file instead of appending. Encoding.Default
            ' writes in the system's ANSI code page, not UTF-8.
            Dim objwriter As New System.IO.StreamWriter(gestorDocumentos.Ruta, False, System.Text.Encoding.Default)
            objwriter.Flush()

            Dim fila As Data.DataRow
            Dim sFila As String
            Dim sMensaje As String
            For Each fila In tabla.Rows
                sFila = String.Empty
                sMensaje = String.Empty
                ' Each line starts with the start date, then a comma. The announcement text and
                ' the link follow as two double-quoted fields.
                sMensaje = CType(IsNullOrNothing(fila("FechaInicio"), String.Empty), String)
                sMensaje = sMensaje & ", ""Os informamos de que el curso " & CType(IsNullOrNothing(fila("CodigoCurso"), ""), String) & "-" & CType(IsNullOrNothing(fila("NombreCurso"), ""), String) & ". "
                sMensaje = sMensaje & "Podéis utilizar el hashtag " & CType(IsNullOrNothing(fila("Hashtag"), ""), String) & " para comentar sobre él"",""http://blog.hootsuite.com "" "
                ' Semicolons in the message become periods and each kind of line break becomes a
                ' space, so every record stays on one physical line. For example "A;B" followed by
                ' CRLF and "C" becomes "A.B C". A trailing ";" is then appended.
                sFila = sFila & Trim(Replace(Replace(Replace(Replace(CogeTextoSinNulos(sMensaje), ";", "."), vbCrLf, " "), vbCr, " "), vbLf, " ")) & ";"

                ' Removes the last character, which is the ";" appended just above, so each
                ' written line ends with the message itself.
                sFila = Mid(sFila, 1, sFila.Length - 1)
                objwriter.WriteLine(sFila)
            Next
            ' The writer is closed only on the success path. An exception inside the loop goes
            ' straight to the Catch block.
            objwriter.Close()
            objwriter.Dispose()
            If gestorDocumentos.Mostrar = True Then
                Dim ventana As New VisualizadorForm
                ventana.Ruta = gestorDocumentos.Ruta
                ventana.MdiParent = GLOBAL_FormularioPrincipalInstancia
                ventana.Show()
            End If
        Catch ex As Exception
            LogModulo(ex, True)
        End Try
    End Sub

#Region "Contrato docentes Curso"
    ''' Función que genera un documento Word con los datos del docente asociado a un curso
    ''' <summary>
    ''' Función que genera un documento Word con los datos del docente asociado a un curso
    ''' </summary>
    Public Shared Sub ImprimirContratoDocenteCurso(ByVal argumentos As ArgumentosFuncionExterna)
        Dim gestorWord As New GestorWord

        Try

            'recogida del registro
            Dim registro As Data.DataRow
            ' Only the first selected record is used. Item(0) throws if the list is empty, and
            ' that exception is logged by the Catch block.
            registro = argumentos.ListaRegistros.Item(0)

            If registro Is Nothing Then
                MsgBox("Seleccione un registro", MsgBoxStyle.Information, "Información")
                Exit Sub
            End If

            '//nos traemos todos los datos del registro 
            Dim tDatos As Data.DataTable
            ' All contract data comes from one procedure keyed by the record's IdDocenteCurso. If
            ' it returns no rows, nothing is generated and no message is shown.
            tDatos = [Select]("up_fx_DocentesCurso_Select_DatosContrato", "@IdDocenteCurso", registro("IdDocenteCurso"))
            If tDatos.Rows.Count > 0 Then
                Dim FilaDatos As Data.DataRow
                FilaDatos = tDatos.Rows.Item(0)


                ' argumentos.Ruta is the Word template whose placeholders are replaced below.
                gestorWord.RutaWord = argumentos.Ruta
                '//sustituimos los valores
                gestorWord.TextosSustituir.Add(CStr(FilaDatos("LugarImparticion_Direccion")) & " - " & CStr(FilaDatos("LugarImparticion_Poblacion")) & " - " & CStr(FilaDatos("LugarImparticion_Provincia")), "xdirlugarx")
                ' Formal order for the name, for example "García López, Ana". The second name
                ' marker below uses natural order, giving "Ana García López".
                gestorWord.TextosSustituir.Add(CStr(FilaDatos("Apellidos")) & " " & CStr(FilaDatos("Apellidos2")) & ", " & CStr(FilaDatos("Nombre")), "xnombredocentex")
                gestorWord.TextosSustituir.Add(FilaDatos("FechaNacimiento"), "xfechanacimientox")
                gestorWord.TextosSustituir.Add(FilaDatos("Nacionalidad"), "xnacionalidadx")
                gestorWord.TextosSustituir.Add(FilaDatos("Nif"), "xcifnifx")
                gestorWord.TextosSustituir.Add(FilaDatos("NUSS"), "xnussx")
                gestorWord.TextosSustituir.Add(CStr(FilaDatos("Poblacion")) & " - " & CStr(FilaDatos("Provincia")), "xdirdocentex")
                gestorWord.TextosSustituir.Add(FilaDatos("LugarImparticion_Poblacion"), "xpoblacionlugarx")
                gestorWord.TextosSustituir.Add(FilaDatos("Denominacion"), "xdenominacionx")
                gestorWord.TextosSustituir.Add(FilaDatos("FechaInicio"), "xfiniciox")
                gestorWord.TextosSustituir.Add(FilaDatos("FechaFin"), "xffinx")
                gestorWord.TextosSustituir.Add(CStr(FilaDatos("Nombre")) & " " & CStr(FilaDatos("Apellidos")) & " " & CStr(FilaDatos("Apellidos2")), "xnombredocente2x")
                gestorWord.TextosSustituir.Add(FilaDatos("Nif"), "xcifnifx")
                gestorWord.TextosSustituir.Add(FilaDatos("LugarImparticion_Poblacion"), "xpoblacionlugarx")

                FilaDatos = Nothing

                ' Saving happens only after every replacement pair has been queued. FilaDatos has
                ' already been cleared, so the document is built only from the queued values.
                gestorWord.GuardarWord()
            End If


            'FIN
        Catch ex As Exception
            ' CStr on a NULL column throws here. The error is logged and no document is saved.
            LogModulo(ex, False)
        End Try
    End Sub
#End Region

#Region "Exportaciones Globe"
    ''' Función que exporta los proveedores
    ''' <summary>
    ''' Función que exporta los proveedores
    ''' </summary>
    Public Shared Sub ExportacionProveedoresGlobe(ByRef gestorDocumentos As GestorDocumentos, ByVal idProveedor As Integer)
        'Se inicializará en la función que llama a esta
        Try
            Dim dtConfiguracion As DataRow
            Dim dtBase As DataRow
            Dim dtContenido As DataRow
            ' Three single-row reads: export configuration, the supplier's base data (holding the
            ' file name), and the file content, taken from the first column.
            dtConfiguracion = Recursos.Comun.Datos.SelectRegistro("up_fx_ConfiguracionExportacionGlobe_Select")
            dtBase = Recursos.Comun.Datos.SelectRegistro("up_fx_DatosExportacionProveedoresGlobe", "@IdProveedor", idProveedor)
            dtContenido = Recursos.Comun.Datos.SelectRegistro("up_fx_ExportacionProveedoresGlobe", "@IdProveedor", idProveedor)

            Dim directorioArchivo As String
            Dim usuarioWinPass As String
            Dim passwordWinPass As String
            Dim dominioWinPass As String
            Dim urlHNWinPass As String
            Dim contenidoArchivo As String

            directorioArchivo = Recursos.Comun.Datos.CogeTextoSinNulos(dtConfiguracion("DirectorioArchivos"))

            ' The dialog appears only when saving is requested and no export directory is
            ' configured; when a directory is configured, Ruta is overwritten with that directory
            ' plus the file name.
            If gestorDocumentos.Guardar = True AndAlso directorioArchivo = String.Empty Then
                Dim dlgAbrir As New OpenFileDialog

                dlgAbrir.CheckPathExists = True
                dlgAbrir.CheckFileExists = False
                dlgAbrir.FileName = CStr(dtBase("NombreArchivo"))
                If dlgAbrir.ShowDialog() = DialogResult.OK Then
                    gestorDocumentos.Ruta = dlgAbrir.FileName
                Else
                    Exit Sub
                End If
            ElseIf directorioArchivo <> String.Empty Then
                ' A configured directory skips the dialog even when Guardar is False, and it
                ' replaces any Ruta set by the caller.
                gestorDocumentos.Ruta = directorioArchivo & "\" & CStr(dtBase("NombreArchivo"))
            End If

            ' WriteAllText overwrites any existing file and uses UTF-8 without a byte-order mark.
            System.IO.File.WriteAllText(gestorDocumentos.Ruta, CStr(dtContenido(0)))

            ' The viewer opens before the import runs, so the user sees the file the executable
            ' will read.
            If gestorDocumentos.Mostrar = True Then
                Dim ventana As New VisualizadorForm
                ventana.Ruta = gestorDocumentos.Ruta
                ventana.MdiParent = GLOBAL_FormularioPrincipalInstancia
                ventana.Show()
            End If

            urlHNWinPass = Recursos.Comun.Datos.CogeTextoSinNulos(dtConfiguracion("UrlExportacionSynergy"))
            usuarioWinPass = Recursos.Comun.Datos.CogeTextoSinNulos(dtConfiguracion("UsuarioExportacionSynergy"))
            passwordWinPass = Recursos.Comun.Datos.CogeTextoSinNulos(dtConfiguracion("ContraseñaExportacionSynergy"))
            dominioWinPass = Recursos.Comun.Datos.CogeTextoSinNulos(dtConfiguracion("DominioExportacionSynergy"))
            contenidoArchivo = Recursos.Comun.Datos.CogeTextoSinNulos(dtContenido(0))

            ' Strips trailing separators so the join below has exactly one backslash. For example
            ' "C:\Imp\" becomes "C:\Imp", giving "C:\Imp\ASIMPORT.EXE".
            dtConfiguracion("DirectorioEjecutableImportacion") = CType(dtConfiguracion("DirectorioEjecutableImportacion"), String).TrimEnd("/"c, "\"c)

            Using ps As Process = New Process()
                ps.StartInfo.FileName = CStr(dtConfiguracion("DirectorioEjecutableImportacion")) & "\ASIMPORT.EXE"

                ' The database name comes from configuration. The written file's path is wrapped
                ' in quotes so paths with spaces reach the executable as one argument.
                ps.StartInfo.Arguments = "-rSERVIDOR.EXAMPLE -D" & CStr(dtConfiguracion("BaseDatosEjecutableImportacion")) & " -u -~ I -URL""" & gestorDocumentos.Ruta & """ -Tcreditors -OPT18 -Oauto"
                ps.Start()
                ' Blocks the calling thread until the import process ends. Using then releases the
                ' Process handle.
                ps.WaitForExit()
            End Using
        Catch ex As Exception
            ' Any failure, including a NULL file name or a failed start of the executable, is
            ' reported to the user with the supplier id before being logged.
            MsgBox("Ha ocurrido una excepción al generar el archivo del proveedor con el Id " & idProveedor)
            LogModulo(ex, Nothing, False)
        End Try
    End Sub
#End Region

    ''' Función que exporta la comunicación de prospección al SEPE
    ''' <summary>
    ''' Función que exporta la comunicación de prospección al SEPE
    ''' </summary>
    Public Shared Sub ExportarAGComunicacion(ByRef gestorDocumentos As GestorDocumentos, ByVal IdAgenciaColocacionComunicacion As Integer)
        Dim fechaDesde As DateTime
        Dim fechaHasta As DateTime
        Dim g As New GestorParametros
        ' No Try block wraps this method, so database, dialog or file errors propagate to the
        ' caller.
        Dim dr As DataRow = SelectRegistro("up_Ag_ComunicacionesSepe_Select", "@IdAgenciaColocacionComunicacion", IdAgenciaColocacionComunicacion)

        ' A NULL type is treated as 0 and falls into the yearly branch. Only type 1 takes the
        ' monthly path.
        If IsNullOrNothing(dr("IdTipoComunicacion"), 0) = 1 Then
            ' tipo comunicacion discontinuos
            If IsNullOrNothing(dr("Mes"), 0) > 0 Then
                ' The date string is converted to DateTime with the current culture, so it assumes
                ' day-first order. For Mes=2, Año=2024 the range is 01/2/2024 to 29/2/2024. When
                ' Mes is 0 or NULL, both dates stay at their default value.
                fechaDesde = "01/" & dr("Mes") & "/" & dr("Año")
                ' The range ends on the last day of the month, taking its real length into account.
                If IsNullOrNothing(dr("Mes"), 0) = 2 Then
                    fechaHasta = DateTime.DaysInMonth(CInt(dr("Año")), 2) & "/" & dr("Mes") & "/" & dr("Año")
                Else
                    fechaHasta = DateTime.DaysInMonth(CInt(dr("Año")), CInt(dr("Mes"))) & "/" & dr("Mes") & "/" & dr("Año")
                End If
            End If

            g.Add("@IdAgenciaColocacionComunicacion", IdAgenciaColocacionComunicacion)
            g.Add("@FechaAltaDesde", fechaDesde)
            g.Add("@FechaAltaHasta", fechaHasta)

            ' Monthly data comes from one procedure and yearly data from another. Both return the
            ' complete XML in the first column of one row.
            Dim tXML As DataRow = SelectRegistro("up_Ag_ComunicacionesSepe_InformacionXML_Select", g)
            If gestorDocumentos.Guardar = True Then
                Dim dlgAbrir As New OpenFileDialog

                dlgAbrir.CheckPathExists = True
                dlgAbrir.CheckFileExists = False
                dlgAbrir.FileName = "Comunicacion" & IdAgenciaColocacionComunicacion & ".xml"
                If dlgAbrir.ShowDialog() = DialogResult.OK Then
                    gestorDocumentos.Ruta = dlgAbrir.FileName
                Else
                    Exit Sub
                End If
            End If
            ' The StreamWriter overwrites the target and writes UTF-8. Using closes it even if
            ' Write fails.
            Using sw As New System.IO.StreamWriter(gestorDocumentos.Ruta)
                sw.Write(tXML.Item(0))
            End Using
            If gestorDocumentos.Mostrar = True Then
                Dim ventana As New VisualizadorForm
                ventana.Ruta = gestorDocumentos.Ruta
                ventana.MdiParent = GLOBAL_FormularioPrincipalInstancia
                ventana.Show()
            End If
        Else
            'Tipo comunicacion adelantado
            fechaDesde = "01/01/" & dr("Año")
            ' The yearly range ends on 31 December.
            fechaHasta = "31/12/" & dr("Año")
            g.Add("@IdAgenciaColocacionComunicacion", IdAgenciaColocacionComunicacion)
            g.Add("@FechaAltaDesde", fechaDesde)
            g.Add("@FechaAltaHasta", fechaHasta)
            ' Same parameter set as the monthly branch, but the yearly procedure receives the
            ' whole calendar year as its range.
            Dim tXML As DataRow = SelectRegistro("up_Ag_ComunicacionesSepe_InformacionXML_Anual_Select", g)
            If gestorDocumentos.Guardar = True Then
                Dim dlgAbrir As New OpenFileDialog
                dlgAbrir.CheckPathExists = True
                dlgAbrir.CheckFileExists = False
                dlgAbrir.FileName = "Comunicacion" & IdAgenciaColocacionComunicacion & ".xml"
                If dlgAbrir.ShowDialog() = DialogResult.OK Then
                    gestorDocumentos.Ruta = dlgAbrir.FileName
                Else
                    Exit Sub
                End If
            End If
            ' Writes the yearly XML exactly as returned, with the same save and view handling as
            ' the monthly branch.
            Using sw As New System.IO.StreamWriter(gestorDocumentos.Ruta)
                sw.Write(tXML.Item(0))
            End Using
            If gestorDocumentos.Mostrar = True Then
                Dim ventana As New VisualizadorForm
                ventana.Ruta = gestorDocumentos.Ruta
                ventana.MdiParent = GLOBAL_FormularioPrincipalInstancia
                ventana.Show()
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
