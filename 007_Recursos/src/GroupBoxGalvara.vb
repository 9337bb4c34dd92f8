''' <summary>
''' Extends the standard group box with a designer-visible Boolean flag, false by default, that
''' marks whether the control takes part in the advanced search. The private initialization routine
''' hides the box when that flag is true and otherwise leaves its visibility alone.
''' </summary>
Public Class GroupBoxGalvara
	Inherits System.Windows.Forms.GroupBox

	Public Sub New()
		InitializeComponent()
	End Sub

#Region " Propiedades "

	Private bBusquedaAvanzada As Boolean
	<System.ComponentModel.Browsable(True)> _
	<System.ComponentModel.DefaultValue(False)> _
	<System.ComponentModel.Category("Varios")> _
	<System.ComponentModel.Description("Cuando está establecido en True habilita que el control aparezca en la busqueda avanzada.")> _
	Public Property BusquedaAvanzada() As Boolean
		Get
			Return bBusquedaAvanzada
		End Get
		Set(ByVal Value As Boolean)
			bBusquedaAvanzada = Value
		End Set
	End Property

#End Region

#Region " Funciones privadas "
	Private Sub Inicializacion()
		'Ocultamos los controles en la búsqueda avanzada.
		If bBusquedaAvanzada Then
			Visible = False
		End If
	End Sub


#End Region

End Class
