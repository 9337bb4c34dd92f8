''' <summary>
''' The connection settings dialog of the program: the base form reads and writes Config.xml
''' through the controls that InitializeComponent hands to it.
''' </summary>
Public Class ConexionForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormConexion

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
