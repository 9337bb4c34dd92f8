' Exposes the security flags and designer properties of a search form that inherits GalvaraForm
' and implements IFormularioActualizable and IRegistroSeleccionable. Each property passes straight
' through to a backing field, and every setter stores the value with no validation or side
' effects, so whatever code reads those fields decides what the values mean. The permission flags
' and the menu strip are hidden from the property grid, while the toolbar container is editable
' there.
#Region "Imports"

Imports System.Windows.Forms.Design
Imports Recursos.Agenda.Datos
Imports Recursos.Archivos
Imports Recursos.ComboTagArchivos
Imports Recursos.ComboTagCategorias
Imports Recursos.ComboTagClientes
Imports Recursos.ComboTagEstados
Imports Recursos.ComboTagFamilias
Imports Recursos.ComboTagFormasPago
Imports Recursos.ComboTagPresupuestos
Imports Recursos.ComboTagTiposVencimientos
Imports Recursos.ComboTagTrabajadores
Imports Recursos.ExportarDatosForm
Imports Recursos.MailGalvara
Imports System.ComponentModel
Imports System.ComponentModel.Design

#End Region

Namespace Comun
Partial Public Class ControlUX

#Region "GalvaraFormBusqueda"

    ''' <summary>
    ''' Representa un formulario de búsqueda del programa.
    ''' </summary>
    Partial Public Class GalvaraFormBusqueda
        Inherits GalvaraForm
        Implements IFormularioActualizable
        Implements IRegistroSeleccionable

#Region "Controles formulario"

#End Region 'Controles formulario

#Region "Elementos Designer"

#Region "Propiedades Extendidas"

#Region "Seguridad"

        ''' <summary>
        ''' Hidden from the property grid, so this export permission is assigned from code rather
        ''' than in the designer.
        ''' </summary>
        <Browsable(False)>
        Public Property SeguridadPermitirExportar() As Boolean
            Get
                Return _SeguridadPermitirExportar
            End Get
            Set(ByVal value As Boolean)
                _SeguridadPermitirExportar = value
            End Set
        End Property

        ''' <summary>
        ''' Same pass-through pattern as the export flag, hidden from the designer.
        ''' </summary>
        <Browsable(False)>
        Public Property SeguridadPermitirAgrupados() As Boolean
            Get
                Return _SeguridadPermitirAgrupados
            End Get
            Set(ByVal value As Boolean)
                _SeguridadPermitirAgrupados = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns exactly what was last stored, with no further permission check.
        ''' </summary>
        <Browsable(False)>
        Public Property SeguridadPermitirInformes() As Boolean
            Get
                Return _SeguridadPermitirInformes
            End Get
            Set(ByVal value As Boolean)
                _SeguridadPermitirInformes = value
            End Set
        End Property

#End Region 'Seguridad

#End Region 'Propiedades Extendidas

#Region "Otros elementos Designer"

        ''' <summary>
        ''' Read-only, so callers can test whether the form-specific fields are loaded but can only
        ''' change it through the backing field.
        ''' </summary>
        Public ReadOnly Property CamposEspecificosCargados() As Boolean
            Get
                Return bCamposEspecificosCargados
            End Get
        End Property

#End Region 'Otros elementos Designer

#End Region 'Elementos Designer

#Region "Propiedades Designer"

        ''' <summary>
        ''' Shown in the designer under "Varios (controles)"; the setter only replaces the stored
        ''' reference.
        ''' </summary>
        <Description("Obtiene o establece el contenedor de barras principal del formulario.")> _
        <Browsable(True)> _
        <Category("Varios (controles)")> _
        Public Property ToolStripContainer() As ToolStripContainer
            Get
                Return myToolStripContainer
            End Get
            Set(ByVal value As ToolStripContainer)
                myToolStripContainer = value
            End Set
        End Property

        ''' <summary>
        ''' Has a Description but is hidden from the property grid, unlike ToolStripContainer, so it
        ''' is assigned in code.
        ''' </summary>
        <Description("Obtiene o establece el menú principal del formulario.")> _
        <Browsable(False)> _
        Public Property MenuStrip() As MenuStrip
            Get
                Return myMenuStrip
            End Get
            Set(ByVal value As MenuStrip)
                myMenuStrip = value
            End Set
        End Property


#End Region 'Propiedades Designer

    End Class 'GalvaraFormBusqueda

#End Region 'GalvaraFormBusqueda

End Class 'ControlUX
End Namespace
