' Check box with a RealizarSeguimientoDeCambios flag that defaults to True.
Imports System.ComponentModel

Public Class CheckBoxI
    Inherits CheckBox
    ''' <summary>
    ''' Only stored and returned here; nothing in this class reads it.
    ''' </summary>
    Private bRealizarSeguimientoDeCambios As Boolean = True
    <Browsable(True), DefaultValue(True), Description("Obtiene o establece si se realizará el seguimiento de cambios en este control.")> _
    Public Property RealizarSeguimientoDeCambios() As Boolean
        Get
            Return bRealizarSeguimientoDeCambios
        End Get
        Set(ByVal value As Boolean)
            bRealizarSeguimientoDeCambios = value
        End Set
    End Property

End Class
