Imports System.ComponentModel

Public Class RadioButtonI
    Inherits System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Starts True to match DefaultValue(True), so the designer treats True as the default.
    ''' </summary>
    Private bRealizarSeguimientoDeCambios As Boolean = True

    ''' <summary>
    ''' Obtiene o establece si se realizará el seguimiento de cambios en este control.
    ''' </summary>
    <Description("Obtiene o establece si se realizará el seguimiento de cambios en este control.")> _
    <DefaultValue(True)> _
    <Browsable(True)> _
    Public Property RealizarSeguimientoDeCambios() As Boolean
        Get
            Return bRealizarSeguimientoDeCambios
        End Get
        Set(ByVal value As Boolean)
            bRealizarSeguimientoDeCambios = value
        End Set
    End Property

End Class
