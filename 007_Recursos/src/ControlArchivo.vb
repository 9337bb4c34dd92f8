' A Windows Forms user control that shows one stored file record (name, size, version, icon) and
' lets the user replace, relocate, delete or open that file. It keeps a database row in step with
' the file's physical copy, using stored procedures through Execute, Datos.Select and
' GestorParametros, and the storage place chosen by the saving mode: database, destination folder,
' web server or FTP. In working mode 1 a left click downloads the file to a temporary folder
' through GestorArchivos2, and the download-finished handler starts a TesteadorArchivos watch on
' that copy. When the watch reports the copy closed or changed, GuardadoArchivo asks how to upload
' it back: replace it, save a changed copy, or save a secondary version. The host must set
' IdArchivo, the two modes, RutaDestino and any web or FTP settings before the user interacts, or
' call NuevoArchivo to create the record. The Modificar and Eliminar events tell the host when the
' record changes or is gone.
#Region " Controls And Debugging "

Option Explicit On

#End Region

#Region " Imports "

Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.WindowsAPI
Imports Recursos.Comun.Actualizacion
Imports Recursos.ModuloArchivos
Imports System.Management
Imports System.IO
Imports System.Net

#End Region

<System.ComponentModel.ToolboxItem(False)> Partial Public Class ControlArchivo
    Inherits System.Windows.Forms.UserControl

#Region " Eventos "

    ''' <summary>
    ''' Raised as the last step of a confirmed deletion, after the record and its dynamic field data
    ''' are deleted, with this control as sender so the host can drop it.
    ''' </summary>
    Event Eliminar(ByVal sender As Object)
    ''' <summary>
    ''' Raised after a new file or folder is chosen in uxbtnModificar_Click, and at the end of
    ''' NuevoArchivo.
    ''' </summary>
    Event Modificar(ByVal sender As Object)

#End Region

#Region " Atributos "

    ''' <summary>
    ''' Full local path of the last file chosen or inserted; the NombreArchivo setter derives the
    ''' display name from it, and the icon is looked up from it.
    ''' </summary>
    Dim sNombreArchivo As String
    Dim myOpenFileDialog As OpenFileDialog
    Dim myFolderBrowserDialog As FolderBrowserDialog

    ''' <summary>
    ''' Key of the Archivos row; NuevoArchivo replaces it with the key returned by the insert
    ''' procedure, and every procedure call and temporary file name uses it.
    ''' </summary>
    Dim iIdArchivo As Integer
    ''' <summary>
    ''' Read and written only through the Bajado property in this class.
    ''' </summary>
    Dim bBajado As Boolean = False
    ''' <summary>
    ''' Destination folder for saving mode 1; it is joined directly to file names, so it is expected
    ''' to end in a backslash, and NuevoArchivo appends the record key and another backslash to it.
    ''' </summary>
    Dim sRutaDestino As String
    ''' <summary>
    ''' Working mode: 1 and 2 let the user pick a replacement file (only 1 also moves content), 3
    ''' picks a folder; on a click, 1 downloads and watches a temporary copy while 2 and 3 open the
    ''' file directly.
    ''' </summary>
    Dim iModoTrabajo As Integer
    ''' <summary>
    ''' Saving mode as the switch statements read it: 1 destination folder, 2 database, 3 web
    ''' server, 4 FTP; NuevoArchivo also treats 0 as both database and folder.
    ''' </summary>
    Dim iModoGuardado As Integer
    Dim iIdTipoPropietario As Integer
    Dim iIdPropietario As Integer
    ''' <summary>
    ''' Path of the last downloaded copy; empty means the next click must download again, which is
    ''' why both branches of uxbtnModificar_Click clear it after a change.
    ''' </summary>
    Dim sRutaArchivoGuardado As String = ""
    Dim iIdTipoArchivo As Integer
    Dim iIdArchivoPadre As Integer

    ''' <summary>
    ''' Stored procedure names, settable through the Proc* properties; only ProcInsert and
    ''' ProcDelete are used by the methods here.
    ''' </summary>
    Dim sProcSelect As String = "up_Archivos_Select"
    Dim sProcInsert As String = "up_Archivos_Insert"
    Dim sProcUpdate As String = "up_Archivos_Update"
    Dim sProcDelete As String = "up_Archivos_Delete"
    ''' <summary>
    ''' Parameter name that carries the record key to the generic delete procedure.
    ''' </summary>
    Dim sNombreId As String = "@IdArchivo"
    Dim sNombreIdRegistro As String = "IdArchivo"

    ''' <summary>
    ''' Web and FTP settings; the FTP user and password are placed inside the ftp URL built when
    ''' deleting or replacing a file.
    ''' </summary>
    Dim sDireccionWeb As String = ""
    Dim sServidorFtp As String = ""
    Dim sUsuarioFtp As String = ""
    Dim sContrasenaFtp As String = ""
    ''' <summary>
    ''' Key used, together with the record key, to delete this file's dynamic field data on
    ''' deletion.
    ''' </summary>
    Dim iIdCampoEspecificoTipoPropietarioArchivosTipos As Integer

    ''' <summary>
    ''' Download manager; its TransferenciaFinalizada is handled through Handles by
    ''' myGestorArchivos_TransferenciaFinalizada and, after each download starts, also by
    ''' CambiarIcono.
    ''' </summary>
    WithEvents myGestorArchivos2 As GestorArchivos2
    ''' <summary>
    ''' Upload manager used when a watched copy is sent back; its completion handler deletes the
    ''' uploaded local copy and ends the watch.
    ''' </summary>
    WithEvents myGestorArchivosSubida2 As GestorArchivos2
    ''' <summary>
    ''' Description of the downloaded file, built in GuardarArchivo and reused by GuardadoArchivo
    ''' for the upload; RutaOrigenAlSubir holds the temporary copy's path.
    ''' </summary>
    Dim myArchivoDescargar As Archivo
    ''' <summary>
    ''' Watch on the temporary copy; whenever it is finished it is set back to Nothing, and
    ''' GuardadoArchivo does nothing while it is Nothing.
    ''' </summary>
    WithEvents TesteoArchivo As TesteadorArchivos
    ''' <summary>
    ''' Document file name as stored; written only by the Nombre setter and used to build storage
    ''' and temporary paths.
    ''' </summary>
    Dim sNombreDocumento As String

    ''' <summary>
    ''' Passed to the download descriptor as Comprimido.
    ''' </summary>
    Dim _Comprimido As Boolean

    Dim sFechaCreacionRegistro As String
    ''' <summary>
    ''' Created on the first Nombre assignment and disposed in the Disposed handler.
    ''' </summary>
    Dim myToolTip As ToolTip

#End Region

#Region " Métodos "

    Public Sub InitializeComponent(ByVal idArchivo As Integer)
        Try
            uxlblVersion.Image = CType(GLOBAL_ResourceManager.GetObject(CType(IsNullOrNothing("Lupa16", String.Empty), String)), Bitmap)
            Me.iIdArchivo = idArchivo
        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the file or, in working mode 3, the folder. For a new file it updates the record's
    ''' metadata first, then in working mode 1 uploads the content and removes the old copy; in both
    ''' cases it refreshes the icon, clears the cached download and raises Modificar.
    ''' </summary>
    Private Sub uxbtnModificar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxPictureBoxModificar.Click
        Dim myGestorParametros As New GestorParametros
        Dim sNombreArchivoAnterior As String = ""
        Try

            Select Case iModoTrabajo
                Case 1, 2
                    If IsNothing(myOpenFileDialog) Then myOpenFileDialog = New OpenFileDialog
                    ' Any result other than OK leaves the record untouched.
                    If myOpenFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
                    If myOpenFileDialog.FileName <> "" Then
                        ' Must be read before assigning NombreArchivo, because that setter goes
                        ' through Nombre and overwrites sNombreDocumento; the old name is needed
                        ' below to delete the old copy.
                        sNombreArchivoAnterior = sNombreDocumento
                        NombreArchivo = myOpenFileDialog.FileName
                        ' The chosen file supplies the size and the creation and last-write times
                        ' stored in the record.
                        Dim fFile As New System.IO.FileInfo(myOpenFileDialog.FileName)
                        myGestorParametros.Add("@IdArchivo", iIdArchivo)
                        myGestorParametros.Add("@Documento", sNombreDocumento)
                        myGestorParametros.Add("@Nombre", sNombreDocumento)
                        myGestorParametros.Add("@Tamano", fFile.Length)
                        ' Dates are sent as short date, a space and short time in the current
                        ' culture, so seconds are not stored.
                        myGestorParametros.Add("@FechaCreacionArchivo", fFile.CreationTime.ToShortDateString & " " & fFile.CreationTime.ToShortTimeString)
                        myGestorParametros.Add("@FechaModificacionArchivo", fFile.LastWriteTime.ToShortDateString & " " & fFile.LastWriteTime.ToShortTimeString)
                        myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                        ' The record is updated before any content moves, so a failed upload still
                        ' leaves the new name and size in the database.
                        Execute("up_Archivos_Update_Corto", myGestorParametros)

                        ' Only working mode 1 moves the file's content; mode 2 changes the record
                        ' alone.
                        If iModoTrabajo = 1 Then

                            ' SUBIMOS EL ARCHVO AL NUEVO FORMATO PARA SUBIDA DE ARCHIVOS
                            Dim myTransferirArchivo As New TransferirArchivo
                            Dim myArchivo As New Archivo
                            With myArchivo
                                .ModoTrabajo = TipoModoTrabajo.CopiadoArchivo
                                .RutaOrigenAlSubir = myOpenFileDialog.FileName
                                ' Maps the integer saving mode to the target; saving mode 0
                                ' matches no case and leaves the descriptor's ModoGuardado unset.
                                Select Case iModoGuardado
                                    Case 2
                                        .ModoGuardado = TipoModoGuardado.BaseDatos
                                        .Nombre = sNombreDocumento
                                        .Documento = sNombreDocumento
                                        .IdArchivo = iIdArchivo
                                    Case 1
                                        .ModoGuardado = TipoModoGuardado.RutaDestino
                                        .RutaDestino = sRutaDestino
                                    Case 3
                                        .ModoGuardado = TipoModoGuardado.ServidorWeb
                                        ' The web address holds a segment with the record key,
                                        ' which is removed to get the base: with key 55,
                                        ' "a/files/55/" becomes "a/files/".
                                        .DireccionWeb = Replace(sDireccionWeb, "/" & iIdArchivo & "/", "/")
                                    Case 4
                                        .ModoGuardado = TipoModoGuardado.Ftp
                                        .ServidorFtp = sServidorFtp
                                        .UsuarioFtp = sUsuarioFtp
                                        .ContrasenaFtp = sContrasenaFtp
                                End Select
                            End With

                            ' SUBIMOS EL ARCHVO AL NUEVO FORMATO PARA SUBIDA DE ARCHIVOS
                            With myTransferirArchivo
                                .Subir = True
                                .Archivo = myArchivo
                                .BarraProgreso = New BarraProgresoTransferencia2
                                .AbrirArchivoFinalizar = False
                                ' Asincrono is set and AbrirArchivoFinalizar cleared, so the
                                ' upload is asked to run without opening the file when done, with
                                ' a BarraProgresoTransferencia2 for progress.
                                .Asincrono = True
                                .Iniciar()
                            End With


                            ' Removes the previous copy from where it was stored, per saving mode;
                            ' saving mode 2 needs nothing here because the database row holds the
                            ' content.
                            Select Case iModoGuardado
                                Case 1
                                    ' Only deletes when the name changed (compared ignoring case)
                                    ' and the old file exists; with the same name the upload went
                                    ' to the same path, so deleting it would remove the new file.
                                    If Not String.Equals(sNombreArchivoAnterior, sNombreDocumento, StringComparison.OrdinalIgnoreCase) AndAlso My.Computer.FileSystem.FileExists(sRutaDestino & sNombreArchivoAnterior) Then _
                                        My.Computer.FileSystem.DeleteFile(sRutaDestino & sNombreArchivoAnterior)
                                Case 3
                                    Dim req As WebRequest
                                    Dim res As WebResponse
                                    Dim stream As Stream
                                    ' Asks the web server's BorrarCarpeta.aspx page to delete the
                                    ' record's folder; the response is closed unread, and an HTTP
                                    ' error throws and is logged by the catch.
                                    req = WebRequest.Create(Replace(sDireccionWeb, "/" & iIdArchivo & "/", "/") & "BorrarCarpeta.aspx?IdArchivo=" & iIdArchivo)
                                    res = req.GetResponse
                                    stream = res.GetResponseStream
                                    stream.Close()
                                    res.Close()
                                Case 4
                                    ' FTP URL of the old file with the user and password embedded;
                                    ' when that file is deleted, the server's base path is passed
                                    ' to EliminaCarpeta.
                                    Dim sRutaBorrar As String = "ftp://" & sUsuarioFtp & ":" & sContrasenaFtp & "@" & sServidorFtp & sNombreArchivoAnterior
                                    If EliminaArchivo(sRutaBorrar) Then
                                        sRutaBorrar = "ftp://" & sUsuarioFtp & ":" & sContrasenaFtp & "@" & sServidorFtp
                                        EliminaCarpeta(sRutaBorrar)
                                    End If
                            End Select
                        End If

                        ' The icon follows the extension of the newly chosen file, held in
                        ' sNombreArchivo.
                        uxPictureBoxIcono.Image = ObtenerIconoArchivo(sNombreArchivo, 1)

                        sRutaArchivoGuardado = ""
                        ' Runs OcultaPictureBox on the thread that owns the picture box, showing
                        ' the indicator again.
                        If uxPictureBoxBola.InvokeRequired Then
                            uxPictureBoxBola.Invoke(New OcultaPictureBoxDelegado(AddressOf OcultaPictureBox), New Object() {True})
                        Else
                            OcultaPictureBox(True)
                        End If
                        ' The single-arrow image marks a file that has not been downloaded since
                        ' the change.
                        uxPictureBoxBola.Image = CType(GLOBAL_ResourceManager.GetObject(CType(IsNullOrNothing("Abajo16", String.Empty), String)), Bitmap)

                        RaiseEvent Modificar(Me)

                    End If

                ' Working mode 3 changes only the destination folder; no content is moved.
                Case 3
                    If IsNothing(myFolderBrowserDialog) Then _
                            myFolderBrowserDialog = New FolderBrowserDialog
                    ' Only Cancel stops here, unlike the file dialog above, which stops on any
                    ' result other than OK.
                    If myFolderBrowserDialog.ShowDialog() = DialogResult.Cancel Then Exit Sub
                    If myFolderBrowserDialog.SelectedPath <> String.Empty Then
                        ' The folder is saved in the database before the field changes, so a
                        ' failed update leaves the old folder in use.
                        Execute("up_Archivos_Update_RutaDestino", "@IdArchivo", iIdArchivo, "@RutaDestino", myFolderBrowserDialog.SelectedPath)
                        sRutaDestino = myFolderBrowserDialog.SelectedPath
                        uxPictureBoxIcono.Image = ObtenerIconoArchivo(sNombreArchivo, 1)

                        sRutaArchivoGuardado = ""
                        If uxPictureBoxBola.InvokeRequired Then
                            uxPictureBoxBola.Invoke(New OcultaPictureBoxDelegado(AddressOf OcultaPictureBox), New Object() {True})
                        Else
                            OcultaPictureBox(True)
                        End If
                        uxPictureBoxBola.Image = CType(GLOBAL_ResourceManager.GetObject(CType(IsNullOrNothing("Abajo16", String.Empty), String)), Bitmap)

                        ' Same tail as the file branch: icon, cleared cache, visible indicator,
                        ' then the event.
                        RaiseEvent Modificar(Me)
                    End If

            End Select

        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try
    End Sub

    ''' <summary>
    ''' After the user confirms, it checks the destination folder can be reached, removes the stored
    ''' content for working mode 1, deletes the record and its dynamic field data, and raises
    ''' Eliminar.
    ''' </summary>
    Sub uxbtnEliminar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxPictureBoxEliminar.Click
        Try
            If MsgBox("¿Desea eliminar el archivo " & Nombre & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                ' A false result stops the deletion before anything is removed.
                If ComprobacionEliminar() Then
                    If iModoTrabajo = 1 Then
                        Select Case iModoGuardado
                            Case 1

                                'BORRA EL ARCHIVO FÍSICO DEL SERV/MAQUINA

                                If IsNullOrNothing(sRutaDestino, String.Empty) = String.Empty Then Exit Select
                                ' Root folder that must never be removed: the owner type's
                                ' configured destination, or the global default when that type has
                                ' no configuration row.
                                Dim sRutaRaiz As String
                                If FileIO.FileSystem.DirectoryExists(sRutaDestino) Then
                                    Dim myTabla As DataTable = Datos.Select("up_ArchivosTiposPropietariosConfiguracion_Select", "@IdTipoPropietario", iIdTipoPropietario)
                                    If myTabla.Rows.Count > 0 Then
                                        With myTabla.Rows(0)
                                            sRutaRaiz = CType(IsNullOrNothing(.Item("RutaDestino"), ""), String)
                                        End With
                                    Else
                                        sRutaRaiz = GLOBAL_ArchivosDireccionDestino
                                    End If
                                    ' Only a folder other than the root is deleted, with all its
                                    ' contents, such as the per-record folder NuevoArchivo makes
                                    ' as root plus key plus backslash; the paths are compared as
                                    ' exact strings.
                                    If sRutaRaiz <> sRutaDestino Then _
                                        FileIO.FileSystem.DeleteDirectory(sRutaDestino, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)

                                    ' If a file still exists at the destination path, the user is
                                    ' asked whether to delete only the record; any answer but Yes
                                    ' stops before the record is deleted.
                                    If FileIO.FileSystem.FileExists(sRutaDestino) Then
                                        If MsgBox("No tiene permisos para eliminar el archivo en la ruta: " & sRutaDestino & vbNewLine & "¿Desea eliminarlo el registro?", MsgBoxStyle.YesNoCancel, "Eliminar") <> MsgBoxResult.Yes Then _
                                            Exit Sub
                                    End If
                                End If

                            Case 3

                                'BORRA EL ARCHIVO DEL SERVIDOR WEB POR IIS
                                Dim req As WebRequest
                                Dim res As WebResponse
                                Dim stream As Stream
                                ' Same call as in the modify handler, but it reads the web address
                                ' through the DireccionWeb property.
                                req = WebRequest.Create(Replace(Me.DireccionWeb, "/" & iIdArchivo & "/", "/") & "BorrarCarpeta.aspx?IdArchivo=" & iIdArchivo)
                                res = req.GetResponse
                                stream = res.GetResponseStream
                                stream.Close()
                                res.Close()

                            Case 4

                                'BORRA EL ARCHIVO DEL FTP
                                Dim sRutaBorrar As String = "ftp://" & sUsuarioFtp & ":" & sContrasenaFtp & "@" & sServidorFtp & sNombreDocumento
                                ' The folder is removed only after its file is deleted.
                                If EliminaArchivo(sRutaBorrar) Then
                                    sRutaBorrar = "ftp://" & sUsuarioFtp & ":" & sContrasenaFtp & "@" & sServidorFtp
                                    EliminaCarpeta(sRutaBorrar)
                                End If

                        End Select

                    End If

                    ' This delete procedure also needs the owner type and owner, so it gets a full
                    ' parameter set; any other procedure gets only the key under NombreId.
                    If ProcDelete = "up_Archivos_Propietarios_Delete_Panel" Then
                        Dim oRecordset As GestorParametros = New GestorParametros
                        oRecordset.Add(Me.NombreId, Me.iIdArchivo)
                        oRecordset.Add("@IdTipoPropietario", Me.IdTipoPropietario)
                        oRecordset.Add("@IdPropietario", Me.IdPropietario)
                        Execute(Me.ProcDelete, oRecordset)
                    Else
                        Execute(ProcDelete, NombreId, iIdArchivo)
                    End If
                    ' Borramos los campos dinámicos del archivo
                    Execute("up_CamposEspecificosDatos_Delete", "@IdCampoEspecificoTipoPropietario", iIdCampoEspecificoTipoPropietarioArchivosTipos, "@IdPropietarioDato", iIdArchivo)

                    ' Raised only after both deletions; a failure before this point is logged and
                    ' the event is not raised.
                    RaiseEvent Eliminar(Me)
                End If

            End If

        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a record for a local file. It inserts the Archivos row, links it to the owner, makes
    ''' a per-record folder path, and stores the content in the database, the folder or both per
    ''' saving mode; saving modes 3 and 4 store nothing here.
    ''' </summary>
    Sub NuevoArchivo(ByVal Archivo As String)
        Dim oDatos As New GestorParametros
        Try
            Dim fFile As New System.IO.FileInfo(Archivo)
            NombreArchivo = Archivo
            ' Creates the transfer form once, then shows it as an MDI child of the main form with
            ' its panel visible.
            If GestorArchivos.GestorArchivosForm Is Nothing Then GestorArchivos.GestorArchivosForm = New GestorTransferenciasForm
            GestorArchivos.myFlowLayoutPanel.Visible = True
            GestorArchivos.GestorArchivosForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            GestorArchivos.GestorArchivosForm.Show()
            ' InputOutput: the current key goes in and, after Execute, the new key comes back in
            ' the same parameter, which the line after the insert reads.
            oDatos.Add("@IdArchivo", iIdArchivo, ParameterDirection.InputOutput)
            oDatos.Add("@Documento", sNombreDocumento)
            oDatos.Add("@Nombre", sNombreDocumento)
            oDatos.Add("@Tamano", fFile.Length)
            oDatos.Add("@FechaCreacionArchivo", fFile.CreationTime.ToShortDateString & " " & fFile.CreationTime.ToShortTimeString)
            oDatos.Add("@FechaModificacionArchivo", fFile.LastWriteTime.ToShortDateString & " " & fFile.LastWriteTime.ToShortTimeString)
            oDatos.Add("@IdIdentidad", GLOBAL_IdIdentidad)
            oDatos.Add("@VersionPrincipal", 1)
            oDatos.Add("@VersionSecundaria", 0)
            ' A file type of 0 is stored as NULL; IIf evaluates both branches, which is harmless
            ' here because both are plain values.
            oDatos.Add("@IdArchivoTipo", IIf(CType(IsNullOrNothing(iIdTipoArchivo, 0), Integer) = 0, DBNull.Value, iIdTipoArchivo))
            oDatos.Add("@IdArchivoPadre", DBNull.Value)
            oDatos.Add("@ModoTrabajo", 1)
            ' This path is the folder before the record key is appended; the version with the key
            ' is saved after the copy below.
            If iModoGuardado = 0 OrElse iModoGuardado = 1 Then oDatos.Add("@RutaDestino", Me.sRutaDestino)

            Execute(ProcInsert, oDatos)
            ' Every later step (owner link, folder name, database copy) depends on this key, so it
            ' must be read before them.
            iIdArchivo = CType(oDatos.Item("@IdArchivo").Value, Integer)

            'INSERTAR ARCHIVOPROPIETARIO
            oDatos = New GestorParametros
            ' Each Add takes a field name and a parameter name and returns the parameter, whose
            ' Value is set in the same line; key 0 lets the procedure create the link.
            oDatos.Add("IdArchivoPropietario", "@IdArchivoPropietario").Value = 0
            oDatos.Add("IdTipoPropietario", "@IdTipoPropietario").Value = iIdTipoPropietario
            oDatos.Add("IdPropietario", "@IdPropietario").Value = iIdPropietario
            oDatos.Add("IdArchivo", "@IdArchivo").Value = iIdArchivo
            oDatos.Add("IdIdentidad", "@IdIdentidad").Value = GLOBAL_IdIdentidad

            ' Links the new file to its owner type and owner, both set by the host beforehand.
            Execute("up_Archivos_Propietarios_Insert", oDatos)

            ' Makes the per-record folder: "D:\Store\" with key 55 becomes "D:\Store\55\"; without
            ' a trailing backslash on the original the key would be glued to the last folder name.
            sRutaDestino = sRutaDestino & Me.iIdArchivo & "\"

            'ALMACENAMIENTO EN BASE DE DATOS #####################################################################
            If iModoGuardado = 0 OrElse iModoGuardado = 2 Then
                ' The database copy targets the Archivo column of the Archivos row found by
                ' IdArchivo, and writes the name to the Documento column.
                Dim myGestorArchivos As New GestorArchivos()
                myGestorArchivos.Tipo = TipoModoGuardado.BaseDatos
                myGestorArchivos.Subir = True
                myGestorArchivos.Origen = Archivo
                myGestorArchivos.Tabla = "Archivos"
                myGestorArchivos.Campo = "Archivo"
                myGestorArchivos.IdRegistroNombre = "IdArchivo"
                myGestorArchivos.IdRegistro = iIdArchivo
                myGestorArchivos.NombreArchivo = "Documento"
                myGestorArchivos.NombreArchivoValor = sNombreDocumento
                myGestorArchivos.InicializarCopia()

            End If
            '######################################################################################################
            'ALMACENAMIENTO EN RUTA DESTINO ######################################################################
            If iModoGuardado = 0 OrElse iModoGuardado = 1 Then

                ' The per-record folder is created if missing before copying into it.
                If Not My.Computer.FileSystem.DirectoryExists(sRutaDestino) Then My.Computer.FileSystem.CreateDirectory(sRutaDestino)

                Dim myGestorArchivos As New GestorArchivos()
                myGestorArchivos.Tipo = TipoModoGuardado.RutaDestino
                myGestorArchivos.Subir = True
                myGestorArchivos.Origen = Archivo
                ' The copy is named with the document name inside the per-record folder.
                myGestorArchivos.Destino = sRutaDestino & sNombreDocumento
                myGestorArchivos.InicializarCopia()

                ' Replaces the path saved by the insert with the per-record folder, which the
                ' delete handler later removes as a whole.
                Execute("up_Archivos_Update_RutaDestino", "@IdArchivo", Me.iIdArchivo, "@RutaDestino", sRutaDestino)

            End If
            '######################################################################################################
            uxPictureBoxIcono.Image = ObtenerIconoArchivo(sNombreArchivo, 1)
            ' The single-arrow image marks the file as not yet downloaded.
            uxPictureBoxBola.Image = CType(GLOBAL_ResourceManager.GetObject(CType(IsNullOrNothing("Abajo16", String.Empty), String)), Bitmap)
            RaiseEvent Modificar(Me)

        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try
    End Sub

    ''' <summary>
    ''' True when no destination folder is set or the folder can be reached; false after telling the
    ''' user. An exception is logged and, with no Return reached, the function gives False.
    ''' </summary>
    Private Function ComprobacionEliminar() As Boolean
        Try

            If IsNullOrNothing(Me.sRutaDestino, String.Empty) <> String.Empty AndAlso Not Directory.Exists(Me.sRutaDestino) Then
                MsgBox("No puede eliminar el archivo porque no tiene acceso a la ruta destino", MsgBoxStyle.Information, "Eliminación")
                Return False
            End If

            Return True
        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try
    End Function

    ''' <summary>
    ''' Shows a file's size in the size label: under 1024 bytes as bytes, under 1024000 as KB (1536
    ''' gives "1.50 KB"), under 1024000000 as KB divided by 1000 (2048000 gives "2.00 MB"), and
    ''' anything larger as an empty label.
    ''' </summary>
    Private Sub TamañoArchivo(ByVal Archivo As String)
        Dim Bytes As Long
        ' FileInfo and its Length are read before the Try, so a missing file throws to the caller
        ' instead of being logged.
        Dim fFile As New System.IO.FileInfo(Archivo)
        Bytes = fFile.Length
        Try
            If Bytes < 1024 Then
                uxlblTamaño.Text = Bytes & " Bytes"
                Exit Sub
            End If
            If Bytes < 1024000 And Bytes >= 1024 Then
                uxlblTamaño.Text = Format(Bytes / 1024, "0.00") & " KB"
                Exit Sub
            End If
            If Bytes < 1024000000 And Bytes >= 1024000 Then
                uxlblTamaño.Text = Format((Bytes / 1024) / 1000, "0.00") & " MB"
                Exit Sub
            End If
            uxlblTamaño.Text = ""
        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The ToolTip made by the Nombre setter is not a child control, so it is released here.
    ''' </summary>
    Private Sub ControlArchivo_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        If myToolTip IsNot Nothing Then myToolTip.Dispose()
    End Sub

    Private Sub ControlArchivo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the whole control and shows a hand cursor while the pointer is over it or any
    ''' listed child; the leave handler below restores the default look.
    ''' </summary>
    Private Sub ControlArchivo_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, uxlblNombre.MouseEnter, uxlblTamaño.MouseEnter, uxlblVersion.MouseEnter, uxlblVersion.MouseEnter, uxPictureBoxEliminar.MouseEnter, uxPictureBoxIcono.MouseEnter, uxPictureBoxModificar.MouseEnter
        Me.BackColor = Color.SandyBrown
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ControlArchivo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseLeave, uxlblNombre.MouseLeave, uxlblTamaño.MouseLeave, uxlblVersion.MouseLeave, uxlblVersion.MouseLeave, uxPictureBoxEliminar.MouseLeave, uxPictureBoxIcono.MouseLeave, uxPictureBoxModificar.MouseLeave
        Me.BackColor = SystemColors.ControlLightLight
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A left click checks that the record still exists, reading it without its content, then
    ''' downloads or reuses the cached copy in the temporary folder through GuardarArchivo.
    ''' </summary>
    Private Sub ControlArchivo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick, uxlblNombre.MouseClick, uxlblTamaño.MouseClick, uxlblVersion.MouseClick, uxPictureBoxIcono.MouseClick
        Dim myTabla As DataTable

        If e.Button = System.Windows.Forms.MouseButtons.Left Then

            myTabla = Datos.Select("up_Archivos_Select_SinArchivo", "@IdArchivo", Me.iIdArchivo)
            If myTabla.Rows.Count = 0 Then

                ' A missing record removes this control from its parent, which must be a
                ' FlowLayoutPanel for the cast to work; this handler has no Try, so an error here
                ' reaches the caller.
                CType(Me.Parent, FlowLayoutPanel).Controls.Remove(Me)
                MsgBox("No se ha encontrado el archivo", MsgBoxStyle.Information, "Archivo no encontrado")

            Else

                GuardarArchivo(WindowsAPI.CogerCarpetaTemporalGalvara)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs when a download ends: it caches the path of the copy so the next click reuses it, and
    ''' hides the downloading indicator on the owning thread.
    ''' </summary>
    Private Sub CambiarIcono(ByVal sender As Object, ByVal e As Recursos.ModuloArchivos.FinTransferenciaEventArgs)
        Try
            sRutaArchivoGuardado = e.Ruta

            If uxPictureBoxBola.InvokeRequired Then
                uxPictureBoxBola.Invoke(New OcultaPictureBoxDelegado(AddressOf OcultaPictureBox), New Object() {False})
            Else
                OcultaPictureBox(False)
            End If


        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Target of OcultaPictureBoxDelegado; the argument is the new visibility, so False hides the
    ''' indicator.
    ''' </summary>
    Private Sub OcultaPictureBox(ByVal visible As Boolean)
        uxPictureBoxBola.Visible = visible
    End Sub

#Region "Modo Gestionar Archivos"

    ''' <summary>
    ''' Gets the file for the user. In working mode 1 it downloads to the temporary folder, or
    ''' reuses the cached copy and restarts the watch; in working modes 2 and 3 it lets
    ''' GestorArchivos2 open the file.
    ''' </summary>
    Private Sub GuardarArchivo(Optional ByVal ruta As String = "")
        Dim myArchivo As Archivo
        Dim myDialogo As New SaveFileDialog
        Try

            Select Case iModoTrabajo

                'Se crea una carpeta temporal de Windows. Se crea un subdirectorio Galvara. Se crea un subdirectorio Archivos.
                '1)."C:\Documents and Settings\[User]\Local Settings\Temp\Galvara\Archivos\".
                'con el id y el nombre del documento. Ejemplo: 55Archivo.docx

                Case 1
                    ' From the click handler the path is always given, so a download happens only
                    ' when no copy is cached; an empty path always goes this way and asks for a
                    ' place.
                    If sRutaArchivoGuardado = "" OrElse ruta = "" Then

                        'Si no hay ruta de descarga, preguntar donde queremos guardarlo.
                        If ruta = "" Then
                            myDialogo.FileName = sNombreDocumento
                            myDialogo.ShowDialog()
                            ' An empty name or the unchanged default name is treated as a
                            ' cancelled dialog.
                            If myDialogo.FileName = "" OrElse myDialogo.FileName = sNombreDocumento Then
                                myDialogo = Nothing
                                Exit Sub
                            End If
                        Else
                            ' The given folder is created if needed and the document name is put
                            ' under it.
                            If Not My.Computer.FileSystem.DirectoryExists(ruta & "\") Then My.Computer.FileSystem.CreateDirectory(ruta & "\")
                            myDialogo.FileName = ruta & "\" & sNombreDocumento
                        End If

                        Dim RutaOrigen As String = ""

                        ' The temporary copy is "...\ARCHIVOS\" plus key plus name, such as
                        ' "55Informe.docx"; myGestorArchivos_TransferenciaFinalizada rebuilds this
                        ' same path, so both must stay in step.
                        RutaOrigen = WindowsAPI.CogerCarpetaTemporalGalvara() & "\ARCHIVOS\"

                        RutaOrigen = RutaOrigen & iIdArchivo & sNombreDocumento

                        'Descargamos el archivo en la carpeta temporal.
                        myArchivoDescargar = New Archivo

                        ' Kept in a field because GuardadoArchivo later uploads from it; the
                        ' table, column and key names match the database layout used by
                        ' NuevoArchivo.
                        With myArchivoDescargar
                            .IdArchivo = Me.iIdArchivo
                            .Documento = Me.sNombreDocumento
                            .ModoGuardado = CType(Me.iModoGuardado, Recursos.ModuloArchivos.TipoModoGuardado)
                            .RutaDestino = IsNullOrNothing(Me.sRutaDestino, String.Empty)
                            .CampoNombreArchivo = "Documento"
                            .CampoArchivo = "Archivo"
                            .CampoId = "IdArchivo"
                            .NombreTabla = "Archivos"
                            .RutaOrigenAlSubir = RutaOrigen
                            .ServidorFtp = IsNullOrNothing(Me.sServidorFtp, String.Empty)
                            .UsuarioFtp = IsNullOrNothing(Me.sUsuarioFtp, String.Empty)
                            .ContrasenaFtp = IsNullOrNothing(Me.sContrasenaFtp, String.Empty)
                            .DireccionWeb = IsNullOrNothing(Me.sDireccionWeb, String.Empty)
                            .Comprimido = Me.Comprimido
                        End With

                        myGestorArchivos2 = New GestorArchivos2
                        ' A new manager per download; because the field is WithEvents, its
                        ' completion is handled by myGestorArchivos_TransferenciaFinalizada as
                        ' well as by the CambiarIcono handler added below.
                        myGestorArchivos2.DescargarArchivo(Me.iIdArchivo, RutaOrigen, Nothing, True, False)

                        ' The double-arrow image marks a download in progress.
                        uxPictureBoxBola.Image = CType(GLOBAL_ResourceManager.GetObject("AbajoDoble16"), Bitmap)

                        AddHandler myGestorArchivos2.TransferenciaFinalizada, AddressOf CambiarIcono

                        'Cuando lo estamos descargando, se muestra un icono en el borde del panel de archivos/documentos.

                    Else

                        'Situarlo en la última ruta y enviar el evento para volver a obtener una ruta si aún existe el archivo

                        Dim myArgs As New Recursos.ModuloArchivos.FinTransferenciaEventArgs
                        ' With a cached copy, the handlers are called directly with the cached
                        ' path, name, mode and key, as if a download had just ended.
                        myArgs.Ruta = Me.sRutaArchivoGuardado
                        myArgs.NombreDocumento = Me.sNombreDocumento
                        myArgs.ModoGuardado = CType(Me.iModoGuardado, Recursos.ModuloArchivos.TipoModoGuardado)
                        myArgs.IdArchivo = Me.iIdArchivo
                        ' Hides the indicator and keeps the cached path.
                        CambiarIcono(Nothing, myArgs)

                        'Notificar la descarga efectuada
                        myGestorArchivos_TransferenciaFinalizada(Nothing, myArgs)

                        Exit Sub

                    End If

                ' Working modes 2 and 3 hand a minimal descriptor to AbrirArchivo; no temporary
                ' copy is watched.
                Case 2, 3

                    myArchivo = New Archivo
                    With myArchivo
                        .IdArchivo = Me.iIdArchivo
                        .Documento = Me.sNombreDocumento
                        .ModoTrabajo = CType(Me.iModoTrabajo, Recursos.ModuloArchivos.TipoModoTrabajo)
                        .ModoGuardado = CType(Me.iModoGuardado, Recursos.ModuloArchivos.TipoModoGuardado)
                        .RutaDestino = IsNullOrNothing(Me.sRutaDestino, String.Empty)
                    End With

                    myGestorArchivos2 = New GestorArchivos2
                    myGestorArchivos2.AbrirArchivo(myArchivo)

            End Select

        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on both watch events. When the copy was changed and is no longer in use, it ends the
    ''' watch and asks how to upload: replace the stored file, store a new copy with a higher main
    ''' version, or store a new secondary version. An unchanged copy only ends the watch once it is
    ''' free.
    ''' </summary>
    Private Sub GuardadoArchivo(ByVal sender As Object, ByVal e As Recursos.ModuloArchivos.FinTransferenciaEventArgs)
        Try
            ' Both watch events lead here and an earlier call may already have ended the watch, so
            ' a missing watch means there is nothing left to do.
            If Me.TesteoArchivo Is Nothing Then Exit Sub

            If Me.TesteoArchivo.ArchivoModificado = 1 Then

                'Si el archivo modificado ya no está en uso, se pregunta cómo subirlo
                If Not WindowsAPI.ArchivoEnUso(Me.myArchivoDescargar.RutaOrigenAlSubir) Then

                    'Finalizar el testeo en caso que no lo haya hecho el evento
                    If Not Me.TesteoArchivo Is Nothing Then Me.TesteoArchivo.FinalizarTesteo() : Me.TesteoArchivo = Nothing

                    Dim myGestorParametros As GestorParametros
                    Dim myFormulario As New GestorTransferenciaPreguntaModiForm

                    ' Any choice other than 1, 2 or 3, such as closing the form, uploads nothing,
                    ' and the watch is already ended.
                    myFormulario.ShowDialog()

                    Select Case myFormulario.OpcionSeleccionada

                        Case 1 'Sustituir archivo
                            myGestorArchivosSubida2 = New GestorArchivos2
                            ' Replaces the stored file in place, keeping the same FTP path.
                            Me.myArchivoDescargar.MantenerRutaFTP = True
                            myGestorArchivosSubida2.SubirArchivo(Me.myArchivoDescargar, Nothing, True)

                        Case 2 ' "Copia Cambiada"
                            'Crear nuevo fichero en la base de datos con copia actual
                            myGestorParametros = New GestorParametros
                            ' InputOutput: the current key goes in as the source to duplicate and
                            ' the new record's key comes back.
                            myGestorParametros.Add("@IdArchivo", Me.myArchivoDescargar.IdArchivo, ParameterDirection.InputOutput)
                            ' Flags 1 and 0 mark a main version; the secondary-version case sends
                            ' 0 and 1.
                            myGestorParametros.Add("@NuevaVersionPrincipal", 1)
                            myGestorParametros.Add("@NuevaVersionSecundaria", 0)
                            myGestorParametros.Add("@CopiamosArchivo", 1)
                            myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                            Execute("up_Archivos_Insert_Duplicado", myGestorParametros)

                            ' Tambien debemos cambiar la ruta antes de subir archivo, ya sea para modo 1 y 4 en local como ftp
                            Me.myArchivoDescargar.RutaDestino = Replace(Me.myArchivoDescargar.RutaDestino, "\" & Me.myArchivoDescargar.IdArchivo & "\", "\" & myGestorParametros("@IdArchivo").Value & "\")
                            ' The destination path had its "\key\" segment swapped using the old
                            ' key, for example "\Store\55\" to "\Store\56\", so the key must be
                            ' changed only after that; a NULL key becomes 0.
                            Me.myArchivoDescargar.IdArchivo = CType(IsNullOrNothing(myGestorParametros("@IdArchivo").Value, 0), Integer)
                            myGestorArchivosSubida2 = New GestorArchivos2
                            ' Uploads the changed copy under the new record and path.
                            myGestorArchivosSubida2.SubirArchivo(Me.myArchivoDescargar, Nothing, True)

                        Case 3 ' "Versión secundaria"

                            myGestorArchivosSubida2 = New GestorArchivos2

                            myGestorParametros = New GestorParametros
                            myGestorParametros.Add("@IdArchivo", Me.myArchivoDescargar.IdArchivo, ParameterDirection.InputOutput)
                            myGestorParametros.Add("@NuevaVersionPrincipal", 0)
                            myGestorParametros.Add("@NuevaVersionSecundaria", 1)
                            myGestorParametros.Add("@CopiamosArchivo", 1)
                            myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                            Execute("up_Archivos_Insert_Duplicado", myGestorParametros)

                            ' Tambien debemos cambiar la ruta antes de subir archivo, ya sea para modo 1 y 4 en local como ftp
                            Me.myArchivoDescargar.RutaDestino = Replace(Me.myArchivoDescargar.RutaDestino, "\" & Me.myArchivoDescargar.IdArchivo & "\", "\" & myGestorParametros("@IdArchivo").Value & "\")
                            ' Same ordering as above: the path swap uses the old key before the
                            ' key is replaced.
                            Me.myArchivoDescargar.IdArchivo = CType(IsNullOrNothing(myGestorParametros("@IdArchivo").Value, 0), Integer)
                            myGestorArchivosSubida2 = New GestorArchivos2
                            myGestorArchivosSubida2.SubirArchivo(Me.myArchivoDescargar, Nothing, True)

                    End Select

                End If

            Else

                'Finalizar el testeo si el archivo ya no está en uso
                If Not WindowsAPI.ArchivoEnUso(Me.myArchivoDescargar.RutaOrigenAlSubir) AndAlso Not Me.TesteoArchivo Is Nothing Then
                    ' The copy was not changed and is free, so the watch ends without asking.
                    Me.TesteoArchivo.FinalizarTesteo()
                    Me.TesteoArchivo = Nothing
                End If
            End If

        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me, True)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the end of a download, and is called directly for a cached copy. It checks that the
    ''' temporary copy and the reported path exist, then, if the file is free, starts a watch whose
    ''' close and change events both lead to GuardadoArchivo.
    ''' </summary>
    Private Sub myGestorArchivos_TransferenciaFinalizada(ByVal sender As Object, ByVal e As Recursos.ModuloArchivos.FinTransferenciaEventArgs) Handles myGestorArchivos2.TransferenciaFinalizada
        Dim rutaOrigen As String = ""
        Try

            rutaOrigen = WindowsAPI.CogerCarpetaTemporalGalvara() & "\ARCHIVOS\"
            ' Rebuilt the same way as in GuardarArchivo: temporary folder, "\ARCHIVOS\", key and
            ' document name.
            rutaOrigen = rutaOrigen & e.IdArchivo & e.NombreDocumento


            ' No temporary copy means there is nothing to watch, and no message is shown.
            If Not My.Computer.FileSystem.FileExists(rutaOrigen) Then Exit Sub


            ' The reported path exists but cannot be reached, so the user is told and no watch
            ' starts.
            If Not My.Computer.FileSystem.FileExists(e.Ruta) Then
                MsgBox("No tiene acceso a la ruta donde se encuentra el archivo.", MsgBoxStyle.Information, "Abrir")
                Exit Sub
            End If

            'Testeo del archivo para preguntar si queremos subir la versión modificada.
            If Not WindowsAPI.ArchivoEnUso(e.Ruta) Then

                ' The watch follows the reported path and carries the key, name and saving mode.
                Me.TesteoArchivo = New TesteadorArchivos(e.Ruta)
                Me.TesteoArchivo.IdArchivo = e.IdArchivo
                Me.TesteoArchivo.RutaDestino = e.Ruta
                Me.TesteoArchivo.NombreDocumento = e.NombreDocumento
                Me.TesteoArchivo.ModoGuardado = e.ModoGuardado
                AddHandler Me.TesteoArchivo.ArchivoCerrado, AddressOf Me.GuardadoArchivo
                AddHandler Me.TesteoArchivo.FechaModificacionCambiada, AddressOf Me.GuardadoArchivo

            End If

        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try

    End Sub

    ''' <summary>
    ''' After an upload ends it deletes the uploaded local file when it exists and is not open, then
    ''' ends any watch so no second upload question is asked.
    ''' </summary>
    Private Sub myGestorArchivosSubida_TransferenciaFinalizada(ByVal sender As Object, ByVal e As Recursos.ModuloArchivos.FinTransferenciaEventArgs) Handles myGestorArchivosSubida2.TransferenciaFinalizada
        Try

            If My.Computer.FileSystem.FileExists(e.Ruta) And Not WindowsAPI.ArchivoEnUso(e.Ruta) Then My.Computer.FileSystem.DeleteFile(e.Ruta)

            If Not Me.TesteoArchivo Is Nothing Then
                Me.TesteoArchivo.FinalizarTesteo()
                Me.TesteoArchivo = Nothing
            End If

        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Returns the text after the last dot, so "a.b.docx" gives "docx"; a path with no dot, or an
    ''' error, gives an empty string.
    ''' </summary>
    Private Function ExtraerExtension(ByVal Path As String) As String
        Try
            Dim h As String

            ExtraerExtension = ""
            If InStr(Path, ".") = 0 Then Exit Function
            h = Microsoft.VisualBasic.Right(Path, Len(Path) - InStrRev(Path, "."))
            ExtraerExtension = h

        Catch ex As Exception
            Dim MiPropiedadHumanaException As Exception = ex
            LogModulo(MiPropiedadHumanaException, Me, True)
            ExtraerExtension = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Calls the designer's parameterless InitializeComponent; the overload taking a key is
    ''' separate and must be called by the host.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

#Region " Propiedades "

    Public Property IdTipoPropietario As Integer
        Get
            Return Me.iIdTipoPropietario
        End Get
        Set(value As Integer)
            Me.iIdTipoPropietario = value
        End Set
    End Property

    Public Property IdPropietario As Integer
        Get
            Return Me.iIdPropietario
        End Get
        Set(value As Integer)
            Me.iIdPropietario = value
        End Set
    End Property

    ''' <summary>
    ''' NuevoArchivo appends the record key to this value, so read after an insert it includes the
    ''' per-record folder.
    ''' </summary>
    Public Property RutaDestino As String
        Get
            Return Me.sRutaDestino
        End Get
        Set(ByVal Value As String)
            Me.sRutaDestino = Value
        End Set
    End Property

    ''' <summary>
    ''' Chooses the behaviour of clicks and of the modify button; see the field's values.
    ''' </summary>
    Property ModoTrabajo As Integer
        Get
            Return Me.iModoTrabajo
        End Get
        Set(ByVal Value As Integer)
            Me.iModoTrabajo = Value
        End Set
    End Property

    ''' <summary>
    ''' Chooses where content is stored and removed; see the field's values.
    ''' </summary>
    Property ModoGuardado As Integer
        Get
            Return Me.iModoGuardado
        End Get
        Set(ByVal Value As Integer)
            Me.iModoGuardado = Value
        End Set
    End Property

    Public Property Tamaño() As String
        Get
            ' Reads and writes the label directly; no value is stored in a field.
            Return uxlblTamaño.Text
        End Get
        Set(ByVal Value As String)
            uxlblTamaño.Text = Value
        End Set
    End Property

    Public Property FechaCreacionRegistro() As String
        Get
            Return sFechaCreacionRegistro
        End Get
        Set(ByVal Value As String)
            sFechaCreacionRegistro = Value
        End Set
    End Property

    Public Property IdArchivo() As Integer
        Get
            Return iIdArchivo
        End Get
        Set(ByVal Value As Integer)
            ' Setting the key does not load anything; the host must also set the name, modes and
            ' paths for the record.
            iIdArchivo = Value
        End Set
    End Property

    Public Property Nombre() As String
        Get
            ' The label text is the document name set through the setter.
            Return Me.uxlblNombre.Text
        End Get
        Set(ByVal Value As String)
            ' Setting the name also sets the tooltip and sNombreDocumento, the name used for
            ' storage and temporary paths.
            uxlblNombre.Text = Value
            ' The ToolTip is created on the first assignment and reused afterwards.
            If myToolTip Is Nothing Then myToolTip = New ToolTip
            myToolTip.ShowAlways = False
            myToolTip.SetToolTip(uxlblNombre, Value)
            sNombreDocumento = Value
        End Set
    End Property

    Public Property Version() As String
        Get
            Return uxlblVersion.Text
        End Get
        Set(ByVal Value As String)
            uxlblVersion.Text = Value
        End Set
    End Property

    Public Property Icono() As Image
        Get
            Return uxPictureBoxIcono.Image
        End Get
        Set(ByVal Value As Image)
            uxPictureBoxIcono.Image = Value
        End Set
    End Property

    Public Property NombreArchivo() As String
        Get
            Return Me.sNombreArchivo
        End Get
        Set(ByVal Value As String)
            ' Setting the path also sets Nombre, and through it the tooltip and the stored
            ' document name.
            Me.sNombreArchivo = Value
            ' Keeps only the part after the last backslash (or slash, as Mono writes paths), so
            ' "C:\Docs\a.docx" gives "a.docx". A name with neither is kept whole.
            Nombre = Mid(sNombreArchivo, InStrRev(Replace(sNombreArchivo, "/", "\"), "\") + 1)
        End Set
    End Property

    Public Property Bajado() As Boolean
        Get
            Return bBajado
        End Get
        Set(ByVal Value As Boolean)
            bBajado = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el procedimiento Select que usa el formulario.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el procedimiento Select que usa el formulario."), _
    System.ComponentModel.Category("Varios (acceso a datos)"), System.ComponentModel.DefaultValue("up_Archivos_Select"), _
    System.ComponentModel.Browsable(True)> Public Property ProcSelect() As String
        Get
            Return Me.sProcSelect
        End Get
        Set(ByVal Value As String)
            Me.sProcSelect = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el procedimiento Insert que usa el formulario.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el procedimiento Insert que usa el formulario."), _
    System.ComponentModel.Category("Varios (acceso a datos)"), System.ComponentModel.DefaultValue("up_Archivos_Insert"), _
    System.ComponentModel.Browsable(True)> Public Property ProcInsert() As String
        Get
            Return Me.sProcInsert
        End Get
        Set(ByVal Value As String)
            Me.sProcInsert = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el procedimiento Update que usa el formulario.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el procedimiento Update que usa el formulario."), _
    System.ComponentModel.Category("Varios (acceso a datos)"), System.ComponentModel.DefaultValue("up_Archivos_Update"), _
    System.ComponentModel.Browsable(True)> Public Property ProcUpdate() As String
        Get
            Return Me.sProcUpdate
        End Get
        Set(ByVal Value As String)
            Me.sProcUpdate = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el procedimiento Delete que usa el formulario.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el procedimiento Delete que usa el formulario."), _
    System.ComponentModel.Category("Varios (acceso a datos)"), System.ComponentModel.DefaultValue("up_Archivos_Delete"), _
    System.ComponentModel.Browsable(True)> Public Property ProcDelete() As String
        Get
            ' uxbtnEliminar_Click compares this name with the owner-panel delete procedure to
            ' decide which parameters to send.
            Return Me.sProcDelete
        End Get
        Set(ByVal Value As String)
            Me.sProcDelete = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del parámetro Id que usa el formulario.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el nombre del parámetro Id que usa el formulario."), _
    System.ComponentModel.Category("Varios (acceso a datos)"), System.ComponentModel.DefaultValue("@IdArchivo"), _
    System.ComponentModel.Browsable(True)> Public Property NombreId() As String
        Get
            ' Parameter name for the key in both delete calls.
            Return Me.sNombreId
        End Get
        Set(ByVal Value As String)
            Me.sNombreId = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del campo Id que usa el formulario.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el nombre del campo Id que usa el formulario."), _
    System.ComponentModel.Category("Varios (acceso a datos)"), System.ComponentModel.DefaultValue("IdArchivo"), _
    System.ComponentModel.Browsable(True)> Public Property NombreIdRegistro() As String
        Get
            Return Me.sNombreIdRegistro
        End Get
        Set(ByVal Value As String)
            Me.sNombreIdRegistro = Value
        End Set
    End Property

    Public Property IdTipoArchivo As Integer
        Get
            ' NuevoArchivo sends 0 as NULL for the file type.
            Return Me.iIdTipoArchivo
        End Get
        Set(ByVal Value As Integer)
            Me.iIdTipoArchivo = Value
        End Set
    End Property

    Public Property DireccionWeb() As String
        Get
            ' Expected to contain a "/key/" segment, which the modify and delete handlers remove
            ' to get the base address.
            Return Me.sDireccionWeb
        End Get
        Set(ByVal Value As String)
            Me.sDireccionWeb = Value
        End Set
    End Property

    Public Property ServidorFtp() As String
        Get
            Return Me.sServidorFtp
        End Get
        Set(ByVal Value As String)
            ' The server text is joined right after "@" and before the file name in the FTP URL.
            Me.sServidorFtp = Value
        End Set
    End Property

    Public Property UsuarioFtp() As String
        Get
            Return Me.sUsuarioFtp
        End Get
        Set(ByVal Value As String)
            Me.sUsuarioFtp = Value
        End Set
    End Property

    Public Property ContrasenaFtp() As String
        Get
            Return Me.sContrasenaFtp
        End Get
        Set(ByVal Value As String)
            Me.sContrasenaFtp = Value
        End Set
    End Property

    Public Property IdCampoEspecificoTipoPropietarioArchivosTipos() As Integer
        Get
            Return Me.iIdCampoEspecificoTipoPropietarioArchivosTipos
        End Get
        Set(ByVal Value As Integer)
            Me.iIdCampoEspecificoTipoPropietarioArchivosTipos = Value
        End Set
    End Property

    Public Property IdArchivoPadre() As Integer
        Get
            ' NuevoArchivo always sends NULL as the parent, not this value.
            Return Me.iIdArchivoPadre
        End Get
        Set(ByVal Value As Integer)
            Me.iIdArchivoPadre = Value
        End Set
    End Property

    Public Property Comprimido As Boolean
        Get
            ' Copied to the download descriptor in GuardarArchivo.
            Return Me._Comprimido
        End Get
        Set(value As Boolean)
            Me._Comprimido = value
        End Set
    End Property

#End Region

#Region "Delegados"

    ''' <summary>
    ''' Lets OcultaPictureBox run through Control.Invoke on the thread that owns the indicator.
    ''' </summary>
    Public Delegate Sub OcultaPictureBoxDelegado(ByVal visible As Boolean)

#End Region

End Class
