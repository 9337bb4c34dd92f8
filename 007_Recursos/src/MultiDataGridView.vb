Option Explicit On
Option Strict Off
Option Infer Off

Imports System.ComponentModel
Imports Recursos.Comun

''' <summary>
''' Data grid loaded through ProcSelect and saved through ProcInsert, ProcUpdate and ProcDelete.
''' Adding and deleting go only through its context menu, the Delete key and the public methods.
''' </summary>
Public Class MultiDataGridView

#Region "Declaraciones"

    ''' <summary>
    ''' Se dispara antes de eliminar el registro seleccionado.
    ''' </summary>
    Public Event AntesDeEliminar(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' WithEvents, so handlers attach when the field is assigned.
    ''' </summary>
    Protected WithEvents myParentControl As Control

    Protected WithEvents myForm As ControlUX.GalvaraForm

    Protected bCargado As Boolean

    ''' <summary>
    ''' Indica si se está cargando datos en el grid. 
    ''' </summary>
    ''' <remarks>Evita que al cargar el grid se produzcan eventos como CellEndEdit.</remarks>
    Private bCargandoDatos As Boolean

    ''' <summary>
    ''' Set once CargaDatos has loaded the table. It stops the first Paint from loading again.
    ''' </summary>
    Private bDatosCargados As Boolean

    ''' <summary>
    ''' Almacena el tamaño mínimo establecido para el grid en tiempo de diseño o heredado.
    ''' </summary>
    Private myMinSize As Size
    ''' <summary>
    ''' Almacena el tamaño del control antes de ampliarlo al ganar el foco.
    ''' </summary>
    Private mySize As Size
    ''' <summary>
    ''' Entero que será utilizado como el porcentaje que se reducirá o ampliará la altura del control cuando este pierda o gane el foco (respectivamente).
    ''' </summary>
    Private iMultiplicadorAltura As Integer
    ''' <summary>
    ''' Entero que será utilizado como el porcentaje que se reducirá o ampliará la anchura del control cuando este pierda o gane el foco (respectivamente).
    ''' </summary>
    Private iMultiplicadorAnchura As Integer
    Private bRedimensionarConRuedaRaton As Boolean
    ''' <summary>
    ''' Set by KeyDown of Ctrl and cleared by any KeyUp. It enables wheel resizing.
    ''' </summary>
    Private bTeclaControlPulsada As Boolean

    ''' <summary>
    ''' True only when a column bound to CampoOrdenacion was found.
    ''' </summary>
    Private bVerColumnasOrdenacion As Boolean
    Private sProcSelect As String
    Private sProcInsert As String
    Private sProcUpdate As String
    Private sProcDelete As String
    Private myGestorParametrosSelect As Datos.MultiDataParametrosSelect
    Private myMultiDataParametrosGuardar As Datos.MultiDataParametrosGuardar
    Private sParametroId As String
    Private sCampoId As String
    Private sCampoOrdenacion As String

    Private iInicioOrdenacion As Integer
    Private bCargarDatosAlIniciar As Boolean

    Private myDataTable As DataTable

    Private WithEvents myColumnaSubir As DataGridViewImageColumn
    Private WithEvents myColumnaBajar As DataGridViewImageColumn

    Private myColumnaOrdenacion As DataGridViewColumn

    Private myContextMenuStrip As ContextMenuStrip
    Private WithEvents myMenuAñadir As ToolStripMenuItem
    Private WithEvents myMenuEliminar As ToolStripMenuItem
    Private WithEvents myMenuRealizarLlamada As ToolStripMenuItem
    Private WithEvents myMenuEnviarEmail As ToolStripMenuItem

    Private WithEvents mylblAyuda As Label

    Private bPermitirEliminarRegistrosSeleccionadosActualmente As Boolean

    Private bPermitirAñadirRegistros As Boolean
    Private bPermitirEliminarRegistros As Boolean

#End Region

#Region "Propiedades"

    ''' <summary>
    ''' Tamaño mínimo del control.
    ''' </summary>
    ''' <remarks>
    ''' Si se especifica en tiempo de diseño un tamaño inferior al mínimo establecido en tiempo de diseño o heredado, el tamaño mínimo
    ''' establecido en el control tendrá la máxima prioridad.
    ''' </remarks>
    Overloads Property MinimumSize() As Size
        Get
            ' The setter keeps each dimension at or above myMinSize. E.g. myMinSize 200x100 and a
            ' value of 150x300 gives 200x300. Code that sets MyBase.MinimumSize skips this clamp.
            MinimumSize = MyBase.MinimumSize
        End Get
        Set(ByVal Value As Size)
            Try
                If Value.Width < myMinSize.Width Then
                    Value = New Size(myMinSize.Width, Value.Height)
                End If
                If Value.Height < myMinSize.Height Then
                    Value = New Size(Value.Width, myMinSize.Height)
                End If
                MyBase.MinimumSize = Value
            Catch ex As Exception
                Call ControlErrores.Log(ex, myForm)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el porcentaje de ampliación / disminución de la altura del control cuando este gane / pierda el foco.
    ''' </summary>
    <Description("Obtiene o establece el porcentaje de ampliación / disminución de la altura del control cuando este gane / pierda el foco."), DefaultValue(100), Browsable(True)> _
    Property MultiplicadorAltura() As Integer
        Set(ByVal Value As Integer)
            Try
                ' Value is already an Integer, so only the "> 0" check filters anything. Zero or
                ' negative values are ignored and the previous multiplier is kept.
                If IsNumeric(Value) Then
                    If CInt(Value) > 0 Then
                        iMultiplicadorAltura = Value
                    End If
                End If
            Catch ex As Exception
                Call ControlErrores.Log(ex, myForm)
            End Try
        End Set
        Get
            MultiplicadorAltura = iMultiplicadorAltura
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece el porcentaje de ampliación / disminución de la anchura del control cuando este gane / pierda el foco.
    ''' </summary>
    <Description("Obtiene o establece el porcentaje de ampliación / disminución de la anchura del control cuando este gane / pierda el foco."), DefaultValue(100), Browsable(True)> _
    Property MultiplicadorAnchura() As Integer
        Set(ByVal Value As Integer)
            Try
                ' Same rule as MultiplicadorAltura: zero or negative values are ignored.
                If IsNumeric(Value) Then
                    If CInt(Value) > 0 Then
                        iMultiplicadorAnchura = Value
                    End If
                End If
            Catch ex As Exception
                Call ControlErrores.Log(ex, myForm)
            End Try
        End Set
        Get
            MultiplicadorAnchura = iMultiplicadorAnchura
        End Get
    End Property

    ''' <summary>
    ''' Indica si se permite al usuario redimensionar el control al pulsar [Control] + [Rueda del ratón].
    ''' </summary>
    <Description("Indica si se permite al usuario redimensionar el control al pulsar [Control] + [Rueda del ratón]."), DefaultValue(True), Browsable(True)> _
    Property RedimensionarConRuedaRaton() As Boolean
        Set(Value As Boolean)
            bRedimensionarConRuedaRaton = Value
        End Set
        Get
            RedimensionarConRuedaRaton = bRedimensionarConRuedaRaton
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos existentes.
    ''' </summary>
    <Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos existentes."), Browsable(True)> _
    Property ProcSelect() As String
        Get
            ProcSelect = sProcSelect
        End Get
        Set(Value As String)
            sProcSelect = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del procedimiento almacenado con el que se insertarán los datos nuevos.
    ''' </summary>
    <Description("Obtiene o establece el nombre del procedimiento almacenado con el que se insertarán los datos nuevos."), Browsable(True)> _
    Property ProcInsert() As String
        Get
            ProcInsert = sProcInsert
        End Get
        Set(Value As String)
            sProcInsert = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del procedimiento almacenado con el que se modificarán los datos existentes.
    ''' </summary>
    <Description("Obtiene o establece el nombre del procedimiento almacenado con el que se modificarán los datos existentes."), Browsable(True)> _
    Property ProcUpdate() As String
        Get
            ProcUpdate = sProcUpdate
        End Get
        Set(Value As String)
            sProcUpdate = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del procedimiento almacenado con el que se eliminarán los datos existentes.
    ''' </summary>
    <Description("Obtiene o establece el nombre del procedimiento almacenado con el que se eliminarán los datos existentes."), Browsable(True)> _
    Property ProcDelete() As String
        Get
            ProcDelete = sProcDelete
        End Get
        Set(Value As String)
            sProcDelete = Value
        End Set
    End Property

    ''' <summary>
    ''' Colección de parámetros del procedimiento Select.
    ''' </summary>
    <Description("Colección de parámetros del procedimiento Select."), Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property ParametrosSelect() As Datos.MultiDataParametrosSelect
        Get
            Return myGestorParametrosSelect
        End Get
        Set(value As Datos.MultiDataParametrosSelect)
            myGestorParametrosSelect = value
        End Set
    End Property

    ''' <summary>
    ''' Colección de parámetros que se utilizarán para guardar los cambios realizados.
    ''' No se debe añadir a esta colección el parámetro Id, puesto que existe otra propiedad para eso.
    ''' </summary>
    <Description("Colección de parámetros que se utilizarán para guardar los cambios realizados." & vbCrLf & "No se debe añadir a esta colección el parámetro Id, puesto que existe otra propiedad para eso."), Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property ParametrosGuardar() As Datos.MultiDataParametrosGuardar
        Get
            Return myMultiDataParametrosGuardar
        End Get
        Set(value As Datos.MultiDataParametrosGuardar)
            myMultiDataParametrosGuardar = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del parámetro que hace referencia a la clave principal de la tabla.
    ''' </summary>
    <Description("Obtiene o establece el nombre del parámetro que hace referencia a la clave principal de la tabla."), Browsable(True)> _
    Public Property ParametroId() As String
        Get
            ParametroId = sParametroId
        End Get
        Set(Value As String)
            sParametroId = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre de la columna que es clave principal de la tabla.
    ''' </summary>
    <Description("Obtiene o establece el nombre de la columna que es clave principal de la tabla."), Browsable(True)> _
    Public Property CampoId() As String
        Get
            CampoId = sCampoId
        End Get
        Set(Value As String)
            sCampoId = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del campo de ordenación o prioridad. Sólo se añadirán o eliminarán al mostrarse el formulario, o al llamar 
    ''' a los métodos AñadirColumnasOrdenacion y EliminarColumnasOrdenacion.
    ''' </summary>
    <Description("Obtiene o establece el nombre del campo de ordenación o prioridad. Sólo se añadirán o eliminarán al mostrarse el formulario, o al llamar a los métodos AñadirColumnasOrdenacion y EliminarColumnasOrdenacion."), Browsable(True)> _
    Public Property CampoOrdenacion() As String
        Get
            CampoOrdenacion = sCampoOrdenacion
        End Get
        Set(Value As String)
            sCampoOrdenacion = Value
            ' Looks for the ordering column right away. If the columns do not exist yet, nothing
            ' is found and Cargar runs the lookup again.
            Call VerColumnasOrdenacion(Value)
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el valor entero del que se partirá en el campo indicado mediante la propiedad CampoOrdenacion.
    ''' </summary>
    <Description("Obtiene o establece el valor entero del que se partirá en el campo indicado mediante la propiedad CampoOrdenacion."), Browsable(True), DefaultValue(1)> _
    Public Property InicioOrdenacion() As Integer
        Set(Value As Integer)
            iInicioOrdenacion = Value
        End Set
        Get
            InicioOrdenacion = iInicioOrdenacion
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece si se cargarán los datos en el control al cargarse este en el formulario
    ''' </summary>
    <Description("Obtiene o establece si se cargarán los datos en el control al cargarse este en el formulario"), Browsable(True), DefaultValue(True)> _
    Public Property CargarDatosAlIniciar() As Boolean
        Set(Value As Boolean)
            bCargarDatosAlIniciar = Value
        End Set
        Get
            CargarDatosAlIniciar = bCargarDatosAlIniciar
        End Get
    End Property

    ''' <summary>
    ''' Este elemento no tiene efecto alguno en el control.
    ''' </summary>
    <Browsable(False)> _
    Overloads Property AllowUserToAddRows() As Boolean
        Set(Value As Boolean)
            ' The value passed in is ignored and the base property is always False. Rows are added
            ' only through AñadirRegistro.
            MyBase.AllowUserToAddRows = False
        End Set
        Get
            AllowUserToAddRows = False
        End Get
    End Property

    ''' <summary>
    ''' Este elemento no tiene efecto alguno en el control.
    ''' </summary>
    <Browsable(False)> _
    Overloads Property AllowUserToDeleteRows() As Boolean
        Set(Value As Boolean)
            ' The value passed in is ignored. Deletion goes only through EliminarRegistros, so
            ' AntesDeEliminar and the confirmation always apply.
            MyBase.AllowUserToDeleteRows = False
        End Set
        Get
            AllowUserToDeleteRows = False
        End Get
    End Property

    ''' <summary>
    ''' Indica si se permite al usuario eliminar los registros actualmente seleccionados en el control. Sólo tendrá efecto
    ''' durante el siguiente evento UserDeletedRow o UserDeletingRow, y luego se restablecerá a True automáticamente.
    ''' </summary>
    <Browsable(False)> _
    Public Property PermitirEliminarRegistrosSeleccionadosActualmente() As Boolean
        Set(Value As Boolean)
            bPermitirEliminarRegistrosSeleccionadosActualmente = Value
        End Set
        Get
            PermitirEliminarRegistrosSeleccionadosActualmente = bPermitirEliminarRegistrosSeleccionadosActualmente
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece si se permite al usuario añadir nuevos registros.
    ''' </summary>
    <Description("Obtiene o establece si se permite al usuario añadir nuevos registros."), Browsable(True), DefaultValue(True)> _
    Public Property PermitirAñadirRegistros() As Boolean
        Get
            Return bPermitirAñadirRegistros
        End Get
        Set(ByVal value As Boolean)
            bPermitirAñadirRegistros = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se permite al usuario eliminar registros.
    ''' </summary>
    <Description("Obtiene o establece si se permite al usuario eliminar registros."), Browsable(True), DefaultValue(True)> _
    Public Property PermitirEliminarRegistros() As Boolean
        Get
            Return bPermitirEliminarRegistros
        End Get
        Set(ByVal value As Boolean)
            bPermitirEliminarRegistros = value
        End Set
    End Property

#End Region

#Region "Procedimientos públicos"

    ''' <summary>
    ''' One-time setup: sizes, up/down columns, context menu and help label. Called from
    ''' Inicializacion.
    ''' </summary>
    Protected Overridable Sub Cargar()
        Dim row As DataGridViewRow

        ' Without the base's empty new-row placeholder, every grid row corresponds to a DataTable
        ' row.
        MyBase.AllowUserToAddRows = False

        ' A zero minimum dimension counts as unset and is filled from myMinSize.
        If MyBase.MinimumSize.Width = 0 Then
            MyBase.MinimumSize = New Size(myMinSize.Width, MyBase.MinimumSize.Height)
        End If
        If MyBase.MinimumSize.Height = 0 Then
            MyBase.MinimumSize = New Size(MyBase.MinimumSize.Width, myMinSize.Height)
        End If

        ' Baseline size for the focus grow/shrink, taken before any focus change.
        mySize = Me.Size

        ' Cells enter edit mode only through the BeginEdit call in CellEnter.
        Me.EditMode = DataGridViewEditMode.EditProgrammatically

        With myColumnaSubir
            .HeaderText = "Subir"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 32
            .MinimumWidth = 32
        End With

        With myColumnaBajar
            .HeaderText = "Bajar"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 32
            .MinimumWidth = 32
        End With

        ' Menus, images and the help label need the runtime resource manager, so they are built
        ' only outside the designer.
        If Not GLOBAL_TiempoDiseno Then
            Try
                If Not bDatosCargados Then
                    For Each row In Me.Rows
                        Call Me.Rows.Remove(row)
                    Next
                End If
            Catch
            End Try

            With Me.myMenuAñadir
                .Text = "Añadir registro"
                .Image = GLOBAL_ResourceManager.GetObject("Nuevo16")
            End With

            With myMenuEliminar
                .Text = "Eliminar registro"
                .Image = GLOBAL_ResourceManager.GetObject("CheckNo16")
            End With

            With myMenuRealizarLlamada
                .Text = "Realizar llamada al"
                .Image = GLOBAL_ResourceManager.GetObject("Llamada16")
                .Visible = False
            End With

            With myMenuEnviarEmail
                .Text = "Enviar correo electrónico"
                .Image = GLOBAL_ResourceManager.GetObject("AvisosEnviarMail16")
                .Visible = False
            End With

            With myContextMenuStrip
                .Items.Add(myMenuAñadir)
                .Items.Add(myMenuEliminar)
                .Items.Add(myMenuRealizarLlamada)
                .Items.Add(myMenuEnviarEmail)
                ' Disabled items stay in the menu, marked as disabled, rather than being hidden.
                If Not bPermitirAñadirRegistros Then
                    myMenuAñadir.Text = myMenuAñadir.Text & " (deshabilitado)"
                    myMenuAñadir.Enabled = False
                End If
                If Not bPermitirEliminarRegistros Then
                    myMenuEliminar.Text = myMenuEliminar.Text & " (deshabilitado)"
                    myMenuEliminar.Enabled = False
                End If
            End With

            ' An image cell with no value would otherwise show the default error image. Rows
            ' without a value show nothing instead.
            myColumnaSubir.DefaultCellStyle.NullValue = Nothing
            myColumnaBajar.DefaultCellStyle.NullValue = Nothing

            ' The custom template also gives new rows no image.
            myColumnaSubir.CellTemplate = New CustomDataGridViewImageCell()
            myColumnaBajar.CellTemplate = New CustomDataGridViewImageCell()

            myColumnaSubir.Image = CType(GLOBAL_ResourceManager.GetObject("Subir16"), Bitmap)
            myColumnaBajar.Image = CType(GLOBAL_ResourceManager.GetObject("BajarRojo16"), Bitmap)

            ' Runs the lookup again for an ordering field that was set before the bound columns
            ' existed.
            If (Not String.IsNullOrEmpty(sCampoOrdenacion)) AndAlso (Not Me.Columns.Contains(myColumnaSubir)) Then
                Call Me.VerColumnasOrdenacion(sCampoOrdenacion)
            End If

            ' Adds or removes the up/down columns depending on whether a column bound to
            ' CampoOrdenacion was found.
            If bVerColumnasOrdenacion Then
                Call Me.AñadirColumnasOrdenacion()
            Else
                Call Me.EliminarColumnasOrdenacion()
            End If

            With mylblAyuda
                .Parent = myParentControl
                .Visible = False
                .BorderStyle = BorderStyle.FixedSingle
                .BackColor = Color.LightYellow
                .AutoSize = True
                ' When neither adding nor deleting is allowed, no text is set. MouseEnter never
                ' shows the label in that case.
                If bPermitirAñadirRegistros And bPermitirEliminarRegistros Then
                    .Text = "Haga click con el botón derecho del ratón" & vbNewLine & "para añadir y eliminar registros."
                ElseIf bPermitirAñadirRegistros Then
                    .Text = "Haga click con el botón derecho del ratón" & vbNewLine & "para añadir registros."
                ElseIf bPermitirEliminarRegistros Then
                    .Text = "Haga click con el botón derecho del ratón" & vbNewLine & "para eliminar registros."
                End If
            End With

        End If
    End Sub

    ''' <summary>
    ''' Carga los datos en el control.
    ''' </summary>
    ''' <remarks>
    ''' Para que funcione, se debe haber inicializado la propiedad ProcSelect con el nombre del Procedimiento Almacenado que debe tener
    ''' todo el código para devolver los datos correspondientes.
    ''' </remarks>
    Public Overridable Sub CargaDatos(Optional ByVal dataTable As DataTable = Nothing)
        ' Uses the given DataTable, or runs ProcSelect with ParametrosSelect. Errors are logged,
        ' not thrown.
        Try
            Cursor = Cursors.WaitCursor

            ' Both the connection and ProcSelect are required, even when a DataTable is passed in.
            If Not GLOBAL_Conexion Is Nothing AndAlso Not String.IsNullOrEmpty(sProcSelect) Then
                If Not dataTable Is Nothing Then
                    myDataTable = dataTable
                Else
                    myDataTable = Datos.Select(sProcSelect, CType(myGestorParametrosSelect.Parametros.Clonar(), Datos.GestorParametros))
                End If

                ' While this flag is set, CellEnter and CellEndEdit do nothing for the cells being
                ' filled.
                bCargandoDatos = True
                ControlUX.CargaGrid(myDataTable, Me)
                bCargandoDatos = False

                bDatosCargados = True
            Else
                ' Caught just below and logged, so the caller sees no exception.
                Throw New Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Sends inserts, updates and deletes of the loaded table through the three procedures, with
    ''' CampoId bound to ParametroId.
    ''' </summary>
    Public Overridable Sub GuardaDatos()
        Dim myGestorEnlaces As New Datos.GestorEnlaces(myDataTable)
        Dim myParametro As Datos.ParametroGuardar

        Try
            Cursor = Cursors.WaitCursor

            ' para evitar que se haya quedado alguna celda sin actualizar su valor (la última marcada por el usuario)
            Call EndEdit()

            With myGestorEnlaces
                .ProcedimientoInsert = sProcInsert
                .ProcedimientoUpdate = sProcUpdate
                .ProcedimientoDelete = sProcDelete
                ' The key column is bound first, followed by the parameters from
                ' ParametrosGuardar.
                .Add(sCampoId, sParametroId, True)
                For Each myParametro In myMultiDataParametrosGuardar
                    ' A parameter with ValorPorDefecto sends that fixed value for every row.
                    ' Without one, it is read from column NombreColumna.
                    If Not String.IsNullOrEmpty(myParametro.ValorPorDefecto) Then
                        .ParametrosExtra.Add(myParametro.NombreParametro, myParametro.ValorPorDefecto, myParametro.TipoDato)
                    Else
                        Call .Add(myParametro.NombreColumna, myParametro.NombreParametro, myParametro.TipoDato)
                    End If
                Next
                .Actualiza()
            End With
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Runs Cargar once, from whichever of BeforeLoad or the first Paint comes first.
    ''' </summary>
    Private Sub Inicializacion()
        Try
            ' El flag bCargado impide que este Sub se llame más de una vez. 
            If Not bCargado Then
                ' Se comprueba que el formulario que contiene el control sea de tipo GalvaraForm o un derivado de este.
                Call CogerFormulario()
                ' bCargado is set only after Cargar succeeds. If Cargar fails, the error is
                ' swallowed and the next trigger tries again.
                Call Cargar()
                bCargado = True
            End If
        Catch
        End Try
    End Sub

    Private Sub MultiDataGridView_BindingContextChanged(sender As Object, e As EventArgs) Handles Me.BindingContextChanged
        Try
            ' Este evento se produce durante el enlace de datos una vez inicializado el formulario, y vuelve a lanzarse si los datos enlazados
            ' son cambiados.
            RemoveHandler Me.BindingContextChanged, AddressOf MultiDataGridView_BindingContextChanged
            If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then
                Call CogerFormulario()
            End If
        Catch
        End Try
    End Sub

    Private Sub MultiDataGridView_ParentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ParentChanged
        Try
            RemoveHandler Me.ParentChanged, AddressOf MultiDataGridView_ParentChanged
            ' Only the first parent is kept. The help label is placed in this parent, and later
            ' reparenting is not followed.
            myParentControl = Me.Parent
        Catch
        End Try
    End Sub

    Private Sub MultiDataGridView_Paint(sender As Object, e As EventArgs) Handles Me.Paint
        Try
            RemoveHandler Me.Paint, AddressOf MultiDataGridView_Paint

            ' Site is Nothing outside the designer.
            If Me.Site Is Nothing Then
                ' We are in runtime.
                If Not bCargado Then
                    ' BeforeLoad and the first Paint can both start initialisation, and bCargado
                    ' makes it run once.
                    Call Inicializacion()
                End If
                If Not GLOBAL_TiempoDiseno AndAlso bCargarDatosAlIniciar AndAlso Not bDatosCargados Then
                    ' With CargarDatosAlIniciar, data is loaded on the first paint unless it is
                    ' already loaded.
                    Call Me.CargaDatos()
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub myForm_BeforeLoad(sender As Object, e As EventArgs) Handles myForm.BeforeLoad
        Try
            RemoveHandler myForm.BeforeLoad, AddressOf myForm_BeforeLoad
            If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then
                Call Inicializacion()
            End If
        Catch
        End Try
    End Sub

    Private Sub CogerFormulario()
        ' Se comprueba que el formulario que contiene el control sea de tipo GalvaraForm o un derivado de este.
        If myForm Is Nothing Then
            Dim myFormTemp As Form = Me.FindForm()

            If Not myFormTemp Is Nothing Then
                ' Forms that are not GalvaraForm leave myForm as Nothing. Errors are then logged
                ' without a form.
                myForm = TryCast(myFormTemp, ControlUX.GalvaraForm) ' En caso de no ser de tipo GalvaraForm, se almacena Nothing.
            End If
        End If
    End Sub

    ''' <summary>
    ''' Muestra u oculta las columnas para cambiar el orden de un registro que utilizarán para subir o bajar un registro directamente en el 
    ''' grid.
    ''' </summary>
    Private Sub VerColumnasOrdenacion(ByVal sCampo As String)
        ' Sets myColumnaOrdenacion and bVerColumnasOrdenacion from the column bound to sCampo. A
        ' null or empty name clears both.
        Dim objColumna As DataGridViewColumn, objCelda As DataGridViewCell
        Try
            If Not String.IsNullOrEmpty(sCampo) Then
                For Each objColumna In Me.Columns
                    If objColumna.DataPropertyName = sCampo Then
                        myColumnaOrdenacion = objColumna
                        If Me.RowCount > 0 Then
                            If Me.CurrentRow Is Nothing Then
                                ' Seleccionamos la última celda visible del grid, puesto que la primera posible celda en tener el foco
                                ' es una de las columnas de prioridad y el usuario podría pulsar la flecha cuando aún no hay un registro
                                ' con nada reseñable que mover en el grid.
                                Call Me.ClearSelection()
                                For Each objCelda In Me.Rows(Me.Rows.Count - 1).Cells
                                    If objCelda.Visible Then
                                        Me.CurrentCell = objCelda
                                        Exit For
                                    End If
                                Next
                            End If

                            If myDataTable.Rows.Count = 0 Then
                                ' Si no hay datos en el grid, la columna de ordenación quedará vacía y el usuario no podrá utilizar las demás columnas
                                ' para "empezar a mover filas". Por tanto se establece un valor inicial para empezar a ordenar.
                                Call PonerValorColumnaOrdenacion(Me.CurrentRow)
                            End If

                        End If
                        ' Stops at the first column bound to sCampo. The Else branch clears the
                        ' result for columns that do not match, so it reflects only whether a
                        ' match was found.
                        bVerColumnasOrdenacion = True
                        Exit Sub
                    Else
                        myColumnaOrdenacion = Nothing
                        bVerColumnasOrdenacion = False
                    End If
                Next
            Else
                myColumnaOrdenacion = Nothing
                bVerColumnasOrdenacion = False
            End If
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub


    ''' <summary>
    ''' Adds the up/down columns if they are missing. Calling it more than once is harmless.
    ''' </summary>
    Public Sub AñadirColumnasOrdenacion()
        Try
            If Not Columns.Contains(myColumnaSubir) Then
                Call Columns.Add(myColumnaSubir)
            End If
            If Not Columns.Contains(myColumnaBajar) Then
                Call Columns.Add(myColumnaBajar)
            End If

            ' Header sorting is turned off on all columns. Renumbering follows display order, so a
            ' header click must not reorder the rows.
            If (Columns.Contains(myColumnaSubir)) Or (Columns.Contains(myColumnaBajar)) Then
                Try
                    Dim myColumna As DataGridViewColumn
                    For Each myColumna In Me.Columns
                        myColumna.SortMode = DataGridViewColumnSortMode.NotSortable
                    Next
                Catch
                End Try
            End If
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Public Sub EliminarColumnasOrdenacion()
        Try
            If Me.Columns.Contains(myColumnaSubir) Then
                Call Me.Columns.Remove(myColumnaSubir)
            End If
            If Me.Columns.Contains(myColumnaBajar) Then
                Call Me.Columns.Remove(myColumnaBajar)
            End If
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

#End Region

#Region "Eventos"

#Region "Procedimientos privados"

    Private Sub myMenuItemAñadir_Click(sender As Object, e As EventArgs) Handles myMenuAñadir.Click
        Call Me.AñadirRegistro()
    End Sub

    Private Sub myMenuItemEliminar_Click(sender As Object, e As EventArgs) Handles myMenuEliminar.Click
        ' Raised before deleting so that handlers can set
        ' PermitirEliminarRegistrosSeleccionadosActualmente to False and cancel this deletion.
        RaiseEvent AntesDeEliminar(Me, EventArgs.Empty)
        Call Me.EliminarRegistros(True)
    End Sub

    Public Sub AñadirRegistro()
        AñadirRegistro(Nothing)
    End Sub

    ''' <summary>
    ''' Adds a copy of fila, or an empty row when fila is Nothing, and numbers it when
    ''' CampoOrdenacion is set.
    ''' </summary>
    Public Sub AñadirRegistro(ByRef fila As DataRow)
        Try
            If Not fila Is Nothing Then
                ' Copies the values into a new row of this table, because a row from another table
                ' cannot be added directly.
                Dim myRow As DataRow = myDataTable.NewRow()
                myRow.ItemArray = fila.ItemArray
                myDataTable.Rows.Add(myRow)
            Else
                ' Adds an empty row. Only the ordering field below gets a value.
                myDataTable.Rows.Add()
            End If
            If Not String.IsNullOrEmpty(sCampoOrdenacion) Then
                ' The first row always starts the sequence at InicioOrdenacion.
                If myDataTable.Rows.Count = 1 Then
                    myDataTable.Rows(myDataTable.Rows.Count - 1)(sCampoOrdenacion) = iInicioOrdenacion
                Else
                    ' Numbers the new row from the grid's RowCount, not the table's count. With
                    ' InicioOrdenacion 1 and RowCount 3 the new row gets 3.
                    myDataTable.Rows(myDataTable.Rows.Count - 1)(sCampoOrdenacion) = iInicioOrdenacion + RowCount - 1
                End If
            End If
            Call Me.Refresh()
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected rows from the table after an optional question. With nothing selected
    ''' it only warns.
    ''' </summary>
    Public Sub EliminarRegistros(Optional ByVal bPedirConfirmacionAlUsuario As Boolean = True)
        Dim lSeleccionados As Generic.List(Of DataRow), myRow As DataRow

        Cursor = Cursors.WaitCursor

        lSeleccionados = ControlUX.CogeListaRegistrosSeleccionados(Me)

        If lSeleccionados Is Nothing OrElse lSeleccionados.Count = 0 Then
            Call MsgBox("Seleccione un registro.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Atención")
        ElseIf bPermitirEliminarRegistrosSeleccionadosActualmente Then
            ' Deletion goes ahead unless the answer is No. Passing False skips the question.
            If Not bPedirConfirmacionAlUsuario OrElse MsgBox("¿Seguro que desea eliminar el/los registro(s) seleccionado(s)?", MsgBoxStyle.YesNo, "Pregunta") <> MsgBoxResult.No Then
                Me.Select()
                Call EndEdit()
                For Each myRow In lSeleccionados
                    ' Rows can already be deleted, and calling Delete on a deleted row raises an
                    ' exception.
                    If myRow.RowState <> DataRowState.Deleted Then
                        ' Delete only marks the row. The actual removal is sent through ProcDelete
                        ' in GuardaDatos. Rows added since loading are dropped from the table
                        ' outright.
                        Call myRow.Delete()
                    End If
                Next
                Call Refresh()
                Call ReiniciaGrid()
                ' Closes the gaps left in the ordering values by the deleted rows.
                Call ComprobarOrdenacion()
            End If
        End If

        ' Reset after every attempt, so a cancel set by AntesDeEliminar lasts for one deletion
        ' only.
        bPermitirEliminarRegistrosSeleccionadosActualmente = True

        Cursor = Cursors.Default
    End Sub

    Private Sub MultiDataGridView_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        Dim myHitTestInfo As DataGridView.HitTestInfo

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                myHitTestInfo = Me.HitTest(e.X, e.Y)

                ' The menu is shown unless the right click is on the cell being edited.
                If myHitTestInfo.ColumnIndex = -1 OrElse _
                   myHitTestInfo.RowIndex = -1 OrElse _
                   Not Me.IsCurrentCellInEditMode OrElse _
                   (Me.IsCurrentCellInEditMode And (myHitTestInfo.ColumnIndex <> Me.CurrentCell.ColumnIndex Or myHitTestInfo.RowIndex <> Me.CurrentCell.RowIndex)) Then
                    ' Note: No mostrar el menú contextual si la celda se encuentra en edición. CellContentClick se disparará en tal caso.
                    myContextMenuStrip.Show(Me, New Point(e.X, e.Y))
                End If
            End If
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    Private Sub MultiDataGridView_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    ' Moves focus to the form's first control. Leaving this control shrinks the
                    ' grid back.
                    Dim myFormEscape As Form = Me.FindForm()
                    If Not myFormEscape Is Nothing AndAlso myFormEscape.Controls.Count <> 0 Then
                        Call myFormEscape.Controls.Item(0).Focus()
                    End If
                Case Keys.ControlKey
                    ' Ctrl is tracked for wheel resizing. KeyUp of any key clears the flag.
                    bTeclaControlPulsada = True
                Case Keys.Delete
                    If bPermitirEliminarRegistros Then
                        ' The Delete key checks PermitirEliminarRegistros itself. The menu item is
                        ' disabled in Cargar instead.
                        RaiseEvent AntesDeEliminar(Me, EventArgs.Empty)
                        Call Me.EliminarRegistros(True)
                    End If
            End Select
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub MultiDataGridView_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles Me.CellEnter
        Try
            If bCargado And Not bCargandoDatos Then
                ' Every cell entered starts editing at once, because EditMode only allows editing
                ' from code.
                Call BeginEdit(True)
            End If
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Reinicia el grid seleccionando la primera celda visible del mismo.
    ''' </summary>
    Public Overridable Sub ReiniciaGrid()
        Dim myRow As DataGridViewRow, myCell As DataGridViewCell
        Try
            For Each myRow In Me.Rows
                If myRow.Visible Then
                    For Each myCell In myRow.Cells
                        If myCell.Visible Then
                            Me.CurrentCell = myCell
                            Exit Sub
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub MultiDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellEndEdit
        Dim myCelda As DataGridViewCell
        Try
            If bCargado And Not bCargandoDatos Then
                For Each myCelda In Me.Rows(e.RowIndex).Cells
                    If TypeOf myCelda Is DataGridViewCheckBoxCell Then
                        ' An empty check box is stored as 0, so saving does not send null for it.
                        myCelda.Value = Datos.IsNullOrNothing(myCelda.Value, 0)
                    End If
                Next
            End If
        Catch
        End Try
    End Sub

    Private Sub MultiDataGridView_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles Me.CellClick
        Try
            If Not Me.CurrentRow Is Nothing AndAlso Me.CurrentRow.Selected Then
                Call EndEdit()
            End If
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub MultiDataGridView_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Me.CellDoubleClick
        Try
            Select Case e.ColumnIndex
                Case -1
                    ' Row header: nothing to move.
                Case myColumnaSubir.Index
                    ' Values are renumbered first, so the move works on a consecutive sequence.
                    Call Me.ComprobarOrdenacion()
                    Call ControlUX.SubirRegistro(Me, myColumnaOrdenacion.Name, ListSortDirection.Ascending)
                Case myColumnaBajar.Index
                    Call Me.ComprobarOrdenacion()
                    Call ControlUX.BajarRegistro(Me, myColumnaOrdenacion.Name, ListSortDirection.Ascending)
            End Select
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Offers to renumber the ordering field so the values run consecutively from InicioOrdenacion.
    ''' </summary>
    Public Sub ComprobarOrdenacion()
        Dim iContador As Integer
        Try
            ' With no rows there is nothing to number, and Rows(0) below would fail.
            If Me.RowCount = 0 Then
                ' No hay registros
                Exit Sub
            End If
            ' In Visual Basic, Nothing compares equal to String.Empty, so an unset CampoOrdenacion
            ' also skips the check.
            If sCampoOrdenacion <> String.Empty Then
                ' Renumbering is needed when values skip or repeat, or when the first displayed
                ' row does not hold InicioOrdenacion. E.g. 1, 3, 3 or 2, 3, 4 with a start of 1.
                If Not ControlUX.OrdenacionEsCorrelativa(Me, sCampoOrdenacion) OrElse CInt(ControlUX.CogeRegistro(Me.Rows(0))(sCampoOrdenacion)) <> iInicioOrdenacion Then
                    ' The user is asked only when the ordering column is visible. A hidden column
                    ' is left as it is.
                    If myColumnaOrdenacion.Visible Then
                        If MsgBox("Los elementos de la columna " & CStr(IIf(String.IsNullOrEmpty(myColumnaOrdenacion.HeaderText), "de ordenación", myColumnaOrdenacion.HeaderText)) & " no están ordenados de forma consecutiva (se repite algún elemento o existen discontinuidades)." & vbNewLine & "¿Desea reordenarlos de forma consecutiva (1, 2, 3...) tal como se muestran actualmente?", MsgBoxStyle.YesNo, "Pregunta") = MsgBoxResult.Yes Then
                            ' Renumbers in display order. With a start of 1, rows showing 4, 2, 2
                            ' become 1, 2, 3.
                            ControlUX.CogeRegistro(Me.Rows(0))(sCampoOrdenacion) = iInicioOrdenacion
                            For iContador = 1 To Me.RowCount - 1
                                ControlUX.CogeRegistro(Me.Rows(iContador))(sCampoOrdenacion) = iInicioOrdenacion + iContador
                            Next
                        Else
                            MsgBox("No es posible ordenar los registros.", MsgBoxStyle.OkOnly, "Atención")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub PonerValorColumnaOrdenacion(ByVal row As DataGridViewRow)
        If Not GLOBAL_TiempoDiseno AndAlso Not myColumnaOrdenacion Is Nothing Then
            If RowCount > 1 Then
                ' A new row continues after the last grid row, e.g. last value 7 gives 8. A single
                ' row restarts at InicioOrdenacion.
                row.Cells(myColumnaOrdenacion.Name).Value = CInt(Me.Rows(RowCount - 1).Cells(myColumnaOrdenacion.Name).Value) + 1
            ElseIf RowCount = 1 Then
                row.Cells(myColumnaOrdenacion.Name).Value = iInicioOrdenacion
            End If
        End If
    End Sub

    Private Sub MultiDataGridView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles Me.DataError
        If Not GLOBAL_TiempoDiseno Then
            ' Only errors in the last row and outside the ordering column are handled here, by
            ' giving that row an ordering value. Every other error goes to the shared handler.
            If (e.RowIndex() = RowCount - 1) AndAlso Not myColumnaOrdenacion Is Nothing AndAlso e.ColumnIndex() <> myColumnaOrdenacion.Index Then
                ' Este error se suele producir por el CurrencyManager asociado al control, cuando se eliminan filas de la fuente de datos asociada.
                ' Vienen a decir "No existe una fila en la posición 4"
                ' Este código supone que el error se produce por añadir filas en blanco (el VB.NET lo gestiona así, y cuando el usuario empieza a rellenar
                ' una de estas filas, añadiendo valores en las columnas del grid, se está añadiendo la fila realmente).
                If RowCount > 1 Then
                    Me.Rows(e.RowIndex()).Cells(myColumnaOrdenacion.Name).Value = CInt(Me.Rows(RowCount - 2).Cells(myColumnaOrdenacion.Name).Value) + 1
                ElseIf RowCount = 1 Then
                    Me.Rows(e.RowIndex()).Cells(myColumnaOrdenacion.Name).Value = iInicioOrdenacion
                End If
            Else
                Eventos.DataGridViewDataError(sender, e)
            End If
        End If
    End Sub

    Private Sub myForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles myForm.FormClosed
        Call Finalize()
    End Sub

    Private Sub MultiDataGridView_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        Try
            ' Keeps the size from before growing so that Leave can restore it exactly. Any
            ' resizing done while focused is lost on Leave.
            mySize = Me.Size
            ' Grows the control by percentages, e.g. 400x200 with MultiplicadorAnchura 150 and
            ' MultiplicadorAltura 200 becomes 600x400. "/" gives a Double, and with Option Strict
            ' Off it is rounded back to Integer. A value of 100 leaves that dimension unchanged.
            Me.Size = New Size(Me.Width * (iMultiplicadorAnchura / 100), Me.Height * (iMultiplicadorAltura / 100))
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub MultiDataGridView_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        Try
            ' Restores the size saved by Enter.
            Me.Size = mySize
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub MultiDataGridView_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            bTeclaControlPulsada = False
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Ctrl+wheel resizing, kept within the minimum and maximum sizes.
    ''' </summary>
    Private Sub MultiDataGridView_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        Dim iNewHeight As Integer, iNewWidth As Integer
        Try
            If bRedimensionarConRuedaRaton And bTeclaControlPulsada Then
                ' Wheel resizing only applies to a dimension whose multiplier is above 100. A
                ' wheel delta of 120 takes 30 px off the width (Delta \ 4) and 60 px off the
                ' height (Delta \ 2). A negative delta adds the same amounts.
                iNewWidth = Me.Width - CType(IIf(iMultiplicadorAnchura <= 100, 0, e.Delta \ 4), Integer)
                iNewHeight = Me.Height - CType(IIf(iMultiplicadorAltura <= 100, 0, e.Delta \ 2), Integer)
                ' Se comprueba que el nuevo tamaño no sea inferior a lo definido como "mínimo" en el diseñador.
                If MyBase.MinimumSize.Width > 0 Then
                    If (iNewWidth < MyBase.MinimumSize.Width) Then
                        iNewWidth = MyBase.MinimumSize.Width
                    End If
                End If

                If MyBase.MinimumSize.Height > 0 Then
                    If (iNewHeight < MyBase.MinimumSize.Height) Then
                        iNewHeight = MyBase.MinimumSize.Height
                    End If
                End If

                ' Se comprueba que el nuevo tamaño no sea superior a lo definido como "máximo" en el diseñador.
                If Me.MaximumSize.Width > 0 Then
                    If (iNewWidth > Me.MaximumSize.Width) Then
                        iNewWidth = Me.MaximumSize.Width
                    End If
                End If

                If Me.MaximumSize.Height > 0 Then
                    If (iNewHeight > Me.MaximumSize.Height) Then
                        iNewHeight = Me.MaximumSize.Height
                    End If
                End If

                Me.Size = New Size(iNewWidth, iNewHeight)
            End If
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub MultiDataGridView_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Brings the enlarged grid above sibling controls so it covers them.
        Me.BringToFront()
    End Sub

    Private Sub MultiDataGridView_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        mylblAyuda.Visible = False
    End Sub

    Private Sub MultiDataGridView_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        If bPermitirAñadirRegistros OrElse bPermitirEliminarRegistros Then
            ' Centres the label horizontally under the grid, with its bottom edge on the grid's
            ' bottom edge. Both are in the parent's coordinates. E.g. grid X=10, width 400, label
            ' width 100 gives label X = 10 + 200 - 50 = 160.
            mylblAyuda.Location = New Point(Me.Location.X + Me.Width / 2 - mylblAyuda.Width / 2, Me.Location.Y + Me.Height - mylblAyuda.Height)
            mylblAyuda.Visible = True
            mylblAyuda.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Works out, on each click, which of the call and e-mail items the menu shows for that cell.
    ''' </summary>
    Private Sub MultiDataGridView_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles Me.CellMouseDown
        Try
            If Me.SelectedCells.Count <> 0 Then

                ComprobarRealizarLlamada(e)
                ComprobarEnviarEmail(e)

            End If
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub ComprobarRealizarLlamada(ByRef e As DataGridViewCellMouseEventArgs)
        Dim myColumna As DataGridViewImageColumn
        Try
            ' Comprobamos si en la/s celda/s seleccionada/s se puede realizar una llamada.
            If e.ColumnIndex <> -1 Then
                myColumna = TryCast(Me.Columns(e.ColumnIndex), DataGridViewImageColumn)
            Else
                myColumna = Nothing
            End If

            ' A call is offered for a single numeric cell outside an image column, with no comma
            ' or dot. E.g. "600123456" qualifies but "12.5" does not.
            If Me.SelectedCells.Count = 1 AndAlso _
               myColumna Is Nothing AndAlso _
               Me.SelectedCells(0).Value IsNot DBNull.Value AndAlso _
               IsNumeric(Me.SelectedCells(0).Value) AndAlso _
               e.ColumnIndex <> -1 AndAlso _
               e.RowIndex <> -1 AndAlso _
               Me.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value AndAlso _
               Not CStr(Me.Rows(e.RowIndex).Cells(e.ColumnIndex).Value).Contains(",") AndAlso _
               Not CStr(Me.Rows(e.RowIndex).Cells(e.ColumnIndex).Value).Contains(".") Then
                myMenuRealizarLlamada.Text = "Realizar llamada a " & CStr(Me.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                ' Tag carries the number to the click handler.
                myMenuRealizarLlamada.Tag = CStr(Me.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                myMenuRealizarLlamada.Visible = True
            Else
                myMenuRealizarLlamada.Visible = False
                Exit Sub
            End If
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub myMenuRealizarLlamada_Click(sender As Object, e As EventArgs) Handles myMenuRealizarLlamada.Click
        Try
            Dim myForm As New RealizarLlamadaForm()
            myForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myForm.Numero = CStr(myMenuRealizarLlamada.Tag)
            myForm.Show()
        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub ComprobarEnviarEmail(ByRef e As DataGridViewCellMouseEventArgs)
        Dim myColumna As DataGridViewImageColumn
        Try
            ' Comprobamos si en la/s celda/s seleccionada/s se puede enviar un email.
            If e.ColumnIndex <> -1 Then
                myColumna = TryCast(Me.Columns(e.ColumnIndex), DataGridViewImageColumn)
            Else
                myColumna = Nothing
            End If

            If GLOBAL_UsarModuloAvisos AndAlso _
               Me.SelectedCells.Count = 1 AndAlso _
               myColumna Is Nothing AndAlso _
               e.ColumnIndex <> -1 AndAlso _
               e.RowIndex <> -1 AndAlso _
               Datos.RegExp.ValidarExpresion(CStr(Datos.IsNullOrNothing(Me.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, String.Empty)), "^[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7}$") Then
                ' Mostramos la opción.
                myMenuEnviarEmail.Text = "Enviar correo electrónico a " & CStr(Me.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                myMenuEnviarEmail.Tag = CStr(Me.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                myMenuEnviarEmail.Visible = True
            Else
                myMenuEnviarEmail.Visible = False
                Exit Sub
            End If

        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    Private Sub myMenuEnviarEmail_Click(sender As Object, e As EventArgs) Handles myMenuEnviarEmail.Click
        Dim oEnviarMail As Object = Nothing, myRow As DataRow, myType As Type = Nothing

        Try
            myRow = ControlUX.CogeRegistroActual(Me)

            If myRow Is Nothing Then
                Call MsgBox("Seleccione un registro.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Modificación")
                Exit Sub
            End If

            ' Loads the form by reflection from Avisos.dll in GLOBAL_Ruta. The properties below
            ' are found by name, and a missing one leaves GetProperty returning Nothing, so
            ' SetValue fails and the error is logged.
            Call ControlUX.InstanciarObjetoSinReferencia(oEnviarMail, myType, GLOBAL_Ruta & "\Avisos.dll", "AvisosEnviarAvisoGenericoPorEventoModiForm")

            Call myType.GetProperty("Destinatario").SetValue(oEnviarMail, CStr(myMenuEnviarEmail.Tag), Nothing)
            Call myType.GetProperty("Tag").SetValue(oEnviarMail, "AvisosEnviarMail16", Nothing)
            Call myType.GetProperty("CadenaParaAñadirATitulo").SetValue(oEnviarMail, "a " & CStr(myMenuEnviarEmail.Tag), Nothing)

            CType(oEnviarMail, Form).MdiParent = GLOBAL_FormularioPrincipalInstancia
            CType(oEnviarMail, Form).Show()

        Catch ex As Exception
            Call ControlErrores.Log(ex, myForm)
        End Try
    End Sub

#End Region

#End Region

#Region "Clases"

    ''' <summary>
    ''' Image cell whose new-row value is Nothing, so new rows show no image.
    ''' </summary>
    Public Class CustomDataGridViewImageCell
        Inherits DataGridViewImageCell

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Overrides the base new-row value, which would otherwise show an image.
        ''' </summary>
        Public Overrides ReadOnly Property DefaultNewRowValue As Object
            Get
                Return Nothing
            End Get
        End Property

    End Class

#End Region

End Class
