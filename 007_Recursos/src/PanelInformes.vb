''' <summary>
''' A tool-strip panel that launches report actions for the record chosen on a search form: list,
''' print, preview, email, attach to files and configure recipients. Each button handler builds its
''' report objects by late binding. It loads classes by name from General.dll in GLOBAL_Ruta, sets
''' their properties by name through reflection from this panel's properties and
''' myInformacionInformes, then calls methods such as Inicializar and Imprimir by name. The host
''' must fill IdRegistro, myInformacionInformes, DataTableElementosOrigen and usually
''' FormularioBusqueda before a button is pressed, because the handlers read them without building
''' them. ColocaControl toggles the panel's visibility and places it beside the tool-strip button
''' that opened it, and each handler wraps its work in a Try that logs exceptions through
''' ControlErrores.LogModulo.
''' </summary>
Public Class PanelInformes

#Region "Propiedades"

    ''' <summary>
    ''' Typed as GalvaraFormBusqueda, unlike the FormularioBusqueda property. ColocaControl only
    ''' tests whether it is set, to choose between a fixed top offset and placement above the bottom
    ''' tool strip.
    ''' </summary>
    Private myFormularioBusqueda As Comun.ControlUX.GalvaraFormBusqueda

    ''' <summary>
    ''' A value of 0 (the default) means no record is selected. Each report action except
    ''' configuring recipients shows a message and exits when it is 0. Only EnviarPorCorreo passes
    ''' the value on, as IdPropietario.
    ''' </summary>
    Private _IdRegistro As Integer = 0 'En general el id del registro sobre el que se lanzaran los informes.
    Public Property IdRegistro() As Integer
        Get
            Return _IdRegistro
        End Get
        Set(ByVal value As Integer)
            _IdRegistro = value
        End Set
    End Property

    ''' <summary>
    ''' Read only in the Load handler, so it must be set before the panel loads; changing it later
    ''' does not show or hide the button.
    ''' </summary>
    Private _MostrarConfigurarDestinatarios As Boolean = False
    Public Property MostrarConfigurarDestinatarios() As Boolean
        Get
            Return _MostrarConfigurarDestinatarios
        End Get
        Set(ByVal value As Boolean)
            _MostrarConfigurarDestinatarios = value
        End Set
    End Property

    ''' <summary>
    ''' Supplies IdOrigenImpresion, ConcatenarCampoValorId, FiltroComboSociedad, CampoEmail,
    ''' CampoIdentificador and MostrarOpcionesInformesPersonalizados to the report objects. No
    ''' handler checks it for Nothing, so it must be assigned before any button is used; otherwise
    ''' the handler ends in an exception that is only logged.
    ''' </summary>
    Public Property myInformacionInformes As Comun.Impresiones.InformacionInformes

    ''' <summary>
    ''' Passed as CampoValorId to ImpresionInformes by every action except ListadoInformes, which
    ''' takes NombreIdRegistro from FormularioBusqueda instead.
    ''' </summary>
    Private _NombreIdRegistro As String 'En general el NOMBRE DEL ID del registro sobre el que se lanzaran los informes, por si es diferente al de la tabla principal de los informes.
    Public Property NombreIdRegistro() As String
        Get
            Return _NombreIdRegistro
        End Get
        Set(ByVal value As String)
            _NombreIdRegistro = value
        End Set
    End Property

    ''' <summary>
    ''' Sent as IdTipoPropietario by MostrarInformes, Imprimir, Visualizar, EnviarPorCorreo and
    ''' ListadoInformes; ListadoInformes also sends it as IdTipoPropietarioRegistroAvisos.
    ''' AdjuntarInformeConArchivos takes FormularioBusqueda.InformacionArchivos.IdTipoPropietario
    ''' instead.
    ''' </summary>
    Private _IdTipoPropietarioArchivos As Integer 'En general el Id del tipo de propietario de archivos sobre el que se lanzaran los informes.
    Public Property IdTipoPropietarioArchivos() As Integer
        Get
            Return _IdTipoPropietarioArchivos
        End Get
        Set(ByVal value As Integer)
            _IdTipoPropietarioArchivos = value
        End Set
    End Property

    ''' <summary>
    ''' Rows the reports run over. Handlers give ImpresionInformes a Copy of this table, so changes
    ''' made to it there do not reach the panel's own table. Every handler except
    ''' AdjuntarInformeConArchivos calls Copy without checking for Nothing, so this must be set
    ''' first.
    ''' </summary>
    Private _DataTableElementosOrigen As DataTable = Nothing
    Public Property DataTableElementosOrigen() As DataTable
        Get
            Return _DataTableElementosOrigen
        End Get
        Set(ByVal value As DataTable)
            _DataTableElementosOrigen = value
        End Set
    End Property

    ''' <summary>
    ''' Search form that provides GridPrincipal, NombreIdRegistro, InformacionArchivos and
    ''' InformacionAvisos to the handlers. EnviarPorCorreo tolerates it being Nothing, while
    ''' MostrarInformes, AdjuntarInformeConArchivos and ListadoInformes dereference it directly.
    ''' </summary>
    Private _FormularioBusqueda As Comun.ControlUX.GalvaraFormBusqueda20
    Public Property FormularioBusqueda() As Comun.ControlUX.GalvaraFormBusqueda20
        Get
            Return Me._FormularioBusqueda
        End Get
        Set(ByVal value As Comun.ControlUX.GalvaraFormBusqueda20)
            Me._FormularioBusqueda = value
        End Set
    End Property

    ''' <summary>
    ''' Hold the two forms built by ListadoInformes: the basic list form that is shown, and the
    ''' InformesImpresion2Form handed to it. WithEvents lets a subclass handle their events, and
    ''' each call to ListadoInformes replaces both references.
    ''' </summary>
    Protected WithEvents myImpresionInformesBasicoForm As Form
    Protected WithEvents myImpresionInformes2Form As Form

#End Region

#Region "Constructor"

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub

#End Region

#Region "Cargar"

    Private Sub PanelInformes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set outside the Try, so the recipients button's visibility is applied even if loading
        ' the images or colours below fails.
        uxToolStripButtonConfigurarDestinatarios.Visible = Me.MostrarConfigurarDestinatarios

        Try
            ' Each button's Tag holds the resource key of its image in GLOBAL_ResourceManager. A
            ' missing or wrong Tag throws or yields no image, and any exception skips the
            ' remaining styling and is logged.
            uxToolStripButtonConfigurarDestinatarios.Image = GLOBAL_ResourceManager.GetObject(uxToolStripButtonConfigurarDestinatarios.Tag)
            uxToolStripButtonEnviarPorEmailPredeterminados.Image = GLOBAL_ResourceManager.GetObject(uxToolStripButtonEnviarPorEmailPredeterminados.Tag)
            uxToolStripButtonImprimirPredeterminados.Image = GLOBAL_ResourceManager.GetObject(uxToolStripButtonImprimirPredeterminados.Tag)
            uxToolStripButtonInformes.Image = GLOBAL_ResourceManager.GetObject(uxToolStripButtonInformes.Tag)
            uxToolStripButtonVisualizarPredeterminados.Image = GLOBAL_ResourceManager.GetObject(uxToolStripButtonVisualizarPredeterminados.Tag)

            ' Panel and button colours come from the application's shared style;
            ' AplicaEstilosPersonalizados then styles the whole tool strip.
            Me.BackColor = Comun.ControlUX.EstiloPersonalizadoAplicacion.ColorFondoPanel
            uxToolStripButtonConfigurarDestinatarios.BackColor = Comun.ControlUX.EstiloPersonalizadoAplicacion.ColorFondoBottomToolStripPanel
            uxToolStripButtonEnviarPorEmailPredeterminados.BackColor = Comun.ControlUX.EstiloPersonalizadoAplicacion.ColorFondoBottomToolStripPanel
            uxToolStripButtonImprimirPredeterminados.BackColor = Comun.ControlUX.EstiloPersonalizadoAplicacion.ColorFondoBottomToolStripPanel
            uxToolStripButtonInformes.BackColor = Comun.ControlUX.EstiloPersonalizadoAplicacion.ColorFondoBottomToolStripPanel
            uxToolStripButtonVisualizarPredeterminados.BackColor = Comun.ControlUX.EstiloPersonalizadoAplicacion.ColorFondoBottomToolStripPanel
            Comun.ControlUX.AplicaEstilosPersonalizados(uxToolStripInformes)

            Me.ResumeLayout()

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

#End Region

#Region "Operativa de botones"

    ''' <summary>
    ''' Opens the report list form (InformesImpresion2Form from General.dll) as a non-modal MDI
    ''' child and hands it a configured ImpresionInformes object that does the printing. Both
    ''' classes are created by name, so neither needs a compile-time reference. A renamed class or
    ''' property in General.dll only shows up at run time: GetProperty returns Nothing, and the
    ''' resulting exception is logged.
    ''' </summary>
    Public Overridable Sub MostrarInformes(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonInformes.Click

        Dim myForm As Form
        Dim myInstancia As Object = Nothing
        Dim myImpresionInformes As Object = Nothing
        Dim myTypeInstance As Type = Nothing
        Dim myTypeImpresionInformes As Type = Nothing

        Try

            ' Checked before anything is loaded, so with no selection no object from General.dll
            ' is created.
            If IdRegistro = 0 Then
                MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Informes")
                Exit Sub
            End If

            'Carga el formulario de Informes importados.    
            Comun.ControlUX.InstanciarObjetoSinReferencia(myInstancia, myTypeInstance, GLOBAL_Ruta & "\General.dll", "InformesImpresion2Form")

            'Carga el formulario de Impresion.
            Comun.ControlUX.InstanciarObjetoSinReferencia(myImpresionInformes, myTypeImpresionInformes, GLOBAL_Ruta & "\General.dll", "ImpresionInformes")

            'Indica primero al formulario la clase de impresion que va a controlar.
            myTypeImpresionInformes.GetProperty("FormularioBusqueda").SetValue(myImpresionInformes, Me.FormularioBusqueda, Nothing)

            'Después para el botón imprimir se envían todos los datos necesarios por parámetro al formulario de impresión ImpresionInformes
            myTypeImpresionInformes.GetProperty("IdOrigenImpresion").SetValue(myImpresionInformes, myInformacionInformes.IdOrigenImpresion, Nothing)
            myTypeImpresionInformes.GetProperty("DataTableElementosOrigen").SetValue(myImpresionInformes, Me.DataTableElementosOrigen.Copy(), Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorId").SetValue(myImpresionInformes, Me.NombreIdRegistro, Nothing)
            myTypeImpresionInformes.GetProperty("ConcatenarCampoValorId").SetValue(myImpresionInformes, myInformacionInformes.ConcatenarCampoValorId, Nothing)
            ' IdSociedad is set only when a company filter exists; otherwise ImpresionInformes
            ' keeps the value it starts with.
            If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then
                myTypeImpresionInformes.GetProperty("IdSociedad").SetValue(myImpresionInformes, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
            End If


            myTypeImpresionInformes.GetProperty("IdTipoPropietario").SetValue(myImpresionInformes, Me.IdTipoPropietarioArchivos, Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorEmail").SetValue(myImpresionInformes, myInformacionInformes.CampoEmail, Nothing)
            myTypeImpresionInformes.GetProperty("CampoIdentificador").SetValue(myImpresionInformes, myInformacionInformes.CampoIdentificador, Nothing)

            'Si intervienen tablas de configuraciones de informes personalizados, el botón de informes permitirá ejecutar informes personalizados.

            myTypeInstance.GetProperty("MostrarOpcionesInformesPersonalizados").SetValue(myInstancia, myInformacionInformes.MostrarOpcionesInformesPersonalizados, Nothing)

            ' The list form receives the search grid object itself, not a copy, so it works on the
            ' grid as it currently is.
            myTypeInstance.GetProperty("DataGridView").SetValue(myInstancia, FormularioBusqueda.GridPrincipal, Nothing)

            ' The print object is handed over only after all of its own properties are filled, so
            ' the form starts with a fully configured instance.
            myTypeInstance.GetProperty("ImpresionInformes").SetValue(myInstancia, myImpresionInformes, Nothing)

            myForm = CType(myInstancia, Form)

            ' Making it an MDI child of GLOBAL_FormularioPrincipalInstancia keeps it inside the
            ' main window. Show returns at once, so this handler finishes while the form stays
            ' open.
            myForm.MdiParent = GLOBAL_FormularioPrincipalInstancia

            myForm.Show()

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the default reports directly, with no form shown. It builds ImpresionInformes with
    ''' the same properties as MostrarInformes except FormularioBusqueda, then calls Inicializar and
    ''' Imprimir by name.
    ''' </summary>
    Public Overridable Sub Imprimir(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonImprimirPredeterminados.Click

        Dim myImpresionInformes As Object = Nothing
        Dim myTypeImpresionInformes As Type = Nothing

        Try

            If IdRegistro = 0 Then
                MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Informes")
                Exit Sub
            End If

            'Carga el formulario de Impresion.
            Comun.ControlUX.InstanciarObjetoSinReferencia(myImpresionInformes, myTypeImpresionInformes, GLOBAL_Ruta & "\General.dll", "ImpresionInformes")

            'Después para el botón imprimir se envían todos los datos necesarios por parámetro al formulario de impresión ImpresionInformes
            myTypeImpresionInformes.GetProperty("IdOrigenImpresion").SetValue(myImpresionInformes, myInformacionInformes.IdOrigenImpresion, Nothing)
            myTypeImpresionInformes.GetProperty("DataTableElementosOrigen").SetValue(myImpresionInformes, Me.DataTableElementosOrigen.Copy(), Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorId").SetValue(myImpresionInformes, Me.NombreIdRegistro, Nothing)
            myTypeImpresionInformes.GetProperty("ConcatenarCampoValorId").SetValue(myImpresionInformes, myInformacionInformes.ConcatenarCampoValorId, Nothing)
            If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then
                myTypeImpresionInformes.GetProperty("IdSociedad").SetValue(myImpresionInformes, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
            End If

            myTypeImpresionInformes.GetProperty("IdTipoPropietario").SetValue(myImpresionInformes, Me.IdTipoPropietarioArchivos, Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorEmail").SetValue(myImpresionInformes, myInformacionInformes.CampoEmail, Nothing)
            myTypeImpresionInformes.GetProperty("CampoIdentificador").SetValue(myImpresionInformes, myInformacionInformes.CampoIdentificador, Nothing)

            'Inicializa la impresión.
            myTypeImpresionInformes.InvokeMember("Inicializar", Reflection.BindingFlags.InvokeMethod, Nothing, myImpresionInformes, Nothing)

            ' The sequence is: every property set, then Inicializar, then the action method.
            ' Visualizar, EnviarPorCorreo and AdjuntarInformeConArchivos follow the same order.
            myTypeImpresionInformes.InvokeMember("Imprimir", Reflection.BindingFlags.InvokeMethod, Nothing, myImpresionInformes, Nothing)

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub


    ''' <summary>
    ''' Previews the default reports. Unlike Imprimir, after Inicializar it first checks that at
    ''' least one report is marked for printing. When none is, it tells the user to configure a
    ''' default instead of calling Visualizar.
    ''' </summary>
    Public Overridable Sub Visualizar(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonVisualizarPredeterminados.Click

        Dim myImpresionInformes As Object = Nothing
        Dim myTypeImpresionInformes As Type = Nothing

        Try

            If IdRegistro = 0 Then
                MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Informes")
                Exit Sub
            End If
            ' Each click builds a new ImpresionInformes, so nothing set during a previous preview
            ' carries over.
            Comun.ControlUX.InstanciarObjetoSinReferencia(myImpresionInformes, myTypeImpresionInformes, GLOBAL_Ruta & "\General.dll", "ImpresionInformes")
            myTypeImpresionInformes.GetProperty("IdOrigenImpresion").SetValue(myImpresionInformes, myInformacionInformes.IdOrigenImpresion, Nothing)
            myTypeImpresionInformes.GetProperty("DataTableElementosOrigen").SetValue(myImpresionInformes, Me.DataTableElementosOrigen.Copy(), Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorId").SetValue(myImpresionInformes, Me.NombreIdRegistro, Nothing)
            myTypeImpresionInformes.GetProperty("ConcatenarCampoValorId").SetValue(myImpresionInformes, myInformacionInformes.ConcatenarCampoValorId, Nothing)
            If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then
                myTypeImpresionInformes.GetProperty("IdSociedad").SetValue(myImpresionInformes, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
            End If
            myTypeImpresionInformes.GetProperty("IdTipoPropietario").SetValue(myImpresionInformes, Me.IdTipoPropietarioArchivos, Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorEmail").SetValue(myImpresionInformes, myInformacionInformes.CampoEmail, Nothing)
            myTypeImpresionInformes.GetProperty("CampoIdentificador").SetValue(myImpresionInformes, myInformacionInformes.CampoIdentificador, Nothing)

            'Recupera los informes a visualizar
            myTypeImpresionInformes.InvokeMember("Inicializar", Reflection.BindingFlags.InvokeMethod, Nothing, myImpresionInformes, Nothing)
            ' DataTableInformes is read by name after Inicializar, which is expected to have
            ' filled it.
            Dim dtInformes As DataTable = myTypeImpresionInformes.GetProperty("DataTableInformes").GetValue(myImpresionInformes, Nothing)
            ' Rows whose Imprimir column holds 'Sí' count as defaults, and ToTable builds a new
            ' table from only the rows the view shows. For example, three reports marked 'Sí',
            ' 'No', 'Sí' give a two-row table; all 'No' gives zero rows and the message below.
            dtInformes.DefaultView.RowFilter = " Imprimir = 'Sí'"
            dtInformes = dtInformes.DefaultView.ToTable()
            If dtInformes Is Nothing OrElse dtInformes.Rows.Count = 0 Then
                MsgBox("No existen informes predeterminados. " & vbCrLf & "Para visualizar configure un informe como predeterminado.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Visualizar")
                Exit Sub
            End If

            myTypeImpresionInformes.InvokeMember("Visualizar", Reflection.BindingFlags.InvokeMethod, Nothing, myImpresionInformes, Nothing)

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub


    ''' <summary>
    ''' Emails the default reports for the selected record. Besides the common properties, it sends
    ''' IdRegistro as IdPropietario, turns FuncionalidadPrueba on, and passes the search form and
    ''' its grid. After Inicializar it picks one of two send methods.
    ''' </summary>
    Public Overridable Sub EnviarPorCorreo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonEnviarPorEmailPredeterminados.Click

        Dim myImpresionInformes As Object = Nothing
        Dim myTypeImpresionInformes As Type = Nothing

        Try

            If IdRegistro = 0 Then
                MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Informes")
                Exit Sub
            End If
            Comun.ControlUX.InstanciarObjetoSinReferencia(myImpresionInformes, myTypeImpresionInformes, GLOBAL_Ruta & "\General.dll", "ImpresionInformes")
            myTypeImpresionInformes.GetProperty("IdOrigenImpresion").SetValue(myImpresionInformes, myInformacionInformes.IdOrigenImpresion, Nothing)
            myTypeImpresionInformes.GetProperty("DataTableElementosOrigen").SetValue(myImpresionInformes, Me.DataTableElementosOrigen.Copy(), Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorId").SetValue(myImpresionInformes, Me.NombreIdRegistro, Nothing)
            myTypeImpresionInformes.GetProperty("ConcatenarCampoValorId").SetValue(myImpresionInformes, myInformacionInformes.ConcatenarCampoValorId, Nothing)
            If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then
                myTypeImpresionInformes.GetProperty("IdSociedad").SetValue(myImpresionInformes, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
            End If
            myTypeImpresionInformes.GetProperty("IdTipoPropietario").SetValue(myImpresionInformes, Me.IdTipoPropietarioArchivos, Nothing)
            myTypeImpresionInformes.GetProperty("IdPropietario").SetValue(myImpresionInformes, Me.IdRegistro, Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorEmail").SetValue(myImpresionInformes, myInformacionInformes.CampoEmail, Nothing)
            myTypeImpresionInformes.GetProperty("CampoIdentificador").SetValue(myImpresionInformes, myInformacionInformes.CampoIdentificador, Nothing)
            myTypeImpresionInformes.GetProperty("FuncionalidadPrueba").SetValue(myImpresionInformes, True, Nothing)


            myTypeImpresionInformes.GetProperty("FormularioBusqueda").SetValue(myImpresionInformes, Me.FormularioBusqueda, Nothing)
            ' The If passes Nothing as the grid when there is no search form, instead of reading
            ' GridPrincipal from Nothing.
            myTypeImpresionInformes.GetProperty("DataGridView").SetValue(myImpresionInformes, If(Me.FormularioBusqueda Is Nothing, Nothing, Me.FormularioBusqueda.GridPrincipal), Nothing)

            'Recupera los informes a enviar 
            myTypeImpresionInformes.InvokeMember("Inicializar", Reflection.BindingFlags.InvokeMethod, Nothing, myImpresionInformes, Nothing)
            ' OrElse evaluates left to right and stops at the first True, so GridPrincipal and its
            ' Columns are read only after the form and grid are known to be non-null.
            ' EnviarEmailOutlook runs when the global setting asks for it, when there is no usable
            ' grid (no form, no grid, or zero columns), or when DevExpressControles.dll is absent
            ' from GLOBAL_Ruta. EnviarEmailDevExpress runs only when all five tests are False.
            If GLOBAL_EnviarInformesDesdeOutlook = True OrElse _
                Comun.Datos.IsNullOrNothing(FormularioBusqueda) OrElse _
                Comun.Datos.IsNullOrNothing(FormularioBusqueda.GridPrincipal) OrElse _
               FormularioBusqueda.GridPrincipal.Columns.Count = 0 OrElse _
                IO.File.Exists(GLOBAL_Ruta & "\DevExpressControles.dll") = False Then

                myTypeImpresionInformes.InvokeMember("EnviarEmailOutlook", Reflection.BindingFlags.InvokeMethod, Nothing, myImpresionInformes, Nothing)

            Else
                myTypeImpresionInformes.InvokeMember("EnviarEmailDevExpress", Reflection.BindingFlags.InvokeMethod, Nothing, myImpresionInformes, Nothing)
            End If

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the recipient configuration form for this print origin as a non-modal MDI child. It
    ''' does not check IdRegistro, so it works with no record selected. Its button is hidden unless
    ''' MostrarConfigurarDestinatarios was True at load.
    ''' </summary>
    Public Overridable Sub myBotonConfigurarDestinatarios_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles uxToolStripButtonConfigurarDestinatarios.Click

        Dim myInstancia As Object = Nothing
        Dim myTypeInstance As Type = Nothing

        Dim myForm As Form

        Try
            Comun.ControlUX.InstanciarObjetoSinReferencia(myInstancia, myTypeInstance, GLOBAL_Ruta & "\General.dll", "InformesConsultasEmailModiForm")

            'Asigna el origen de impresión antes de mostrar el form.
            myTypeInstance.GetProperty("IdOrigenImpresion").SetValue(myInstancia, myInformacionInformes.IdOrigenImpresion, Nothing)
            'Muestra el formulario.
            myForm = CType(myInstancia, Form)
            myForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myForm.Show()

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Generates the default reports and attaches them as files to the selected records. The user
    ''' confirms, then picks a file type in a modal dialog. Only when that dialog reports Asignado
    ''' does the handler build ImpresionInformes and call AdjuntarInformesAArchivos.
    ''' </summary>
    Public Overridable Sub AdjuntarInformeConArchivos(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtoolStripButtonAdjuntarInformeConArchivos.Click

        Dim myArchivosAsignarTipo As Object = Nothing
        Dim myIdTipoArchivo As Integer
        Dim myInstanciaImpresion As Object = Nothing
        Dim dtElementosOrigen As DataTable
        Dim dtInformesDefecto As DataTable
        Dim myImpresionInformes As Object = Nothing
        Dim myTypeImpresionInformes As Type = Nothing
        Dim myTypeArchivosAsignarTipo As Type = Nothing
        Dim myInstanciaArchivosAsignarTipo As Object

        Dim mySeguir As Boolean = True
        Dim myAsignado As Boolean

        Try

            If IdRegistro = 0 Then
                MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Informes")
                Exit Sub
            End If

            ' Answering No ends the action before any object is created.
            If MsgBox("¿Esta seguro que quiere adjuntar los archivos a los registros?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Adjuntar archivos.") = MsgBoxResult.No Then
                Exit Sub
            End If

            'Carga el formulario de Impresion.
            If Me.DataTableElementosOrigen IsNot Nothing Then dtElementosOrigen = Me.DataTableElementosOrigen.Copy()
            ' The copy is taken only when a source table exists. Otherwise dtElementosOrigen stays
            ' Nothing and the user gets the no-selection message.
            If dtElementosOrigen Is Nothing Then
                MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Informes")
                Exit Sub
            End If

            Comun.ControlUX.InstanciarObjetoSinReferencia(myArchivosAsignarTipo, myTypeArchivosAsignarTipo, GLOBAL_Ruta & "\General.dll", "ArchivosAsignarTipoModiForm")
            ' The owner type comes from FormularioBusqueda.InformacionArchivos, not from
            ' IdTipoPropietarioArchivos, so FormularioBusqueda must be set for this action.
            myTypeArchivosAsignarTipo.GetProperty("IdTipoPropietario").SetValue(myArchivosAsignarTipo, FormularioBusqueda.InformacionArchivos.IdTipoPropietario, Nothing)

            ' ShowDialog blocks until the dialog closes, so Asignado and IdTipoArchivo are read
            ' from the closed form. A form shown with ShowDialog is not disposed when it closes,
            ' which is why both branches below call Dispose after reading.
            CType(myArchivosAsignarTipo, Form).ShowDialog()
            myAsignado = myTypeArchivosAsignarTipo.GetProperty("Asignado").GetValue(myArchivosAsignarTipo, Nothing)

            If myAsignado = False Then
                CType(myArchivosAsignarTipo, Form).Dispose()
                myArchivosAsignarTipo = Nothing
                MsgBox("Proceso cancelado.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Asignar informes a archivos")
                Exit Sub
            Else
                myIdTipoArchivo = myTypeArchivosAsignarTipo.GetProperty("IdTipoArchivo").GetValue(myArchivosAsignarTipo, Nothing)
                CType(myArchivosAsignarTipo, Form).Dispose()
            End If

            'Carga el formulario de impresión
            Comun.ControlUX.InstanciarObjetoSinReferencia(myInstanciaImpresion, myTypeImpresionInformes, GLOBAL_Ruta & "\General.dll", "ImpresionInformes")

            'Envía todos los datos necesarios por parámetro al formulario de impresión ImpresionInformes
            myTypeImpresionInformes.GetProperty("IdOrigenImpresion").SetValue(myInstanciaImpresion, myInformacionInformes.IdOrigenImpresion, Nothing)
            ' The table copied above is passed as is; no second copy is made.
            myTypeImpresionInformes.GetProperty("DataTableElementosOrigen").SetValue(myInstanciaImpresion, dtElementosOrigen, Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorId").SetValue(myInstanciaImpresion, Me.NombreIdRegistro, Nothing)
            myTypeImpresionInformes.GetProperty("ConcatenarCampoValorId").SetValue(myInstanciaImpresion, myInformacionInformes.ConcatenarCampoValorId, Nothing)
            If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then
                myTypeImpresionInformes.GetProperty("IdSociedad").SetValue(myInstanciaImpresion, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
            End If
            myTypeImpresionInformes.GetProperty("IdTipoPropietario").SetValue(myInstanciaImpresion, FormularioBusqueda.InformacionArchivos.IdTipoPropietario, Nothing)
            ' For an Integer, Nothing means 0, so IdArchivoTipo is set only for a nonzero type.
            ' For example, a selected type 4 is passed on, while 0 leaves the property untouched.
            If myIdTipoArchivo <> Nothing Then
                myTypeImpresionInformes.GetProperty("IdArchivoTipo").SetValue(myInstanciaImpresion, myIdTipoArchivo, Nothing)
            End If
            ' The avisos owner type comes from the search form's InformacionAvisos;
            ' ListadoInformes sends IdTipoPropietarioArchivos for this property instead.
            myTypeImpresionInformes.GetProperty("IdTipoPropietarioRegistroAvisos").SetValue(myInstanciaImpresion, FormularioBusqueda.InformacionAvisos.IdTipoPropietario, Nothing)
            myTypeImpresionInformes.GetProperty("DataGridView").SetValue(myInstanciaImpresion, FormularioBusqueda.GridPrincipal, Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorEmail").SetValue(myInstanciaImpresion, myInformacionInformes.CampoEmail, Nothing)
            myTypeImpresionInformes.GetProperty("CampoIdentificador").SetValue(myInstanciaImpresion, myInformacionInformes.CampoIdentificador, Nothing)
            myTypeImpresionInformes.GetProperty("FuncionalidadPrueba").SetValue(myInstanciaImpresion, True, Nothing)

            'Obtenemos los informes por defecto  para ese tipo de impresion.
            dtInformesDefecto = Recursos.Comun.Datos.Select("up_in_ConfiguracionEnvios_Select", "@IdOrigenImpresion", myInformacionInformes.IdOrigenImpresion, "@Predeterminado", 1)
            myTypeImpresionInformes.InvokeMember("Inicializar", Reflection.BindingFlags.InvokeMethod, Nothing, myInstanciaImpresion, Nothing)
            ' Called after Inicializar, matching the sequence used by the other actions.
            myTypeImpresionInformes.InvokeMember("AdjuntarInformesAArchivos", Reflection.BindingFlags.InvokeMethod, Nothing, myInstanciaImpresion, Nothing)

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub


    ''' <summary>
    ''' Opens the basic report list form with an InformesImpresion2Form nested in it. It has no
    ''' Handles clause, so it runs only when a caller wires it up or calls it. Three objects are
    ''' created by name, and the variable names do not match what they hold. The basic form goes in
    ''' myInstancia with type myTypeImpresionInformesBasicoForm, the InformesImpresion2Form goes in
    ''' myInstanciaImpresion with type myTypeInstance, and the third object is ImpresionInformes.
    ''' </summary>
    Public Overridable Sub ListadoInformes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim myInstanciaImpresion As Object = Nothing
            Dim myInstancia As Object = Nothing
            Dim myImpresionInformes As Object = Nothing
            Dim myTypeInstance As Type = Nothing
            Dim myTypeImpresionInformes As Type = Nothing
            Dim myTypeImpresionInformesBasicoForm As Type = Nothing

            If IdRegistro = 0 Then
                MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Informes")
                Exit Sub
            End If

            'Carga el formulario de Informes importados.    
            Comun.ControlUX.InstanciarObjetoSinReferencia(myInstancia, myTypeImpresionInformesBasicoForm, GLOBAL_Ruta & "\General.dll", "InformesImpresionBasicoForm")
            Comun.ControlUX.InstanciarObjetoSinReferencia(myInstanciaImpresion, myTypeInstance, GLOBAL_Ruta & "\General.dll", "InformesImpresion2Form")


            'Carga el formulario de Impresion.
            Comun.ControlUX.InstanciarObjetoSinReferencia(myImpresionInformes, myTypeImpresionInformes, GLOBAL_Ruta & "\General.dll", "ImpresionInformes")

            'Indica primero al formulario la clase de impresion que va a controlar.
            myTypeImpresionInformes.GetProperty("FormularioBusqueda").SetValue(myImpresionInformes, Me.FormularioBusqueda, Nothing)

            'Después para el botón imprimir se envían todos los datos necesarios por parámetro al formulario de impresión ImpresionInformes
            myTypeImpresionInformes.GetProperty("IdOrigenImpresion").SetValue(myImpresionInformes, myInformacionInformes.IdOrigenImpresion, Nothing)
            myTypeImpresionInformes.GetProperty("DataTableElementosOrigen").SetValue(myImpresionInformes, Me.DataTableElementosOrigen.Copy(), Nothing)
            ' CampoValorId here comes from FormularioBusqueda.NombreIdRegistro, not from this
            ' panel's NombreIdRegistro.
            myTypeImpresionInformes.GetProperty("CampoValorId").SetValue(myImpresionInformes, Me.FormularioBusqueda.NombreIdRegistro, Nothing)
            myTypeImpresionInformes.GetProperty("ConcatenarCampoValorId").SetValue(myImpresionInformes, myInformacionInformes.ConcatenarCampoValorId, Nothing)
            If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then
                myTypeImpresionInformes.GetProperty("IdSociedad").SetValue(myImpresionInformes, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
            End If
            myTypeImpresionInformes.GetProperty("IdTipoPropietario").SetValue(myImpresionInformes, Me.IdTipoPropietarioArchivos, Nothing)
            myTypeImpresionInformes.GetProperty("IdTipoPropietarioRegistroAvisos").SetValue(myImpresionInformes, Me.IdTipoPropietarioArchivos, Nothing)
            myTypeImpresionInformes.GetProperty("CampoValorEmail").SetValue(myImpresionInformes, myInformacionInformes.CampoEmail, Nothing)
            myTypeImpresionInformes.GetProperty("CampoIdentificador").SetValue(myImpresionInformes, myInformacionInformes.CampoIdentificador, Nothing)

            myTypeInstance.GetProperty("MostrarOpcionesInformesPersonalizados").SetValue(myInstanciaImpresion, myInformacionInformes.MostrarOpcionesInformesPersonalizados, Nothing)

            myTypeInstance.GetProperty("DataGridView").SetValue(myInstanciaImpresion, Me.FormularioBusqueda.GridPrincipal, Nothing)
            myTypeInstance.GetProperty("ImpresionInformes").SetValue(myInstanciaImpresion, myImpresionInformes, Nothing)

            ' The InformesImpresion2Form is stored in the WithEvents field and passed to the basic
            ' form through its myInformesImpresion2Form property. Only the basic form is made an
            ' MDI child and shown.
            myImpresionInformes2Form = CType(myInstanciaImpresion, Form)
            myTypeImpresionInformesBasicoForm.GetProperty("myInformesImpresion2Form").SetValue(myInstancia, myImpresionInformes2Form, Nothing)
            myImpresionInformesBasicoForm = CType(myInstancia, Form)
            myImpresionInformesBasicoForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myImpresionInformesBasicoForm.Show()

        Catch ex As Exception
            ControlErrores.LogModulo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Toggles this panel on and off next to the tool-strip button that was clicked, and mirrors
    ''' the state in that button's Checked. The horizontal position is recomputed only when the
    ''' panel is about to be shown.
    ''' </summary>
    Public Sub ColocaControl(ByVal sender As ToolStripButton)

        Try

            Dim X As Integer = sender.Owner.Left

            If myFormularioBusqueda IsNot Nothing Then
                ' With myFormularioBusqueda set, the panel sits at a fixed 47 pixels from the top.
                Me.Top = 47
            Else
                ' Otherwise it sits just above the bottom tool strip. For example, parent height
                ' 800, panel height 200 and strip height 25 give 800 - 200 - 25 - 37 = 538.
                Me.Top = Me.ParentForm.Height - Me.Height - sender.Owner.Height - 37 'Coloco el formulario respecto al controlador de ventana de la parte inferior.
            End If

            If Me.Visible = False Then
                ' X starts at the strip's left edge and adds the widths of the visible buttons
                ' before the clicked one, giving that button's left edge; hidden buttons take no
                ' space, so they are skipped. For example, a strip left of 10 with visible buttons
                ' of 60 and 80 before it gives X = 150.
                For Each myControl As ToolStripButton In sender.Owner.Items
                    If myControl.Name = sender.Name Then
                        Exit For
                    Else
                        If myControl.Visible = True Then X += myControl.Width
                    End If
                Next
                ' If the panel would not fit to the right of the strip's left edge, or there is no
                ' myFormularioBusqueda, the panel's right edge is aligned with the clicked
                ' button's right edge. With X = 150, button width 50 and panel width 200, Left =
                ' 150 - 200 + 50 = 0. Otherwise the panel lines up with the strip's left edge.
                If (Me.ParentForm.Width - sender.Owner.Left) < Me.Width OrElse myFormularioBusqueda Is Nothing Then
                    Me.Left = X - Me.Width + sender.Width
                Else
                    Me.Left = sender.Owner.Left
                End If
            End If

            ' Toggled after positioning, so a hidden panel is placed before it appears, while a
            ' visible one simply hides.
            Me.Visible = Not Me.Visible
            sender.Checked = Me.Visible

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

#End Region

End Class
