Imports Recursos
Imports Recursos.Comun
Imports Recursos.Declaraciones
Imports Recursos.ModuloArchivos

''' <summary>
''' Adds a file to the files module for the owners of PropiedadesDatos (IdPropietario, or the
''' ids of CadenaIdsPropietario), or for PropietariosArchivos when given. The file is stored as
''' the owner type's configuration says (up_ArchivosTiposPropietariosConfiguracion_Select), or
''' with the global file-module settings.
''' </summary>
Public Class Archivos2ReducidoModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

#Region "Propiedades"
    ''' <summary>
    ''' Owner and display data: IdTipoPropietario with IdPropietario or CadenaIdsPropietario picks
    ''' the owners, NombrePropietario is added to the title and NombreArchivo fills in the name box.
    ''' </summary>
    Public Property PropiedadesDatos As New PropiedadesDatosModi
    ''' <summary>
    ''' When it holds any owner, this list takes precedence over PropiedadesDatos in
    ''' CogerPropietarios, so owners of different types can receive the same file.
    ''' </summary>
    Public Property PropietariosArchivos As List(Of Propietario)
#End Region

#Region "Inicialización"
    ''' <summary>
    ''' The form only creates files, so there is no existing record to load and an empty table is
    ''' returned.
    ''' </summary>
    Public Overrides Function CargarDatos() As DataTable
        Return New DataTable
    End Function

    Public Overrides Sub PostInicializacion()
        ' Errors are logged rather than raised, so a failure here leaves the form open with
        ' whatever was already set.
        Try
            If PropiedadesDatos.NombrePropietario <> String.Empty Then Me.Text &= " - " & PropiedadesDatos.NombrePropietario
            ' A preset name survives Examinar, which fills the name only while it is empty.
            If PropiedadesDatos.NombreArchivo <> String.Empty Then uxtxtNombre.Valor = PropiedadesDatos.NombreArchivo
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnExaminar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxbtnExaminar.Click
        Try
            Using myOpenFileDialog As New OpenFileDialog
                If myOpenFileDialog.ShowDialog <> DialogResult.OK Then Exit Sub
                uxtxtArchivo.Valor = myOpenFileDialog.FileName
                ' Only an empty name is replaced. Choosing C:\docs\informe.pdf with an empty name
                ' gives "informe", while a typed or preset name stays.
                If uxtxtNombre.Valor = String.Empty Then uxtxtNombre.Valor = IO.Path.GetFileNameWithoutExtension(myOpenFileDialog.FileName)
            End Using
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Guardado"
    Public Overrides Function ValidarDatos() As Boolean
        Dim result As Boolean = True
        ' The path must still exist when validating, because GuardarDatos reads its size and dates
        ' through FileInfo.
        If uxtxtArchivo.Valor = String.Empty OrElse Not IO.File.Exists(uxtxtArchivo.Valor) Then
            uxErrorProvider.SetError(uxtxtArchivo, "Por favor, seleccione el archivo.")
            result = False
        Else
            uxErrorProvider.SetError(uxtxtArchivo, String.Empty)
        End If
        ' The check is on trimmed text, so a name of only spaces is rejected; GuardarDatos also
        ' stores the trimmed text.
        If uxtxtNombre.Valor.Trim = String.Empty Then
            uxErrorProvider.SetError(uxtxtNombre, "Por favor, introduzca el nombre.")
            result = False
        Else
            uxErrorProvider.SetError(uxtxtNombre, String.Empty)
        End If
        ' These are the same owners GuardarDatos loops over, so saving never runs with none. All
        ' three checks run, so every error is shown at once.
        If CogerPropietarios().Count = 0 Then
            MsgBox("No se puede asignar un nuevo archivo.", MsgBoxStyle.Information, "Módulo de archivos")
            result = False
        End If
        Return result
    End Function

    ''' <summary>
    ''' Stores the file once for each owner.
    ''' </summary>
    Public Overrides Sub GuardarDatos()
        ' One FileInfo serves every owner: each record gets the same source path, file name, size
        ' and dates.
        Dim myFileInfo As New IO.FileInfo(uxtxtArchivo.Valor)
        Dim myGestorArchivos As New GestorArchivos2

        For Each myPropietario As Propietario In CogerPropietarios()
            ' A new Archivo on each pass, so nothing set for the previous owner carries over.
            Dim myArchivo As New Archivo
            myArchivo.IdArchivo = 0
            myArchivo.IdTipoPropietario = myPropietario.IdTipoPropietario
            myArchivo.IdPropietario = myPropietario.IdPropietario
            ' Only this owner's id goes here, because each pass stores the copy of a single owner.
            myArchivo.CadenaIdsPropietarios = CStr(myPropietario.IdPropietario)
            ' With no type chosen, the type id is 0.
            myArchivo.IdArchivoTipo = CInt(Datos.IsNullOrNothing(uxcmbTipo.Valor, 0))
            myArchivo.ModoTrabajo = TipoModoTrabajo.CopiadoArchivo
            myArchivo.RutaOrigenAlSubir = myFileInfo.FullName
            myArchivo.Nombre = uxtxtNombre.Valor.Trim
            myArchivo.Documento = myFileInfo.Name
            myArchivo.NombreTabla = "Archivos"
            myArchivo.CampoNombreArchivo = "Documento"
            myArchivo.CampoId = "IdArchivo"
            ' A file larger than Integer.MaxValue bytes makes CInt raise an OverflowException,
            ' which stops the loop.
            myArchivo.Tamano = CInt(myFileInfo.Length)
            ' Each new file is stored as version 1.0.
            myArchivo.VersionPrincipal = 1
            myArchivo.VersionSecundaria = 0
            myArchivo.FechaCreacionArchivo = myFileInfo.CreationTime
            myArchivo.FechaModificacionArchivo = myFileInfo.LastWriteTime

            ' The storage configuration is looked up for each owner type, so owners of different
            ' types from PropietariosArchivos may be stored in different ways.
            Dim myDataRowConfiguracion As DataRow = Datos.SelectRegistro("up_ArchivosTiposPropietariosConfiguracion_Select", "@IdTipoPropietario", myPropietario.IdTipoPropietario)
            If myDataRowConfiguracion IsNot Nothing Then
                myArchivo.ModoGuardado = CType(CInt(myDataRowConfiguracion("TipoAlmacenamientoActual")), TipoModoGuardado)
                myArchivo.RutaDestino = CStr(Datos.IsNullOrNothing(myDataRowConfiguracion("RutaDestino"), String.Empty))
                myArchivo.ServidorFtp = CStr(Datos.IsNullOrNothing(myDataRowConfiguracion("ServidorFtp"), String.Empty))
                myArchivo.UsuarioFtp = CStr(Datos.IsNullOrNothing(myDataRowConfiguracion("UsuarioFtp"), String.Empty))
                myArchivo.ContrasenaFtp = CStr(Datos.IsNullOrNothing(myDataRowConfiguracion("ContrasenaFtp"), String.Empty))
                myArchivo.DireccionWeb = CStr(Datos.IsNullOrNothing(myDataRowConfiguracion("DireccionWeb"), String.Empty))
            Else
                ' When there is no row for that owner type, the global file-module settings apply.
                myArchivo.ModoGuardado = CType(GLOBAL_ArchivosTipoAlmacenamientoActual, TipoModoGuardado)
                myArchivo.RutaDestino = GLOBAL_ArchivosDireccionDestino
                myArchivo.ServidorFtp = GLOBAL_ArchivosServidorFtp
                myArchivo.UsuarioFtp = GLOBAL_ArchivosUsuarioFtp
                myArchivo.ContrasenaFtp = GLOBAL_ArchivosContrasenaFtp
                myArchivo.DireccionWeb = GLOBAL_ArchivosDireccionWeb
            End If

            ' The asynchronous upload keeps the file's own name (Documento) in the store; the
            ' synchronous one would store the typed Nombre in its place.
            myGestorArchivos.CrearArchivo(myArchivo)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Uses the same precedence as Archivos2Form.CogerPropietarios, but with this form's own
    ''' PropietariosArchivos: the list first, then IdPropietario, then CadenaIdsPropietario.
    ''' </summary>
    Private Function CogerPropietarios() As List(Of Propietario)
        Dim myPropietarios As New List(Of Propietario)
        If PropietariosArchivos IsNot Nothing AndAlso PropietariosArchivos.Count > 0 Then
            myPropietarios.AddRange(PropietariosArchivos)
        ElseIf PropiedadesDatos.IdPropietario <> 0 Then
            myPropietarios.Add(New Propietario With {.IdTipoPropietario = PropiedadesDatos.IdTipoPropietario, .IdPropietario = PropiedadesDatos.IdPropietario})
        Else
            For Each sId As String In Split(PropiedadesDatos.CadenaIdsPropietario, ",")
                ' Non-numeric and zero entries are skipped. For example, "5,x,0,7" gives owners 5
                ' and 7, both of IdTipoPropietario.
                If IsNumeric(sId) AndAlso CInt(sId) <> 0 Then
                    myPropietarios.Add(New Propietario With {.IdTipoPropietario = PropiedadesDatos.IdTipoPropietario, .IdPropietario = CInt(sId)})
                End If
            Next
        End If
        Return myPropietarios
    End Function

End Class
