' A Windows Forms user control that places and hangs up phone calls through one of three routes
' chosen by option buttons: Comun.GestorLync when uxoptLync is checked, a switchboard link through
' CTI_LINK_WRAPPER when uxoptCentralita is checked, and otherwise the dialer reached through
' Comun.WindowsAPI.RealizarLlamada. The number comes either from a free-text box or from a combo
' filled from a DataTable or stored procedure, depending on CargarTelefonosPredefinidos. One-time
' setup in Inicializacion runs from the host GalvaraForm's BeforeLoad or from the control's own
' Load, guarded by bCargado, so the configuration properties must be set before then. Llamar first
' hangs up every route through Colgar, and the switchboard call identifier arrives later through
' CTI events into IdLlamadaCentralita.
Imports System.Windows.Forms

<System.ComponentModel.ToolboxItem(True)> Public Class PanelLlamadas

#Region "Declaraciones"

    Protected WithEvents myParentControl As Control
    ''' <summary>
    ''' Stays Nothing unless the host form is a GalvaraForm; because it is WithEvents, assigning it
    ''' in CogerFormulario is what connects myForm_BeforeLoad.
    ''' </summary>
    Protected WithEvents myForm As Comun.ControlUX.GalvaraForm
    ''' <summary>
    ''' Set to True once Inicializacion has run its steps; it stops a second initialization and
    ''' keeps SelectedIndexChangedTelefonos silent while the combo is being filled.
    ''' </summary>
    Private bCargado As Boolean = False
    ''' <summary>
    ''' Read by Cargar to fill the combo and by Llamar to take the number from the selected row;
    ''' sColumnaTelefono is required whenever predefined phones are used.
    ''' </summary>
    Dim sProcedimiento, sColumnaMostrar, sColumnaValor, sColumnaTelefono As String
    ''' <summary>
    ''' Rows are matched to combo items by position, so Llamar reads Rows(SelectedIndex) directly.
    ''' </summary>
    Dim myDataTable As DataTable
    Dim bCargarTelefonosPredefinidos As Boolean = False
    Public Event SelectedIndexChangedTelefonos(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Created on the first call through uxoptLync and kept so that ColgarPorLync can hang up the
    ''' same instance.
    ''' </summary>
    Dim myGestorLync As Comun.GestorLync
    ''' <summary>
    ''' A new instance is built for each switchboard call and is disposed and set back to Nothing in
    ''' ColgarPorCentralita; WithEvents routes its EventoLlamada and EventoDatos to the handlers
    ''' below.
    ''' </summary>
    Private WithEvents myCtiLink As CTI_LINK_WRAPPER.CTI_LINK_WRAPPER
    ''' <summary>
    ''' Driver and session handles filled during LlamarPorCentralita and reused by
    ''' OT_RealizarLlamada, OL_ObtenerDatos and the teardown in ColgarPorCentralita.
    ''' </summary>
    Dim iDrvHdl As Integer = 0
    Dim iSvcHdl As Integer = 0
    ''' <summary>
    ''' Keeps the last extension found; if a later lookup returns no rows, the earlier value is used
    ''' again.
    ''' </summary>
    Dim sExtension As String = String.Empty
    Dim bDatoRecibido As Boolean
    Dim iIdLlamadaCentralita As Integer
    ''' <summary>
    ''' Return codes compared with the result of RealizarLlamada in LlamarPorDialer; any other
    ''' nonzero value is reported as "Error desconocido".
    ''' </summary>
    Const TAPIERR_CONNECTED As Short = 0
    Const TAPIERR_NOREQUESTRECIPIENT As Short = -2
    Const TAPIERR_REQUESTQUEUEFULL As Short = -3
    Const TAPIERR_INVALDESTADDRESS As Short = -4

#End Region

#Region "Métodos y funciones"

    Protected Overridable Sub Cargar()
        Try
            'Establecemos las imágenes de los botones.
            Comun.ControlUX.CargaIconos(Me)

            'Si pulsamos click en el botón llamamos.
            AddHandler uxbtnLlamar.Click, AddressOf Llamar

            'Si pulsamos click en el botón o se cierra el formulario colgamos.
            AddHandler uxbtnColgar.Click, AddressOf Colgar
            ' Attached only when myForm is set, which CogerFormulario does only when the host form
            ' is a GalvaraForm. Any exception in Cargar is swallowed by the empty Catch, so the
            ' remaining steps are skipped silently.
            If myForm IsNot Nothing Then AddHandler myForm.FormClosed, AddressOf Colgar

            ' The DataTable-backed combo replaces the text box; the same toggle is applied at
            ' design time by the CargarTelefonosPredefinidos setter.
            If bCargarTelefonosPredefinidos Then
                uxcmbTelefonos.Visible = True
                uxtxtTelefono.Visible = False

                'Si no hay columna del teléfono definida, definimos un error.
                If String.IsNullOrEmpty(sColumnaTelefono) Then
                    Throw New Exception("El nombre de la columna que almacena el número telefónico no puede ir en blanco.")
                End If

                ' A DataTable assigned through the DataTable property takes priority, and the
                ' procedure is run only when none was supplied.
                If myDataTable Is Nothing Then
                    'Si no existe el procedimiento de carga, definimos un error
                    If String.IsNullOrEmpty(sProcedimiento) Then
                        Throw New Exception("El nombre del procecimiento no puede ir en blanco.")
                    Else
                        myDataTable = Comun.Datos.Select(sProcedimiento)
                    End If
                End If

                ' Both column names are needed to choose display and value members; if either is
                ' missing, the overload without column names is used.
                If Not String.IsNullOrEmpty(sColumnaMostrar) AndAlso Not String.IsNullOrEmpty(sColumnaValor) Then
                    Comun.ControlUX.CargaCombo(uxcmbTelefonos, myDataTable, sColumnaMostrar, sColumnaValor)
                Else
                    Comun.ControlUX.CargaCombo(uxcmbTelefonos, myDataTable)
                End If
            Else
                uxcmbTelefonos.Visible = False
                uxtxtTelefono.Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Inicializacion()
        Try
            ' CogerFormulario must run before Cargar so that myForm exists when FormClosed is
            ' attached, and ComprobarLyncFuncionando runs last because checking uxoptLync fires
            ' the CheckedChanged handler that changes the text box validation.
            If Not bCargado Then
                CogerFormulario()
                Cargar()
                ComprobarLyncFuncionando()
                bCargado = True
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Propiedades"

    <System.ComponentModel.Category("Varios")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el procedimiento que carga los datos en el combo.")> _
    Public Property Procedimiento() As String
        Get
            Return sProcedimiento
        End Get
        Set(ByVal value As String)
            sProcedimiento = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el nombre de la columna del DataTable que se va a mostrar.")> _
    Public Property ColumnaMostrar() As String
        Get
            Return sColumnaMostrar
        End Get
        Set(ByVal value As String)
            sColumnaMostrar = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el nombre de la columna del ID del DataTable.")> _
    Public Property ColumnaValor() As String
        Get
            Return sColumnaValor
        End Get
        Set(ByVal value As String)
            sColumnaValor = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el nombre de la columna que contiene el número de teléfono.")> _
    Public Property ColumnaTelefono() As String
        Get
            Return sColumnaTelefono
        End Get
        Set(ByVal value As String)
            sColumnaTelefono = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property DataTable() As DataTable
        Get
            Return myDataTable
        End Get
        Set(ByVal value As DataTable)
            myDataTable = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Description("Obtiene o establece si se van a cargar los datos telefónicos desde una consulta o va a ser una marcación manual.")> _
    Public Property CargarTelefonosPredefinidos() As Boolean
        Get
            Return bCargarTelefonosPredefinidos
        End Get
        Set(ByVal value As Boolean)
            bCargarTelefonosPredefinidos = value
            ' At design time the visibility changes at once so the designer shows the chosen mode;
            ' at run time Cargar applies it instead.
            If GLOBAL_TiempoDiseno Then
                If bCargarTelefonosPredefinidos Then
                    uxcmbTelefonos.Visible = True
                    uxtxtTelefono.Visible = False
                Else
                    uxcmbTelefonos.Visible = False
                    uxtxtTelefono.Visible = True
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property TextBoxTelefono() As TextBox
        Get
            Return uxtxtTelefono
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ButtonLlamar() As Button
        Get
            Return uxbtnLlamar
        End Get
    End Property


    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ButtonColgar() As Button
        Get
            Return uxbtnColgar
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property CheckBoxMarcar0() As CheckBox
        Get
            Return uxchkMarcar0
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el identificador de la ultima llamada.
    ''' </summary>
    ''' <returns>Entero</returns>
    Public ReadOnly Property IdLlamadaCentralita() As Integer
        Get
            Return iIdLlamadaCentralita
        End Get
    End Property

#End Region

#Region "Eventos"

    Private Sub PanelLlamadas_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged
        Try
            ' Runs only once; finding the form here lets myForm's BeforeLoad reach
            ' myForm_BeforeLoad before the form loads.
            RemoveHandler BindingContextChanged, AddressOf PanelLlamadas_BindingContextChanged
            If Not GLOBAL_TiempoDiseno Then
                If Not bCargado Then CogerFormulario()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PanelLlamadas_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        Try
            ' Runs only once, so myParentControl keeps the first parent even if the control is
            ' moved.
            RemoveHandler ParentChanged, AddressOf PanelLlamadas_ParentChanged
            myParentControl = Me.Parent
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' BeforeLoad lets the panel initialize before its own Load event when hosted on a
    ''' GalvaraForm.
    ''' </summary>
    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles myForm.BeforeLoad
        Try
            RemoveHandler myForm.BeforeLoad, AddressOf myForm_BeforeLoad
            If Not GLOBAL_TiempoDiseno Then
                If Not bCargado Then Inicializacion()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PanelLlamadas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If GLOBAL_TiempoDiseno Then
                Me.BackColor = Color.Transparent
            End If
            If Not GLOBAL_TiempoDiseno Then
                ' Covers hosts where BeforeLoad never fires, such as a form that is not a
                ' GalvaraForm; bCargado prevents a second setup when BeforeLoad already ran it.
                If Not bCargado Then Inicializacion()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' myForm stays Nothing when the host form is not a GalvaraForm.
    ''' </summary>
    Private Sub CogerFormulario()
        If myForm Is Nothing Then
            Dim frm As Form = Me.FindForm()
            If frm IsNot Nothing Then myForm = TryCast(frm, Comun.ControlUX.GalvaraForm)
        End If
    End Sub

    Private Sub uxcmbLugarLlamada_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbTelefonos.SelectedIndexChanged
        ' Events raised while CargaCombo fills the combo during Cargar are suppressed because
        ' bCargado is still False then.
        If bCargado Then RaiseEvent SelectedIndexChangedTelefonos(sender, e)
    End Sub

    Private Sub Llamar(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Hangs up every route before dialing, so a new call never overlaps a previous Lync,
        ' dialer or switchboard call.
        Colgar(sender, e)

        Dim sTelefono As String

        If bCargarTelefonosPredefinidos Then
            ' Si no hay número en el combo.
            If String.IsNullOrEmpty(uxcmbTelefonos.Text) Then
                MsgBox("Por favor, introduzca el teléfono al que desee llamar.", MsgBoxStyle.Information, "Información")
                Exit Sub
            End If

            ' An index of -1 means the user typed text that matches no item, and that text is
            ' dialed as typed; otherwise the number is taken from the phone column of the row at
            ' the same index.
            If uxcmbTelefonos.SelectedIndex = -1 Then
                sTelefono = uxcmbTelefonos.Text
            Else
                sTelefono = Comun.Datos.IsNullOrNothing(myDataTable.Rows.Item(uxcmbTelefonos.SelectedIndex).Item(sColumnaTelefono), System.String.Empty)
            End If
            ' Comprobar que el teléfono no sea vacío.
            If String.IsNullOrEmpty(sTelefono) Then
                ' A null cell becomes an empty string and ends here.
                MsgBox("No se ha introducido un teléfono válido.", MsgBoxStyle.Information, "Información")
                Exit Sub
            End If
        Else
            ' Si no hay número en el campo teléfono.
            If String.IsNullOrEmpty(uxtxtTelefono.Text) Then
                MsgBox("Por favor, introduzca el teléfono al que desee llamar.", MsgBoxStyle.Information, "Información")
                Exit Sub
            End If
            sTelefono = uxtxtTelefono.Text
        End If

        ' For example, "912345678" with uxchkMarcar0 checked is dialed as "0912345678".
        If uxchkMarcar0.Checked Then sTelefono = "0" & sTelefono

        ' Lync is checked first and then the switchboard, and any other state, including
        ' uxoptModem, uses the dialer; only dialer errors are shown here, because the other two
        ' routes report their own problems.
        If uxoptLync.Checked Then
            LlamarPorLync(sTelefono)
        ElseIf uxoptCentralita.Checked Then
            LlamarPorCentralita(sTelefono)
        Else
            Try
                LlamarPorDialer(sTelefono)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Realizar llamada")
            End Try
        End If
    End Sub

    Private Sub LlamarPorDialer(ByVal telefono As String)
        Dim intReturn As Integer

        Try
            ' Any exception from the API call is wrapped with a Spanish prefix, and Llamar shows
            ' its message.
            intReturn = Comun.WindowsAPI.RealizarLlamada(telefono, "Marcando", telefono, String.Empty)
        Catch ex As Exception
            Throw New Exception("Se produjo un error al llamar al programa de marcación telefónica. " & ex.Message, ex)
        End Try

        ' For example, a return of -3 matches TAPIERR_REQUESTQUEUEFULL and raises the "cola ...
        ' llena" exception.
        If intReturn <> TAPIERR_CONNECTED Then

            Select Case intReturn
                Case TAPIERR_NOREQUESTRECIPIENT
                    Throw New Exception("No se inicio correctamente la aplicación de marcación telefónica.")
                Case TAPIERR_REQUESTQUEUEFULL
                    Throw New Exception("La cola de llamadas telefónicas pendientes está llena.")
                Case TAPIERR_INVALDESTADDRESS
                    Throw New Exception("El número telefónico no es válido.")
                Case Else
                    Throw New Exception("Error desconocido.")
            End Select

        End If
    End Sub

    Private Sub LlamarPorLync(ByVal telefono As String)
        If myGestorLync Is Nothing Then myGestorLync = New Comun.GestorLync
        myGestorLync.Llamar(telefono)
    End Sub

    Private Sub LlamarPorCentralita(ByVal telefono As String)

        Try
            ' The extension is looked up by computer name, and only the first row is used; a
            ' failed lookup shows a message but still continues with whatever sExtension already
            ' holds.
            Dim dtDatos As DataTable = Comun.Datos.Select("up_ExtensionesCentralita_Select", "@NombreEquipo", My.Computer.Name)
            If dtDatos.Rows.Count > 0 Then
                sExtension = Comun.Datos.CogeTextoSinNulos(dtDatos.Rows(0).Item("Extension"))
            End If
        Catch ex As Exception
            MsgBox("No dispone de la configuración necesaria para realizar la llamada a través de centralita. Consulte con su administrador. " & ex.Message, MsgBoxStyle.Information, "Realizar llamada")
        End Try

        If sExtension <> "" Then

            ' Any earlier instance has already been released by the Colgar call at the start of
            ' Llamar.
            myCtiLink = New CTI_LINK_WRAPPER.CTI_LINK_WRAPPER(Declaraciones.GLOBAL_Ruta)

            If Not myCtiLink Is Nothing AndAlso sExtension.Length > 0 Then

                Dim intLlamada As Integer = 0
                ' Setup goes driver, then session, then call, and each step depends on the handle
                ' from the one before; a negative result stops the sequence but leaves myCtiLink
                ' set, so the next Colgar still runs the teardown.
                intLlamada = myCtiLink.INI_IniciarDriverCLink(iDrvHdl)
                If intLlamada < 0 Then
                    MessageBox.Show("INI_IniciarDriverCLink devuelve " & intLlamada & _
                                    ". Imposible continuar.", _
                                    "Error en la inicialización", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                intLlamada = myCtiLink.INI_IniciarSesionCLink(iDrvHdl, Nothing, sExtension, iSvcHdl)
                If intLlamada < 0 Then
                    MessageBox.Show("INI_IniciarSesionCLink devuelve " & intLlamada & _
                                    ". Imposible continuar.", _
                                    "Error en la inicialización", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' Blocks the UI thread for one second between opening the session and placing the
                ' call.
                System.Threading.Thread.Sleep(1000)

                intLlamada = myCtiLink.OT_RealizarLlamada(iSvcHdl, telefono, sExtension, 0, Nothing)
                If intLlamada < 0 Then
                    MessageBox.Show("OT_RealizarLlamada devuelve " & intLlamada & _
                                    ". Imposible continuar.", _
                                    "Error al realizar la llamada", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            Else
                MsgBox("Para realizar la llamada el equipo debe tener asignada una extensión. Consulte con su administrador. ", MsgBoxStyle.Information, "Realizar llamada")
            End If
        Else
            MsgBox("Para realizar la llamada el equipo debe tener asignada una extensión. Consulte con su administrador. ", MsgBoxStyle.Information, "Realizar llamada")
        End If

    End Sub

    Private Sub myCtiLink_EventoLlamada(sender As Object, e As CTI_LINK_WRAPPER.LlamadaEventArgs) Handles myCtiLink.EventoLlamada

        Dim intLlamada As Integer = 0
        ' Requests the call data when a call event arrives; the data comes back through
        ' EventoDatos.
        intLlamada = myCtiLink.OL_ObtenerDatos(iSvcHdl, 0)
        If intLlamada < 0 Then
            MessageBox.Show("OL_ObtenerDatos devuelve " & intLlamada & ".", _
                            "Obtener datos", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If

    End Sub

    Private Sub myCtiLink_EventoDatos(sender As Object, e As CTI_LINK_WRAPPER.DatosEventArgs) Handles myCtiLink.EventoDatos

        ' Overwrites the identifier with the latest value, and it stays readable after hanging up.
        iIdLlamadaCentralita = e.EventoDatos.IdLlamada

    End Sub

    Private Sub Colgar(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the outer Catch covers ColgarPorLync, so an exception there skips the dialer and
        ' switchboard hang-ups; the other two methods catch their own errors.
        Try
            ColgarPorLync()
            ColgarPorDialer()
            ColgarPorCentralita()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ColgarPorDialer()
        ' Consultamos los procesos Dialer y los eliminamos.
        Dim processList() As Process = Process.GetProcesses(Environment.MachineName)
        Dim myProcess As Process
        For Each myProcess In processList
            If myProcess.ProcessName.ToLower = "dialer" Then
                Try
                    If Comun.WindowsAPI.IsCurrentUserProcessWMI(myProcess) Then myProcess.Kill()
                Catch

                End Try
            End If
        Next
    End Sub

    Private Sub ColgarPorLync()
        If Not myGestorLync Is Nothing Then myGestorLync.Colgar()
    End Sub

    Private Sub ColgarPorCentralita()
        Try
            If Not myCtiLink Is Nothing Then
                ' Tears down in the reverse order of setup (call, session, driver), then disposes
                ' and clears the field so Colgar does nothing until the next switchboard call
                ' creates a new instance.
                myCtiLink.OT_ColgarLlamada(iSvcHdl, 0, sExtension)
                myCtiLink.INI_FinalizarSesionCLink(iSvcHdl)
                myCtiLink.INI_FinalizarDriverCLink(iDrvHdl)
                myCtiLink.Dispose()
                myCtiLink = Nothing
            End If
        Catch

        End Try
    End Sub

    Private Sub ComprobarLyncFuncionando()
        ' Only ever checks uxoptLync when a process named communicator or lync is running; it
        ' never unchecks it.
        Dim myProcessCommunicator() As Process = Process.GetProcessesByName("communicator")
        Dim myProcessLync() As Process = Process.GetProcessesByName("lync")

        If myProcessCommunicator.Length > 0 Or myProcessLync.Length > 0 Then
            uxoptLync.Checked = True
        End If
    End Sub

    Private Sub uxoptLync_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxoptLync.CheckedChanged, uxoptModem.CheckedChanged, uxoptCentralita.CheckedChanged
        Try
            ' Lync accepts any characters, while the other routes clear the box and accept numeric
            ' input only.
            If uxoptLync.Checked Then
                uxtxtTelefono.TipoDatosValidacion = TextBoxI.TipoDatos.Caracter
            Else
                uxtxtTelefono.Text = String.Empty
                uxtxtTelefono.TipoDatosValidacion = TextBoxI.TipoDatos.CaracterNumerico
            End If
            ' uxchkMarcar0 is checked automatically only when the switchboard is selected; the
            ' user can still change it before dialing.
            If uxoptLync.Checked OrElse uxoptModem.Checked Then
                uxchkMarcar0.Checked = False
            Else
                uxchkMarcar0.Checked = True
            End If
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

#End Region

End Class
