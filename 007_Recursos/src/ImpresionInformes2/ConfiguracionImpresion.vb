' Plain, mutable option classes for report output, one per action (print, save, send, and a
' file-module target), each with defaults that apply until a caller sets a property.
Namespace ImpresionInformes2

	Public NotInheritable Class ConfiguracionVisualizar
	End Class

	Public NotInheritable Class ConfiguracionImprimir

		Property Impresora As String = String.Empty
		Property Intercalar As Boolean = True
		Property Copias As Integer = 0

	End Class

	Public NotInheritable Class ConfiguracionGuardar
		Enum TipoAccionGuardar
			SinAccion
			AbrirDirectamente
			AbrirDialogo
		End Enum

		Property UsarModuloArchivos As Boolean = False
		''' <summary>
		''' The default is AbrirDirectamente rather than SinAccion, the enum's first and so
		''' zero-valued member.
		''' </summary>
		Property AccionGuardar As TipoAccionGuardar = TipoAccionGuardar.AbrirDirectamente
		''' <summary>
		''' The enum is qualified by namespace because, inside this class, the bare name
		''' OpcionesGuardarComo resolves to this property, not the type.
		''' </summary>
		Property OpcionesGuardarComo As OpcionesGuardarComo = Recursos.ImpresionInformes2.OpcionesGuardarComo.FormatoOrigen
		Property UnirPDFs As Boolean = False

	End Class

	Public NotInheritable Class ConfiguracionEnviar

		Property TipoEnvio As TipoEnvio = TipoEnvio.Outlook
		Property AgruparInformes As Boolean = False
		Property AgruparEmail As Boolean = False
		Property AgruparEnBlanco As Boolean = False
		Property IncluirAdjuntosModuloArchivos As Boolean = False
		Property MeterEnModuloArchivos As Boolean = False
		Property EnviarSinVisualizar As Boolean = False
		Property IdConfiguracionEnvios As Integer = 0
		Property CampoEmail As String = String.Empty
		''' <summary>
		''' This property has no initializer, so it starts at Integer's default of 0.
		''' </summary>
		Property IdTipoPropietarioRegistroAviso As Integer

	End Class

	Public NotInheritable Class ConfiguracionModuloArchivos

		Property IdArchivoTipo As Integer = 0
		Property IdTipoPropietario As Integer = 0

	End Class

End Namespace
