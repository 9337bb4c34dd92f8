' Holds the settings and data objects used to send reports by email. ConfiguracionEnvios carries
' one named setup: recipients, subject and body, grouping flags, an optional earliest send day and
' hour, and the queries and file types tied to it. Each ConsultaEmail entry runs its SQL through a
' stored procedure to fill a DataTable. Email, with its ArchivoAdjunto list, describes a single
' message that a sender such as RemitenteEmailsAvisos later turns into a notice or a mail. Each
' collection adds an Add overload that builds the item from plain values and returns it.
Imports Recursos.EnviosEmail

'Clases de configuracion del email utilizado para varios tipos de informe
Namespace EnviosEmail

    Public Class ConfiguracionEnvios

        ''' <summary>
        ''' Strings start as String.Empty and flags as False, so a fresh setup can be read without
        ''' Nothing checks. The two DateTime fields keep their default value. That is harmless
        ''' because RemitenteEmailsAvisos reads them only when the matching Habilitado flag is True.
        ''' </summary>
        Sub New()
            MyBase.New()

            Nombre = String.Empty
            EnviarConOutlook = False

            EnviarAPartirDeDiaHabilitado = False
            EnviarAPartirDeHoraHabilitado = False

            Para = String.Empty
            CC = String.Empty
            CCO = String.Empty
            Asunto = String.Empty
            Mensaje = String.Empty
            SolicitarConfirmacionLectura = False

            AgruparInformes = False
            AgruparEmail = False
            AgruparEnBlanco = False

            EnviarSinVisualizar = False
            IdArchivoTipoAsignarAlRegistro = 0
            IncluirAdjuntosModuloArchivos = False

        End Sub

#Region " Declaraciones "

        Dim _Nombre As String
        Dim _EnviarConOutlook As Boolean
        Dim _EnviarAPartirDeDiaHabilitado As Boolean
        ''' <summary>
        ''' Used only when _EnviarAPartirDeDiaHabilitado is True; RemitenteEmailsAvisos then passes
        ''' it unchanged as the notice's EnviarAPartirDeFecha.
        ''' </summary>
        Dim _EnviarAPartirDeDia As DateTime
        Dim _EnviarAPartirDeHoraHabilitado As Boolean
        ''' <summary>
        ''' Passed unchanged, as a whole DateTime, to the notice's EnviarAPartirDeHora, and only
        ''' when _EnviarAPartirDeHoraHabilitado is True.
        ''' </summary>
        Dim _EnviarAPartirDeHora As DateTime
        Dim _Para As String
        Dim _CC As String
        Dim _CCO As String
        Dim _Asunto As String
        Dim _Mensaje As String
        Dim _SolicitarConfirmacionLectura As Boolean
        Dim _AgruparInformes As Boolean
        Dim _AgruparEmail As Boolean
        Dim _AgruparEnBlanco As Boolean
        Dim _EnviarSinVisualizar As Boolean
        Dim _IdArchivoTipoAsignarAlRegistro As Integer
        Dim _IncluirAdjuntosModuloArchivos As Boolean
        ''' <summary>
        ''' Both collections are created with the object, so callers can Add to them straight away.
        ''' They only become Nothing if a setter is given Nothing.
        ''' </summary>
        Dim _ConsultasEmail As New ConsultaEmailColeccion
        Dim _TiposArchivosIncluirAdjuntos As New TipoArchivoColeccion

#End Region 'Declaraciones

#Region " Propiedades "

        'Nombre de esta configuracion
        Public Property Nombre() As String
            Get
                Return _Nombre
            End Get
            Set(ByVal value As String)
                _Nombre = value
            End Set
        End Property

        'USAR Outlook
        Public Property EnviarConOutlook() As Boolean
            Get
                Return _EnviarConOutlook
            End Get
            Set(ByVal value As Boolean)
                _EnviarConOutlook = value
            End Set
        End Property

        ''' <summary>
        ''' Gate for EnviarAPartirDeDia: while False, the notice sender ignores the stored date
        ''' whatever it holds.
        ''' </summary>
        Public Property EnviarAPartirDeDiaHabilitado() As Boolean
            Get
                Return _EnviarAPartirDeDiaHabilitado
            End Get
            Set(ByVal value As Boolean)
                _EnviarAPartirDeDiaHabilitado = value
            End Set
        End Property

        Public Property EnviarAPartirDeDia() As DateTime
            Get
                Return _EnviarAPartirDeDia
            End Get
            Set(ByVal value As DateTime)
                _EnviarAPartirDeDia = value
            End Set
        End Property

        ''' <summary>
        ''' Gate for EnviarAPartirDeHora, checked the same way as the day flag before the hour is
        ''' passed on.
        ''' </summary>
        Public Property EnviarAPartirDeHoraHabilitado() As Boolean
            Get
                Return _EnviarAPartirDeHoraHabilitado
            End Get
            Set(ByVal value As Boolean)
                _EnviarAPartirDeHoraHabilitado = value
            End Set
        End Property

        Public Property EnviarAPartirDeHora() As DateTime
            Get
                Return _EnviarAPartirDeHora
            End Get
            Set(ByVal value As DateTime)
                _EnviarAPartirDeHora = value
            End Set
        End Property

        ''' <summary>
        ''' Para, CC and CCO start as String.Empty. This class does not split or check them, so the
        ''' separator format is up to the code that builds each Email.
        ''' </summary>
        Public Property Para() As String
            Get
                Return _Para
            End Get
            Set(ByVal Value As String)
                _Para = Value
            End Set
        End Property

        Public Property CC() As String
            Get
                Return _CC
            End Get
            Set(ByVal Value As String)
                _CC = Value
            End Set
        End Property

        Public Property CCO() As String
            Get
                Return _CCO
            End Get
            Set(ByVal Value As String)
                _CCO = Value
            End Set
        End Property

        Public Property Asunto() As String
            Get
                Return _Asunto
            End Get
            Set(ByVal Value As String)
                _Asunto = Value
            End Set
        End Property

        Public Property Mensaje() As String
            Get
                Return _Mensaje
            End Get
            Set(ByVal Value As String)
                _Mensaje = Value
            End Set
        End Property

        Public Property SolicitarConfirmacionLectura() As Boolean
            Get
                Return _SolicitarConfirmacionLectura
            End Get
            Set(ByVal Value As Boolean)
                _SolicitarConfirmacionLectura = Value
            End Set
        End Property

        'Forma de agrupacion de informes
        Public Property AgruparInformes() As Boolean
            Get
                Return _AgruparInformes
            End Get
            Set(ByVal Value As Boolean)
                _AgruparInformes = Value
            End Set
        End Property

        'Forma de agrupación de emails
        Public Property AgruparEmail() As Boolean
            Get
                Return _AgruparEmail
            End Get
            Set(ByVal Value As Boolean)
                _AgruparEmail = Value
            End Set
        End Property

        'Usar 'Enviar a' en blanco
        Public Property AgruparEnBlanco() As Boolean
            Get
                Return _AgruparEnBlanco
            End Get
            Set(ByVal Value As Boolean)
                _AgruparEnBlanco = Value
            End Set
        End Property

        'Mostrar o no el email antes del envío
        Public Property EnviarSinVisualizar() As Boolean
            Get
                Return _EnviarSinVisualizar
            End Get
            Set(ByVal Value As Boolean)
                _EnviarSinVisualizar = Value
            End Set
        End Property

        'Tipo de archivo
        Public Property IdArchivoTipoAsignarAlRegistro() As Integer
            Get
                Return _IdArchivoTipoAsignarAlRegistro
            End Get
            Set(ByVal Value As Integer)
                _IdArchivoTipoAsignarAlRegistro = Value
            End Set
        End Property

        Public Property IncluirAdjuntosModuloArchivos() As Boolean
            Get
                Return _IncluirAdjuntosModuloArchivos
            End Get
            Set(ByVal Value As Boolean)
                _IncluirAdjuntosModuloArchivos = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting this swaps the whole list object; anything still holding the previous collection
        ''' keeps the previous one.
        ''' </summary>
        Public Property ConsultasEmail() As ConsultaEmailColeccion
            Get
                Return _ConsultasEmail
            End Get
            Set(ByVal Value As ConsultaEmailColeccion)
                _ConsultasEmail = Value
            End Set
        End Property

        Public Property TiposArchivosIncluirAdjuntos() As TipoArchivoColeccion
            Get
                Return _TiposArchivosIncluirAdjuntos
            End Get
            Set(ByVal Value As TipoArchivoColeccion)
                _TiposArchivosIncluirAdjuntos = Value
            End Set
        End Property

#End Region 'Propiedades

    End Class


    ''' <summary>
    ''' List of ConsultaEmail. Overloads keeps List.Add(ConsultaEmail) available alongside the
    ''' two-value form below.
    ''' </summary>
    Public Class ConsultaEmailColeccion
        Inherits List(Of ConsultaEmail)

#Region " Métodos "

        ''' <summary>
        ''' Builds a ConsultaEmail from the SQL text and recipient type and appends it. Its
        ''' DataTable stays Nothing until LlenarDataTable is called. The inner Add takes one
        ''' ConsultaEmail, so it resolves to List.Add rather than to itself.
        ''' </summary>
        Public Overloads Function Add(ByVal consulta As String, ByVal tipoDestinatario As Integer) As ConsultaEmail

            Dim parametro As New ConsultaEmail
            parametro.Consulta = consulta
            parametro.TipoDestinatario = tipoDestinatario

            Add(parametro)

            Return parametro

        End Function

#End Region 'Métodos
    End Class

    ''' <summary>
    ''' One query in a setup: its SQL text, the recipient type it feeds, and the rows it last
    ''' returned.
    ''' </summary>
    Public Class ConsultaEmail

#Region "Declaraciones"
        Private _Consulta As String
        Private _TipoDestinatario As Integer
        Private _DataTable As DataTable
#End Region 'Declaraciones

#Region " Propiedades "
        Public Property Consulta() As String
            Get
                Return _Consulta
            End Get
            Set(ByVal value As String)
                _Consulta = value
            End Set
        End Property

        Public Property TipoDestinatario() As Integer
            Get
                Return _TipoDestinatario
            End Get
            Set(ByVal value As Integer)
                _TipoDestinatario = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the result of the last LlenarDataTable call. Each call replaces it, and before the
        ''' first call it is Nothing.
        ''' </summary>
        Public Property DataTable() As DataTable
            Get
                Return _DataTable
            End Get
            Set(ByVal value As DataTable)
                _DataTable = value
            End Set
        End Property

#End Region 'Propiedades

#Region " Métodos "

        Public Sub LlenarDataTable(ByVal idsRegistrosAfectados As String)

            Me.DataTable = Comun.Datos.Select("up_in_Informes_ConsultaEmail", "@IdsRegistrosAfectados", idsRegistrosAfectados, "@SQL", Consulta)

        End Sub

#End Region 'Métodos

    End Class

    ''' <summary>
    ''' Plain list of file type ids; duplicates are kept because List does not check for them.
    ''' </summary>
    Public Class TipoArchivoColeccion
        Inherits List(Of TipoArchivo)

#Region " Métodos "

        ''' <summary>
        ''' Wraps the id in a new TipoArchivo, appends it through List.Add and returns it.
        ''' </summary>
        Public Overloads Function Add(ByVal idTipoArchivo As Integer) As TipoArchivo

            Dim TipoArchivo As New TipoArchivo
            TipoArchivo.IdTipoArchivo = idTipoArchivo

            Add(TipoArchivo)

            Return TipoArchivo

        End Function

#End Region 'Métodos
    End Class

    Public Class TipoArchivo

        Private _IdTipoArchivo As Integer

        Public Property IdTipoArchivo() As Integer
            Get
                Return _IdTipoArchivo
            End Get
            Set(ByVal Value As Integer)
                _IdTipoArchivo = Value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' One outgoing message as handed to a sender: addresses, subject, body, read-receipt flag and
    ''' attachments. Unlike ConfiguracionEnvios, its strings are not set by a constructor, so they
    ''' are Nothing until assigned. RemitenteEmailsAvisos calls Trim on Para, CC and CCO, so those
    ''' three need a value before it runs.
    ''' </summary>
    Public Class Email

        ''' <summary>
        ''' Created with the Email and exposed only through the read-only Adjuntos. The list object
        ''' can't be swapped, though items can be added and removed.
        ''' </summary>
        Private myArchivosAdjuntos As New ArchivoAdjuntoColeccion

#Region " Declaraciones "

        Dim _Remitente As String
        Dim _Para As String
        Dim _CC As String
        Dim _CCO As String
        Dim _Asunto As String
        Dim _Mensaje As String
        Dim _SolicitarConfirmacionLectura As Boolean

#End Region 'Declaraciones

#Region " Propiedades "

        Public Property Remitente() As String
            Get
                Return _Remitente
            End Get
            Set(ByVal Value As String)
                _Remitente = Value
            End Set
        End Property

        'TOs
        Public Property Para() As String
            Get
                Return _Para
            End Get
            Set(ByVal Value As String)
                _Para = Value
            End Set
        End Property

        'CCs
        Public Property CC() As String
            Get
                Return _CC
            End Get
            Set(ByVal Value As String)
                _CC = Value
            End Set
        End Property

        'CCOs
        Public Property CCO() As String
            Get
                Return _CCO
            End Get
            Set(ByVal Value As String)
                _CCO = Value
            End Set
        End Property

        Public Property Asunto() As String
            Get
                Return _Asunto
            End Get
            Set(ByVal Value As String)
                _Asunto = Value
            End Set
        End Property

        Public Property Mensaje() As String
            Get
                Return _Mensaje
            End Get
            Set(ByVal Value As String)
                _Mensaje = Value
            End Set
        End Property

        Public Property SolicitarConfirmacionLectura() As Boolean
            Get
                Return _SolicitarConfirmacionLectura
            End Get
            Set(ByVal Value As Boolean)
                _SolicitarConfirmacionLectura = Value
            End Set
        End Property

        Public ReadOnly Property Adjuntos() As ArchivoAdjuntoColeccion
            Get
                Return myArchivosAdjuntos
            End Get
        End Property

#End Region 'Propiedades

    End Class

    ''' <summary>
    ''' Attachment list for an Email; the Add overload builds an ArchivoAdjunto from a path and a
    ''' name and returns it.
    ''' </summary>
    Public Class ArchivoAdjuntoColeccion
        Inherits List(Of ArchivoAdjunto)

#Region " Métodos "

        ''' <summary>
        ''' Both senders skip entries whose Ruta is empty or Nothing. An entry added with no path is
        ''' kept in this list but never attached.
        ''' </summary>
        Public Overloads Function Add(ByVal ruta As String, ByVal nombre As String) As ArchivoAdjunto

            Dim archivoAdjunto As New ArchivoAdjunto
            archivoAdjunto.Ruta = ruta
            archivoAdjunto.Nombre = nombre

            Add(archivoAdjunto)

            Return archivoAdjunto

        End Function

#End Region 'Métodos

    End Class

    ''' <summary>
    ''' Ruta is the full file path. RemitenteEmailsAvisos derives the attachment name from it and
    ''' ignores Nombre, while the Outlook sender passes both.
    ''' </summary>
    Public Class ArchivoAdjunto

#Region " Declaraciones "

        Dim _Ruta As String
        Dim _Nombre As String

#End Region 'Declaraciones

#Region " Propiedades "

        Public Property Ruta() As String
            Get
                Return _Ruta
            End Get
            Set(ByVal Value As String)
                _Ruta = Value
            End Set
        End Property

        Public Property Nombre() As String
            Get
                Return _Nombre
            End Get
            Set(ByVal Value As String)
                _Nombre = Value
            End Set
        End Property

#End Region 'Propiedades

    End Class

End Namespace
