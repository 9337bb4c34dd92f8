Imports Recursos.ModuloArchivos
Imports Recursos.Aplicaciones
Imports Recursos.Comun.Seguridad
Imports System.Web.Mail
Imports Recursos.Constantes
Imports Recursos.Sistema
Imports Recursos.Parametros
Imports Recursos.Mails
Imports Impresiones.InformesProcedimientos
Imports Recursos.ParametrosGenerales
Imports Recursos.ControlUX_UIAgentes
Imports Recursos.ControlUX_UIAgentesParametros
Imports Recursos.Controles_Comunes.DataGridViewExtensor

Namespace Comun
    Partial Public Class ControlUX
        Partial Public Class GalvaraFormModi20
            Inherits GalvaraFormModi
            ' Form tradicional
            Protected myAssembly As Reflection.Assembly
            ''' <summary>
            ''' This field is public, so any code holding the form can set or clear it directly.
            ''' As a Boolean field it starts as False.
            ''' </summary>
            Public CerrarObligatorio As Boolean

            Protected myDataTable As DataTable

            ' tipo de acceso a los datos   
            ' tipo de acceso a los datos   
            ' los valores de los campos automaticos se asignan en la pantalla        
            ' los valores de los campos autoguardar se guardan si se cambian
            ' al guardar se cierra el formulario
            ' al guardar se pregunta si se quiere cerrar
            ' tras guardar borramos los datos para dar entrada a otro registro
            ' tipo de apertura para modificar del formulario
            Protected iTipoAperturaFormularioModificacion As TipoAperturaFormularioModificacion
            ' boton de guardado del formulario
            Protected WithEvents myButtonGuardar As Button

            ' formulario de exportación a excel
            Protected myExportarExcelForm As ExportarExcelForm

            ''' <summary>
            ''' Being a nullable Date, Nothing here is a separate state from any real date,
            ''' including Date.MinValue. Check HasValue before reading Value, which throws when
            ''' empty.
            ''' </summary>
            Private dUltimaFechaModificacion As Date?
            Private bModoDuplicar As Boolean


            ' ocultar las opciones
            ' mostrar el importar Datos en el menú de oociones
            ' colección de controles del formulario
            Private bOcultarOpcionesGuardado As Boolean
            ''' <summary>
            ''' On WithEvents fields, assigning a new object moves the Handles-clause
            ''' subscriptions to it, and assigning Nothing detaches them. Swapping a toolbar
            ''' item therefore also swaps which instance drives these handlers.
            ''' </summary>
            Protected WithEvents myToolStripOpciones As ToolStrip
            Protected WithEvents myToolStripButtonMostrarOpciones As ToolStripButton
            Protected WithEvents myToolStripButtonPreguntarAlGuardar As ToolStripButton
            Protected WithEvents myToolStripButtonMantenerFormulario As ToolStripButton
            Protected WithEvents myToolStripButtonMantenerDatosMarcarTodo As ToolStripButton
            Protected WithEvents myToolStripLabelMantenerDatosAviso As ToolStripLabel
            Protected WithEvents myToolStripButtonImportarDatos As ToolStripButton
            Protected WithEvents myToolStripLabelValidacion As ToolStripLabel
            Protected WithEvents myToolStripButtonGuardar As ToolStripButton
            Protected WithEvents myToolStripButtonSalir As ToolStripButton
            Protected WithEvents myToolStripButtonModuloArchivos As ToolStripButton
            Protected WithEvents myToolStripButtonModuloInformes As ToolStripButton
            Protected WithEvents myToolStripLabelNumeroElementos As ToolStripLabel


            ''' <summary>
            ''' The split-button menu items are WithEvents too. Replacing one of them rebinds
            ''' its Click handlers to the new item.
            ''' </summary>
            Protected WithEvents myToolStripSplitButtonGuardar As ToolStripSplitButton
            Protected WithEvents myToolStripButtonGuardarSeguir As ToolStripMenuItem
            Protected WithEvents myToolStripButtonGuardarDuplicar As ToolStripMenuItem
            Protected WithEvents myToolStripButtonGuardarNuevo As ToolStripMenuItem
            Protected WithEvents myToolStripButtonGuardarEnviarPorCorreoSalir As ToolStripMenuItem
            Protected WithEvents myToolStripButtonGuardarImprimirSalir As ToolStripMenuItem
            Protected WithEvents myToolStripButtonGuardarVisualizarSalir As ToolStripMenuItem

            ''' <summary>
            ''' Both lists are Nothing until created, so they must be instantiated before any
            ''' Add or enumeration.
            ''' </summary>
            Private myListaControlMantenerDatos As List(Of IControlMantenerDatos)

            Private myListEstadoControl As List(Of EstadoControl)

            ''' <summary>
            ''' This is a public field, not a property. Setting it from outside raises no
            ''' notification, and any caller can reset it.
            ''' </summary>
            Public bModificacionDetectada As Boolean

            ''' <summary>
            ''' This is Protected, so derived forms can read and overwrite the validation
            ''' outcome. It starts as False until assigned.
            ''' </summary>
            Protected bResultadoValidacion As Boolean
            ' si el resultado de validar las filas es correcto:

            ' controla si al guardar debe cmprobarse que no existen bloqueos
            Protected bComprobarBloqueoRegistros As Boolean
            ' estos dos controles no estan visibles, se usan para asignar los datos de bloqueo
            ' fecha
            Protected myLabelDateFechaBloqueo As LabelDate
            '  sociedad
            Protected myLabelComboIdSociedadBloqueo As LabelCombo
            ' ids
            ' sociedad
            Protected iIdSociedadBloqueo As Integer
            ' datos originales
            ' fecha
            Protected dFechaBloqueoInicial As Date?
            '  sociedad
            Protected iIdSociedadBloqueoInicial As Integer?

            ''' <summary>
            ''' RaiseEvent on an event with no subscribers does nothing, so raising these needs
            ''' no null check.
            ''' </summary>
            Public Event SiguienteRegistro As SiguienteRegistroEventHandler
            Public Event CambiarEstadoDeRegistrosRelacionados As CambiarEstadoDeRegistrosRelacionadosEventHandler
            ' valor para guardar dedes la opcion del splitbutton
            Private myInformacionArchivos As Recursos.ModuloArchivos.InformacionArchivos
            ' para poder comparar el valor de la descripcion
            Private sDescripcionInicial As String
            ' controla que la descripcion no es editable


            Private myInformacionObservaciones As Recursos.Observaciones.InformacionObservaciones
            Private myObservacionesForm As ObservacionesForm
            ' panelinformes y observaciones estan ocultos
            Private myPanelObservaciones As Panel
            Protected WithEvents myToolStripSplitButtonInformes As ToolStripSplitButton
            Protected WithEvents myToolStripMenuItemEnviarPorEmail As ToolStripMenuItem
            Protected WithEvents myToolStripMenuItemImprimir As ToolStripMenuItem
            Protected WithEvents myToolStripMenuItemConfigurarInforme As ToolStripMenuItem
            Protected WithEvents myToolStripMenuItemVisualizar As ToolStripMenuItem
            Protected WithEvents myToolStripMenuItemListadoInformes As ToolStripMenuItem
            Protected WithEvents myToolStripMenuItemAdjuntarInformeConArchivos As ToolStripMenuItem

            Protected WithEvents myToolStripSplitButtonArchivos As System.Windows.Forms.ToolStripSplitButton
            Protected WithEvents myToolStripMenuItemNuevoArchivoRapido As System.Windows.Forms.ToolStripMenuItem
            Protected WithEvents myToolStripMenuItemNuevoArchivo As System.Windows.Forms.ToolStripMenuItem
            Protected WithEvents myToolStripMenuItemVerArchivos As System.Windows.Forms.ToolStripMenuItem
            Protected WithEvents myToolStripMenuItemVerArchivosMiniatura As System.Windows.Forms.ToolStripMenuItem

            Protected WithEvents myToolStripSplitButtonObservaciones As System.Windows.Forms.ToolStripSplitButton
            Protected WithEvents myToolStripMenuItemNuevaObservacion As System.Windows.Forms.ToolStripMenuItem

            Protected WithEvents myToolStripMenuItemEscanearArchivo As System.Windows.Forms.ToolStripMenuItem
            Protected WithEvents myToolStripMenuItemConfigurarArchivos As System.Windows.Forms.ToolStripMenuItem

            ''' <summary>
            ''' This is typed as the base Form, so any form subclass can be held here.
            ''' </summary>
            Private myArchivosForm As Form

            Private iIdBloqueoDocumento As Integer

            Private iNumeroArchivos As Integer
            Private iNumeroObservaciones As Integer

            Private sDescripcionErrores As String
            Private sDescripcionErroresSugerencias As String
            Private sDescripcionErroresControles As String


            ' para el proximo documento:
            Private _UsoBloqueoDocumento As Boolean
            Private _IdTipoDocumento As Integer
            Private _FormularioBusqueda As GalvaraFormBusqueda20


            ''' <summary>
            ''' These flags are six independent Booleans. The declarations alone do not keep
            ''' them mutually exclusive.
            ''' </summary>
            Private _GuardarSeguir As Boolean
            Private _GuardarDuplicar As Boolean
            Private _GuardarNuevo As Boolean
            Private _GuardarEnviarPorCorreoSalir As Boolean
            Private _GuardarImprimirSalir As Boolean
            Private _GuardarVisualizarSalir As Boolean
            ' para controlar si al guardar seguir se vuelve a abrir el recurso
            Private _GuardarSeguirVolverAbrir As Boolean
            Private _CerrarFormularioConTeclaEsc As Boolean
            ' tamaño y posicion

            Private _Alto As Integer
            Private _Ancho As Integer
            ''' <summary>
            ''' Point is a value type, so this defaults to (0,0) and can never be Nothing. An
            ''' unset position cannot be told apart from the screen origin.
            ''' </summary>
            Private _Posicion As Point

            ''' <summary>
            ''' This stays Nothing until an ErrorProvider is created and assigned, so calls on
            ''' it need that assignment first.
            ''' </summary>
            Private _ErrorProvider As ErrorProvider
            ' ErrorProviderSugerencias centralizado.
            Private _ErrorProviderSugerencias As ErrorProvider
            ' 09/11/2018
            Private _NecesarioGuardarManualmente As Boolean
        End Class
    End Class
End Namespace
