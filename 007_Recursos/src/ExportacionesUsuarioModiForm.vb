' Declares the controls and working state of an edit form built on GalvaraFormModi20. The form has
' two list views of fields and values, a results grid on a tab page, and buttons to save, move,
' export and exit. Context menus offer date grouping, number formatting, aggregate functions and
' percentage modes. Only construction and disposal run here. Because the controls are declared
' WithEvents, Handles clauses in the class can bind to them once InitializeComponent has assigned
' them.
Imports System.Data.SqlClient
Imports Recursos.Comun
Imports Recursos.Comun.Componentes
Imports Recursos.Comun.Componentes.ExportarExcel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExportacionesUsuarioModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every WithEvents control field is Nothing until InitializeComponent creates it, so none may
    ''' be touched before the constructor runs.
    ''' </summary>
    Friend WithEvents uxchkRefrescar As CheckBoxI
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxtxtNombreAgrupado As LabelText
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxpnlAgrupado As System.Windows.Forms.Panel
    Friend WithEvents uxbtnMover As System.Windows.Forms.Button
    ''' <summary>
    ''' Offers grouping of dates by days, months or years.
    ''' </summary>
    Friend WithEvents uxContextMenuStripFechas As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uxToolStripMenuItemDias As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemMeses As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemAños As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Right-click menu with decimals and percentage formatting, delete, export to Excel or CSV,
    ''' report generation and a formula item.
    ''' </summary>
    Friend WithEvents uxContextMenuClickDerecho As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uxToolStripMenuItemDecimales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripTextBoxDecimales As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents uxToolStripMenuItemPorcentaje As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripSeparatorClickDerecho As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxToolStripMenuItemEliminar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemOtrasOpciones As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemExportarExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemExportarCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemGenerarInforme As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Aggregate choices: sum, maximum, minimum and mean.
    ''' </summary>
    Friend WithEvents uxContextMenuStripFunciones As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uxToolStripMenuItemSuma As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemMaximo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemMinimo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemMedia As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Percentage modes: percentage of the column, percentage over another value, and accumulated.
    ''' </summary>
    Friend WithEvents uxContextMenuClickPorcentaje As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uxToolStripMenuItemPorcentajeColumna As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemPorcentajeSobre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemAcumulado As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxTabControlAgrupados As System.Windows.Forms.TabControl
    Friend WithEvents uxTabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblValores As System.Windows.Forms.Label
    Friend WithEvents uxlblCampos As System.Windows.Forms.Label
    Friend WithEvents uxlstCampos As System.Windows.Forms.ListView
    Friend WithEvents uxlstValores As System.Windows.Forms.ListView
    Friend WithEvents uxgbxResultados As System.Windows.Forms.GroupBox
    Friend WithEvents uxgrdResultados As System.Windows.Forms.DataGridView
    Friend WithEvents uxToolStripMenuItemFormula As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxchkAgruparSoloSeleccionados As System.Windows.Forms.CheckBox
    Friend WithEvents uxbtnExportar As System.Windows.Forms.Button
    Friend WithEvents uxcmbTipoArchivo As LabelCombo
    Friend WithEvents uxtxtCabeceraGrid As LabelText

#Region "Declaración de variables"
    ''' <summary>
    ''' These Integer selection trackers start at 0, so until assigned they point at the first item
    ''' rather than at nothing.
    ''' </summary>
    Private iResultadoSeleccionado As Integer
    Private iIndiceValorSeleccionado As Integer
    ''' <summary>
    ''' Both tables are created empty with the form, so they are never Nothing, only possibly
    ''' without rows.
    ''' </summary>
    Private myTableCampos As New DataTable
    Private myTableValores As New DataTable
    ''' <summary>
    ''' Starts as an empty list of integers.
    ''' </summary>
    Private myListValoresBorrar As New List(Of Integer)
    Private iColumnaSeleccionada As Integer
    Private iFilaSeleccionada As Integer
    ''' <summary>
    ''' Outside code can subscribe to this event; its handler signature comes from
    ''' CargaGraficoEventHandler.
    ''' </summary>
    Public Event CargaGrafico As CargaGraficoEventHandler
#End Region

#Region "DataTay de trabajo"
    ''' <summary>
    ''' This table has no initializer and stays Nothing until assigned, unlike myDataTableExportar,
    ''' which starts empty.
    ''' </summary>
    Private myDataTableMostrar As DataTable
    Private myDataTableExportar As New DataTable

#End Region

    ''' <summary>
    ''' InitializeComponent builds and lays out every control, so it must be the first step of
    ''' construction.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base form's Dispose run even if disposing the component
        ' container throws.
        Try
            ' A false disposing value means the call comes from finalization, when managed objects
            ' must not be touched. The container may also be Nothing if no component was added to
            ' it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
