' Archivo holds the data for one file record: its ids, owner ids, version numbers, name and
' document name, dates, size, the table and column names, FTP settings and the byte contents.
' Nearly every member is a plain property over a private field. The two with behaviour are
' Documento, which strips characters from the name it is given, and RutaOrigenAlSubir, whose
' setter calls EstablecerPropiedadesLectura to read size and dates from disk. Set ModoTrabajo
' before RutaOrigenAlSubir, because the read picks its file or folder branch from the mode at that
' moment. Documento and Nombre set earlier keep their values, since the read only fills them when
' empty.
Namespace ModuloArchivos
    Public Class Archivo

        Private iIdArchivo As Integer = 0
        Private iIdArchivoTipo As Integer = 0
        Private iIdTipoPropietario As Integer = 0
        Private iIdPropietario As Integer = 0
        ''' <summary>
        ''' Starts as the text "0" rather than an empty string. The class stores whatever text it is
        ''' given and never parses it.
        ''' </summary>
        Private sCadenaIdsPropietarios As String = "0"
        Private sRutaOrigenSubir As String = String.Empty
        Private sRutaDestinoDescargar As String = String.Empty
        ''' <summary>
        ''' Defaults to CopiadoArchivo, so setting RutaOrigenAlSubir reads a single file unless the
        ''' mode is changed to CarpetaTrabajo first.
        ''' </summary>
        Private iModoTrabajo As TipoModoTrabajo = TipoModoTrabajo.CopiadoArchivo
        Private iModoGuardado As TipoModoGuardado = TipoModoGuardado.Ambos
        Private sRutaDestino As String = String.Empty
        Private sDireccionWeb As String = String.Empty
        Private sServidorFtp As String = String.Empty
        Private sUsuarioFtp As String = String.Empty
        Private sContrasenaFtp As String = String.Empty
        Private sDireccionFtp As String = String.Empty
        ''' <summary>
        ''' A new instance starts at version 1.0: principal 1, secundaria 0.
        ''' </summary>
        Private iVersionPrincipal As Integer = 1
        Private iVersionSecundaria As Integer = 0
        Private sNombre As String = String.Empty
        Private sDocumento As String = String.Empty
        ''' <summary>
        ''' Both dates start at Today, which is the current date at midnight. They stay that way
        ''' unless RutaOrigenAlSubir is set to a path that EstablecerPropiedadesLectura can read.
        ''' </summary>
        Private dFechaCreacionArchivo As Date = Today
        Private dFechaModificacionArchivo As Date = Today
        ''' <summary>
        ''' Starts at 0. For files it is overwritten with the byte length when the source path is
        ''' set, and for folders it is set to 0.
        ''' </summary>
        Private iTamano As Integer
        ''' <summary>
        ''' These defaults name a table and its id, name and content columns. The class only stores
        ''' them for callers and builds no queries itself.
        ''' </summary>
        Private sCampoNombreArchivo As String = "Documento"
        Private sCampoArchivo As String = "Archivo"
        Private sCampoId As String = "IdArchivo"
        Private sNombreTabla As String = "Archivos"
        Private iIdArchivoPadre As Integer
        Private iArchivoPrincipalPropietario As Integer
        Private bEliminarArchivoOrigen As Boolean
        Private bEliminarCarpetaArchivoOrigen As Boolean
        ''' <summary>
        ''' Stays Nothing until ArchivoBinario is assigned. The property hands the same array
        ''' reference in and out, so changes made by a caller show up here.
        ''' </summary>
        Private myArchivoBinario() As Byte

        Private _Comprimido As Boolean
        Private _MantenerRutaFTP As Boolean
        ''' <summary>
        ''' Held as an Integer rather than a Boolean. The constructor sets it to 0, and FechaValidez
        ''' is stored independently of it.
        ''' </summary>
        Private _ConFechaValidez As Integer
        Private _FechaValidez As Date

#Region "Propiedades"

        Public Property IdArchivo() As Integer
            Get
                Return Me.iIdArchivo
            End Get
            Set(ByVal i As Integer)
                Me.iIdArchivo = i
            End Set
        End Property

        Public Property IdArchivoTipo() As Integer
            Get
                Return Me.iIdArchivoTipo
            End Get
            Set(ByVal i As Integer)
                Me.iIdArchivoTipo = i
            End Set
        End Property

        Public Property ModoTrabajo() As TipoModoTrabajo
            Get
                Return Me.iModoTrabajo
            End Get
            Set(ByVal iValor As TipoModoTrabajo)
                Me.iModoTrabajo = iValor
            End Set
        End Property

        Public Property ModoGuardado() As TipoModoGuardado
            Get
                Return Me.iModoGuardado
            End Get
            Set(ByVal iValor As TipoModoGuardado)
                Me.iModoGuardado = iValor
            End Set
        End Property

        Public Property IdTipoPropietario() As Integer
            Get
                Return Me.iIdTipoPropietario
            End Get
            Set(ByVal i As Integer)
                Me.iIdTipoPropietario = i
            End Set
        End Property

        Public Property IdPropietario() As Integer
            Get
                Return Me.iIdPropietario
            End Get
            Set(ByVal i As Integer)
                Me.iIdPropietario = i
            End Set
        End Property

        Public Property CadenaIdsPropietarios() As String
            Get
                Return Me.sCadenaIdsPropietarios
            End Get
            Set(ByVal s As String)
                Me.sCadenaIdsPropietarios = s
            End Set
        End Property

        Public Property RutaOrigenAlSubir() As String
            Get
                Return Me.sRutaOrigenSubir
            End Get
            Set(ByVal s As String)
                Me.sRutaOrigenSubir = s
                ' The raw path is stored first, then the read overwrites Tamano and both dates.
                ' Any values set for those before this point are lost when the path can be read.
                EstablecerPropiedadesLectura(s)
            End Set
        End Property

        Public Property RutaDestinoAlDescargar() As String
            Get
                Return Me.sRutaDestinoDescargar
            End Get
            Set(ByVal s As String)
                Me.sRutaDestinoDescargar = s
            End Set
        End Property

        Public Property RutaDestino() As String
            Get
                Return Me.sRutaDestino
            End Get
            Set(ByVal s As String)
                Me.sRutaDestino = s
            End Set
        End Property

        Public Property DireccionWeb() As String
            Get
                Return Me.sDireccionWeb
            End Get
            Set(ByVal s As String)
                Me.sDireccionWeb = s
            End Set
        End Property

        Public Property DireccionFtp() As String
            Get
                Return Me.sDireccionFtp
            End Get
            Set(ByVal s As String)
                Me.sDireccionFtp = s
            End Set
        End Property

        Public Property ServidorFtp() As String
            Get
                Return Me.sServidorFtp
            End Get
            Set(ByVal s As String)
                Me.sServidorFtp = s
            End Set
        End Property

        Public Property UsuarioFtp() As String
            Get
                Return Me.sUsuarioFtp
            End Get
            Set(ByVal s As String)
                Me.sUsuarioFtp = s
            End Set
        End Property

        Public Property ContrasenaFtp() As String
            Get
                Return Me.sContrasenaFtp
            End Get
            Set(ByVal s As String)
                Me.sContrasenaFtp = s
            End Set
        End Property

        Public Property VersionPrincipal() As Integer
            Get
                Return Me.iVersionPrincipal
            End Get
            Set(ByVal i As Integer)
                Me.iVersionPrincipal = i
            End Set
        End Property

        Public Property VersionSecundaria() As Integer
            Get
                Return Me.iVersionSecundaria
            End Get
            Set(ByVal i As Integer)
                Me.iVersionSecundaria = i
            End Set
        End Property

        Public Property Nombre() As String
            Get
                Return Me.sNombre
            End Get
            Set(ByVal s As String)
                Me.sNombre = s
            End Set
        End Property

        Public Property Documento() As String
            Get
                Return Me.sDocumento
            End Get
            Set(ByVal s As String)
                ' Each Replace removes one of ? : \ / * < > | so the value can be used as a file
                ' name. For example "Acta 1/2: final?.doc" becomes "Acta 12 final.doc". Assigning
                ' Nothing throws NullReferenceException at the first Replace. Nombre is not
                ' cleaned this way.
                Me.sDocumento = s
                Me.sDocumento = Me.sDocumento.Replace("?", String.Empty)
                Me.sDocumento = Me.sDocumento.Replace(":", String.Empty)
                Me.sDocumento = Me.sDocumento.Replace("\", String.Empty)
                Me.sDocumento = Me.sDocumento.Replace("/", String.Empty)
                Me.sDocumento = Me.sDocumento.Replace("*", String.Empty)
                Me.sDocumento = Me.sDocumento.Replace("<", String.Empty)
                Me.sDocumento = Me.sDocumento.Replace(">", String.Empty)
                Me.sDocumento = Me.sDocumento.Replace("|", String.Empty)
            End Set
        End Property

        Public Property Tamano() As Integer
            Get
                Return Me.iTamano
            End Get
            Set(ByVal i As Integer)
                Me.iTamano = i
            End Set
        End Property

        Public Property FechaCreacionArchivo() As Date
            Get
                Return Me.dFechaCreacionArchivo
            End Get
            Set(ByVal d As Date)
                Me.dFechaCreacionArchivo = d
            End Set
        End Property

        Public Property FechaModificacionArchivo() As Date
            Get
                Return Me.dFechaModificacionArchivo
            End Get
            Set(ByVal d As Date)
                Me.dFechaModificacionArchivo = d
            End Set
        End Property

        Public Property CampoNombreArchivo() As String
            Get
                Return Me.sCampoNombreArchivo
            End Get
            Set(ByVal s As String)
                Me.sCampoNombreArchivo = s
            End Set
        End Property

        Public Property CampoArchivo() As String
            Get
                Return Me.sCampoArchivo
            End Get
            Set(ByVal s As String)
                Me.sCampoArchivo = s
            End Set
        End Property

        Public Property CampoId() As String
            Get
                Return Me.sCampoId
            End Get
            Set(ByVal s As String)
                Me.sCampoId = s
            End Set
        End Property

        Public Property NombreTabla() As String
            Get
                Return Me.sNombreTabla
            End Get
            Set(ByVal s As String)
                Me.sNombreTabla = s
            End Set
        End Property

        Public Property IdArchivoPadre() As Integer
            Get
                Return Me.iIdArchivoPadre
            End Get
            Set(ByVal i As Integer)
                Me.iIdArchivoPadre = i
            End Set
        End Property

        Public Property ArchivoPrincipalPropietario() As Integer
            Get
                Return Me.iArchivoPrincipalPropietario
            End Get
            Set(ByVal i As Integer)
                Me.iArchivoPrincipalPropietario = i
            End Set
        End Property

        Public Property EliminarArchivoOrigen() As Boolean
            Get
                Return Me.bEliminarArchivoOrigen
            End Get
            Set(ByVal b As Boolean)
                Me.bEliminarArchivoOrigen = b
            End Set
        End Property

        Public Property EliminarCarpetaArchivoOrigen() As Boolean
            Get
                Return Me.bEliminarCarpetaArchivoOrigen
            End Get
            Set(ByVal b As Boolean)
                Me.bEliminarCarpetaArchivoOrigen = b
            End Set
        End Property

        Public Property ArchivoBinario() As Byte()
            Get
                ' Returns the stored array itself, not a copy, and returns Nothing if it was never
                ' set.
                Return Me.myArchivoBinario
            End Get
            Set(ByVal value() As Byte)
                Me.myArchivoBinario = value
            End Set
        End Property

        Public Property Comprimido() As Boolean
            Get
                Return Me._Comprimido
            End Get
            Set(ByVal value As Boolean)
                Me._Comprimido = value
            End Set
        End Property

        Public Property MantenerRutaFTP() As Boolean
            Get
                Return Me._MantenerRutaFTP
            End Get
            Set(ByVal value As Boolean)
                Me._MantenerRutaFTP = value
            End Set
        End Property

        Public Property ConFechaValidez() As Integer
            Get
                Return Me._ConFechaValidez
            End Get
            Set(ByVal value As Integer)
                Me._ConFechaValidez = value
            End Set
        End Property

        Public Property FechaValidez() As Date
            Get
                Return Me._FechaValidez
            End Get
            Set(ByVal value As Date)
                Me._FechaValidez = value
            End Set
        End Property


#End Region

        ''' <summary>
        ''' Crea un objeto Archivo
        ''' </summary>
        Public Sub New()
            ' Sets the same 0 an Integer field already has by default. It goes through the
            ' property setter.
            Me.ConFechaValidez = 0
        End Sub

        ''' <summary>
        ''' Determina el tamaño y carga otros datos del archivo en sus respectivas propiedades
        ''' </summary>
        ''' <param name="direccionOrigen">ruta del archivo origen del cual obtener los datos</param>
        Private Sub EstablecerPropiedadesLectura(ByVal direccionOrigen As String)
            ' Any mode other than CarpetaTrabajo treats the path as a single file. CarpetaTrabajo
            ' treats it as a folder and skips the name filling.
            If ModoTrabajo <> TipoModoTrabajo.CarpetaTrabajo Then
                ' An empty path leaves every property unchanged, so setting RutaOrigenAlSubir to
                ' String.Empty only clears the stored path.
                If direccionOrigen <> String.Empty Then
                    ' Dir returns an empty string when nothing matches the path, so a missing file
                    ' also leaves size, dates and names untouched.
                    If Dir(direccionOrigen) <> String.Empty Then
                        Dim objFile As New System.IO.FileInfo(direccionOrigen)
                        If objFile IsNot Nothing Then
                            ' FileInfo.Length is a Long, and CInt throws OverflowException for
                            ' files larger than 2,147,483,647 bytes.
                            Me.iTamano = CInt(objFile.Length)
                            Me.dFechaCreacionArchivo = objFile.CreationTime
                            Me.dFechaModificacionArchivo = objFile.LastWriteTime
                            ' The fields are written directly, so the Documento setter's character
                            ' stripping does not run here. The Nombre fallback reads sDocumento
                            ' after this line, so it gets either the name set earlier or the file
                            ' name. For example, with both empty and path C:\datos\informe.pdf,
                            ' both become "informe.pdf".
                            If Me.sDocumento = String.Empty Then Me.sDocumento = objFile.Name
                            If Me.sNombre = String.Empty Then Me.sNombre = Me.sDocumento
                        End If
                    End If
                End If
            Else
                ' Unlike the file branch there is no Dir existence check, so the dates come from
                ' whatever DirectoryInfo reports for the given path.
                If direccionOrigen <> String.Empty Then
                    Dim objDirInfo As New System.IO.DirectoryInfo(direccionOrigen)
                    If objDirInfo IsNot Nothing Then
                        ' A folder records size 0 and its own timestamps, while Documento and
                        ' Nombre keep whatever was set before.
                        Me.iTamano = 0
                        Me.dFechaCreacionArchivo = objDirInfo.CreationTime
                        Me.dFechaModificacionArchivo = objDirInfo.LastWriteTime
                    End If
                End If
            End If
        End Sub

    End Class

End Namespace
