' Keeps the designer-set options of a notices module (email, SMS, owner and send-origin settings)
' in a component nested inside Avisos. Each property only reads or writes its own backing field,
' with no validation and no dependency on any other property. Nothing in these types reads the
' values, so any order of setting them gives the same result.
Namespace Comun

''' <summary>
''' Has no members of its own, so code reaches the component as Avisos.InformacionAvisos.
''' </summary>
Public Class Avisos

    <System.ComponentModel.ToolboxItem(False)> _
    Public Class InformacionAvisos
        Inherits System.ComponentModel.Component

        ''' <summary>
        ''' These Boolean and Integer fields rely on the .NET defaults False and 0, which match
        ''' their DefaultValue attributes, so the designer writes no code for them until they
        ''' change.
        ''' </summary>
        Private bModuloAvisosActivo As Boolean
        Private iIdTipoPropietario As Integer
        ''' <summary>
        ''' These strings start as Nothing rather than the empty string their DefaultValue declares,
        ''' so an untouched one reads as Nothing, a caller must handle both Nothing and "", and the
        ''' designer treats the untouched value as differing from the default.
        ''' </summary>
        Private sCampoEmail, sCampoSms, sCampoCadenaParaAñadirATitulo, sCampoIdPropietario As String
        Private bEsDestinatario As Boolean
        Private sNombreOrigenEnvio As String
        Private _CadenaIdsAvisosFormOrigen As String

        <System.ComponentModel.Description("Obtiene o establece si en este formulario está activo el módulo de avisos."), _
            System.ComponentModel.Category("Varios (módulo de avisos)"), _
            System.ComponentModel.DefaultValue(False), _
            System.ComponentModel.Browsable(True)> _
        Public Property ModuloAvisosActivo() As Boolean
            Get
                Return bModuloAvisosActivo
            End Get
            Set(ByVal Value As Boolean)
                ' Switching the flag has no side effect here; every other property keeps its value
                ' whether the module is on or off.
                bModuloAvisosActivo = Value
            End Set
        End Property

        ''' <summary>
        ''' Zero stands for "not set", since it is both the field's initial value and the declared
        ''' default.
        ''' </summary>
        <System.ComponentModel.Description("Obtiene o establece el IdTipoPropietario que llevarán los registros de los avisos enviados desde este formulario."), _
            System.ComponentModel.Category("Varios (módulo de avisos)"), _
            System.ComponentModel.DefaultValue(0), _
            System.ComponentModel.Browsable(True)> _
        Public Property IdTipoPropietario() As Integer
            Get
                Return iIdTipoPropietario
            End Get
            Set(ByVal Value As Integer)
                iIdTipoPropietario = Value
            End Set
        End Property

        <System.ComponentModel.Description("Obtiene o establece el campo del grid que contiene el email y que se utiliza para enviar emails desde el módulo de avisos."), _
            System.ComponentModel.Category("Varios (módulo de avisos)"), _
            System.ComponentModel.DefaultValue(""), _
            System.ComponentModel.Browsable(True)> _
        Public Property CampoEmail() As String
            Get
                Return sCampoEmail
            End Get
            Set(ByVal Value As String)
                ' Only the column name is stored, and nothing checks that such a grid column
                ' exists; the same holds for CampoSms, CampoCadenaParaAñadirATitulo and
                ' CampoIdPropietario.
                sCampoEmail = Value
            End Set
        End Property

        <System.ComponentModel.Description("Obtiene o establece el campo del grid que contiene el nº de teléfono móvil y que se utiliza para enviar sms desde el módulo de avisos."), _
            System.ComponentModel.Category("Varios (módulo de avisos)"), _
            System.ComponentModel.DefaultValue(""), _
            System.ComponentModel.Browsable(True)> _
        Public Property CampoSms() As String
            Get
                Return sCampoSms
            End Get
            Set(ByVal Value As String)
                sCampoSms = Value
            End Set
        End Property

        <System.ComponentModel.Description("Obtiene o establece el nombre del campo cuyo valor se concatenará con el título de los formularios de avisos abiertos."), _
            System.ComponentModel.Category("Varios (módulo de avisos)"), _
            System.ComponentModel.DefaultValue(""), _
            System.ComponentModel.Browsable(True)> _
        Public Property CampoCadenaParaAñadirATitulo() As String
            Get
                Return sCampoCadenaParaAñadirATitulo
            End Get
            Set(ByVal Value As String)
                sCampoCadenaParaAñadirATitulo = Value
            End Set
        End Property

        <System.ComponentModel.Description("Obtiene o establece el campo del grid que contiene un id de registro y que se utiliza como id de propietario del registro de avisos. " & _
                                           "Si no se cubre este dato, se utiliza el campo indicado en la propiedad NombreIdRegistro del formulario de búsqueda."), _
        System.ComponentModel.Category("Varios (módulo de avisos)"), _
        System.ComponentModel.DefaultValue(""), _
        System.ComponentModel.Browsable(True)> _
        Public Property CampoIdPropietario() As String
            Get
                Return sCampoIdPropietario
            End Get
            Set(ByVal Value As String)
                sCampoIdPropietario = Value
            End Set
        End Property

        <System.ComponentModel.Description("Obtiene o establece si el propietario es el destinatario del envío."), _
            System.ComponentModel.Category("Varios (módulo de avisos)"), _
            System.ComponentModel.DefaultValue(False), _
            System.ComponentModel.Browsable(True)> _
        Public Property EsDestinatario() As Boolean
            Get
                Return bEsDestinatario
            End Get
            Set(ByVal Value As Boolean)
                ' Stored as a plain flag; this component does not use it to pick between the
                ' email, SMS or owner fields.
                bEsDestinatario = Value
            End Set
        End Property

        <System.ComponentModel.Description("Obtiene o establece el nombre del origen de envío de los avisos a enviar."), _
            System.ComponentModel.Category("Varios (módulo de avisos)"), _
            System.ComponentModel.DefaultValue(""), _
            System.ComponentModel.Browsable(True)> _
        Public Property NombreOrigenEnvio() As String
            Get
                Return sNombreOrigenEnvio
            End Get
            Set(ByVal value As String)
                ' Kept exactly as given, so Nothing, an empty string and whitespace all stay
                ' distinct values.
                sNombreOrigenEnvio = value
            End Set
        End Property

        <System.ComponentModel.Description("Obtiene o establece la cadena de ids de los avisos que se desean mostrar en el formulario de envío manual de avisos. Si el valor de esta propiedad es cadena vacía, en el formulario aparecerán todos los avisos asignados al origen de envío."), _
            System.ComponentModel.Category("Varios (módulo de avisos)"), _
            System.ComponentModel.DefaultValue(""), _
            System.ComponentModel.Browsable(True)> _
        Public Property CadenaIdsAvisosFormOrigen() As String
            Get
                Return _CadenaIdsAvisosFormOrigen
            End Get
            Set(ByVal value As String)
                ' The id string is not parsed or checked here, so any separator or malformed entry
                ' is kept as is.
                _CadenaIdsAvisosFormOrigen = value
            End Set
        End Property
    End Class

   
End Class

End Namespace
