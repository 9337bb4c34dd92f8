' Stores a Boolean flag editable in the designer, and when the flag is True, the initialization
' routine hides the control.
Imports System.ComponentModel

Public Class PanelGalvara

    Private bBusquedaAvanzada As Boolean

    <DefaultValue(False), Category("Varios"), DescriptionAttribute("Cuando está establecido en True habilita que el control aparezca en la busqueda avanzada."), Browsable(True)> _
    Public Property BusquedaAvanzada() As Boolean
        Get
            Return bBusquedaAvanzada
        End Get
        Set(ByVal Value As Boolean)
            bBusquedaAvanzada = Value
        End Set
    End Property

    Private Sub Inicializacion()
        ' When the flag is False, Visible is not touched, so this routine never makes the control
        ' visible again.
        If bBusquedaAvanzada = True Then
            Me.Visible = False
        End If
    End Sub
End Class
