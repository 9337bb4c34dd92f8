' Declares a Windows Forms window, built on GalvaraFormModi20, for a grouped view of data. It
' holds field and value lists, a results grid and a chart tab, with context menus for date
' grouping, aggregate functions, percentage and running-total display, decimals, deletion and
' export. The WithEvents control fields connect to Handles-based handlers as each is assigned, and
' the private fields keep the selected result and value indexes, two working tables, a list of
' integers to remove, and a loading flag. Raising CargaGrafico passes chart loading to whoever
' subscribes.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AgrupadosNuevoModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uxbtnGrafica As System.Windows.Forms.Button
    Friend WithEvents uxchkRefrescar As CheckBoxI
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxtxtNombreAgrupado As LabelText
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxpnlAgrupado As System.Windows.Forms.Panel
    Friend WithEvents uxbtnMover As System.Windows.Forms.Button
    ''' <summary>
    ''' Date menu whose day, month and year items pick the date granularity.
    ''' </summary>
    Friend WithEvents uxContextMenuStripFechas As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uxToolStripMenuItemDias As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemMeses As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemAños As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Shows validation messages next to controls without blocking input.
    ''' </summary>
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxContextMenuClickDerecho As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uxToolStripMenuItemDecimales As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Text box hosted in a menu strip, so any typed decimal count arrives as text and must be
    ''' parsed before use.
    ''' </summary>
    Friend WithEvents uxToolStripTextBoxDecimales As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents uxToolStripMenuItemPorcentaje As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripSeparatorClickDerecho As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxToolStripMenuItemEliminar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemOtrasOpciones As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemExportarExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemExportarCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemGenerarInforme As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Menu offering sum, maximum, minimum and mean.
    ''' </summary>
    Friend WithEvents uxContextMenuStripFunciones As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uxToolStripMenuItemSuma As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemMaximo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemMinimo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemMedia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxContextMenuClickPorcentaje As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uxToolStripMenuItemPorcentajeColumna As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemPorcentajeSobre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemAcumulado As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxTabControlAgrupados As System.Windows.Forms.TabControl
    Friend WithEvents uxTabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents uxTabPageGrafico As System.Windows.Forms.TabPage
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblValores As System.Windows.Forms.Label
    Friend WithEvents uxlblCampos As System.Windows.Forms.Label
    Friend WithEvents uxlstCampos As System.Windows.Forms.ListView
    Friend WithEvents uxlstValores As System.Windows.Forms.ListView
    Friend WithEvents uxgbxResultados As System.Windows.Forms.GroupBox
    Friend WithEvents uxgrdResultados As System.Windows.Forms.DataGridView
    Friend WithEvents uxgbxGrafico As System.Windows.Forms.GroupBox
    Friend WithEvents uxToolStripMenuItemFormula As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A plain WinForms CheckBox, unlike the CheckBoxI used for the refresh option.
    ''' </summary>
    Friend WithEvents uxchkAgruparSoloSeleccionados As System.Windows.Forms.CheckBox

    'Indice del elemento seleccionado en el grid de resultados
    Private iResultadoSeleccionado As Integer
    ''' <summary>
    ''' An Integer defaults to 0, so before any selection this points at the first value rather than
    ''' at none.
    ''' </summary>
    Private iIndiceValorSeleccionado As Integer
    ''' <summary>
    ''' Created with the form, so it is never Nothing, but it has no columns until something adds
    ''' them.
    ''' </summary>
    Private myTableCampos As New DataTable
    Private myTableValores As New DataTable
    ''' <summary>
    ''' Starts empty; a List accepts duplicates, so the same integer can appear twice unless callers
    ''' check first.
    ''' </summary>
    Private myListValoresBorrar As New List(Of Integer)
    '*************************************************************************************'

    Public Event CargaGrafico As CargaGraficoEventHandler

    '*************************************************************************************'

    Private bCargando As Boolean = True

    ''' <summary>
    ''' Stays Nothing until assigned, like the icon name below.
    ''' </summary>
    Private _NombreFormularioProcedencia As String

    Private _IconoFormularioProcedencia As String

    ''' <summary>
    ''' False unless set.
    ''' </summary>
    Private _ModoWebService As Boolean

    ''' <summary>
    ''' Runs InitializeComponent first, so the control fields are assigned and their handlers
    ''' attached before anything else in the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' Skipped when called from the finalizer (disposing False) and when no container was
            ' ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
