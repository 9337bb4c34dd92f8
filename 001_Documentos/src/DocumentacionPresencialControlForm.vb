' Declares part of a search form that inherits from GalvaraFormBusqueda and holds the state the
' form uses: grid columns, a background query thread, a result table, child forms whose events it
' can handle, and file panels and controls created in code. The constructor builds the designer
' controls, and Dispose releases the component container before handing off to the base form.
Imports Recursos
Imports Recursos.GlobalComboBox_Formatting
Imports General
Imports Recursos.FuncionesGlobales
Imports Recursos.Utilidades
Imports Recursos.Filtrar
Imports Recursos.Buscar
Imports Recursos.Imprimir
Imports Recursos.Habilitar_Deshabilitar
Imports Recursos.FuncionesGlobales_Textos
Imports Recursos.ComboEstados
Imports Recursos.Mensajes
Imports General.LopdAceptado
Imports Recursos.Comun

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DocumentacionPresencialControlForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uxColumnAñoPlanAccionCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnLugarImparticion As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' WithEvents lets handlers in this class receive events raised by the query thread object.
    ''' </summary>
    Private WithEvents myThreadConsulta As Comun.Threads.ThreadConsulta

#Region " Declaraciones de Variables "

    ''' <summary>
    ''' Created at declaration, so the table is never Nothing, even before any query has run.
    ''' </summary>
    Private myDataTable As New DataTable

    ''' <summary>
    ''' Each child form is declared WithEvents so this class can handle its events once the field is
    ''' assigned; while it is Nothing, no handler fires.
    ''' </summary>
    Private WithEvents myDocumentacionUbicacionModiForm As DocumentacionUbicacionModiForm
    Private WithEvents myDocumentacionFasesModiForm As DocumentacionFasesModiForm
    Private WithEvents myDocumentacionEnvioCursoPresencialForm As DocumentacionEnvioCursoPresencialForm
    Private WithEvents myDocumentacionFechaSolicitanteModiForm As DocumentacionFechaSolicitanteModiForm
    Private WithEvents myDocumentacionPresencialControlDetalleForm As DocumentacionPresencialControlDetalleForm
    Private WithEvents myCursosAlumnosDocentesEmpresasForm As CursosAlumnosDocentesEmpresasForm
    Private bContraseñaMarcadoDocumentacionCorrecta As Boolean = False
    ''' <summary>
    ''' These file forms, group boxes and the button are created with each form instance rather than
    ''' by the designer.
    ''' </summary>
    Private myFormArchivos_Arriba As New General.Archivos2Form
    Private myFormArchivos_Centro As New General.Archivos2Form
    Private myPanel_Arriba As New GroupBox
    Private myPanel_Centro As New GroupBox
    Private myBotonDocumentacion As New Button
#End Region

    Private WithEvents uxcmbCentro As System.Windows.Forms.ComboBox
    Private WithEvents uxchkEstado As System.Windows.Forms.CheckBox

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is checked for Nothing first, because it may never have been created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base form is disposed even if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
