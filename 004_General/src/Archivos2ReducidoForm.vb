''' <summary>
''' The files list in a small window, without the filters.
''' </summary>
Public Class Archivos2ReducidoForm
    Inherits Archivos2Form

    Public Sub New()
        MyBase.New()
        Me.ClientSize = New System.Drawing.Size(560, 360)
        PropiedadesVisuales.OcultarFiltros = True
    End Sub

End Class
