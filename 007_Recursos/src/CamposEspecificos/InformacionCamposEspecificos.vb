' Keeps per-form settings for the specific-fields module in a designer component hidden from the
' toolbox: an on/off flag, one main owner-type id and a list of owner-type ids. The three values
' are stored separately with no validation or link between them, so the flag can be off while ids
' are still set.
Namespace CamposEspecificos

<System.ComponentModel.ToolboxItem(False)> _
Public Class InformacionCamposEspecificos
	Inherits System.ComponentModel.Component

    Private bModuloCamposEscpecificosActivo As Boolean = False
    ''' <summary>
    ''' Zero is both the starting value and the declared default, so an id that was never set cannot
    ''' be told apart from an explicit 0.
    ''' </summary>
    Private iIdCampoEspecificoTipoPropietario As Integer = 0
    ''' <summary>
    ''' Created up front, so the getter returns an empty list rather than Nothing until the setter
    ''' replaces the reference.
    ''' </summary>
    Private myListaIdCampoEspecificoTipoPropietario As New List(Of Integer)

    <System.ComponentModel.Description("Obtiene o establece si en este formulario está activo el módulo de campos especificos (ver los campos)."), _
       System.ComponentModel.Category("Varios (módulo de campos especificos)"), _
       System.ComponentModel.DefaultValue(False), _
       System.ComponentModel.Browsable(True)> _
    Public Property ModuloCamposEscpecificosActivo() As Boolean
        Get
            Return bModuloCamposEscpecificosActivo
        End Get
        Set(ByVal Value As Boolean)
            bModuloCamposEscpecificosActivo = Value
        End Set
    End Property

    <System.ComponentModel.Description("Obtiene o establece el IdCampoEspecificoTipoPropietario principal de este formulario."), _
        System.ComponentModel.Category("Varios (módulo de campos especificos)"), _
        System.ComponentModel.DefaultValue(0), _
        System.ComponentModel.Browsable(True)> _
    Public Property IdCampoEspecificoTipoPropietario() As Integer
        Get
            Return iIdCampoEspecificoTipoPropietario
        End Get
        Set(ByVal Value As Integer)
            iIdCampoEspecificoTipoPropietario = Value
        End Set
    End Property

    ''' <summary>
    ''' With Content serialization the designer writes code that adds each id to the existing list
    ''' instead of assigning a new one, so it relies on the field being created at construction.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece la lista de IdCampoEspecificoTipoPropietario de este formulario. "), _
      System.ComponentModel.Category("Varios (módulo de campos específicos)"), _
      System.ComponentModel.Browsable(True), _
      System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property ListaIdCampoEspecificoTipoPropietario() As List(Of Integer)
        Get
            Return myListaIdCampoEspecificoTipoPropietario
        End Get
        Set(ByVal value As List(Of Integer))
            myListaIdCampoEspecificoTipoPropietario = value
        End Set
    End Property

End Class

End Namespace
