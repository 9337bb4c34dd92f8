Imports Recursos.Comun

Namespace PlataformasElearning

    ''' <summary>
    ''' Platform behind an e-learning instance (column IdProveedorPlataforma of the instance row).
    ''' </summary>
    Public Enum ProveedorPlataforma
        Moodle_2_7 = 1
        Self = 2
    End Enum

    ''' <summary>
    ''' Owner types of platform users and courses (IdTipoPropietario of up_pe_TiposPropietarios_Select).
    ''' </summary>
    Public Enum TiposPropietarios
        AlumnosTelrivel = 1
        AlumnosDrabeTo = 2
        DocentesTelrivel = 3
        DocentesDrabeTo = 4
        AlumnosCursoTelrivel = 5
        AlumnosCursoDrabeTo = 6
        AlumnosCursoSydeza = 7
        DocentesCursoTelrivel = 8
        DocentesCursoDrabeTo = 9
        DocentesCursoSydeza = 10
    End Enum

    ''' <summary>
    ''' One configured platform instance with the client that talks to it: MoodleManager for
    ''' Moodle, SelfManager (the Self SOAP proxy) for Self.
    ''' </summary>
    Public Class InstanciaPlataformaEleraning
        Public Property IdPlataformaElearningInstancia As Integer
        Public Property Tipo As ProveedorPlataforma
        Public Property Usuario As String
        Public Property Contraseña As String
        Public Property MoodleManager As MoodleManager
        Public Property SelfManager As BrataFen.PlataformaSelf.SelfUsersMgmt
    End Class

    ''' <summary>
    ''' Hands out the platform instance of an id, read from up_pe_PlataformasElearningInstancias_Select.
    ''' Each call builds its own clients, since callers dispose the Self proxy after use.
    ''' </summary>
    Public Class PoolInstancias

        Public Shared Function CogerInstancia(ByVal idPlataformaElearningInstancia As Integer) As InstanciaPlataformaEleraning
            Dim myDataRow As DataRow = Datos.SelectRegistro("up_pe_PlataformasElearningInstancias_Select", "@IdPlataformaElearningInstancia", idPlataformaElearningInstancia)
            If myDataRow Is Nothing Then Throw New Exception("No existe la instancia de plataforma con el id " & idPlataformaElearningInstancia)

            Dim myInstancia As New InstanciaPlataformaEleraning
            myInstancia.IdPlataformaElearningInstancia = idPlataformaElearningInstancia
            myInstancia.Tipo = CType(CInt(myDataRow("IdProveedorPlataforma")), ProveedorPlataforma)
            myInstancia.Usuario = CStr(Datos.IsNullOrNothingOrEmpty(myDataRow("Usuario"), String.Empty))
            myInstancia.Contraseña = CStr(Datos.IsNullOrNothingOrEmpty(myDataRow("Contraseña"), String.Empty))
            Dim sUrl As String = CStr(Datos.IsNullOrNothingOrEmpty(myDataRow("Url"), String.Empty))

            Select Case myInstancia.Tipo
                Case ProveedorPlataforma.Moodle_2_7
                    myInstancia.MoodleManager = New MoodleManager(sUrl, CStr(Datos.IsNullOrNothingOrEmpty(myDataRow("Token"), String.Empty)))
                Case ProveedorPlataforma.Self
                    myInstancia.SelfManager = New BrataFen.PlataformaSelf.SelfUsersMgmt
                    myInstancia.SelfManager.Url = If(sUrl = String.Empty, My.MySettings.Default.General_Self_SelfUsersMgmt, sUrl)
            End Select

            Return myInstancia
        End Function
    End Class

End Namespace
