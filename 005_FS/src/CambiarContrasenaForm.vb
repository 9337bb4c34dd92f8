''' <summary>
''' Subclasses GalvaraFormCambiarContrasena, running InitializeComponent after the base constructor
''' finishes.
''' </summary>
Public Class CambiarContrasenaForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormCambiarContrasena
    
#Region "Contructores"
        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

#End Region
End Class
