' Provides a base window that lists records in a DataGridView with a collapsible filter box,
' toolbar buttons for new, view, modify, delete, search, export and grouping, and an optional side
' panel that hosts an edit form. A derived form hands in its grid through Damegrid, sets
' NombreIdRegistro and overrides llenadatos, DameFormularioModi and Elimina; the base class only
' orchestrates them. Searches run llenadatos on a Comun.Threads.ThreadBasico, and its FinTarea
' event replaces myDataTable and reloads the grid. Edit forms report saves through FinGuardado,
' which ActualizaGrid uses to refresh one row. Timer1 is shared by the filter slide animation and
' the help browser grow and shrink animation, and btBrowser decides which one a tick serves.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Drawing.Color

''' <summary>
''' Implements IRegistroSeleccionable so callers can open the list in selection mode and read the
''' chosen id and name once AsignacionCompletada fires.
''' </summary>
<System.Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
Public Class FormGrid
    Implements Comun.ControlUX.IRegistroSeleccionable

#Region "Variables"

#Region "Evento AsignacionCompletada"
    ''' <summary>
    ''' Raised only by the select button, after btAsignar is set to 1, so handlers can read
    ''' IdRegistroSeleccionado before the form closes.
    ''' </summary>
    Public Event AsignacionCompletada As Comun.ControlUX.IRegistroSeleccionable.AsignacionCompletadaEventHandler Implements Comun.ControlUX.IRegistroSeleccionable.AsignacionCompletada
#End Region

#Region "Evento CambioRegistro"
    ''' <summary>
    ''' Raised after a record is added or a delete attempt finishes; it carries no data, so
    ''' listeners must query the grid themselves.
    ''' </summary>
    Public Event CambioRegistro()
#End Region

#Region "Enumeraciones"

    <Obsolete("Esta enumeración se mantiene por razones de compatibilidad. Está obsoleta.")>
    Enum EnumBoton
        <Description("Nuevo")> Nuevo = 1
        <Description("Modificar")> Modificar = 2
        <Description("Ver")> Ver = 3
        <Description("Eliminar")> Eliminar = 4
        <Description("Buscar")> Buscar = 5
        <Description("Ocultar Filtro")> OcultarFiltro = 6
        <Description("Salir")> Salir = 7

    End Enum

    <Obsolete("Esta enumeración se mantiene por razones de compatibilidad. Está obsoleta.")>
    Private Enum EstadoFiltro
        Cerrado
        Abierto
    End Enum

    ''' <summary>
    ''' Comparison operators understood by poncolor when colouring rows.
    ''' </summary>
    <Obsolete("Esta enumeración se mantiene por razones de compatibilidad. Está obsoleta.")>
    Protected Enum OpCondicion
        mayor
        menor
        igual
        mayorigual
        menorigual
        contenga
        empiece
    End Enum

    ''' <summary>
    ''' Name of the id column read from DataRow objects by ver, Modificar, Eliminar, AvisoEnUso,
    ''' ActualizaGrid and the side panel; nothing in this class assigns it, so a derived form must
    ''' set it before those run.
    ''' </summary>
    Protected NombreIdRegistro As String


#End Region

#Region "Timer para encoger / desencoger el filtro"
    ''' <summary>
    ''' Ids of records that currently have a view or modify form open. It is a list rather than a
    ''' set, so opening the same id twice adds it twice and each close removes one entry.
    ''' </summary>
    Private ColeccionIds As New List(Of Integer)
    ''' <summary>
    ''' Direction of the filter animation: True slides the filter box up and grows the grid, False
    ''' slides it back.
    ''' </summary>
    Private bEncojer As Boolean

    ''' <summary>
    ''' Holds the filter box height captured at load, despite the name; the closed box is parked
    ''' this far above iGroupboxtop.
    ''' </summary>
    Private iAnchoGroupBox As Integer
    ''' <summary>
    ''' Grid height and top while the filter is open, captured by Filtrar just before collapsing and
    ''' used by Timer1_Tick to restore them.
    ''' </summary>
    Private iAnchoGrid As Integer
    Private iGridtop As Integer
    ''' <summary>
    ''' Top of the filter box at load; the collapsed grid moves up to this position.
    ''' </summary>
    Private iGroupboxtop As Integer
    ''' <summary>
    ''' Rows of the current search. It is replaced by each search result and kept in step with
    ''' deletes and ActualizaGrid, and the counter and export read it.
    ''' </summary>
    Private myDataTable As New DataTable
    ''' <summary>
    ''' Grid supplied by the derived form through Damegrid; every grid-related member dereferences
    ''' it.
    ''' </summary>
    Private uxDataGridView As DataGridView
    Private bVerSeleccionar As Boolean = False
    ''' <summary>
    ''' 0 until the select button is pressed, then 1; the selected-record properties return empty
    ''' values while it is 0.
    ''' </summary>
    Private btAsignar As Byte

    ''' <summary>
    ''' Background search runner; WithEvents wires the Handles clauses on its start, progress,
    ''' cancel and finish events.
    ''' </summary>
    Private WithEvents myThreadConsulta As Comun.Threads.ThreadBasico
    ''' <summary>
    ''' Flag set by coloreagrid for poncolor: 1 when a single row is being coloured, 0 when every
    ''' row is.
    ''' </summary>
    Private Unico As Byte
    Private mySoloLectura As Boolean = False
    ''' <summary>
    ''' Popup edit form opened by Nuevo, ver or Modificar; modal forms are disposed and the field
    ''' cleared when ShowDialog returns.
    ''' </summary>
    Private WithEvents myFormularioModi As FormMaestroModi
    ''' <summary>
    ''' Whether the filter box is shown or slid away; Timer1_Tick sets it when an animation finishes
    ''' and Filtrar reads it to choose the direction.
    ''' </summary>
    Private myEstadoFiltro As EstadoFiltro
    Private iPosicionNombre As Integer
    Private iPosicionApellidos As Integer

    Private myVisibilidadBarraEdicion As Boolean = True
    Private myVisibilidadNuevo As Boolean = True
    Private myVisibilidadModificar As Boolean = True

    Private myVisibilidadEliminar As Boolean = True
    Private myVisibilidadVer As Boolean = True
    Private myVisibilidadEditar As Boolean = True

    ''' <summary>
    ''' Help browser created on demand by ponweb and disposed by quitabrowser when its shrink
    ''' animation ends.
    ''' </summary>
    Private myWebBrowser As System.Windows.Forms.WebBrowser
    ''' <summary>
    ''' Pixels the help browser grows or shrinks per timer tick, set to one fifteenth of the grid
    ''' width and height.
    ''' </summary>
    Private iSaltoX As Integer
    Private iSaltoY As Integer
    ''' <summary>
    ''' Timer1 mode for the help browser: 1 grows it, 2 shrinks it, 0 lets the tick run the filter
    ''' animation.
    ''' </summary>
    Private btBrowser As Byte
    ''' <summary>
    ''' Help page last requested, compared by ponweb to decide between navigating and closing the
    ''' browser.
    ''' </summary>
    Private sPaginaAyuda As String
    Private bGestorAyuda As Boolean = True
    Private bVisibilidadExportar As Boolean = True

    ''' <summary>
    ''' Side panel that hosts myFormularioModiLateral; its existence is the test for whether the
    ''' lateral editor is open.
    ''' </summary>
    Private myBarra As BarraVentanasAbiertas
    Private WithEvents myPanel As FlowLayoutPanel
    ''' <summary>
    ''' Master switch for the lateral editor. The four Lateral* flags below choose which actions use
    ''' it; turning any of them on forces this switch on, and turning it off clears all four.
    ''' </summary>
    Private bHabilitarFormularioModificacionEnLateral As Boolean = True
    Private bLateralDobleClick As Boolean = True
    Private bLateralBotonNuevo As Boolean
    Private bLateralBotonVer As Boolean = True
    Private bLateralBotonModificar As Boolean
    ''' <summary>
    ''' Edit form embedded in myPanel; it is reused across records by
    ''' MostrarFormularioModificacionLateral and disposed by CerrarPanel.
    ''' </summary>
    Private WithEvents myFormularioModiLateral As FormMaestroModi
    ''' <summary>
    ''' When True, popup edit forms open with ShowDialog; when False, they open as MDI children of
    ''' the global main form.
    ''' </summary>
    Private bAbrirModal As Boolean = True

#End Region


#End Region

#Region "Properties"

    ''' <summary>
    ''' Shows or hides the new, modify and delete buttons together. Their individual Visibilidad*
    ''' fields are not updated.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public Property VisibilidadEditar() As Boolean
        Get
            Return myVisibilidadEditar
        End Get
        Set(ByVal Value As Boolean)
            myVisibilidadEditar = Value

            If myVisibilidadEditar = True Then
                uxToolStripButtonNuevo.Visible = True
                uxToolStripButtonModificar.Visible = True
                uxToolStripButtonEliminar.Visible = True
            Else
                uxToolStripButtonNuevo.Visible = False
                uxToolStripButtonModificar.Visible = False
                uxToolStripButtonEliminar.Visible = False
            End If
        End Set
    End Property


    ''' <summary>
    ''' Hides or shows the whole general toolbar, buttons included.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public Property VisibilidadBarraEdicion() As Boolean
        Get
            Return myVisibilidadBarraEdicion
        End Get
        Set(ByVal Value As Boolean)
            myVisibilidadBarraEdicion = Value

            If myVisibilidadBarraEdicion = True Then
                uxToolStripGeneral.Visible = True
            Else
                uxToolStripGeneral.Visible = False
            End If
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public Property VisibilidadNuevo() As Boolean
        Get
            Return myVisibilidadNuevo
        End Get
        Set(ByVal Value As Boolean)
            myVisibilidadNuevo = Value

            If myVisibilidadNuevo = True Then
                uxToolStripButtonNuevo.Visible = True
            Else
                uxToolStripButtonNuevo.Visible = False
            End If
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public Property VisibilidadModificar() As Boolean
        Get
            Return myVisibilidadModificar
        End Get
        Set(ByVal Value As Boolean)
            myVisibilidadModificar = Value

            If myVisibilidadModificar = True Then
                uxToolStripButtonModificar.Visible = True
            Else
                uxToolStripButtonModificar.Visible = False
            End If

        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property VisibilidadEliminar() As Boolean
        Get
            Return myVisibilidadEliminar
        End Get
        Set(ByVal Value As Boolean)
            myVisibilidadEliminar = Value

            If myVisibilidadEliminar = True Then
                uxToolStripButtonEliminar.Visible = True
            Else
                uxToolStripButtonEliminar.Visible = False
            End If

        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public Property VisibilidadVer() As Boolean
        Get
            Return myVisibilidadVer
        End Get
        Set(ByVal Value As Boolean)

            myVisibilidadVer = Value

            If myVisibilidadVer = True Then
                uxToolStripButtonVer.Visible = True
            Else
                uxToolStripButtonVer.Visible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other visibility setters, this one assigns the field straight to the button's
    ''' Visible property.
    ''' </summary>
    Public Property VisibilidadExportar() As Boolean
        Get
            Return bVisibilidadExportar
        End Get
        Set(ByVal value As Boolean)
            bVisibilidadExportar = value
            uxToolStripButtonExportar.Visible = bVisibilidadExportar
        End Set
    End Property

    <System.ComponentModel.Category("Varios (Panel de modificación lateral)"),
    System.ComponentModel.Browsable(True),
    System.ComponentModel.Description("Obtiene o establece si el doble click en el grid abre un formulario modi en el panel lateral.")>
    Public Property LateralDobleClick() As Boolean
        Get
            Return bLateralDobleClick
        End Get
        Set(ByVal value As Boolean)
            bLateralDobleClick = value
            If value Then
                HabilitarFormularioModificacionEnLateral = True
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Varios (Panel de modificación lateral)"),
    System.ComponentModel.Browsable(True),
    System.ComponentModel.Description("Obtiene o establece si el boton nuevo abre un formulario modi en el panel lateral.")>
    Public Property LateralBotonNuevo() As Boolean
        Get
            Return bLateralBotonNuevo
        End Get
        Set(ByVal value As Boolean)
            bLateralBotonNuevo = value
            If value Then
                HabilitarFormularioModificacionEnLateral = True
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Varios (Panel de modificación lateral)"),
   System.ComponentModel.Browsable(True),
   System.ComponentModel.Description("Obtiene o establece si el boton ver abre un formulario modi en el panel lateral.")>
    Public Property LateralBotonVer() As Boolean
        Get
            Return bLateralBotonVer
        End Get
        Set(ByVal value As Boolean)
            bLateralBotonVer = value
            If value Then
                HabilitarFormularioModificacionEnLateral = True
            End If
        End Set
    End Property
    <System.ComponentModel.Category("Varios (Panel de modificación lateral)"),
System.ComponentModel.Browsable(True),
System.ComponentModel.Description("Obtiene o establece si el boton modificar abre un formulario modi en el panel lateral.")>
    Public Property LateralBotonModificar() As Boolean
        Get
            Return bLateralBotonModificar
        End Get
        Set(ByVal value As Boolean)
            bLateralBotonModificar = value
            If value Then
                HabilitarFormularioModificacionEnLateral = True
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Varios (Panel de modificación lateral)"),
 System.ComponentModel.Browsable(True),
 System.ComponentModel.Description("Obtiene o establece si esta habilitado el panel lateral.")>
    Public Property HabilitarFormularioModificacionEnLateral() As Boolean
        Get
            Return bHabilitarFormularioModificacionEnLateral
        End Get
        Set(ByVal Value As Boolean)
            bHabilitarFormularioModificacionEnLateral = Value
            If Not Value Then
                bLateralDobleClick = False
                bLateralBotonNuevo = False
                bLateralBotonVer = False
                bLateralBotonModificar = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Disables, rather than hides, the new, modify and delete buttons; visibility settings are
    ''' left as they were.
    ''' </summary>
    Public Property SoloLectura() As Boolean
        Get
            Return mySoloLectura
        End Get
        Set(ByVal Valor As Boolean)
            mySoloLectura = Valor
            If Valor Then
                uxToolStripButtonNuevo.Enabled = False
                uxToolStripButtonModificar.Enabled = False
                uxToolStripButtonEliminar.Enabled = False
            Else
                uxToolStripButtonNuevo.Enabled = True
                uxToolStripButtonModificar.Enabled = True
                uxToolStripButtonEliminar.Enabled = True
            End If
        End Set
    End Property


    Public Property Asignado() As Byte
        Get
            Return btAsignar
        End Get
        Set(ByVal Valor As Byte)
            btAsignar = Valor
        End Set
    End Property

    ''' <summary>
    ''' Selection mode shows the select button and hides new, delete and modify, then moves the data
    ''' toolbar to start where the general toolbar now ends.
    ''' </summary>
    Public Property ModoSeleccion() As Boolean Implements Comun.ControlUX.IRegistroSeleccionable.ModoSeleccion
        Get
            Return bVerSeleccionar
        End Get
        Set(ByVal valor As Boolean)
            bVerSeleccionar = valor

            uxToolStripButtonseleccionar.Visible = bVerSeleccionar

            uxToolStripButtonNuevo.Visible = Not bVerSeleccionar
            uxToolStripButtonEliminar.Visible = Not bVerSeleccionar
            uxToolStripButtonModificar.Visible = Not bVerSeleccionar
            uxToolStripDatos.Left = uxToolStripGeneral.Width + uxToolStripGeneral.Left
        End Set
    End Property


    ''' <summary>
    ''' Returns the value of the first cell of the current row, converted to Integer, but only after
    ''' the select button has set btAsignar; until then, or with no current row, it returns 0.
    ''' </summary>
    Public ReadOnly Property IdRegistroSeleccionado() As Integer Implements Comun.ControlUX.IRegistroSeleccionable.IdRegistroSeleccionado
        Get
            If IsNothing(uxDataGridView.CurrentRow) Or btAsignar = 0 Then
                Return 0
            Else
                Return uxDataGridView.CurrentRow.Cells(0).Value
            End If

        End Get
    End Property


    ''' <summary>
    ''' Same rule as IdRegistroSeleccionado, but the cell value is returned as it is; the fallback
    ''' is an Integer 0 boxed as Object.
    ''' </summary>
    Public ReadOnly Property IdRegistroSeleccionadoObject() As Object Implements Comun.ControlUX.IRegistroSeleccionable.IdRegistroSeleccionadoObject
        Get
            If IsNothing(uxDataGridView.CurrentRow) Or btAsignar = 0 Then
                Return 0
            Else
                Return uxDataGridView.CurrentRow.Cells(0).Value
            End If

        End Get
    End Property


    Public Property PosicionNombre() As Integer
        Get
            Return iPosicionNombre
        End Get

        Set(ByVal Valor As Integer)
            iPosicionNombre = Valor
        End Set
    End Property


    ''' <summary>
    ''' Reads the column at PosicionNombre and upper-cases it; returns an empty string until a
    ''' selection is confirmed.
    ''' </summary>
    Public ReadOnly Property NombreRegistroSeleccionado() As String Implements Comun.ControlUX.IRegistroSeleccionable.NombreRegistroSeleccionado
        Get
            If IsNothing(uxDataGridView.CurrentRow) Or btAsignar = 0 Then
                Return String.Empty
            Else
                Return UCase(uxDataGridView.CurrentRow.Cells(iPosicionNombre).Value)
            End If

        End Get
    End Property

    Public Property PosicionApellidos() As Integer
        Get
            Return iPosicionApellidos
        End Get

        Set(ByVal Valor As Integer)
            iPosicionApellidos = Valor
        End Set
    End Property

    ''' <summary>
    ''' Joins the name and surname columns, both upper-cased, with one space; for example "Ana" and
    ''' "Ruiz" give "ANA RUIZ".
    ''' </summary>
    Public ReadOnly Property NombreApellidosRegistroseleccionado() As String
        Get
            If IsNothing(uxDataGridView.CurrentRow) Or btAsignar = 0 Then
                Return String.Empty
            Else
                Return UCase(uxDataGridView.CurrentRow.Cells(iPosicionNombre).Value) & " " & UCase(uxDataGridView.CurrentRow.Cells(iPosicionApellidos).Value)
            End If

        End Get
    End Property

    Public Property GestorAyuda() As Boolean
        Get
            Return bGestorAyuda
        End Get
        Set(ByVal valor As Boolean)
            bGestorAyuda = valor
            uxToolStripButtonGestorAyuda.Visible = bGestorAyuda
        End Set
    End Property

    ''' <summary>
    ''' The interface property always reports False and ignores assignments; the popup forms use
    ''' AbrirModal instead.
    ''' </summary>
    Public Property AbrirFormulariosModificacionComoModales() As Boolean Implements Comun.ControlUX.IRegistroSeleccionable.AbrirFormulariosModificacionComoModales
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property AbrirModal() As Boolean
        Get
            Return bAbrirModal
        End Get
        Set(ByVal value As Boolean)
            bAbrirModal = value
        End Set
    End Property
#End Region

#Region "Gestores"

    ''' <summary>
    ''' Gives derived forms a cleanup hook through the overridable cierraventana whenever the window
    ''' closes.
    ''' </summary>
    Private Sub FormGrid_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        cierraventana()
    End Sub

#End Region

    ''' <summary>
    ''' Builds the search thread, wires every toolbar button to its handler, loads icons and saved
    ''' configuration, then records the filter box position used by the slide animation. Drawing of
    ''' the filter box stays suspended until FormGrid_Shown resumes it.
    ''' </summary>
    Private Sub PlantillaForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


#Region "Declaraciones"

        Dim UnControl As Control
        Dim UnDateTimePicker As DateTimePickerI

#End Region

        Try

            uxToolStripStatusLabelFiltro.Text = ""
            Me.Cursor = Cursors.AppStarting

            Comun.ControlUX.SuspendDrawing(uxGroupBoxFiltros)
            Me.SuspendLayout()

            ' The thread runs llenadatos with argument 0, which is the full-search call; Nuevo
            ' passes -1 and ActualizaGrid passes a record id.
            myThreadConsulta = New Comun.Threads.ThreadBasico(Me, New Comun.Threads.TareaBasicaParametroRetorno(AddressOf llenadatos), 0)

            AddHandler uxToolStripButtonNuevo.Click, AddressOf Nuevo

            AddHandler uxToolStripButtonVer.Click, AddressOf ver
            AddHandler uxToolStripButtonModificar.Click, AddressOf Modificar
            AddHandler uxToolStripButtonEliminar.Click, AddressOf Eliminar
            AddHandler uxToolStripButtonSalir.Click, AddressOf Salir

            AddHandler uxToolStripButtonFiltrar.Click, AddressOf Filtrar
            AddHandler uxToolStripButtonBuscar.Click, AddressOf Buscar

            AddHandler uxButtonBuscar.Click, AddressOf Buscar

            AddHandler uxToolStripButtonExportar.Click, AddressOf Exportar

            ' Each button's Tag also holds a delegate to the same handler wired to its Click.
            uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)

            uxToolStripButtonVer.Tag = New EventHandler(AddressOf ver)
            uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
            uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
            uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)

            uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
            uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

            uxToolStripButtonExportar.Tag = New EventHandler(AddressOf Exportar)


            Comun.ControlUX.CargaIconos(Me)
            CargaIconosBarras()
            Comun.ControlUX.ConfiguracionCarga(Me)

            Me.Cursor = Cursors.Default

            ' Assigning DiaInicial to itself runs the property setter again on every
            ' DateTimePickerI in the filter box.
            For Each UnControl In uxGroupBoxFiltros.Controls
                If TypeName(UnControl) = "DateTimePickerI" Then
                    UnDateTimePicker = CType(UnControl, DateTimePickerI)
                    UnDateTimePicker.DiaInicial = UnDateTimePicker.DiaInicial
                End If
            Next

            myEstadoFiltro = EstadoFiltro.Abierto

            ' Layout is resumed before the filter box top and height are read, so the recorded
            ' values reflect the final layout.
            Me.ResumeLayout()
            If Not IsNothing(uxGroupBoxFiltros) Then
                iGroupboxtop = uxGroupBoxFiltros.Top
                iAnchoGroupBox = uxGroupBoxFiltros.Height
            End If


            ' Any exception during load is caught and ignored.
            uxToolStripButtonGestorAyuda.Visible = bGestorAyuda

        Catch ex As Exception

        End Try


    End Sub

    Public Sub New()

        InitializeComponent()
    End Sub

#Region "Ayuda en Linea"
    ''' <summary>
    ''' One grow step of the help browser, called by Timer1_Tick while btBrowser is 1. Each step
    ''' adds iSaltoX and iSaltoY and moves the origin back by half of each, so the browser grows
    ''' around its centre. For example, a 600 by 300 grid gives steps of 40 and 20, so the height
    ''' reaches 300 after 15 ticks and the next tick snaps it to the grid bounds, stops the timer
    ''' and loads the page.
    ''' </summary>
    Public Sub ponbrowser()

        Dim miponto As New Point
        Dim NuevoSize As New Size
        If myWebBrowser.Size.Height < uxDataGridView.Size.Height Then
            NuevoSize.Width = (myWebBrowser.Size.Width + iSaltoX)
            NuevoSize.Height = (myWebBrowser.Size.Height + iSaltoY)

            miponto.X = (myWebBrowser.Location.X - (iSaltoX / 2))
            miponto.Y = (myWebBrowser.Location.Y - (iSaltoY / 2))

            myWebBrowser.Size = NuevoSize
            myWebBrowser.Location = miponto

        Else

            myWebBrowser.Size = uxDataGridView.Size
            myWebBrowser.Location = uxDataGridView.Location
            btBrowser = 0
            Timer1.Enabled = False
            navegar(sPaginaAyuda)
            uxDataGridView.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' One shrink step, the reverse of ponbrowser: it removes a step from the size and moves the
    ''' origin by half. Once the height is 10 pixels or less it stops the timer and disposes the
    ''' browser.
    ''' </summary>
    Public Sub quitabrowser()

        Dim miponto As New Point
        Dim NuevoSize As New Size

        If myWebBrowser.Size.Height > 10 Then
            NuevoSize.Width = (myWebBrowser.Size.Width - iSaltoX)
            NuevoSize.Height = (myWebBrowser.Size.Height - iSaltoY)

            miponto.X = (myWebBrowser.Location.X + (iSaltoX / 2))
            miponto.Y = (myWebBrowser.Location.Y + (iSaltoY / 2))

            myWebBrowser.Size = NuevoSize
            myWebBrowser.Location = miponto
        Else
            btBrowser = 0
            Timer1.Enabled = False
            myWebBrowser.Dispose()
            myWebBrowser.Visible = False
            myWebBrowser = Nothing
            uxDataGridView.ResumeLayout()
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Serves whichever animation is active. Help browser modes take priority and return at once;
    ''' otherwise the filter box and grid move 9 pixels per tick until they reach their target, then
    ''' snap exactly into place.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim yincremento As Byte

        If btBrowser = 1 Then
            ponbrowser()
            Exit Sub
        ElseIf btBrowser = 2 Then
            quitabrowser()
            Exit Sub
        End If
        yincremento = 9

        If bEncojer Then
            ' Collapsing stops once another step would take the grid top to or above iGroupboxtop.
            ' For example, with iGroupboxtop 30, iGridtop 150 and iAnchoGrid 400, the final snap
            ' puts the grid at top 30 with height 400 + 150 - 30 = 520.
            If (uxDataGridView.Top - yincremento) > iGroupboxtop Then

                uxGroupBoxFiltros.Top = uxGroupBoxFiltros.Top - yincremento
                uxDataGridView.Height = uxDataGridView.Height + yincremento
                uxDataGridView.Top = uxDataGridView.Top - yincremento
            Else
                Timer1.Enabled = False
                myEstadoFiltro = EstadoFiltro.Cerrado

                uxGroupBoxFiltros.Top = iGroupboxtop - iAnchoGroupBox

                uxDataGridView.Top = iGroupboxtop

                uxDataGridView.Height = iAnchoGrid + iGridtop - iGroupboxtop
                Me.ResumeLayout()
            End If

        Else
            ' Expanding stops once another step would reach iGridtop; the snap restores the exact
            ' saved top and height, so rounding from the 9-pixel steps never accumulates.
            If (uxDataGridView.Top + yincremento) < iGridtop Then

                uxGroupBoxFiltros.Top = uxGroupBoxFiltros.Top + yincremento
                uxDataGridView.Height = uxDataGridView.Height - yincremento
                uxDataGridView.Top = uxDataGridView.Top + yincremento
            Else
                Timer1.Enabled = False
                myEstadoFiltro = EstadoFiltro.Abierto
                uxGroupBoxFiltros.Top = iGroupboxtop
                uxDataGridView.Top = iGridtop
                uxDataGridView.Height = iAnchoGrid
                Me.ResumeLayout()

            End If

        End If

        ' Keeps an open help browser covering the grid while the grid moves.
        If Not IsNothing(myWebBrowser) Then
            myWebBrowser.Size = uxDataGridView.Size
            myWebBrowser.Location = uxDataGridView.Location
        End If

    End Sub

    ''' <summary>
    ''' Confirms a selection: refuses when the grid has no rows, marks the selection as made,
    ''' notifies listeners and closes the form.
    ''' </summary>
    Private Sub uxToolStripButtonseleccionar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonseleccionar.Click


        If Me.uxDataGridView.Rows.Count = 0 Then
            MsgBox("Selecciona un registro.", MsgBoxStyle.Information)
            Exit Sub
        End If

        btAsignar = 1
        RaiseEvent AsignacionCompletada(Me, EventArgs.Empty)

        Me.Close()
    End Sub

#Region "Metodos Virtuales"

    ''' <summary>
    ''' Deletes a record in the data store. The default returns Nothing, which converts to False, so
    ''' Eliminar leaves the grid unchanged unless a derived form overrides this.
    ''' </summary>
    Protected Overridable Function Elimina(ByVal id As Integer) As Boolean
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the edit form for the record; when the result is Nothing, callers silently do
    ''' nothing.
    ''' </summary>
    Protected Overridable Function DameFormularioModi(Optional ByVal nuevo As Byte = 0) As FormMaestroModi 'nuevo =0 nuevo  =1 ver =2 modificar

        Return Nothing

    End Function

#End Region

    ''' <summary>
    ''' Colours one row when mifila is given, or every grid row otherwise. Unico tells poncolor
    ''' which case applies, so rows failing the condition are reset to white only in the single-row
    ''' case. For igual, PonerEnBlanco decides that instead.
    ''' </summary>
    Protected Overridable Sub coloreagrid(ByVal posicioncondicion As String,
                                         ByVal condicion As OpCondicion,
                                         ByVal valorcondicion As String,
                                         ByVal micolor As System.Drawing.Color,
                                         Optional ByVal mifila As DataGridViewRow = Nothing,
                                         Optional ByVal PonerEnBlanco As Boolean = True)

        uxDataGridView.SuspendLayout()

        If Not IsNothing(mifila) Then
            Unico = 1
            poncolor(posicioncondicion, condicion, valorcondicion, micolor, mifila, PonerEnBlanco)
        Else
            Unico = 0
            ' The loop reuses the mifila parameter as its iteration variable.
            For Each mifila In uxDataGridView.Rows
                poncolor(posicioncondicion, condicion, valorcondicion, micolor, mifila, PonerEnBlanco)
            Next mifila
        End If
        uxDataGridView.ResumeLayout()
    End Sub


    ''' <summary>
    ''' Reads the cell by column name and compares its ToString text with valorcondicion as strings,
    ''' including the ordering operators. contenga and empiece use the Like operator with *
    ''' wildcards, so valorcondicion is read as a Like pattern: "AB" matches "XABY" under contenga
    ''' and "ABC" under empiece.
    ''' </summary>
    Protected Sub poncolor(ByVal posicioncondicion As String,
                            ByVal condicion As OpCondicion,
                            ByVal valorcondicion As String,
                            ByVal micolor As System.Drawing.Color,
                            Optional ByVal mifila As DataGridViewRow = Nothing,
                            Optional ByVal PonerEnBlanco As Boolean = True)

        Select Case condicion
            Case OpCondicion.igual
                If mifila.Cells(posicioncondicion).Value.ToString = valorcondicion Then
                    mifila.DefaultCellStyle.BackColor = micolor
                ElseIf PonerEnBlanco Then
                    mifila.DefaultCellStyle.BackColor = Color.White
                End If
            Case OpCondicion.mayor
                If mifila.Cells(posicioncondicion).Value.ToString > valorcondicion Then
                    mifila.DefaultCellStyle.BackColor = micolor
                ElseIf Unico = 1 Then
                    mifila.DefaultCellStyle.BackColor = Color.White
                End If
            Case OpCondicion.menor
                If mifila.Cells(posicioncondicion).Value.ToString < valorcondicion Then
                    mifila.DefaultCellStyle.BackColor = micolor
                ElseIf Unico = 1 Then
                    mifila.DefaultCellStyle.BackColor = Color.White
                End If
            Case OpCondicion.mayorigual
                If mifila.Cells(posicioncondicion).Value.ToString >= valorcondicion Then
                    mifila.DefaultCellStyle.BackColor = micolor
                ElseIf Unico = 1 Then
                    mifila.DefaultCellStyle.BackColor = Color.White
                End If
            Case OpCondicion.menorigual
                If mifila.Cells(posicioncondicion).Value.ToString <= valorcondicion Then
                    mifila.DefaultCellStyle.BackColor = micolor
                ElseIf Unico = 1 Then
                    mifila.DefaultCellStyle.BackColor = Color.White
                End If
            Case OpCondicion.contenga
                If mifila.Cells(posicioncondicion).Value.ToString Like "*" & valorcondicion & "*" Then
                    mifila.DefaultCellStyle.BackColor = micolor
                ElseIf Unico = 1 Then
                    mifila.DefaultCellStyle.BackColor = Color.White
                End If
            Case OpCondicion.empiece
                If mifila.Cells(posicioncondicion).Value.ToString Like valorcondicion & "*" Then
                    mifila.DefaultCellStyle.BackColor = micolor
                ElseIf Unico = 1 Then
                    mifila.DefaultCellStyle.BackColor = Color.White
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Hook called after the grid is reloaded (no argument) or after one row is refreshed (the
    ''' current row), so derived forms can apply colouring such as coloreagrid.
    ''' </summary>
    Protected Overridable Sub pintagrid(Optional ByVal mifila As DataGridViewRow = Nothing)
    End Sub


    ''' <summary>
    ''' Must be called by the derived form before any grid-related member runs. It also attaches the
    ''' double-click handler that opens the lateral editor.
    ''' </summary>
    Protected Sub Damegrid(ByVal mygrid As DataGridView)
        uxDataGridView = mygrid
        AddHandler uxDataGridView.DoubleClick, AddressOf uxDataGridView_DoubleClick

    End Sub

    ''' <summary>
    ''' Data source hook; the argument is 0 for a full search, -1 from Nuevo when no columns are
    ''' loaded yet, and a record id from ActualizaGrid. The result is used as a DataTable.
    ''' </summary>
    Protected Overridable Function llenadatos(ByVal id As Object) As Object
        Return Nothing
    End Function

    Protected Overridable Sub cierraventana()

    End Sub

    ''' <summary>
    ''' Shadows and Overloads re-expose the base Form members so they satisfy
    ''' IRegistroSeleccionable.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el formulario padre MDI actual.")> _
    Public Shadows Property MdiParent() As System.Windows.Forms.Form Implements Comun.ControlUX.IRegistroSeleccionable.MdiParent
        Get
            Return MyBase.MdiParent
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            MyBase.MdiParent = value
        End Set
    End Property

    <System.ComponentModel.Description("Muestra el control al usuario.")> _
    Public Overloads Sub Show() Implements Comun.ControlUX.IRegistroSeleccionable.Show
        MyBase.Show()
    End Sub

    <System.ComponentModel.Description("Muestra el control al usuario.")> _
    Public Overloads Function ShowDialog() As System.Windows.Forms.DialogResult Implements Comun.ControlUX.IRegistroSeleccionable.ShowDialog
        Return MyBase.ShowDialog()
    End Function


#Region "Nuevo, Ver, Modificar, Eliminar, Salir, Filtro, Buscar"


    ''' <summary>
    ''' Opens a blank edit form, either embedded in the side panel or as a popup. A successful save
    ''' adds the new row through ActualizaGrid. CambioRegistro is raised after a modal dialog
    ''' closes, or right after a non-modal form is shown.
    ''' </summary>
    Private Sub Nuevo(ByVal sender As Object, ByVal e As System.EventArgs)

        If bLateralBotonNuevo Then
            MostrarFormularioModificacionLateral(0)
        Else
            myFormularioModi = DameFormularioModi()
            If IsNothing(myFormularioModi) Then Exit Sub
            myFormularioModi.Estado = FormMaestroModi.EstadoForm.nuevo

            AddHandler myFormularioModi.FinGuardado, AddressOf ModiForm_FinGuardado_Nuevo
            AddHandler myFormularioModi.FormClosed, AddressOf ModiForm_FormClosed

            myFormularioModi.idregistro = 0
            myFormularioModi.Text = "Añadir " & Replace(Me.Text, "Gestión de ", "")
            ' ActualizaGrid does nothing while myDataTable has no columns, so the schema is loaded
            ' first with llenadatos(-1); otherwise a record saved before any search would never
            ' reach the grid.
            If myDataTable.Columns.Count = 0 Then
                myDataTable = llenadatos(-1)
                Comun.ControlUX.CargaGrid(myDataTable, uxDataGridView, True, Comun.ControlUX.MetodoFormato.Nuevo)
            End If

            If bAbrirModal Then
                myFormularioModi.ShowDialog()

                ' Cleanup runs when ShowDialog returns; FormClosed has already fired by then and
                ' removed any tracked id.
                myFormularioModi.ShowInTaskbar = False
                myFormularioModi.Dispose()
                myFormularioModi = Nothing
            Else
                myFormularioModi.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                myFormularioModi.Show()
            End If
            RaiseEvent CambioRegistro()

        End If
    End Sub

    ''' <summary>
    ''' Opens the current record read-only. With the side panel it reuses the embedded form when it
    ''' already shows the same id, switching it to view mode and disabling save; otherwise it loads
    ''' the record there. The popup path adds the id to ColeccionIds, which blocks deletion until
    ''' the form closes.
    ''' </summary>
    Private Sub ver(ByVal sender As Object, ByVal e As System.EventArgs)


        Try

            Dim UnDataRow As System.Data.DataRow = Comun.ControlUX.CogeRegistroActual(uxDataGridView)
            If UnDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Exit Sub
            End If

            ' Rows with a null id, such as a half-built row, are ignored.
            If UnDataRow.Item(NombreIdRegistro) Is DBNull.Value Then Exit Sub

            If bLateralBotonVer Then

                ' OrElse keeps myFormularioModiLateral from being read when no panel exists.
                If IsNothing(myPanel) OrElse myFormularioModiLateral.idregistro <> CInt(UnDataRow.Item(NombreIdRegistro)) Then
                    MostrarFormularioModificacionLateral(1)
                Else
                    If Not myFormularioModiLateral.ModoVer Then

                        myFormularioModiLateral.ModoVer = True
                        myFormularioModiLateral.ButtonGuardarEnabled(False)
                    End If
                End If

            Else
                myFormularioModi = DameFormularioModi(1)

                If IsNothing(myFormularioModi) Then Exit Sub

                myFormularioModi.Estado = FormMaestroModi.EstadoForm.ver

                AddHandler myFormularioModi.FormClosed, AddressOf ModiForm_FormClosed
                myFormularioModi.idregistro = UnDataRow.Item(NombreIdRegistro)
                myFormularioModi.ModoVer = True
                ColeccionIds.Add(myFormularioModi.idregistro)
                myFormularioModi.Text = "Ver " & Replace(Me.Text, "Gestión de ", "")
                myFormularioModi.uxButtonGuardar.Enabled = False
                If bAbrirModal Then
                    myFormularioModi.ShowDialog()
                    myFormularioModi.ShowInTaskbar = False
                    myFormularioModi.Dispose()
                    myFormularioModi = Nothing
                Else
                    myFormularioModi.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                    myFormularioModi.Show()
                End If
            End If


        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the current record for editing, following the same lateral or popup split as ver; a
    ''' popup refreshes the row through ActualizaGrid when saved and blocks its deletion while open.
    ''' </summary>
    Private Sub Modificar(ByVal sender As Object, ByVal e As System.EventArgs)


        Dim UnDataRow As System.Data.DataRow = Comun.ControlUX.CogeRegistroActual(uxDataGridView)

        If UnDataRow Is Nothing Then
            MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
            Exit Sub
        End If

        If UnDataRow.Item(NombreIdRegistro) Is DBNull.Value Then Exit Sub

        If bLateralBotonModificar Then

            If IsNothing(myPanel) OrElse myFormularioModiLateral.idregistro <> CInt(UnDataRow.Item(NombreIdRegistro)) Then
                MostrarFormularioModificacionLateral(2)
            Else
                ' The same record is already in the panel, so only the mode changes: view mode is
                ' switched to edit mode and save is enabled.
                If myFormularioModiLateral.ModoVer Then

                    myFormularioModiLateral.ModoVer = False

                    myFormularioModiLateral.ButtonGuardarEnabled(True)
                End If
            End If

        Else
            If bLateralBotonModificar Then
                MostrarFormularioModificacionLateral(2)
            Else
                myFormularioModi = DameFormularioModi(2)

                If IsNothing(myFormularioModi) Then Exit Sub

                myFormularioModi.Estado = FormMaestroModi.EstadoForm.modificar

                AddHandler myFormularioModi.FinGuardado, AddressOf ModiForm_FinGuardado_Modi
                AddHandler myFormularioModi.FormClosed, AddressOf ModiForm_FormClosed

                myFormularioModi.idregistro = UnDataRow.Item(NombreIdRegistro)

                myFormularioModi.Text = "Modificar " & Replace(Me.Text, "Gestión de ", "")

                ColeccionIds.Add(myFormularioModi.idregistro)
                If bAbrirModal Then
                    myFormularioModi.ShowDialog()

                    myFormularioModi.ShowInTaskbar = False
                    myFormularioModi.Dispose()
                    myFormularioModi = Nothing
                Else
                    myFormularioModi.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                    myFormularioModi.Show()
                End If
            End If
        End If


    End Sub


    ''' <summary>
    ''' Deletes the current record after three checks: a row is selected, it is not open in a view
    ''' or modify form, and the user confirms. The grid row goes only when Elimina reports success;
    ''' AcceptChanges then removes it from myDataTable, and the counter is refreshed.
    ''' </summary>
    Private Sub Eliminar(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim UnDataRow As System.Data.DataRow = Comun.ControlUX.CogeRegistroActual(uxDataGridView)
            If UnDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Eliminar")
                Exit Sub
            End If

            If AvisoEnUso("No se puede eliminar el registro seleccionado porque se está visualizando.", UnDataRow) = True Then
                Exit Sub
            Else
                If MsgBox("¿Confirma la eliminación del registro?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Confirmación") = MsgBoxResult.Yes Then

                    Me.Cursor = Cursors.WaitCursor
                    If Elimina(UnDataRow.Item(NombreIdRegistro)) Then
                        UnDataRow.Delete()
                        myDataTable.AcceptChanges()
                        ActualizaContador()
                    End If
                    Me.Cursor = Cursors.Default
                End If
            End If
            ' Reached after a refusal or a confirmation, whether the user answered yes or no; only
            ' the no-selection and in-use branches skip it.
            RaiseEvent CambioRegistro()

        Catch ex As Exception
            MsgBox("Se ha producido un error al eliminar el registro." & vbNewLine & Err.Description, MsgBoxStyle.Exclamation, "Eliminar")
        End Try

    End Sub


    Private Sub Salir(ByVal sender As Object, ByVal e As System.EventArgs)

        Close()

    End Sub

    ''' <summary>
    ''' The toolbar button runs the animated slide, with Timer1 doing the movement; any other
    ''' sender, such as the type check on a ToolStripButton excludes, hands visibility to
    ''' Comun.ControlUX.VisibilidadFiltros.
    ''' </summary>
    Private Sub Filtrar(ByVal sender As Object, ByVal e As System.EventArgs)

        If sender.GetType.ToString <> "System.Windows.Forms.ToolStripButton" Then
            Comun.ControlUX.VisibilidadFiltros(uxGroupBoxFiltros, uxDataGridView, Nothing)
        Else
            Me.SuspendLayout()
            uxDataGridView.BringToFront()
            uxGroupBoxFiltros.Visible = True

            ' The grid's open height and top are saved only when collapsing, because the expand
            ' step in Timer1_Tick returns to exactly these values.
            If myEstadoFiltro = EstadoFiltro.Abierto Then
                bEncojer = True
                iAnchoGrid = uxDataGridView.Height
                iGridtop = uxDataGridView.Top
            Else
                bEncojer = False
            End If


            Timer1.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Shared by the toolbar search button and the filter box search button.
    ''' </summary>
    Protected Sub Buscar(ByVal sender As Object, ByVal e As System.EventArgs)

        Busqueda()

    End Sub


    ''' <summary>
    ''' Writes the grid, not myDataTable, to a semicolon-separated file with the system default
    ''' encoding. Only visible columns are written, in column order, and the file is then opened
    ''' with its associated program.
    ''' </summary>
    Private Sub Exportar(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            Dim sTextoCabeceras As String = ""

            If myDataTable.Rows.Count = 0 OrElse IsNothing(myDataTable) Then
                MsgBox("En la tabla actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a Excel")
                Exit Sub
            End If

            Dim sFilePath As String = My.Application.Info.DirectoryPath & "\"

            uxSaveFileDialog.FileName = ""

            ' FileName is filled with a dated default before the dialog appears, so the loop
            ' normally runs once; cancelling or clearing the name ends the export.
            Do While uxSaveFileDialog.FileName = ""
                sFilePath = My.Application.Info.DirectoryPath & "\"
                With uxSaveFileDialog
                    .Title = "Seleccione un nombre de Archivo de Exportación."
                    .Filter = "Archivos CSV (*.csv)|*.csv"
                    .InitialDirectory = sFilePath
                    .FileName = "excel-" & Format(Date.Now, "ddMMyy") & ".csv"

                    If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End With

                If uxSaveFileDialog.FileName = "" Then
                    MsgBox("Debe introducir un nombre de archivo valido, repita la operación.", MsgBoxStyle.Exclamation, Nothing)
                    Exit Sub
                End If
            Loop

            sFilePath = uxSaveFileDialog.FileName


            Dim sw As System.IO.StreamWriter =
                New System.IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)


            sw.Flush()

            Dim iColumnIndex As Integer

            For iColumnIndex = 0 To uxDataGridView.Columns.Count - 1
                If uxDataGridView.Columns(iColumnIndex).Visible Then
                    sTextoCabeceras = sTextoCabeceras & uxDataGridView.Columns(iColumnIndex).HeaderText & ";"
                End If
            Next

            ' Drops the trailing separator; for example "Id;Nombre;" becomes "Id;Nombre".
            sTextoCabeceras = Mid(sTextoCabeceras, 1, sTextoCabeceras.Length - 1)
            sw.WriteLine(sTextoCabeceras)

            Dim iRowIndex As Integer

            For iRowIndex = 0 To uxDataGridView.Rows.Count - 1
                sTextoCabeceras = ""

                For iColumnIndex = 0 To uxDataGridView.Columns.Count - 1
                    If uxDataGridView.Columns(iColumnIndex).Visible Then
                        If IsNothing(uxDataGridView.Rows(iRowIndex).Cells(iColumnIndex).Value) Then
                            sTextoCabeceras = sTextoCabeceras & ";"
                        Else
                            ' Keeps each field on one line and inside its column: semicolons
                            ' become dots, line breaks and double quotes become spaces, and the
                            ' result is trimmed. For example, "a;b" followed by a new line and "c"
                            ' is written as "a.b c".
                            sTextoCabeceras = sTextoCabeceras & Trim(Replace(Replace(Replace(Replace(Replace(uxDataGridView.Rows(iRowIndex).Cells(iColumnIndex).Value.ToString, ";", "."), vbNewLine, " "), vbCr, " "), vbLf, " "), Chr(34), " ")) & ";"
                        End If
                    End If
                Next

                sTextoCabeceras = Mid(sTextoCabeceras, 1, sTextoCabeceras.Length - 1)

                sw.WriteLine(sTextoCabeceras)

            Next

            sw.Close()
            sw.Dispose()

            OpenFile(sFilePath)

        Catch ex As Exception
            MsgBox("Se ha producido un error al intentar exportar los datos." & vbNewLine &
                   Err.Description, MsgBoxStyle.Exclamation, "Exportar")
        End Try

    End Sub


    ''' <summary>
    ''' The search button toggles: an idle thread starts a search and closes any open help browser,
    ''' while a running one is asked to cancel. Other thread states are ignored.
    ''' </summary>
    Private Sub Busqueda()
        Try
            If myThreadConsulta.Estado = Comun.Threads.ThreadBasico.EstadoThread.Parado Then
                myThreadConsulta.Ejecuta()

                If Not IsNothing(myWebBrowser) Then
                    quitaweb()
                End If
            ElseIf myThreadConsulta.Estado = Comun.Threads.ThreadBasico.EstadoThread.Trabajando Then
                myThreadConsulta.Cancela()
            End If

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub


#End Region

    ''' <summary>
    ''' Refreshes one record after it is saved. If the id is not in myDataTable, the first row
    ''' returned by llenadatos(iId) is imported and the counter updated; otherwise every
    ''' non-read-only column of the existing row is overwritten from the fresh row. Errors,
    ''' including an empty result, are logged.
    ''' </summary>
    Public Sub ActualizaGrid(ByRef iId As Integer)


        Dim UnDataRow As DataRow
        Dim iColumna As Integer
        Dim UnDataTable As DataTable

        Try

            ' Nothing has been loaded yet, so there is no schema to import into.
            If myDataTable.Columns.Count = 0 Then

                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            UnDataRow = Comun.Datos.CompruebaValorRegistro(myDataTable, NombreIdRegistro, iId)

            If UnDataRow Is Nothing Then
                UnDataTable = llenadatos(iId)
                Comun.ControlUX.FormateaDataTable(UnDataTable, uxDataGridView)
                myDataTable.ImportRow(UnDataTable.Rows(0))


                ActualizaContador()

                pintagrid()

            Else

                UnDataTable = llenadatos(CInt(UnDataRow(NombreIdRegistro)))
                Comun.ControlUX.FormateaDataTable(UnDataTable, uxDataGridView)

                For iColumna = 0 To myDataTable.Columns.Count - 1
                    If Not myDataTable.Columns(iColumna).ReadOnly Then
                        UnDataRow(iColumna) = UnDataTable.Rows(0)(iColumna)
                    End If
                Next
                ' Repaints only the current row, which is the one being edited when the refresh
                ' comes from the grid's own buttons.
                pintagrid(uxDataGridView.CurrentRow)

            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Two overloads: one counts myDataTable, the other shows a count supplied by the caller.
    ''' </summary>
    Public Sub ActualizaContador()
        uxToolStripStatusLabelRegistros.Text = "Mostrando " & myDataTable.Rows.Count & " registro(s)"
    End Sub

    Public Sub ActualizaContador(ByVal Contador As Integer)
        uxToolStripStatusLabelRegistros.Text = "Mostrando " & Contador & " registro(s)"
    End Sub

#Region "Thread consulta"

    ''' <summary>
    ''' Completion handler for the search thread: a result replaces myDataTable and the grid is
    ''' rebuilt from it; a Nothing result leaves the previous table but shows 0. Both paths run
    ''' pintagrid and reset the progress bar, button text and cursor.
    ''' </summary>
    Public Sub ThreadConsulta_FinBusqueda(ByVal sender As Object, ByVal e As EventArgs) Handles myThreadConsulta.FinTarea

        If Not IsNothing(myThreadConsulta.Resultado) Then
            myDataTable = myThreadConsulta.Resultado
            Comun.ControlUX.CargaGrid(myDataTable, uxDataGridView, True, Comun.ControlUX.MetodoFormato.Nuevo)
            uxToolStripStatusLabelRegistros.Text = "Mostrando " & myDataTable.Rows.Count & " registro(s)"
        Else
            uxToolStripStatusLabelRegistros.Text = "Mostrando " & 0 & " registros"

        End If
        pintagrid()
        uxToolStripProgressBar.Value = 0
        uxButtonBuscar.Text = "Buscar"
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub InicioTarea(ByVal sender As Object, ByVal e As EventArgs) Handles myThreadConsulta.InicioTarea

        uxButtonBuscar.Text = "Buscando"
        uxToolStripProgressBar.Value = 0
        Me.Cursor = Cursors.WaitCursor

    End Sub

    ''' <summary>
    ''' Cancellation fills the progress bar while it winds down; FinCancelacion then empties the
    ''' table.
    ''' </summary>
    Private Sub InicioCancelacion(ByVal sender As Object, ByVal e As EventArgs) Handles myThreadConsulta.InicioCancelacion
        uxButtonBuscar.Text = "Cancelando"
        uxToolStripProgressBar.Value = 100
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub FinCancelacion(ByVal sender As Object, ByVal e As EventArgs) Handles myThreadConsulta.FinCancelacion
        uxButtonBuscar.Text = "Buscar"
        myDataTable.Rows.Clear()
        uxToolStripProgressBar.Value = 0
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub ProgresoTarea(ByVal sender As Object, ByVal e As ComponentModel.ProgressChangedEventArgs) Handles myThreadConsulta.ProgresoHilo
        uxToolStripProgressBar.Value = e.ProgressPercentage

    End Sub

#End Region

    ''' <summary>
    ''' Public so derived forms can attach it to filter controls; it delegates the filter/grid
    ''' consistency check to Comun.ControlUX.
    ''' </summary>
    Public Sub GroupBoxClickElemento(ByVal sender As Object, ByVal e As EventArgs)
        Comun.ControlUX.CompruebaCoherencia(uxGroupBoxFiltros, uxDataGridView)
    End Sub

#Region "Control de concurrencias"
    ''' <summary>
    ''' Returns True and shows TextoAviso when the record's id is in ColeccionIds, meaning a view or
    ''' modify form for it is still open.
    ''' </summary>
    Public Function AvisoEnUso(ByVal TextoAviso As String, ByRef Registro As DataRow) As Boolean

        Dim Cabezera As String = "Acción cancelada"

        If ColeccionIds.Contains(CInt(Registro(NombreIdRegistro))) Then
            MsgBox(TextoAviso, MsgBoxStyle.Information, Cabezera)
            Return True
        End If

        Return False

    End Function
#End Region

#Region "Métodos Nuevo/Modificar después Guardar"
    ''' <summary>
    ''' Both save handlers refresh the saved record; the sender's idregistro is read after the save,
    ''' so a new record arrives with its assigned id.
    ''' </summary>
    Protected Sub ModiForm_FinGuardado_Nuevo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ActualizaGrid(CType(sender, FormMaestroModi).idregistro)
    End Sub

    Protected Sub ModiForm_FinGuardado_Modi(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ActualizaGrid(CType(sender, FormMaestroModi).idregistro)
    End Sub


#End Region

    ''' <summary>
    ''' Removes a single occurrence of the closed form's id, so a record opened twice stays
    ''' protected until both forms close.
    ''' </summary>
    Public Overridable Sub ModiForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)

        Dim FormModi As FormMaestroModi = CType(sender, FormMaestroModi)


        If ColeccionIds.Contains(FormModi.idregistro) Then

            With ColeccionIds
                .RemoveAt(.IndexOf(FormModi.idregistro))
            End With

        End If

    End Sub
    ''' <summary>
    ''' Sets each ToolStripButton image on every ToolStrip in Panel1 from the global resource
    ''' manager, using the button's Text as the resource name; a button whose lookup or assignment
    ''' throws keeps its current image.
    ''' </summary>
    Protected Sub CargaIconosBarras()

        Dim ToolStrip As ToolStrip
        Dim ToolStripButton As ToolStripButton
        Dim UnObjeto As Object
        For Each unControl As Control In Panel1.Controls

            Select Case TypeName(unControl)
                Case "ToolStrip"
                    ToolStrip = CType(unControl, ToolStrip)
                    For Each UnObjeto In ToolStrip.Items

                        Select Case TypeName(UnObjeto)
                            Case "ToolStripButton"
                                Try
                                    ToolStripButton = CType(UnObjeto, ToolStripButton)
                                    ToolStripButton.Image = Declaraciones.GLOBAL_ResourceManager.GetObject(ToolStripButton.Text)
                                Catch
                                End Try
                            Case Else

                        End Select

                    Next
            End Select

        Next


    End Sub

#Region "Ayuda en Linea"

    ''' <summary>
    ''' Keeps iAnchoGrid equal to the grid's open-state height after a resize. While collapsed, the
    ''' extra height gained by moving up is subtracted: a grid at top 30 with height 520 and
    ''' iGridtop 150 gives 520 - 120 = 400.
    ''' </summary>
    Private Sub FormGrid_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        If Me.myEstadoFiltro = EstadoFiltro.Abierto Then
            iAnchoGrid = uxDataGridView.Height
        Else
            iAnchoGrid = (uxDataGridView.Height - (iGridtop - uxDataGridView.Top))
        End If

    End Sub

    Private Sub ToolStripButtonAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ponweb("mostrar.aspx")
    End Sub

    ''' <summary>
    ''' Starts the shrink animation; navigating to an empty address first stops the current page,
    ''' and the step sizes are recalculated from the grid's current size.
    ''' </summary>
    Public Sub quitaweb()
        If Not IsNothing(myWebBrowser) Then
            btBrowser = 2
            myWebBrowser.Navigate("")
            iSaltoX = CInt(uxDataGridView.Size.Width / 15)
            iSaltoY = CInt(uxDataGridView.Size.Height / 15)
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Toggles the help browser. An open browser asked for a different page just navigates; a
    ''' request for the same page closes it; with no browser, one is created at the grid centre with
    ''' zero size and grown by Timer1. Requests are ignored while an animation is running.
    ''' </summary>
    Public Sub ponweb(ByVal pagina As String)

        If Not IsNothing(myWebBrowser) And Not (sPaginaAyuda = pagina) Then
            sPaginaAyuda = pagina

            navegar(pagina)
            Exit Sub
        Else
            sPaginaAyuda = pagina

            ' Prevents a new animation from starting while Timer1 is already running the filter
            ' slide or a browser animation.
            If Timer1.Enabled = True Then Exit Sub
            uxDataGridView.SuspendLayout()

            Dim miponto As New Point
            Dim NuevoSize As New Size

            If IsNothing(myWebBrowser) Then
                myWebBrowser = New System.Windows.Forms.WebBrowser
                myWebBrowser.Visible = False
                Me.Controls.Add(myWebBrowser)

                myWebBrowser.BringToFront()
                myWebBrowser.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom

                miponto.X = (uxDataGridView.Location.X + (uxDataGridView.Size.Width / 2))
                miponto.Y = (uxDataGridView.Location.Y + (uxDataGridView.Size.Height / 2))


                iSaltoX = CInt(uxDataGridView.Size.Width / 15)
                iSaltoY = CInt(uxDataGridView.Size.Height / 15)

                NuevoSize.Height = 0
                NuevoSize.Width = 0

                myWebBrowser.Size = NuevoSize
                myWebBrowser.Location = miponto
                btBrowser = 1
                myWebBrowser.Visible = True
                Timer1.Enabled = True

                Exit Sub
            Else
                quitaweb()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the help address from the page name plus two query parameters: the integer converted
    ''' from the assembly Trademark text and this form's Name. CInt requires that text to be
    ''' numeric.
    ''' </summary>
    Public Sub navegar(ByVal pagina As String)

        Dim instalnumber As Integer
        instalnumber = CInt(My.Application.Info.Trademark)
        Dim nombrefor As String = Me.Name
        myWebBrowser.Navigate("http://help.example/" & pagina & "?IdPrograma=" & instalnumber & "&NombreFormulario=" & nombrefor)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonGestorAyuda.Click
        ponweb("default.aspx")
    End Sub

    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ayuda.Click

    End Sub

    Private Sub ToolStripButtonAyuda_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAyuda.Click
        ponweb("mostrar.aspx")
    End Sub
#End Region

    ''' <summary>
    ''' Starts the file through the shell so its associated program opens it; errors are shown to
    ''' the user rather than thrown. The Process object is disposed right after starting, which does
    ''' not end the started program.
    ''' </summary>
    Public Shared Function OpenFile(ByVal Path As String) As Integer

        Dim MyProcess As System.Diagnostics.Process

        Try
            Dim ProcessStartInfo As New System.Diagnostics.ProcessStartInfo
            MyProcess = New System.Diagnostics.Process

            With ProcessStartInfo
                .FileName = Path
                .CreateNoWindow = True
                .ErrorDialog = True
                .UseShellExecute = True
                .WindowStyle = ProcessWindowStyle.Normal
            End With


            MyProcess.StartInfo = ProcessStartInfo
            WindowsAPI.PrepararAperturaConProgramaAsociado(MyProcess.StartInfo)
            MyProcess.Start()

            MyProcess.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error al abrir el documento")
        End Try

    End Function

    ''' <summary>
    ''' Opens the grouping window on the same table and grid objects, together with this form's
    ''' title and, when set, its Tag as the icon name; an empty grid only shows a message.
    ''' </summary>
    Private Sub uxToolStripButtonAgrupar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonAgrupar.Click
        If uxDataGridView.Rows.Count > 0 Then
            Dim frm As New AgrupadosNuevoModiForm
            frm.DataTableGeneral = myDataTable
            frm.DataGridGeneral = uxDataGridView

            If Not IsNothing(Tag) Then
                frm.IconoFormularioProcedencia = Tag.ToString()
            End If

            frm.NombreFormularioProcedencia = Text
            frm.MdiParent = Me.MdiParent
            frm.Show()
        Else
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
        End If
    End Sub

    ''' <summary>
    ''' Shows the embedded editor; opcion 0 is new, 1 is view and 2 is modify. The first call
    ''' creates the panel, requests the form with DameFormularioModi(0) whatever the option, embeds
    ''' it as a non-top-level child, hooks the save, close, grid and resize events, and moves the
    ''' grid right. Later calls reuse the same form, set its id and mode, and call Recargar.
    ''' </summary>
    Protected Sub MostrarFormularioModificacionLateral(Optional ByVal opcion As Byte = 1)
        Try
            If bHabilitarFormularioModificacionEnLateral Then

                Dim dr As DataRow = Comun.ControlUX.CogeRegistroActual(uxDataGridView)
                ' View and modify need a current row; a new record does not.
                If IsNothing(dr) AndAlso opcion > 0 Then
                    Exit Sub
                End If

                If IsNothing(myPanel) Then
                    myPanel = New FlowLayoutPanel
                    myPanel.Visible = False
                    myPanel.SuspendLayout()
                    myPanel.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom

                    myPanel.Parent = Me
                    myFormularioModiLateral = DameFormularioModi(0)

                    If IsNothing(myFormularioModiLateral) Then Exit Sub
                    myFormularioModiLateral.SuspendLayout()
                    Select Case opcion
                        Case 0
                            myFormularioModiLateral.idregistro = 0
                            myFormularioModiLateral.ModoVer = False

                        Case 1
                            myFormularioModiLateral.idregistro = dr(NombreIdRegistro)
                            myFormularioModiLateral.ModoVer = True

                        Case 2
                            myFormularioModiLateral.idregistro = dr(NombreIdRegistro)
                            myFormularioModiLateral.ModoVer = False


                    End Select

                    myFormularioModiLateral.FormBorderStyle = FormBorderStyle.None

                    myFormularioModiLateral.Top = uxDataGridView.Top
                    myFormularioModiLateral.Left = uxDataGridView.Left

                    myFormularioModiLateral.Show()
                    myFormularioModiLateral.TopLevel = False
                    myFormularioModiLateral.Parent = Me
                    myPanel.Controls.Add(myFormularioModiLateral)
                    myFormularioModiLateral.AcopladoAControl = True


                    AddHandler myFormularioModiLateral.FinGuardado, AddressOf ModiForm_FinGuardado_Modi
                    AddHandler myFormularioModiLateral.FinGuardado, AddressOf CerrarPanel
                    AddHandler myFormularioModiLateral.FormClosed, AddressOf CerrarPanel
                    AddHandler uxDataGridView.CellEnter, AddressOf uxDataGridView_CellEnter

                    AddHandler ResizeEnd, AddressOf Form_ResizeEnd
                    AddHandler uxDataGridView.Move, AddressOf uxDataGridView_Move
                    AddHandler uxDataGridView.Resize, AddressOf uxDataGridView_Resize

                    myPanel.Top = uxDataGridView.Top
                    myPanel.Left = uxDataGridView.Left
                    myPanel.Height = uxDataGridView.Height

                    myFormularioModiLateral.ControlBox = False

                    myFormularioModiLateral.Left = 0
                    myFormularioModiLateral.Top = 0

                    myPanel.Width = myFormularioModiLateral.Width + 10

                    myPanel.Visible = True

                    ' The grid is shifted by the panel width. For example, a grid at left 10 and
                    ' width 800 with a 310-wide panel ends at left 320 and width 480, and
                    ' CerrarPanel reverses this to width 800 and left 10.
                    uxDataGridView.Left = uxDataGridView.Left + myPanel.Width
                    uxDataGridView.Width = uxDataGridView.Width - uxDataGridView.Left
                    myPanel.BringToFront()
                    myFormularioModiLateral.ResumeLayout()
                    myPanel.ResumeLayout()

                    ' A filter box still at a positive top is open, so it is collapsed through the
                    ' toolbar path of Filtrar to make room beside the panel.
                    If uxGroupBoxFiltros.Top > 0 Then
                        Filtrar(uxToolStripButtonFiltrar, Nothing)
                    End If
                Else
                    myFormularioModiLateral.FormularioCargado = True
                    Select Case opcion
                        Case 0
                            myFormularioModiLateral.idregistro = 0
                            myFormularioModiLateral.ModoVer = False

                        Case 1

                            myFormularioModiLateral.ModoVer = True
                            myFormularioModiLateral.idregistro = dr(NombreIdRegistro)
                        Case 2
                            myFormularioModiLateral.idregistro = dr(NombreIdRegistro)
                            myFormularioModiLateral.ModoVer = False
                    End Select

                    myFormularioModiLateral.Recargar()
                End If
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
            ' Resumes panel layout even when the error interrupted setup.
            myPanel.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Runs on save and on close of the embedded form. It hides the panel, undoes the grid shift
    ''' made on open, unhooks every handler added then, and disposes both the form and the panel so
    ''' the next call rebuilds them.
    ''' </summary>
    Private Sub CerrarPanel(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The handlers added when the panel opens are removed here when it closes. Each of them
        ' checks myPanel, so they do nothing while no panel exists.
        If Not IsNothing(myPanel) Then
            myPanel.Visible = False

            uxDataGridView.Width = uxDataGridView.Width + uxDataGridView.Left
            uxDataGridView.Left = uxDataGridView.Left - myPanel.Width

            myPanel.Controls.Clear()

            RemoveHandler myFormularioModiLateral.FinGuardado, AddressOf ModiForm_FinGuardado_Modi
            RemoveHandler myFormularioModiLateral.FinGuardado, AddressOf CerrarPanel
            RemoveHandler myFormularioModiLateral.FormClosed, AddressOf CerrarPanel
            RemoveHandler uxDataGridView.CellEnter, AddressOf uxDataGridView_CellEnter
            RemoveHandler ResizeEnd, AddressOf Form_ResizeEnd
            RemoveHandler uxDataGridView.Move, AddressOf uxDataGridView_Move
            RemoveHandler uxDataGridView.Resize, AddressOf uxDataGridView_Resize

            myFormularioModiLateral.Dispose()
            myPanel.Dispose()
            myFormularioModiLateral = Nothing
            myPanel = Nothing
        End If

    End Sub


    ''' <summary>
    ''' Makes the open panel follow the grid selection: moving to another record reloads the panel
    ''' in its current mode, but only if that mode is enabled for the side panel.
    ''' </summary>
    Private Sub uxDataGridView_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim dr As DataRow = Comun.ControlUX.CogeRegistroActual(uxDataGridView)
        If IsNothing(dr) Then Exit Sub
        If Not IsNothing(myPanel) AndAlso myPanel.Visible Then
            If myFormularioModiLateral.idregistro <> CInt(dr(NombreIdRegistro)) Then

                If myFormularioModiLateral.ModoVer Then
                    If bLateralBotonVer Then
                        MostrarFormularioModificacionLateral(1)
                    End If
                Else
                    If bLateralBotonModificar Then
                        MostrarFormularioModificacionLateral(2)
                    End If

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Double-click opens the lateral editor in view mode, the default opcion, only when no panel
    ''' is open already.
    ''' </summary>
    Private Sub uxDataGridView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        If bLateralDobleClick Then

            If IsNothing(myPanel) Then
                MostrarFormularioModificacionLateral()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the panel no wider than the form, and otherwise 10 pixels wider than the embedded
    ''' form.
    ''' </summary>
    Private Sub Form_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNothing(myFormularioModiLateral) Then

            If myFormularioModiLateral.Width > Me.Width Then
                myPanel.Width = Me.Width

            Else
                myPanel.Width = myFormularioModiLateral.Width + 10
            End If

        End If
    End Sub

    ''' <summary>
    ''' Keeps the panel level with the grid and the grid 3 pixels to the right of the visible panel.
    ''' </summary>
    Private Sub uxDataGridView_Move(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNothing(myPanel) Then
            myPanel.Top = uxDataGridView.Top

            If myPanel.Visible Then
                uxDataGridView.Left = myPanel.Width + 3
            End If
        End If
    End Sub

    Private Sub uxDataGridView_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNothing(myPanel) Then
            myPanel.Height = uxDataGridView.Height
        End If
    End Sub

    ''' <summary>
    ''' Pairs with the SuspendDrawing call in the Load handler, so the filter box is repainted only
    ''' once the form is shown.
    ''' </summary>
    Private Sub FormGrid_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Comun.ControlUX.ResumeDrawing(uxGroupBoxFiltros)
    End Sub
End Class
