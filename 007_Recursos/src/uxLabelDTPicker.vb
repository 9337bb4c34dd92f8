''' <summary>
''' Wraps a labelled date picker that starts at today's date with no time part, and exposes
''' TextEnlazado as the picker's value in string form.
''' </summary>
<System.Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
Public Class uxLabelDTPicker
    Inherits Recursos.uxLabel

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ControlEnlazado = DateTimepicker1
        DateTimepicker1.Value = Now.Date
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    Public ReadOnly Property DateTimePicker() As DateTimePickerI
        Get
            Return DateTimepicker1
        End Get
    End Property
    Public Overrides Property TextEnlazado() As String
        Get
            ' The Date is converted implicitly to a string in the current culture, and the setter
            ' parses it back with CType, which throws on text it cannot read as a date.
            Return DateTimepicker1.Value
        End Get
        Set(ByVal Value As String)
            DateTimepicker1.Value = CType(Value, Date)
        End Set
    End Property
End Class
