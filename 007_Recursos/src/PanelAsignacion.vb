' A two-grid user control moves rows between an available table and an assigned table, and saves
' the assigned side through stored procedures. Loading runs once, guarded by bCargado, and is
' started by the host GalvaraForm's BeforeLoad or by the control's own Load. Cargar builds both
' grids from the column collections and fills each one from its Select procedure or from a table
' that a DatosNecesitados handler supplies. Each button or double-click raises a validation event
' whose Cancelado flag can stop the move. The move methods share the two DataTable fields, and
' they add temporary columns to a table around each ImportRow.
Imports System.ComponentModel

Imports Recursos.Comun
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Threads

''' <summary>
''' Control que sirve para tratar dos grids a los que les puedes asignar o eliminar registros, siendo uno de ellos los asignados a otra tabla.
''' </summary>
''' <remarks></remarks>
Public Class PanelAsignacion

#Region " Campos "

    ''' <summary>
    ''' Set to True by Inicializacion after CogerFormulario and Cargar return. Load, BeforeLoad and
    ''' BindingContextChanged all test it, so Cargar runs only once per control instance.
    ''' </summary>
    Private bCargado As Boolean
    ''' <summary>
    ''' When True, Cargar applies the stored auto-size modes and every load or move ends with
    ''' FormatoRapidoGrid. When False, both grids get AutoSizeColumnsMode.None and the
    ''' FormatoRapidoGrid calls are skipped.
    ''' </summary>
    Private bAjustarDatosAnchoGrid As Boolean = True
    ''' <summary>
    ''' Read by CargaDatosDisponibles at query time. Cargar also passes it to the ThreadConsulta
    ''' constructor.
    ''' </summary>
    Private sProcSelectDisponibles As String
    Private sProcSelectAsignados As String
    ''' <summary>
    ''' The insert and delete procedure names are used only by GuardaDatosAsignados, which hands
    ''' them to GestorEnlaces.
    ''' </summary>
    Private sProcInsertAsignados As String
    Private sProcDeleteAsignados As String
    ''' <summary>
    ''' The Select parameter collections are cloned with Parametros.Clonar on every query, so
    ''' Datos.Select gets a copy and not the designer-held collection.
    ''' </summary>
    Private myGestorParametrosSelectDisponibles As New MultiDataParametrosSelect
    Private myGestorParametrosSelectAsignados As New MultiDataParametrosSelect
    ''' <summary>
    ''' Each entry with a non-empty ValorPorDefecto becomes a fixed extra parameter. An entry
    ''' without one maps a table column to a procedure parameter.
    ''' </summary>
    Private myMultiDataParametrosGuardar As New MultiDataParametrosGuardar
    ''' <summary>
    ''' These collections act as templates. Cargar creates a new grid column for each entry and
    ''' copies the entry's properties onto it, so the template column objects themselves never enter
    ''' a grid.
    ''' </summary>
    Private myColumnCollectionAsignados As New DataGridViewColumnCustomCollection
    Private myColumnCollectionDisponibles As New DataGridViewColumnCustomCollection
    ''' <summary>
    ''' The two auto-size modes are used only while bAjustarDatosAnchoGrid is True, both in Cargar
    ''' and as arguments to FormatoRapidoGrid.
    ''' </summary>
    Private myGridDisponiblesAutoSizeColumnsMode As System.Windows.Forms.DataGridViewAutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
    Private myGridAsignadosAutoSizeColumnsMode As System.Windows.Forms.DataGridViewAutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
    ''' <summary>
    ''' The sort modes are passed only to FormatoRapidoGrid. Cargar gives each new column the
    ''' SortMode of its own template column instead.
    ''' </summary>
    Private myGridDisponiblesColumnSortMode As DataGridViewColumnSortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
    Private myGridAsignadosColumnSortMode As DataGridViewColumnSortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
    ''' <summary>
    ''' The minimum widths are passed as the last argument of every FormatoRapidoGrid call for the
    ''' matching grid.
    ''' </summary>
    Private iGridDisponiblesMinimunWidth As Integer = 0
    Private iGridAsignadosMinimunWidth As Integer = 0
    ''' <summary>
    ''' The parameter name and the column name below are paired in GuardaDatosAsignados as the first
    ''' mapping registered on GestorEnlaces.
    ''' </summary>
    Private sParametroIdAsignados As String
    Private sCampoIdAsignados As String
    ''' <summary>
    ''' An empty value turns off both the column check in Cargar and the duplicate checks in Asignar
    ''' and AsignarTodo.
    ''' </summary>
    Private sColumnaIntegridadReferencial As String
    ''' <summary>
    ''' Holds the host only when it is a GalvaraForm. Because the field is WithEvents, setting it
    ''' hooks myForm_BeforeLoad, which can start loading before the control's own Load.
    ''' </summary>
    Private WithEvents myForm As Recursos.Comun.ControlUX.GalvaraForm
    ''' <summary>
    ''' These flags are read by Cargar only while the matching bPasadoPor flag is still False.
    ''' </summary>
    Private bCargarDatosAlIniciarAsignados As Boolean = False
    Private bCargarDatosAlIniciarDisponibles As Boolean = False
    ''' <summary>
    ''' Cargar sets these flags on its first pass. Any later call to Cargar therefore takes the
    ''' DatosNecesitados path instead of querying the procedure again.
    ''' </summary>
    Private bPasadoPorCargarDatosAsignados As Boolean
    Private bPasadoPorCargarDatosDisponibles As Boolean
    ''' <summary>
    ''' A new ToolTip is created on each Cargar call.
    ''' </summary>
    Private myToolTip As ToolTip
    ''' <summary>
    ''' The two tables are shared by the grids, every move method and the save. A move that finds
    ''' one of them Nothing replaces it with an empty clone of the other.
    ''' </summary>
    Private myDataTableDisponibles As DataTable
    Private myDataTableAsignados As DataTable
    ''' <summary>
    ''' Created in Cargar with the form, the procedure name and the table current at that moment.
    ''' </summary>
    Private WithEvents myThreadConsulta As Recursos.Comun.Threads.ThreadConsulta
    ''' <summary>
    ''' Passed to the query thread in Cargar.
    ''' </summary>
    Private myButton As System.Windows.Forms.Button
    Private iVisibilidadBotones As VisibilidadBotones = VisibilidadBotones.Todos

#End Region

#Region " Eventos públicos "

    ''' <summary>
    ''' Raised by Cargar when the procedure path is not taken. A handler can set DataTableAsignados,
    ''' and Cargar reads the field right after the event and loads the grid if it is not Nothing.
    ''' </summary>
    Public Event DatosNecesitadosAsignados(ByVal sender As Object, ByVal e As EventArgs)
    Public Event DatosNecesitadosDisponibles(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised just before the Select procedure runs on the first Cargar pass, so handlers can still
    ''' fill the Select parameter collections.
    ''' </summary>
    Public Event PreCargaAsignados(ByVal sender As Object, ByVal e As EventArgs)
    Public Event PreCargaDisponibles(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised at the end of every completed move, whether it assigned or removed rows.
    ''' </summary>
    Public Event GridAsignadosCambiado(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised after Datos.Select returns and before the grid is loaded. CargaGrid then rereads the
    ''' field, so a handler that sets DataTableDisponibles changes which table is shown.
    ''' </summary>
    Public Event ConsultaDatosDisponiblesRealizada(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Both validation events pass the button or grid that started the action as sender, not the
    ''' panel. A handler sets e.Cancelado to True to stop the move.
    ''' </summary>
    Public Event GridAsignadosValidacionEliminacion(ByVal sender As Object, ByRef e As EventArgsValidacion)
    Public Event GridAsignadosValidacionAsignacion(ByVal sender As Object, ByRef e As EventArgsValidacion)
    ''' <summary>
    ''' Raised only by Asignar and AsignarTodo, after GridAsignadosCambiado.
    ''' </summary>
    Public Event AsignacionCompletada(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "Propiedades públicas"

    ''' <summary>
    ''' Obtiene o establece el DataTable de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Si se asigna un DataTable se cargara en el grid de asignados, pero solo si no está la propiedad TiempoDiseño a TRUE</remarks>
    <Browsable(False)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el DataTable de asignados.")> _
    Public Property DataTableAsignados() As DataTable
        Get
            Return myDataTableAsignados
        End Get
        Set(ByVal value As DataTable)
            ' The setter only stores the reference. Cargar puts it into the grid on its
            ' DatosNecesitados path, and the move methods use the field directly.
            myDataTableAsignados = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el DataTable de disponibles.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Si se asigna un DataTable se cargara en el grid de disponibles, pero solo si no está la propiedad TiempoDiseño a TRUE</remarks>
    <Browsable(False)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el DataTable de disponibles.")> _
    Public Property DataTableDisponibles() As DataTable
        Get
            Return myDataTableDisponibles
        End Get
        Set(ByVal value As DataTable)
            myDataTableDisponibles = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el objeto Button de la interfaz que iniciará la consulta de disponibles.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>El objeto Button estará a cargo de la variable de ciclo del hilo en el que se carga el grid de disponibles.</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el objeto Button de la interfaz que iniciará la consulta de disponibles.")> _
    Public Property Button() As Button
        Get
            Return myButton
        End Get
        Set(ByVal value As Button)
            ' The button reaches the query thread only if it is set before Cargar builds
            ' myThreadConsulta.
            myButton = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece la visibilidad de los botones por si no se quieren los botones de asignar/eliminar todo.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Por defecto su valor es VisibilidadBotones.Todos</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DefaultValue(PanelAsignacion.VisibilidadBotones.Todos)> _
    <DescriptionAttribute("Obtiene o establece la visibilidad de los botones por si no se quieren los botones de asignar/eliminar todo.")> _
    Public Property BotonesAsignacion() As VisibilidadBotones
        Get
            Return iVisibilidadBotones
        End Get
        Set(ByVal value As VisibilidadBotones)
            ' The stored value drives all four buttons at once. PonerVisibilidadBotonesAsignar and
            ' PonerVisibilidadBotonesEliminar change the buttons without updating this value.
            iVisibilidadBotones = value
            If iVisibilidadBotones = VisibilidadBotones.Todos Then
                uxbtnAsignar.Visible = True
                uxbtnAsignarTodo.Visible = True
                uxbtnEliminar.Visible = True
                uxbtnEliminarTodo.Visible = True
            ElseIf iVisibilidadBotones = VisibilidadBotones.Ninguno Then
                uxbtnAsignar.Visible = False
                uxbtnAsignarTodo.Visible = False
                uxbtnEliminar.Visible = False
                uxbtnEliminarTodo.Visible = False
            Else
                uxbtnAsignar.Visible = True
                uxbtnAsignarTodo.Visible = False
                uxbtnEliminar.Visible = True
                uxbtnEliminarTodo.Visible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Colección de columnas para el grid de disponibles (no configurar en el propio grid).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Se utiliza para no tener que reescribir en varios componentes estas columnas.</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <DescriptionAttribute("Colección de columnas para el grid de disponibles (no configurar en el propio grid).")> _
    Public ReadOnly Property ColumnasGridDisponibles() As DataGridViewColumnCustomCollection
        Get
            ' DesignerSerializationVisibility.Content makes the designer save the collection's
            ' items, and Cargar reads them later to build the grid columns.
            Return myColumnCollectionDisponibles
        End Get
    End Property


    ''' <summary>
    ''' Colección de columnas para el grid de asignados (no configurar en el propio grid).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Se utiliza para no tener que reescribir en varios componentes estas columnas.</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <DescriptionAttribute("Colección de columnas para el grid de asignados (no configurar en el propio grid).")> _
    Public ReadOnly Property ColumnasGridAsignados() As DataGridViewColumnCustomCollection
        Get
            Return myColumnCollectionAsignados
        End Get
    End Property

    ''' <summary>
    ''' Establece las propiedades del grid de disponibles, la propiedad de Columns no funciona.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Establece las propiedades del grid de disponibles, la propiedad de Columns no funciona.")> _
    Public ReadOnly Property GridDisponibles() As System.Windows.Forms.DataGridView
        Get
            ' The grid itself is returned. Columns added to it directly sit beside the ones Cargar
            ' adds from ColumnasGridDisponibles.
            Return uxgrdDisponibles
        End Get
    End Property


    ''' <summary>
    ''' Establece las propiedades del grid de asignados, la propiedad de Columns no funciona.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Establece las propiedades del grid de asignados, la propiedad de Columns no funciona.")> _
    Public ReadOnly Property GridAsignados() As System.Windows.Forms.DataGridView
        Get
            Return uxgrdAsignados
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos en el grid de disponibles.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Este procedimiento debe devolver las mismas columnas que el grid de asignados</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DescriptionAttribute("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos en el grid de disponibles.")> _
    Public Property ProcSelectDisponibles() As String
        Get
            ' A change made after Cargar reaches CargaDatosDisponibles, but it does not reach
            ' myThreadConsulta, which received the old value.
            Return sProcSelectDisponibles
        End Get
        Set(ByVal sProc As String)
            sProcSelectDisponibles = sProc
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos en el grid de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Este procedimiento debe devolver las mismas columnas que el grid de asignados</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DescriptionAttribute("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos en el grid de asignados.")> _
    Public Property ProcSelectAsignados() As String
        Get
            Return sProcSelectAsignados
        End Get
        Set(ByVal sProc As String)
            sProcSelectAsignados = sProc
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del procedimiento almacenado con el que se insertarán los datos nuevos en la tabla de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DescriptionAttribute("Obtiene o establece el nombre del procedimiento almacenado con el que se insertarán los datos nuevos en la tabla de asignados.")> _
    Public Property ProcInsertAsignados() As String
        Get
            ' Used only when GuardaDatosAsignados sets ProcedimientoInsert.
            Return sProcInsertAsignados
        End Get
        Set(ByVal sProc As String)
            sProcInsertAsignados = sProc
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del procedimiento almacenado con el que se eliminarán los datos existentes en la tabla de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DescriptionAttribute("Obtiene o establece el nombre del procedimiento almacenado con el que se eliminarán los datos existentes en la tabla de asignados.")> _
    Public Property ProcDeleteAsignados() As String
        Get
            ' Used only when GuardaDatosAsignados sets ProcedimientoDelete.
            Return sProcDeleteAsignados
        End Get
        Set(ByVal sProc As String)
            sProcDeleteAsignados = sProc
        End Set
    End Property

    ''' <summary>
    ''' Colección de parámetros del procedimiento Select del grid de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <DescriptionAttribute("Colección de parámetros del procedimiento Select del grid de asignados.")> _
    Public ReadOnly Property ParametrosSelectAsignados() As MultiDataParametrosSelect
        Get
            ' A PreCargaAsignados handler can still change these parameters before the first
            ' query, because each query clones the collection at call time.
            Return myGestorParametrosSelectAsignados
        End Get
    End Property

    ''' <summary>
    ''' Colección de parámetros del procedimiento Select del grid de disponibles.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <DescriptionAttribute("Colección de parámetros del procedimiento Select del grid de disponibles.")> _
    Public ReadOnly Property ParametrosSelectDisponibles() As MultiDataParametrosSelect
        Get
            Return myGestorParametrosSelectDisponibles
        End Get
    End Property

    ''' <summary>
    ''' Colección de parámetros que se utilizarán para guardar los cambios realizados.
    ''' No se debe añadir a esta colección el parámetro Id, puesto que existe otra propiedad para eso.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <DescriptionAttribute("Colección de parámetros que se utilizarán para guardar los cambios realizados." & vbNewLine & "No se debe añadir a esta colección el parámetro Id, puesto que existe otra propiedad para eso.")> _
    Public ReadOnly Property ParametrosGuardar() As MultiDataParametrosGuardar
        Get
            Return myMultiDataParametrosGuardar
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del parámetro que hace referencia a la clave principal de la tabla de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Este parámetro solo se utilizará para asignar el identificador del registro asignado/eliminado a la tabla de asignados</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DescriptionAttribute("Obtiene o establece el nombre del parámetro que hace referencia a la clave principal de la tabla de asignados.")> _
    Public Property ParametroIdAsignados() As String
        Get
            ' Registered together with CampoIdAsignados through GestorEnlaces.Add with a True
            ' third argument, before any ParametrosGuardar entry.
            Return sParametroIdAsignados
        End Get
        Set(ByVal sParametro As String)
            sParametroIdAsignados = sParametro
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre de la columna que es clave principal de la tabla de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DescriptionAttribute("Obtiene o establece el nombre de la columna que es clave principal de la tabla de asignados.")> _
    Public Property CampoIdAsignados() As String
        Get
            Return sCampoIdAsignados
        End Get
        Set(ByVal sCampo As String)
            sCampoIdAsignados = sCampo
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre de la columna la cual existe en ambos grids y que se usará para evitar los registros duplicados en el grid de asignados, si se deja en blanco no se comprueba.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el nombre de la columna la cual existe en ambos grids y que se usará para evitar los registros duplicados en el grid de asignados, si se deja en blanco no se comprueba.")> _
    Public Property ColumnaIntegridadReferencial() As String
        Get
            ' Cargar throws when this name is not a DataPropertyName in both column collections.
            ' Asignar and AsignarTodo compare its values as strings.
            Return sColumnaIntegridadReferencial
        End Get
        Set(ByVal sColumna As String)
            sColumnaIntegridadReferencial = sColumna
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el Text del label de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Por defecto su valor es el texto "Asignados"</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DefaultValue("Asignados")> _
    <DescriptionAttribute("Obtiene o establece el Text del label de asignados.")> _
    Public Property LabelAsignados() As String
        Get
            ' The text lives in the label itself, with no backing field.
            Return uxlblAsignados.Text
        End Get
        Set(ByVal MyText As String)
            uxlblAsignados.Text = MyText
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el Text del label de disponibles.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Por defecto su valor es el texto "Disponibles"</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DefaultValue("Disponibles")> _
    <DescriptionAttribute("Obtiene o establece el Text del label de disponibles.")> _
    Public Property LabelDisponibles() As String
        Get
            Return uxlblDisponibles.Text
        End Get
        Set(ByVal MyText As String)
            uxlblDisponibles.Text = MyText
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se carga el grid de disponibles al iniciar.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>El valor por defecto es FALSE</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DefaultValue(False)> _
    <DescriptionAttribute("Obtiene o establece si se carga el grid de disponibles al iniciar.")> _
    Public Property CargarDatosAlIniciarDisponibles() As Boolean
        Get
            ' Read only on the first Cargar pass. After that, bPasadoPorCargarDatosDisponibles
            ' routes every load through DatosNecesitadosDisponibles.
            Return bCargarDatosAlIniciarDisponibles
        End Get
        Set(ByVal bValor As Boolean)
            bCargarDatosAlIniciarDisponibles = bValor
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se carga el grid de asignados al iniciar.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>El valor por defecto es FALSE</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios (acceso a datos)")> _
    <DefaultValue(False)> _
    <DescriptionAttribute("Obtiene o establece si se carga el grid de asignados al iniciar.")> _
    Public Property CargarDatosAlIniciarAsignados() As Boolean
        Get
            ' Read only on the first Cargar pass, for the same reason as the Disponibles flag.
            Return bCargarDatosAlIniciarAsignados
        End Get
        Set(ByVal bValor As Boolean)
            bCargarDatosAlIniciarAsignados = bValor
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el color de fondo del grid de disponibles.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el color de fondo del grid de disponibles.")> _
    Public Property ColorFondoDisponibles() As Color
        Get
            ' Returns the grid's current color, so a change made directly on GridDisponibles shows
            ' up here.
            Return uxgrdDisponibles.BackgroundColor
        End Get
        Set(ByVal colorValue As Color)
            ' Applied to the grid at once, whether or not Cargar has run.
            myColorFondoDisponibles = colorValue
            uxgrdDisponibles.BackgroundColor = myColorFondoDisponibles
        End Set
    End Property

    Private myColorFondoDisponibles As Color

    ''' <summary>
    ''' Obtiene o establece el color de fondo del grid de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el color de fondo del grid de asignados.")> _
    Public Property ColorFondoAsignados() As Color
        Get
            ' Returns the grid's current color, so a change made directly on GridAsignados shows
            ' up here.
            Return uxgrdAsignados.BackgroundColor
        End Get
        Set(ByVal colorValue As Color)
            ' Applied to the grid at once, whether or not Cargar has run.
            myColorFondoAsignados = colorValue
            uxgrdAsignados.BackgroundColor = myColorFondoAsignados
        End Set
    End Property

    Private myColorFondoAsignados As Color

    ''' <summary>
    ''' Obtiene o establece si al asignar un DataTable las filas ocuparán todo el ancho del grid.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>El valor por defecto es TRUE</remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DefaultValue(True)> _
    <DescriptionAttribute("Obtiene o establece si al asignar un DataTable las filas ocuparán todo el ancho del grid.")> _
    Public Property AjustarDatosAnchoGrid() As Boolean
        Get
            ' Read by Cargar, by the control's Load and by each move method.
            Return bAjustarDatosAnchoGrid
        End Get
        Set(ByVal bAjustar As Boolean)
            bAjustarDatosAnchoGrid = bAjustar
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el modo en que se ajustaran las celdas al grid de disponibles.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el modo en que se ajustaran las celdas al grid de disponibles.")> _
    Public Property GridDisponiblesAutoSizeColumnsMode() As System.Windows.Forms.DataGridViewAutoSizeColumnsMode
        Get
            ' Cargar applies this mode to the grid, and each later FormatoRapidoGrid call passes
            ' it again.
            Return myGridDisponiblesAutoSizeColumnsMode
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridViewAutoSizeColumnsMode)
            myGridDisponiblesAutoSizeColumnsMode = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el modo en que se ajustaran las celdas al grid de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el modo en que se ajustaran las celdas al grid de asignados.")> _
    Public Property GridAsignadosAutoSizeColumnsMode() As System.Windows.Forms.DataGridViewAutoSizeColumnsMode
        Get
            ' Cargar applies this mode to the grid, and each later FormatoRapidoGrid call passes
            ' it again.
            Return myGridAsignadosAutoSizeColumnsMode
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridViewAutoSizeColumnsMode)
            myGridAsignadosAutoSizeColumnsMode = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el modo de ordenación de las columnas del grid de disponibles.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el modo de ordenación de las columnas del grid de disponibles.")> _
    Public Property GridDisponiblesColumnSortMode() As DataGridViewColumnSortMode
        Get
            ' Passed only to FormatoRapidoGrid. Columns built by Cargar keep the SortMode of their
            ' template column.
            Return myGridDisponiblesColumnSortMode
        End Get
        Set(ByVal value As DataGridViewColumnSortMode)
            myGridDisponiblesColumnSortMode = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el modo de ordenación de las columnas del grid de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el modo de ordenación de las columnas del grid de asignados.")> _
    Public Property GridAsignadosColumnSortMode() As DataGridViewColumnSortMode
        Get
            ' Passed only to FormatoRapidoGrid. Columns built by Cargar keep the SortMode of their
            ' template column.
            Return myGridAsignadosColumnSortMode
        End Get
        Set(ByVal value As DataGridViewColumnSortMode)
            myGridAsignadosColumnSortMode = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el tamaño mínimo de separación entre la columnas del grid de disponibles.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el tamaño mínimo de separación entre la columnas del grid de disponibles.")> _
    Public Property GridDisponiblesMinimunWidth() As Integer
        Get
            ' Passed as the last argument to FormatoRapidoGrid for the Disponibles grid.
            Return iGridDisponiblesMinimunWidth
        End Get
        Set(ByVal value As Integer)
            iGridDisponiblesMinimunWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el tamaño mínimo de separación entre la columnas del grid de asignados.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <CategoryAttribute("Varios")> _
    <DescriptionAttribute("Obtiene o establece el tamaño mínimo de separación entre la columnas del grid de asignados.")> _
    Public Property GridAsignadosMinimunWidth() As Integer
        Get
            ' Passed as the last argument to FormatoRapidoGrid for the Asignados grid.
            Return iGridAsignadosMinimunWidth
        End Get
        Set(ByVal value As Integer)
            iGridAsignadosMinimunWidth = value
        End Set
    End Property

#End Region

#Region "Enumeraciones"

    ''' <summary>
    ''' Enumeración para determinar el comportamiento de la colocación de los botones de asignar-eliminar 
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EstiloControl
        Horizontal = 0
        Vertical = 1
    End Enum

    ''' <summary>
    ''' Enumeración para determinar la visibilidad de los botones del control.
    ''' </summary>
    ''' <remarks>Por ejemplo puede que quiera evitar que se puedan asignar/eliminar todo.</remarks>
    Public Enum VisibilidadBotones
        ''' <summary>
        ''' The values run from 1 to 3, so an unset field of this type (0) matches no member and
        ''' falls into the Else branch of BotonesAsignacion.
        ''' </summary>
        Simples = 1
        Todos = 2
        Ninguno = 3
    End Enum

#End Region

#Region " Métodos protegidos "

    ''' <summary>
    ''' Builds both grids from the column collections and fills them with data. At design time only
    ''' the auto-size mode, tooltips and query thread are set up. Any exception ends the method,
    ''' and the Catch restores the cursor and shows the error.
    ''' </summary>
    Protected Overridable Sub Cargar()
        Try
            Me.Cursor = Cursors.WaitCursor

            CargaIconos(Me)

            ' The grid-wide mode is set before any column exists. Each column's own AutoSizeMode,
            ' copied later, can override it.
            If bAjustarDatosAnchoGrid = True Then
                uxgrdDisponibles.AutoSizeColumnsMode = Me.myGridDisponiblesAutoSizeColumnsMode
                uxgrdAsignados.AutoSizeColumnsMode = Me.myGridAsignadosAutoSizeColumnsMode
            Else
                uxgrdDisponibles.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.None
                uxgrdAsignados.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.None
            End If

            ' The four tooltip texts are fixed here and are not exposed as properties.
            myToolTip = New ToolTip
            myToolTip.SetToolTip(uxbtnAsignar, "Asignar")
            myToolTip.SetToolTip(uxbtnAsignarTodo, "Asignar todo")
            myToolTip.SetToolTip(uxbtnEliminar, "Eliminar")
            myToolTip.SetToolTip(uxbtnEliminarTodo, "Eliminar todo")

            ' myForm is Nothing when the host form is not a GalvaraForm. The current values of
            ' sProcSelectDisponibles, myDataTableDisponibles and myButton are handed over here.
            ' Setting the properties later does not reach this ThreadConsulta.
            myThreadConsulta = New ThreadConsulta(CType(myForm, System.Windows.Forms.Form), sProcSelectDisponibles, myDataTableDisponibles)
            ' The thread gets the Disponibles grid and the button, and FormatearColumnas is set
            ' before any query can run.
            myThreadConsulta.DataGridView = uxgrdDisponibles
            myThreadConsulta.Button() = myButton
            myThreadConsulta.FormatearColumnas = True

            If GLOBAL_TiempoDiseno = False Then
                ' An exception thrown in this check ends Cargar through the Catch, so neither
                ' grid gets columns or data.
                If Not String.IsNullOrEmpty(sColumnaIntegridadReferencial) Then
                    ' The flag starts False and becomes True only if the name is found. For
                    ' example, if the column exists in Asignados but not in Disponibles, the
                    ' second loop resets the flag and leaves it False, and the Throw below runs.
                    Dim bEstaColumnaEnGrid As Boolean
                    For Each oDataGridViewColumn As DataGridViewColumn In myColumnCollectionAsignados

                        ' The match is made on DataPropertyName, the name that binds a grid column
                        ' to a DataTable column, not on the grid column's Name.
                        If oDataGridViewColumn.DataPropertyName = sColumnaIntegridadReferencial Then
                            bEstaColumnaEnGrid = True
                            Exit For
                        End If

                    Next

                    ' The flag is reset so that the second collection has to prove on its own that
                    ' it contains the column.
                    If bEstaColumnaEnGrid = True Then
                        bEstaColumnaEnGrid = False
                        For Each oDataGridViewColumn As DataGridViewColumn In myColumnCollectionDisponibles

                            If oDataGridViewColumn.DataPropertyName = sColumnaIntegridadReferencial Then
                                bEstaColumnaEnGrid = True
                                Exit For
                            End If

                        Next
                    End If

                    If bEstaColumnaEnGrid = False Then
                        Throw New Exception("La columna de integridad referencial no existe en alguna de las columnas de los grids, revíselos.")
                    End If
                End If

                ' Columns.Add(name, header) creates a plain text-box column. Only the listed
                ' properties are copied from the template, so a template of another column type
                ' shows as text here.
                For Each oDataGridViewColumn As DataGridViewColumn In myColumnCollectionAsignados
                    uxgrdAsignados.Columns.Add(oDataGridViewColumn.Name, oDataGridViewColumn.HeaderText)
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).DefaultCellStyle = oDataGridViewColumn.DefaultCellStyle
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).HeaderText = oDataGridViewColumn.HeaderText
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).ToolTipText = oDataGridViewColumn.ToolTipText
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).Visible = oDataGridViewColumn.Visible
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).ContextMenuStrip = oDataGridViewColumn.ContextMenuStrip

                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).ReadOnly = oDataGridViewColumn.ReadOnly
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).Resizable = oDataGridViewColumn.Resizable
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).SortMode = oDataGridViewColumn.SortMode
                    ' DataPropertyName is what binds the new column to the DataTable column of
                    ' that name once CargaGrid loads the table.
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).DataPropertyName = oDataGridViewColumn.DataPropertyName

                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).AutoSizeMode = oDataGridViewColumn.AutoSizeMode
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).DividerWidth = oDataGridViewColumn.DividerWidth
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).FillWeight = oDataGridViewColumn.FillWeight

                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).Frozen = oDataGridViewColumn.Frozen
                    ' Width is assigned after AutoSizeMode and Frozen. The auto-size mode can
                    ' still change the width afterwards.
                    uxgrdAsignados.Columns(oDataGridViewColumn.Name).Width = oDataGridViewColumn.Width
                Next

                ' The Disponibles grid is built the same way, one text-box column per template
                ' with the same properties copied.
                For Each oDataGridViewColumn As DataGridViewColumn In myColumnCollectionDisponibles

                    uxgrdDisponibles.Columns.Add(oDataGridViewColumn.Name, oDataGridViewColumn.HeaderText)
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).DefaultCellStyle = oDataGridViewColumn.DefaultCellStyle
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).HeaderText = oDataGridViewColumn.HeaderText
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).ToolTipText = oDataGridViewColumn.ToolTipText
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).Visible = oDataGridViewColumn.Visible
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).ContextMenuStrip = oDataGridViewColumn.ContextMenuStrip
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).ReadOnly = oDataGridViewColumn.ReadOnly
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).Resizable = oDataGridViewColumn.Resizable
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).SortMode = oDataGridViewColumn.SortMode
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).DataPropertyName = oDataGridViewColumn.DataPropertyName

                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).AutoSizeMode = oDataGridViewColumn.AutoSizeMode
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).DividerWidth = oDataGridViewColumn.DividerWidth
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).FillWeight = oDataGridViewColumn.FillWeight

                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).Frozen = oDataGridViewColumn.Frozen
                    uxgrdDisponibles.Columns(oDataGridViewColumn.Name).Width = oDataGridViewColumn.Width
                Next

                ' On the first pass with the flag on, PreCargaAsignados runs and then the
                ' procedure query. Otherwise a DatosNecesitadosAsignados handler may supply the
                ' table.
                If (bCargarDatosAlIniciarAsignados = True) AndAlso (bPasadoPorCargarDatosAsignados = False) Then

                    RaiseEvent PreCargaAsignados(Me, EventArgs.Empty)
                    CargaDatosAsignados()
                Else
                    RaiseEvent DatosNecesitadosAsignados(Me, EventArgs.Empty)

                    If myDataTableAsignados IsNot Nothing Then
                        CargaGrid(myDataTableAsignados, uxgrdAsignados)
                    End If

                End If

                ' Set on both paths, so CargarDatosAlIniciarAsignados has no effect on any later
                ' Cargar call.
                bPasadoPorCargarDatosAsignados = True

                ' The Disponibles side follows the same order: PreCargaDisponibles and a query on
                ' the first pass, or otherwise a DatosNecesitadosDisponibles handler.
                If (bCargarDatosAlIniciarDisponibles = True) AndAlso (bPasadoPorCargarDatosDisponibles = False) Then

                    RaiseEvent PreCargaDisponibles(Me, EventArgs.Empty)
                    CargaDatosDisponibles()
                Else
                    RaiseEvent DatosNecesitadosDisponibles(Me, EventArgs.Empty)

                    If myDataTableDisponibles IsNot Nothing Then
                        CargaGrid(myDataTableDisponibles, uxgrdDisponibles)
                    End If

                End If

                ' Set on both paths, so CargarDatosAlIniciarDisponibles has no effect on any later
                ' Cargar call.
                bPasadoPorCargarDatosDisponibles = True
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' The cursor is reset before logging so that it does not stay on WaitCursor when any
            ' step above throws.
            Me.Cursor = Cursors.Default
            LogModulo(ex)
        End Try
    End Sub

#End Region

#Region " Métodos privados "

    ''' <summary>
    ''' CogerFormulario runs first so myForm is set before Cargar passes it to ThreadConsulta.
    ''' Cargar catches its own errors, so bCargado becomes True even when loading stopped partway.
    ''' </summary>
    Private Sub Inicializacion()
        Try
            If bCargado = False Then
                CogerFormulario()
                Cargar()
                bCargado = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The handler removes itself on its first call. It only looks for the host form, so BeforeLoad
    ''' can be hooked before the form loads; it does not start loading.
    ''' </summary>
    Private Sub PanelAsignacion_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged
        Try
            RemoveHandler Me.BindingContextChanged, AddressOf PanelAsignacion_BindingContextChanged

            If GLOBAL_TiempoDiseno = False Then
                If bCargado = False Then
                    CogerFormulario()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Holds the first parent, set once by PanelAsignacion_ParentChanged.
    ''' </summary>
    Private WithEvents myParentControl As System.Windows.Forms.Control
    ''' <summary>
    ''' The handler removes itself, so only the first parent assigned is stored.
    ''' </summary>
    Private Sub PanelAsignacion_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        Try
            RemoveHandler Me.ParentChanged, AddressOf PanelAsignacion_ParentChanged

            myParentControl = Me.Parent
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when myForm is a GalvaraForm. It removes itself and starts Inicializacion if the
    ''' control's Load has not done so already.
    ''' </summary>
    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles myForm.BeforeLoad
        Try
            RemoveHandler myForm.BeforeLoad, AddressOf myForm_BeforeLoad

            If GLOBAL_TiempoDiseno = False Then
                If bCargado = False Then
                    Inicializacion()
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Whichever of this handler and myForm_BeforeLoad runs first performs Inicializacion; bCargado
    ''' makes the other one skip it.
    ''' </summary>
    Private Sub PanelAsignacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            If GLOBAL_TiempoDiseno = True Then
                ' At design time only the background is changed, and no data is loaded.
                Me.BackColor = Color.Transparent
            End If

            If GLOBAL_TiempoDiseno = False Then
                If bCargado = False Then
                    Inicializacion()
                End If
            End If

            ' Runs on every Load, even when Inicializacion already ran from BeforeLoad and at
            ' design time, formatting whatever the grids hold at that point.
            If bAjustarDatosAnchoGrid = True Then
                FormatoRapidoGrid(uxgrdDisponibles, myGridDisponiblesAutoSizeColumnsMode, myGridDisponiblesColumnSortMode, iGridDisponiblesMinimunWidth)
                FormatoRapidoGrid(uxgrdAsignados, myGridAsignadosAutoSizeColumnsMode, myGridAsignadosColumnSortMode, iGridAsignadosMinimunWidth)
            End If

        Catch

        End Try
    End Sub


    ''' <summary>
    ''' Only a GalvaraForm host is kept. With any other form, or with no form yet (FindForm returns
    ''' Nothing), myForm stays Nothing and loading depends on the control's Load. Once set, myForm
    ''' is never replaced.
    ''' </summary>
    Private Sub CogerFormulario()
        If myForm Is Nothing Then
            Dim frmFormularioActual As System.Windows.Forms.Form
            Dim frmFormulario As Recursos.Comun.ControlUX.GalvaraForm
            frmFormularioActual = Me.FindForm
            If Not frmFormularioActual Is Nothing Then

                frmFormulario = TryCast(frmFormularioActual, Recursos.Comun.ControlUX.GalvaraForm)
                If frmFormulario IsNot Nothing Then myForm = frmFormulario
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each call replaces myDataTableDisponibles with a new query result. Earlier rows and any
    ''' pending changes in the old table are no longer referenced by the control.
    ''' </summary>
    Public Overridable Sub CargaDatosDisponibles()
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Both a connection and a procedure name are required before Datos.Select is called.
            If (GLOBAL_Conexion IsNot Nothing) AndAlso (Not String.IsNullOrEmpty(sProcSelectDisponibles) = True) Then
                ' The parameters are cloned, so values set in ParametrosSelectDisponibles stay
                ' unchanged by the call.
                myDataTableDisponibles = Datos.Select(sProcSelectDisponibles, myGestorParametrosSelectDisponibles.Parametros.Clonar)

                RaiseEvent ConsultaDatosDisponiblesRealizada(Me, EventArgs.Empty)

                ' The grid is reloaded only when the result is not Nothing. It is reformatted only
                ' when bAjustarDatosAnchoGrid is True.
                If myDataTableDisponibles IsNot Nothing Then
                    CargaGrid(Me.myDataTableDisponibles, uxgrdDisponibles)
                    If bAjustarDatosAnchoGrid = True Then
                        FormatoRapidoGrid(uxgrdDisponibles, myGridDisponiblesAutoSizeColumnsMode, myGridDisponiblesColumnSortMode, iGridDisponiblesMinimunWidth)
                    End If
                End If
            Else
                Throw New Exception("La propiedad ProcSelectDisponibles debe contener un nombre de procedimiento válido.")
            End If

            Me.Cursor = Cursors.Default

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as CargaDatosDisponibles but raises no event after the query and does
    ''' not call FormatoRapidoGrid.
    ''' </summary>
    Public Overridable Sub CargaDatosAsignados()
        Try
            Me.Cursor = Cursors.WaitCursor

            If (GLOBAL_Conexion IsNot Nothing) AndAlso (Not String.IsNullOrEmpty(sProcSelectAsignados) = True) Then

                ' The result replaces the Asignados table. Moves made earlier but not yet saved
                ' are no longer part of the control's table.
                myDataTableAsignados = Datos.Select(sProcSelectAsignados, myGestorParametrosSelectAsignados.Parametros.Clonar)

                If myDataTableAsignados IsNot Nothing Then
                    CargaGrid(Me.myDataTableAsignados, uxgrdAsignados)
                End If

            Else
                Throw New Exception("La propiedad ProcSelectAsignados debe contener un nombre de procedimiento válido.")
            End If

            Me.Cursor = Cursors.Default
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Saves through GestorEnlaces using the insert and delete procedures. It does nothing when
    ''' there is no Asignados table, and errors are passed on to the caller.
    ''' </summary>
    Public Overridable Sub GuardaDatosAsignados()

        ' GestorEnlaces is built before the Nothing check, and it receives the field's value at
        ' that moment.
        Dim myGestorEnlaces As New GestorEnlaces(myDataTableAsignados)

        Try

            Me.Cursor = Cursors.WaitCursor

            If myDataTableAsignados IsNot Nothing Then

                With myGestorEnlaces

                    .ProcedimientoInsert = sProcInsertAsignados
                    .ProcedimientoDelete = sProcDeleteAsignados
                    ' The id mapping is registered first, with True as the third argument, and
                    ' only afterwards the ParametrosGuardar entries.
                    .Add(sCampoIdAsignados, sParametroIdAsignados, True)

                    ' For example, an entry with a non-empty ValorPorDefecto is sent as the same
                    ' fixed value on every call, while an entry with an empty one takes its value
                    ' from NombreColumna on each row.
                    For Each oParametroGuardar As ParametroGuardar In myMultiDataParametrosGuardar
                        If Not String.IsNullOrEmpty(oParametroGuardar.ValorPorDefecto) Then
                            .ParametrosExtra.Add(oParametroGuardar.NombreParametro, oParametroGuardar.ValorPorDefecto, oParametroGuardar.TipoDato)
                        Else
                            .Add(oParametroGuardar.NombreColumna, oParametroGuardar.NombreParametro, oParametroGuardar.TipoDato)
                        End If
                    Next

                    ' Actualiza is called once, after every mapping and extra parameter has been
                    ' registered.
                    .Actualiza()

                End With
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' The cursor is reset and the same exception is rethrown with Throw, which keeps its
            ' original stack trace.
            Me.Cursor = Cursors.Default
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The Delete, Delete-all, Assign and Assign-all handlers all build the validation arguments
    ''' the same way. Each grid's CurrentRow is passed and is Nothing when that grid has no current
    ''' cell.
    ''' </summary>
    Private Sub uxbtnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnEliminar.Click

        Try

            Dim myEventArgsValidacion = New EventArgsValidacion
            myEventArgsValidacion.FilaSeleccionadaDisponibles = uxgrdDisponibles.CurrentRow
            myEventArgsValidacion.FilaSeleccionadaAsignados = uxgrdAsignados.CurrentRow
            RaiseEvent GridAsignadosValidacionEliminacion(sender, myEventArgsValidacion)

            If Not myEventArgsValidacion.Cancelado Then
                Eliminar()
            End If

        Catch ex As Exception
            LogModulo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shares GridAsignadosValidacionEliminacion with the single-row Delete button, so a handler
    ''' tells them apart by sender.
    ''' </summary>
    Private Sub uxbtnEliminarTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnEliminarTodo.Click
        Try

            Dim myEventArgsValidacion = New EventArgsValidacion
            myEventArgsValidacion.FilaSeleccionadaDisponibles = uxgrdDisponibles.CurrentRow
            myEventArgsValidacion.FilaSeleccionadaAsignados = uxgrdAsignados.CurrentRow
            RaiseEvent GridAsignadosValidacionEliminacion(sender, myEventArgsValidacion)

            If Not myEventArgsValidacion.Cancelado Then
                EliminarTodo()
            End If

        Catch ex As Exception
            LogModulo(ex)
        End Try
    End Sub

    Private Sub uxbtnAsignar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnAsignar.Click
        Try

            Dim myEventArgsValidacion = New EventArgsValidacion
            myEventArgsValidacion.FilaSeleccionadaDisponibles = uxgrdDisponibles.CurrentRow
            myEventArgsValidacion.FilaSeleccionadaAsignados = uxgrdAsignados.CurrentRow
            RaiseEvent GridAsignadosValidacionAsignacion(sender, myEventArgsValidacion)

            If Not myEventArgsValidacion.Cancelado Then
                Asignar()
            End If

        Catch ex As Exception
            LogModulo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shares GridAsignadosValidacionAsignacion with the single-row Assign button and with
    ''' double-clicks on the Disponibles grid.
    ''' </summary>
    Private Sub uxbtnAsignarTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnAsignarTodo.Click
        Try

            Dim myEventArgsValidacion = New EventArgsValidacion
            myEventArgsValidacion.FilaSeleccionadaDisponibles = uxgrdDisponibles.CurrentRow
            myEventArgsValidacion.FilaSeleccionadaAsignados = uxgrdAsignados.CurrentRow
            RaiseEvent GridAsignadosValidacionAsignacion(sender, myEventArgsValidacion)

            If Not myEventArgsValidacion.Cancelado Then
                AsignarTodo()
            End If

        Catch ex As Exception
            LogModulo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A double-click on a row of the Asignados grid acts like the Delete button, after the same
    ''' validation event.
    ''' </summary>
    Private Sub uxgrdAsignados_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdAsignados.CellDoubleClick
        Try

            ' A row index of -1 is a column header and a column index of -1 is a row header, so
            ' neither removes anything.
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub

            Dim myEventArgsValidacion = New EventArgsValidacion
            myEventArgsValidacion.FilaSeleccionadaDisponibles = uxgrdDisponibles.CurrentRow
            myEventArgsValidacion.FilaSeleccionadaAsignados = uxgrdAsignados.CurrentRow
            RaiseEvent GridAsignadosValidacionEliminacion(sender, myEventArgsValidacion)

            If Not myEventArgsValidacion.Cancelado Then
                Eliminar()
            End If

        Catch ex As Exception
            LogModulo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The selected Asignados rows are copied into Disponibles before being removed from their
    ''' grid. The validation event runs earlier, in the caller.
    ''' </summary>
    Private Sub Eliminar()
        Try
            Dim myDataTableSeleccionadosBorrablesTipoAsignados As DataTable

            myDataTableSeleccionadosBorrablesTipoAsignados = CogeDataTableRegistrosSeleccionados(uxgrdAsignados)

            ' A Nothing result means there is no selection. Exit Try skips every later step, so
            ' neither table changes.
            If IsNothing(myDataTableSeleccionadosBorrablesTipoAsignados) = True Then
                MsgBox("Seleccione uno o varios registros a eliminar.", MsgBoxStyle.Information, "Información")
                Exit Try
            End If

            ' If Disponibles has never been loaded, it becomes an empty copy of the Asignados
            ' structure so that ImportRow has a target.
            If myDataTableDisponibles Is Nothing Then
                If myDataTableAsignados IsNot Nothing Then
                    myDataTableDisponibles = myDataTableAsignados.Clone
                    CargaGrid(myDataTableDisponibles, uxgrdDisponibles)
                Else
                    Throw New Exception("No hay datos en las tablas de disponibles ni en la de asignados.")
                End If
            End If

            Dim myListOfDataColumnsTypeA As List(Of DataColumn)
            Dim myListOfDataColumnsTypeD As List(Of DataColumn)

            ' The first call adds Disponibles-only columns to the selected rows. The second adds
            ' selection-only columns to Disponibles, and only that second list is removed again
            ' below.
            myListOfDataColumnsTypeA = IgualaEstructuraDatatables(myDataTableDisponibles, myDataTableSeleccionadosBorrablesTipoAsignados)
            myListOfDataColumnsTypeD = IgualaEstructuraDatatables(myDataTableSeleccionadosBorrablesTipoAsignados, myDataTableDisponibles)

            For Each oRow As DataRow In myDataTableSeleccionadosBorrablesTipoAsignados.Rows
                ' ImportRow keeps each row's RowState and values. Rows leaving Asignados are not
                ' marked Added in Disponibles, unlike in Asignar.
                myDataTableDisponibles.ImportRow(oRow)
            Next

            ' Removal happens after the import so that the selected rows are still readable while
            ' they are copied.
            EliminaListaRegistrosSeleccionados(uxgrdAsignados)

            If (myListOfDataColumnsTypeD IsNot Nothing) AndAlso (myListOfDataColumnsTypeD.Count > 0) Then
                ' The columns added to Disponibles only for the import are removed again by name.
                RestaurarDataTable(myDataTableDisponibles, myListOfDataColumnsTypeD)
            End If

            If bAjustarDatosAnchoGrid = True Then
                FormatoRapidoGrid(uxgrdDisponibles, myGridDisponiblesAutoSizeColumnsMode, myGridDisponiblesColumnSortMode, iGridDisponiblesMinimunWidth)
                FormatoRapidoGrid(uxgrdAsignados, myGridAsignadosAutoSizeColumnsMode, myGridAsignadosColumnSortMode, iGridAsignadosMinimunWidth)
            End If

            RaiseEvent GridAsignadosCambiado(Me, EventArgs.Empty)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Works on every row that CogeListaRegistros returns from the Asignados grid instead of on the
    ''' selection, and then deletes every remaining row of the Asignados table.
    ''' </summary>
    Public Sub EliminarTodo()
        Try

            Dim myListDataRowSeleccionadosBorrables As List(Of DataRow)

            myListDataRowSeleccionadosBorrables = CogeListaRegistros(uxgrdAsignados)

            If IsNothing(myListDataRowSeleccionadosBorrables) = True Then
                MsgBox("Seleccione uno o más registros a eliminar.", MsgBoxStyle.Information, "Información")
                Exit Try
            End If

            ' As in Eliminar, a missing Disponibles table becomes an empty clone of Asignados
            ' before rows are imported.
            If myDataTableDisponibles Is Nothing Then
                If myDataTableAsignados IsNot Nothing Then
                    myDataTableDisponibles = myDataTableAsignados.Clone
                    CargaGrid(myDataTableDisponibles, uxgrdDisponibles)
                Else
                    Throw New Exception("No hay datos en las tablas de disponibles ni en la de asignados.")
                End If
            End If


            Dim myListOfDataColumnsTypeD As List(Of DataColumn)

            Dim myListOfDataColumnsTypeA As List(Of DataColumn)
            ' Here TypeD holds Disponibles columns added to Asignados and TypeA holds Asignados
            ' columns added to Disponibles, the reverse of the names used in Eliminar.
            myListOfDataColumnsTypeD = IgualaEstructuraDatatables(myDataTableDisponibles, myDataTableAsignados)
            myListOfDataColumnsTypeA = IgualaEstructuraDatatables(myDataTableAsignados, myDataTableDisponibles)

            For Each oRow As DataRow In myListDataRowSeleccionadosBorrables
                myDataTableDisponibles.ImportRow(oRow)
            Next

            ' Rows are walked from last to first because DataRow.Delete removes an Added row from
            ' Rows at once and only marks other rows. For example, with [Unchanged, Added,
            ' Unchanged], index 2 is marked, index 1 disappears and index 0 is marked.
            For iContador As Integer = myDataTableAsignados.Rows.Count - 1 To 0 Step -1
                ' Rows already marked Deleted are left as they are.
                If Not myDataTableAsignados.Rows(iContador).RowState = DataRowState.Deleted Then
                    myDataTableAsignados.Rows(iContador).Delete()
                End If
            Next

            ' Each table loses only the columns that were added to it for this move.
            If (myListOfDataColumnsTypeD IsNot Nothing) AndAlso (myListOfDataColumnsTypeD.Count > 0) Then
                RestaurarDataTable(myDataTableAsignados, myListOfDataColumnsTypeD)
            End If

            If (myListOfDataColumnsTypeA IsNot Nothing) AndAlso (myListOfDataColumnsTypeA.Count > 0) Then
                RestaurarDataTable(myDataTableDisponibles, myListOfDataColumnsTypeA)
            End If

            ' Only the Disponibles grid is reformatted here.
            If bAjustarDatosAnchoGrid = True Then
                FormatoRapidoGrid(uxgrdDisponibles, myGridDisponiblesAutoSizeColumnsMode, myGridDisponiblesColumnSortMode, iGridDisponiblesMinimunWidth)
            End If


            ' Removing rows raises GridAsignadosCambiado but not AsignacionCompletada.
            RaiseEvent GridAsignadosCambiado(Me, EventArgs.Empty)
        Catch

        End Try
    End Sub


    ''' <summary>
    ''' A double-click on a data cell of Disponibles acts like the Assign button, after the same
    ''' validation event.
    ''' </summary>
    Private Sub uxgrdDisponibles_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdDisponibles.CellDoubleClick
        Try

            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub

            Dim myEventArgsValidacion = New EventArgsValidacion
            myEventArgsValidacion.FilaSeleccionadaDisponibles = uxgrdDisponibles.CurrentRow
            myEventArgsValidacion.FilaSeleccionadaAsignados = uxgrdAsignados.CurrentRow
            RaiseEvent GridAsignadosValidacionAsignacion(sender, myEventArgsValidacion)

            If Not myEventArgsValidacion.Cancelado Then
                Asignar()
            End If

        Catch ex As Exception
            LogModulo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The selected Disponibles rows are added to Asignados as new rows, and the duplicate check
    ''' runs before any table changes.
    ''' </summary>
    Public Sub Asignar()
        Try
            Dim myDatatableSeleccionadosBorrablesTipoDisponible As DataTable
            myDatatableSeleccionadosBorrablesTipoDisponible = CogeDataTableRegistrosSeleccionados(uxgrdDisponibles)

            If IsNothing(myDatatableSeleccionadosBorrablesTipoDisponible) Then
                MsgBox("Seleccione uno o varios registros a asignar.", MsgBoxStyle.Information, "Información")
                Exit Try
            End If

            ' If Asignados has never been loaded, it becomes an empty clone of Disponibles.
            If myDataTableAsignados Is Nothing Then
                If myDataTableDisponibles IsNot Nothing Then
                    myDataTableAsignados = myDataTableDisponibles.Clone
                    CargaGrid(myDataTableAsignados, uxgrdAsignados)
                Else
                    Throw New Exception("No hay datos en las tablas de disponibles ni en la de asignados.")
                End If
            End If

            ' One duplicate cancels the whole move. For example, if three rows are selected and
            ' one matches an assigned row, a single message is shown and none of the three move.
            If Not String.IsNullOrEmpty(sColumnaIntegridadReferencial) Then

                For Each oDataRowDisponibles As DataRow In myDatatableSeleccionadosBorrablesTipoDisponible.Rows
                    If oDataRowDisponibles(sColumnaIntegridadReferencial) IsNot DBNull.Value Then

                        For Each oDataRowAsignados As DataRow In myDataTableAsignados.Rows
                            ' Deleted assigned rows and DBNull values are ignored, so a row
                            ' removed earlier and not yet saved can be assigned again.
                            If (oDataRowAsignados.RowState <> DataRowState.Deleted) AndAlso (oDataRowAsignados(sColumnaIntegridadReferencial) IsNot DBNull.Value) Then
                                ' Both sides are compared as strings, so for example the number 7
                                ' on one side and the text "7" on the other count as the same
                                ' value.
                                If CType(oDataRowAsignados(sColumnaIntegridadReferencial), String) = CType(oDataRowDisponibles(sColumnaIntegridadReferencial), String) Then

                                    MsgBox("El registro ya está asignado.", MsgBoxStyle.Information, "Información")
                                    Exit Try
                                End If
                            End If
                        Next
                    End If
                Next
            End If


            Dim myListOfDataColumnsTypeA As List(Of DataColumn)
            Dim myListOfDataColumnsTypeD As List(Of DataColumn)
            ' TypeA adds Asignados-only columns to the selection and TypeD adds selection-only
            ' columns to Asignados. Only TypeD is removed afterwards.
            myListOfDataColumnsTypeA = IgualaEstructuraDatatables(myDataTableAsignados, myDatatableSeleccionadosBorrablesTipoDisponible)
            myListOfDataColumnsTypeD = IgualaEstructuraDatatables(myDatatableSeleccionadosBorrablesTipoDisponible, myDataTableAsignados)

            For Each oRow As DataRow In myDatatableSeleccionadosBorrablesTipoDisponible.Rows
                myDataTableAsignados.ImportRow(oRow)
                ' AcceptChanges first makes the imported row Unchanged, because SetAdded works
                ' only on Unchanged rows. A row that was Modified in Disponibles therefore ends as
                ' Added, with its current values.
                myDataTableAsignados.Rows(myDataTableAsignados.Rows.Count - 1).AcceptChanges()
                myDataTableAsignados.Rows(myDataTableAsignados.Rows.Count - 1).SetAdded()
            Next

            ' The rows are removed from the Disponibles grid only after all of them have been
            ' imported.
            EliminaListaRegistrosSeleccionados(uxgrdDisponibles)

            If (myListOfDataColumnsTypeD IsNot Nothing) AndAlso (myListOfDataColumnsTypeD.Count > 0) Then
                RestaurarDataTable(myDataTableAsignados, myListOfDataColumnsTypeD)
            End If

            If bAjustarDatosAnchoGrid = True Then
                FormatoRapidoGrid(uxgrdDisponibles, myGridDisponiblesAutoSizeColumnsMode, myGridDisponiblesColumnSortMode, iGridDisponiblesMinimunWidth)
                FormatoRapidoGrid(uxgrdAsignados, myGridAsignadosAutoSizeColumnsMode, myGridAsignadosColumnSortMode, iGridAsignadosMinimunWidth)
            End If

            ' GridAsignadosCambiado is raised before AsignacionCompletada.
            RaiseEvent GridAsignadosCambiado(Me, EventArgs.Empty)
            RaiseEvent AsignacionCompletada(Me, EventArgs.Empty)
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Every row that CogeListaRegistros returns from Disponibles is moved. Duplicates are dropped
    ''' one at a time instead of cancelling the whole move, and the Disponibles table is emptied at
    ''' the end.
    ''' </summary>
    Public Sub AsignarTodo()
        Try

            Dim bExisteRegistroEnGridAsignados As Boolean
            Dim myListDataRowSeleccionadosBorrables As List(Of DataRow)

            ' The rows come back as a List(Of DataRow), so deleting a row inside the loop below
            ' leaves the list that drives the loop unchanged.
            myListDataRowSeleccionadosBorrables = CogeListaRegistros(uxgrdDisponibles)

            If IsNothing(myListDataRowSeleccionadosBorrables) Then
                MsgBox("Seleccione uno o más registros a asignar.", MsgBoxStyle.Information, "Información")
                Exit Try
            End If

            ' If Asignados has never been loaded, it becomes an empty clone of Disponibles.
            If myDataTableAsignados Is Nothing Then
                If myDataTableDisponibles IsNot Nothing Then
                    myDataTableAsignados = myDataTableDisponibles.Clone
                    CargaGrid(myDataTableAsignados, uxgrdAsignados)
                Else
                    Throw New Exception("No hay datos en las tablas de disponibles ni en la de asignados.")
                End If
            End If

            Dim myListOfDataColumnsTypeD As List(Of DataColumn)

            Dim myListOfDataColumnsTypeA As List(Of DataColumn)
            ' TypeD adds Disponibles columns to Asignados and TypeA adds Asignados columns to
            ' Disponibles, and both are removed again at the end.
            myListOfDataColumnsTypeD = IgualaEstructuraDatatables(myDataTableDisponibles, myDataTableAsignados)
            myListOfDataColumnsTypeA = IgualaEstructuraDatatables(myDataTableAsignados, myDataTableDisponibles)

            For Each oRowDisponibles As DataRow In myListDataRowSeleccionadosBorrables

                ' The flag is reset for every row, so a match found for one row does not skip the
                ' next one.
                bExisteRegistroEnGridAsignados = False

                If Not String.IsNullOrEmpty(sColumnaIntegridadReferencial) AndAlso (oRowDisponibles(sColumnaIntegridadReferencial) IsNot DBNull.Value) Then

                    For Each oRowAsignados As DataRow In myDataTableAsignados.Rows

                        If (oRowAsignados.RowState <> DataRowState.Deleted) AndAlso (oRowAsignados(sColumnaIntegridadReferencial) IsNot DBNull.Value) AndAlso (CType(oRowAsignados(sColumnaIntegridadReferencial), String) = CType(oRowDisponibles(sColumnaIntegridadReferencial), String)) Then

                            bExisteRegistroEnGridAsignados = True
                            ' A row that is already assigned is deleted from Disponibles and not
                            ' imported, so it appears only once in Asignados.
                            oRowDisponibles.Delete()

                            If bAjustarDatosAnchoGrid = True Then
                                FormatoRapidoGrid(uxgrdAsignados, myGridAsignadosAutoSizeColumnsMode, myGridAsignadosColumnSortMode, iGridAsignadosMinimunWidth)
                            End If

                            Exit For
                        End If
                    Next
                End If

                If bExisteRegistroEnGridAsignados = False Then

                    myDataTableAsignados.ImportRow(oRowDisponibles)

                    ' As in Asignar, AcceptChanges followed by SetAdded marks the imported row as
                    ' Added whatever its state was in Disponibles.
                    myDataTableAsignados.Rows(myDataTableAsignados.Rows.Count - 1).AcceptChanges()
                    myDataTableAsignados.Rows(myDataTableAsignados.Rows.Count - 1).SetAdded()
                End If
            Next

            ' Every Disponibles row still present is then deleted, walking backwards because Added
            ' rows leave the collection as soon as they are deleted.
            For iContador As Integer = myDataTableDisponibles.Rows.Count - 1 To 0 Step -1
                If Not myDataTableDisponibles.Rows(iContador).RowState = DataRowState.Deleted Then

                    myDataTableDisponibles.Rows(iContador).Delete()
                End If
            Next


            ' Each table loses only the columns added to it for this move.
            If (myListOfDataColumnsTypeD IsNot Nothing) AndAlso (myListOfDataColumnsTypeD.Count > 0) Then
                RestaurarDataTable(myDataTableAsignados, myListOfDataColumnsTypeD)
            End If

            If (myListOfDataColumnsTypeA IsNot Nothing) AndAlso (myListOfDataColumnsTypeA.Count > 0) Then
                RestaurarDataTable(myDataTableDisponibles, myListOfDataColumnsTypeA)
            End If

            ' Only the Asignados grid is reformatted at the end.
            If bAjustarDatosAnchoGrid = True Then
                FormatoRapidoGrid(uxgrdAsignados, myGridAsignadosAutoSizeColumnsMode, myGridAsignadosColumnSortMode, iGridAsignadosMinimunWidth)
            End If

            RaiseEvent GridAsignadosCambiado(Me, EventArgs.Empty)
            RaiseEvent AsignacionCompletada(Me, EventArgs.Empty)
        Catch

        End Try
    End Sub


    ' Añadida salida con listados
    Private Function IgualaEstructuraDatatables(ByVal dataTableOrigenDatos As DataTable, ByVal dataTableDestinoDatos As DataTable) As List(Of DataColumn)
        ' Adds to the destination, with the same name and type, every origin column that the
        ' destination lacks, and returns those origin columns. For example, origin {A, B, C} and
        ' destination {A, B} add C and return [C]. The caller later passes the list to
        ' RestaurarDataTable on that destination.
        Try
            Dim bExisteEnDestino As Boolean
            Dim myListOfColumnsQueHayQueQuitarLuego As New List(Of DataColumn), sNombreColumna As String, oTipoDato As System.Type

            For Each myColumn As DataColumn In dataTableOrigenDatos.Columns
                sNombreColumna = myColumn.ColumnName
                oTipoDato = myColumn.DataType

                bExisteEnDestino = False

                For Each myColumnDestino As DataColumn In dataTableDestinoDatos.Columns
                    ' Names are matched with the = operator; data types are not compared, so a
                    ' same-named column of another type counts as present.
                    If myColumn.ColumnName = myColumnDestino.ColumnName Then
                        bExisteEnDestino = True
                        Exit For
                    End If

                Next

                If bExisteEnDestino = False Then
                    ' The new column carries only the name and type, with no default value,
                    ' expression or constraint.
                    dataTableDestinoDatos.Columns.Add(sNombreColumna, oTipoDato)
                    myListOfColumnsQueHayQueQuitarLuego.Add(myColumn)
                End If
            Next

            Return myListOfColumnsQueHayQueQuitarLuego

        Catch
            ' Nothing is returned on any failure, and every caller tests for Nothing before
            ' restoring.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes columns by name. The names come from the origin table's columns, so they match the
    ''' columns IgualaEstructuraDatatables added here.
    ''' </summary>
    Private Sub RestaurarDataTable(ByVal dataTable As DataTable, ByVal myListOfDataColumns As List(Of DataColumn))

        Try
            For Each oDataColumn As DataColumn In myListOfDataColumns
                ' Columns.Remove by name throws when no such column exists. The first failure ends
                ' the loop, and later columns in the list stay in the table.
                dataTable.Columns.Remove(oDataColumn.ColumnName)

            Next

        Catch ex As Exception
            LogModulo(ex, Me, True, "Compruebe que todas las columnas que están en el grid de arriba coincide su DataPropertyName con las de abajo, y que los dos procedimientos de Select devuelvan todas las columnas con sus nombres correctos.")
        End Try
    End Sub

    ''' <summary>
    ''' A CollectionBase of DataGridViewColumn that raises CollectionChanged after each change made
    ''' through Item, Add, Insert, Remove or Sort. The panel exposes two of these as
    ''' designer-serialized column templates.
    ''' </summary>
    Public Class DataGridViewColumnCustomCollection
        Inherits CollectionBase

        Public Event CollectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Default Public Property Item(ByVal index As Integer) As DataGridViewColumn
            Get
                Return CType(List(index), DataGridViewColumn)
            End Get
            Set(ByVal value As DataGridViewColumn)
                List(index) = value
                RaiseEvent CollectionChanged(Me, New System.EventArgs())
            End Set
        End Property

        Public Function Add(ByVal value As DataGridViewColumn) As Integer
            ' Add returns the index that the inner list gives the new column.
            Dim i As Integer = List.Add(value)
            RaiseEvent CollectionChanged(Me, New System.EventArgs())
            Return i
        End Function

        Public Function Insert(ByVal index As Integer, ByVal value As DataGridViewColumn) As Integer
            List.Insert(index, value)
            RaiseEvent CollectionChanged(Me, New System.EventArgs())
        End Function

        Public Function Remove(ByVal value As DataGridViewColumn) As Integer
            List.Remove(value)
            RaiseEvent CollectionChanged(Me, New System.EventArgs())
        End Function

        Public Sub Sort(ByVal value As DataGridViewColumn)
            Me.InnerList.Sort()
            RaiseEvent CollectionChanged(Me, New System.EventArgs())
        End Sub

        Public Function Contains(ByVal value As DataGridViewColumn) As Integer
            ' CInt of a Boolean gives -1 for True and 0 for False, so a caller testing the result
            ' should compare it with 0.
            Return CInt(List.Contains(value))
        End Function

        Public Function IndexOf(ByVal value As DataGridViewColumn) As Integer
            ' Returns -1 when the column is not in the collection.
            Return List.IndexOf(value)
        End Function

        Private Sub OnCustomTableRowChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CollectionChanged(Me, New System.EventArgs())
        End Sub
    End Class

    ''' <summary>
    ''' Shows or hides both assign buttons together. iVisibilidadBotones is not updated, so
    ''' BotonesAsignacion can afterwards report a value that the buttons no longer match.
    ''' </summary>
    Public Sub PonerVisibilidadBotonesAsignar(ByVal visible As Boolean)
        uxbtnAsignar.Visible = visible
        uxbtnAsignarTodo.Visible = visible
    End Sub

    ''' <summary>
    ''' Shows or hides both remove buttons together, also without updating iVisibilidadBotones.
    ''' </summary>
    Public Sub PonerVisibilidadBotonesEliminar(ByVal visible As Boolean)
        uxbtnEliminar.Visible = visible
        uxbtnEliminarTodo.Visible = visible
    End Sub

    ''' <summary>
    ''' Carries the current row of each grid to the validation handlers. Cancelado starts False, so
    ''' a move goes ahead unless a handler sets it to True.
    ''' </summary>
    Public Class EventArgsValidacion
        Inherits System.EventArgs
        Private _Cancelado As Boolean
        Private _FilaSeleccionadaDisponibles As DataGridViewRow
        Private _FilaSeleccionadaAsignados As DataGridViewRow

        Public Property Cancelado() As Boolean
            Get
                Return _Cancelado
            End Get
            Set(ByVal Value As Boolean)
                _Cancelado = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds the Disponibles grid's CurrentRow when the event was raised, or Nothing if that
        ''' grid had no current cell.
        ''' </summary>
        Public Property FilaSeleccionadaDisponibles() As DataGridViewRow
            Get
                Return _FilaSeleccionadaDisponibles
            End Get
            Set(ByVal Value As DataGridViewRow)
                _FilaSeleccionadaDisponibles = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds the Asignados grid's CurrentRow when the event was raised, or Nothing if that grid
        ''' had no current cell.
        ''' </summary>
        Public Property FilaSeleccionadaAsignados() As DataGridViewRow
            Get
                Return _FilaSeleccionadaAsignados
            End Get
            Set(ByVal Value As DataGridViewRow)
                _FilaSeleccionadaAsignados = Value
            End Set
        End Property
    End Class

#End Region

End Class
