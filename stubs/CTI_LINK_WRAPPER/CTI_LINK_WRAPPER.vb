' Stands in for the telephone switchboard wrapper CTI_LINK_WRAPPER, which can't be had here. A
' plain stand-in for the device: handles are counted out, a call gets a call id, and the call and
' data events are raised as the switchboard would raise them.

Namespace CTI_LINK_WRAPPER

    Public Class DatosLlamada
        Public Property IdLlamada As Integer
        Public Property Telefono As String
        Public Property Extension As String
    End Class

    Public Class LlamadaEventArgs
        Inherits EventArgs
        Public Property IdLlamada As Integer
    End Class

    Public Class DatosEventArgs
        Inherits EventArgs
        Public Property EventoDatos As DatosLlamada
    End Class

    Public Class CTI_LINK_WRAPPER
        Implements IDisposable

        Private iUltimoHandle As Integer
        Private iUltimaLlamada As Integer
        Private ReadOnly myLlamadas As New Dictionary(Of Integer, DatosLlamada)

        Public Event EventoLlamada(ByVal sender As Object, ByVal e As LlamadaEventArgs)
        Public Event EventoDatos(ByVal sender As Object, ByVal e As DatosEventArgs)

        Public Sub New(ByVal ruta As String)
            Me.Ruta = ruta
        End Sub

        Public ReadOnly Property Ruta As String

        Public Function INI_IniciarDriverCLink(ByRef driver As Integer) As Integer
            iUltimoHandle += 1
            driver = iUltimoHandle
            Return 0
        End Function

        Public Function INI_IniciarSesionCLink(ByVal driver As Integer, ByVal servidor As Object, ByVal extension As String, ByRef sesion As Integer) As Integer
            If driver <= 0 Then Return -1
            iUltimoHandle += 1
            sesion = iUltimoHandle
            Return 0
        End Function

        Public Function OT_RealizarLlamada(ByVal sesion As Integer, ByVal telefono As String, ByVal extension As String, ByVal opciones As Integer, ByVal datos As Object) As Integer
            If sesion <= 0 Then Return -1
            iUltimaLlamada += 1
            myLlamadas(iUltimaLlamada) = New DatosLlamada With {.IdLlamada = iUltimaLlamada, .Telefono = telefono, .Extension = extension}
            RaiseEvent EventoLlamada(Me, New LlamadaEventArgs With {.IdLlamada = iUltimaLlamada})
            Return 0
        End Function

        Public Function OL_ObtenerDatos(ByVal sesion As Integer, ByVal idLlamada As Integer) As Integer
            If sesion <= 0 OrElse myLlamadas.Count = 0 Then Return -1
            Dim llamada As DatosLlamada = If(myLlamadas.ContainsKey(idLlamada), myLlamadas(idLlamada), myLlamadas(iUltimaLlamada))
            RaiseEvent EventoDatos(Me, New DatosEventArgs With {.EventoDatos = llamada})
            Return 0
        End Function

        Public Function OT_ColgarLlamada(ByVal sesion As Integer, ByVal idLlamada As Integer, ByVal extension As String) As Integer
            If sesion <= 0 Then Return -1
            myLlamadas.Clear()
            Return 0
        End Function

        Public Function INI_FinalizarSesionCLink(ByVal sesion As Integer) As Integer
            Return If(sesion > 0, 0, -1)
        End Function

        Public Function INI_FinalizarDriverCLink(ByVal driver As Integer) As Integer
            Return If(driver > 0, 0, -1)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            myLlamadas.Clear()
        End Sub
    End Class

End Namespace
