Imports Recursos.Comun
Imports Recursos.ModuloArchivos

''' <summary>
''' The files list for owners of several types at once, which the "Combinar pdf" jobs open: once
''' the files are listed, they are combined into one PDF, saved where the user chooses.
''' </summary>
Public Class Archivos2VariosTiposPropietariosForm
    Inherits Archivos2Form

    Public Property PropietariosArchivos As List(Of Propietario)
        Get
            Return PropiedadesDatos.PropietariosArchivos
        End Get
        Set(ByVal value As List(Of Propietario))
            PropiedadesDatos.PropietariosArchivos = value
        End Set
    End Property

    Public Overrides Sub PostInicializacion()
        MyBase.PostInicializacion()
        Try
            Dim rutas As New List(Of String)
            For Each fila As DataRowView In CType(uxgrd.DataSource, DataView)
                Dim ruta As String = WindowsAPI.CogerCarpetaTemporalGalvara & "\ARCHIVOS\" & CStr(fila("IdArchivo")) & CStr(fila("Documento"))
                Dim myGestorArchivos As New GestorArchivos2
                myGestorArchivos.DescargarArchivo(CInt(fila("IdArchivo")), ruta, Nothing, False)
                rutas.Add(ruta)
            Next
            If rutas.Count > 0 Then Impresiones.CombinarArchivosPdf(rutas, False)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
