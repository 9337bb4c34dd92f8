Imports Recursos.Comun
Imports Recursos.ModuloArchivos

''' <summary>
''' Panel del módulo de archivos que abren los formularios de búsqueda y de modificación junto a
''' su botón de archivos: lista los archivos de los propietarios (CadenaIdsPropietarios, del tipo
''' IdTipoPropietario) como filas ControlArchivo y tiene los botones para añadir uno rápidamente,
''' añadirlo con el formulario de archivos, verlos (lista o miniaturas), escanear y configurar.
''' Los formularios de archivos están en General.dll y se cargan por nombre, como en
''' GalvaraFormBusqueda.myBotonVerArchivos_Click.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class PanelArchivosAsignados
    Inherits System.Windows.Forms.UserControl

#Region "Eventos"
    ''' <summary>
    ''' Raised in AbrirFormularioArchivos just before the files form is shown, so the host can act
    ''' on the form already stored in ArchivosForm.
    ''' </summary>
    Public Event ArchivosFormAbierto()
    ''' <summary>
    ''' Raised after every quick add (once per file, so a scan of several pages raises it several
    ''' times) and when a files form closes with more rows than before.
    ''' </summary>
    Public Event ArchivoAñadido()
    ''' <summary>
    ''' Raised after a ControlArchivo reports Eliminar, and when a files form closes with fewer rows
    ''' than before.
    ''' </summary>
    Public Event ArchivoEliminado()
#End Region

#Region "Controles"
    Private WithEvents uxToolStripArchivos As New ToolStrip
    Private WithEvents uxToolStripButtonNuevo As New ToolStripButton
    Private WithEvents uxToolStripButtonAsignarArchivo As New ToolStripButton
    Private WithEvents uxToolStripButtonVerArchivos As New ToolStripButton
    Private WithEvents uxToolStripButtonVerArchivosMiniaturas As New ToolStripButton
    Private WithEvents uxToolStripButtonEscanear As New ToolStripButton
    Private WithEvents uxToolStripButtonConfiguracion As New ToolStripButton
    Private uxFlowLayoutPanelArchivos As New FlowLayoutPanel
#End Region

#Region "Propiedades"
    ''' <summary>
    ''' Replaced by a new table on every successful CargarArchivos, so a reference taken earlier
    ''' through DataTable keeps the old rows.
    ''' </summary>
    Private myDataTable As New DataTable
    Private myArchivosForm As Form
    ''' <summary>
    ''' Ids that are zero or not numeric are dropped by ListaIdsPropietarios, so the default "0"
    ''' yields no owners: nothing is loaded, added or opened.
    ''' </summary>
    Private sCadenaIdsPropietarios As String = "0"

    Public Property AmpliableArriba As Boolean
    Public Property AmpliableAbajo As Boolean
    Public Property IdTipoPropietario As Integer
    Public Property IdTipoPropietarioCargarTiposArchivos As Integer
    Public Property IdCampoEspecificoTipoPropietarioArchivosTipos As Integer
    Public Property VerArbolConsulta As Boolean
    Public Property ProcSelectArbolConsulta As String
    Public Property ModoVer As Boolean
    ''' <summary>
    ''' Invoked with the panel as sender after each quick add, before ArchivoAñadido is raised.
    ''' </summary>
    Public Property Delegado As GestorArchivos2.AccionDelegate
    Public Property CadenaNombresPropietarios As String = String.Empty
    ''' <summary>
    ''' Texto que acompaña al código de barras de las etiquetas.
    ''' </summary>
    Public Property CadenaDescripcion As String = String.Empty
    Public Property ListaPropiedadesArchivosForm As List(Of PropiedadesDatosBusqueda)
    ''' <summary>
    ''' Alto máximo de la lista de archivos; 0 muestra hasta seis filas.
    ''' </summary>
    Public Property AltoGrids As Integer
    Public Property NombreIdRegistro As String
    Public Property FormularioBusqueda As Comun.ControlUX.GalvaraFormBusqueda

    ''' <summary>
    ''' Ids de los propietarios separados por comas; "0" mientras no hay ninguno.
    ''' </summary>
    Public Property CadenaIdsPropietarios() As String
        Get
            Return sCadenaIdsPropietarios
        End Get
        Set(ByVal value As String)
            ' The value goes through Datos.IsNullOrNothingOrEmpty with "0" as the fallback.
            sCadenaIdsPropietarios = CStr(Datos.IsNullOrNothingOrEmpty(value, "0"))
            ' While the panel is hidden the list is not reloaded; VisibleChanged reloads it when
            ' the panel is next shown.
            If Me.Visible Then CargarArchivos()
        End Set
    End Property

    ''' <summary>
    ''' Archivos de los propietarios, tal como los devuelve up_Archivos_Select.
    ''' </summary>
    Public ReadOnly Property DataTable() As DataTable
        Get
            Return myDataTable
        End Get
    End Property

    Public ReadOnly Property NumeroArchivos() As Integer
        Get
            Return myDataTable.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Último formulario de archivos abierto desde el panel; el formulario anfitrión lo limpia al
    ''' cerrarse.
    ''' </summary>
    Public Property ArchivosForm() As Form
        Get
            Return myArchivosForm
        End Get
        Set(ByVal value As Form)
            myArchivosForm = value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Layout is suspended while the six buttons and two child controls are added, then resumed
    ''' without forcing a layout pass.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.SuspendLayout()
        ' Buttons appear in the order added; each Tag holds the resource name whose image is
        ' loaded in the Load handler.
        AñadirBoton(uxToolStripButtonNuevo, "Nuevo16", "Nuevo archivo rápido")
        AñadirBoton(uxToolStripButtonAsignarArchivo, "Anadir16", "Nuevo archivo")
        AñadirBoton(uxToolStripButtonVerArchivos, "Buscar16", "Ver archivos")
        AñadirBoton(uxToolStripButtonVerArchivosMiniaturas, "Resumir16", "Ver archivos en miniatura")
        AñadirBoton(uxToolStripButtonEscanear, "Escaner16", "Escanear archivo")
        AñadirBoton(uxToolStripButtonConfiguracion, "Servicio16", "Configurar archivos")
        uxToolStripArchivos.GripStyle = ToolStripGripStyle.Hidden
        uxToolStripArchivos.Dock = DockStyle.Top
        uxFlowLayoutPanelArchivos.FlowDirection = FlowDirection.TopDown
        uxFlowLayoutPanelArchivos.WrapContents = False
        uxFlowLayoutPanelArchivos.AutoScroll = True
        uxFlowLayoutPanelArchivos.Dock = DockStyle.Fill
        ' The fill list is added before the toolbar, so the toolbar docks to the top first and the
        ' list takes the space below it.
        Me.Controls.Add(uxFlowLayoutPanelArchivos)
        Me.Controls.Add(uxToolStripArchivos)
        Me.BorderStyle = BorderStyle.FixedSingle
        Me.Size = New Size(300, 60)
        Me.ResumeLayout(False)
    End Sub

    Private Sub AñadirBoton(ByVal boton As ToolStripButton, ByVal imagen As String, ByVal texto As String)
        boton.DisplayStyle = ToolStripItemDisplayStyle.Image
        ' Tag stores the resource name, not the image.
        boton.Tag = imagen
        boton.Text = texto
        boton.ToolTipText = texto
        uxToolStripArchivos.Items.Add(boton)
    End Sub

    Private Sub PanelArchivosAsignados_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            For Each boton As ToolStripItem In uxToolStripArchivos.Items
                ' A failure here is logged and stops the loop, leaving the remaining buttons
                ' without images and the back colour unset.
                boton.Image = CType(GLOBAL_ResourceManager.GetObject(CStr(boton.Tag)), Image)
            Next
            Me.BackColor = Comun.ControlUX.EstiloPersonalizadoAplicacion.ColorFondoPanel
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub PanelArchivosAsignados_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' The list is re-read every time the panel becomes visible, so each opening shows current
        ' data.
        If Me.Visible Then
            CargarArchivos()
        End If
    End Sub
#End Region

#Region "Lista de archivos"
    ''' <summary>
    ''' Lee los archivos de cada propietario y los pone como filas ControlArchivo.
    ''' </summary>
    Private Sub CargarArchivos()
        Try
            Dim tabla As New DataTable
            ' One up_Archivos_Select call per owner; owners whose call returns Nothing are
            ' skipped, and the other results are merged into a single table.
            For Each sId As String In ListaIdsPropietarios()
                Dim tablaPropietario As DataTable = Datos.Select("up_Archivos_Select", "@IdTipoPropietario", IdTipoPropietario, "@IdPropietario", CInt(sId))
                If tablaPropietario IsNot Nothing Then tabla.Merge(tablaPropietario)
            Next
            ' The table and the row controls are replaced only after every owner has been read; an
            ' exception leaves the previous list on screen.
            myDataTable = tabla

            uxFlowLayoutPanelArchivos.SuspendLayout()
            uxFlowLayoutPanelArchivos.Controls.Clear()
            ' One ControlArchivo per row, in the order the rows were merged.
            For Each fila As DataRow In myDataTable.Rows
                uxFlowLayoutPanelArchivos.Controls.Add(CrearControlArchivo(fila))
            Next
            uxFlowLayoutPanelArchivos.ResumeLayout()
            Dimensionar()
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Function ListaIdsPropietarios() As List(Of String)
        Dim lista As New List(Of String)
        For Each sId As String In Split(sCadenaIdsPropietarios, ",")
            ' IsNumeric accepts surrounding spaces, and the kept id is trimmed, so "12, 34,0,abc"
            ' gives "12" and "34".
            If IsNumeric(sId) AndAlso CInt(sId) <> 0 Then lista.Add(sId.Trim)
        Next
        Return lista
    End Function

    Private Function CrearControlArchivo(ByVal fila As DataRow) As ControlArchivo
        Dim myControl As New ControlArchivo
        With myControl
            ' IdArchivo is the only required column; if it is missing, the exception is caught and
            ' logged by CargarArchivos.
            .InitializeComponent(CInt(fila("IdArchivo")))
            .IdTipoPropietario = IdTipoPropietario
            ' Columns read through ColumnaOpcional may be absent from the result, in which case
            ' the given default applies.
            .IdPropietario = CInt(Datos.IsNullOrNothing(ColumnaOpcional(fila, "IdPropietario"), 0))
            .IdCampoEspecificoTipoPropietarioArchivosTipos = IdCampoEspecificoTipoPropietarioArchivosTipos
            .Nombre = CStr(Datos.IsNullOrNothing(fila("Documento"), String.Empty))
            ' A null ModoTrabajo becomes 1 (CopiadoArchivo), and a null ModoGuardado becomes 2
            ' (BaseDatos).
            .ModoTrabajo = CInt(Datos.IsNullOrNothing(fila("ModoTrabajo"), 1))
            .ModoGuardado = CInt(Datos.IsNullOrNothing(fila("ModoGuardado"), 2))
            .RutaDestino = CStr(Datos.IsNullOrNothing(fila("RutaDestino"), String.Empty))
            .IdTipoArchivo = CInt(Datos.IsNullOrNothing(ColumnaOpcional(fila, "IdArchivoTipo"), 0))
            ' Built as principal.secondary; with both columns absent or null this gives "1.0", and
            ' principal 3 with secondary 2 gives "3.2".
            .Version = CStr(Datos.IsNullOrNothing(ColumnaOpcional(fila, "VersionPrincipal"), 1)) & "." & CStr(Datos.IsNullOrNothing(ColumnaOpcional(fila, "VersionSecundaria"), 0))
            .DireccionWeb = CStr(Datos.IsNullOrNothing(ColumnaOpcional(fila, "DireccionWeb"), String.Empty))
            .ServidorFtp = CStr(Datos.IsNullOrNothing(ColumnaOpcional(fila, "ServidorFtp"), String.Empty))
            .UsuarioFtp = CStr(Datos.IsNullOrNothing(ColumnaOpcional(fila, "UsuarioFtp"), String.Empty))
            .ContrasenaFtp = CStr(Datos.IsNullOrNothing(ColumnaOpcional(fila, "ContrasenaFtp"), String.Empty))
            ' Nombre must already be set, because the icon is looked up from the document name.
            .Icono = WindowsAPI.ObtenerIconoArchivo(.Nombre, 1)
        End With
        ' Each control reports its own deletion back to the panel through this handler.
        AddHandler myControl.Eliminar, AddressOf ControlArchivo_Eliminar
        Return myControl
    End Function

    Private Shared Function ColumnaOpcional(ByVal fila As DataRow, ByVal columna As String) As Object
        ' Returns Nothing for an absent column, so the caller's IsNullOrNothing default takes
        ' over.
        If fila.Table.Columns.Contains(columna) Then Return fila(columna)
        Return Nothing
    End Function

    ''' <summary>
    ''' Alto del panel: la barra y hasta seis filas, o AltoGrids si se ha dado.
    ''' </summary>
    Private Sub Dimensionar()
        ' A throwaway ControlArchivo supplies the row height, plus 6 pixels per row.
        Dim altoFila As Integer = New ControlArchivo().Height + 6
        ' The row count is clamped to 1..6: an empty list still reserves one row, and ten files
        ' show six rows; with a 30-pixel row, three files give 90.
        Dim altoLista As Integer = Math.Max(1, Math.Min(myDataTable.Rows.Count, 6)) * altoFila
        ' AltoGrids can only shrink the list area, never enlarge it.
        If AltoGrids > 0 Then altoLista = Math.Min(altoLista, AltoGrids)
        Me.Height = uxToolStripArchivos.Height + altoLista + 4
    End Sub

    Private Sub ControlArchivo_Eliminar(ByVal sender As Object)
        ' The control is removed at once, and the list is then rebuilt from the database.
        uxFlowLayoutPanelArchivos.Controls.Remove(CType(sender, Control))
        CargarArchivos()
        RaiseEvent ArchivoEliminado()
    End Sub
#End Region

#Region "Colocación"
    ''' <summary>
    ''' Muestra u oculta el panel junto al botón que lo abre y marca el botón como su estado.
    ''' </summary>
    Public Sub ColocaControl(ByVal sender As ToolStripItem)
        Try
            ' X starts at the left edge of the toolbar that owns the clicked item.
            Dim X As Integer = sender.Owner.Left

            If AmpliableAbajo Then
                ' Opens downward just under the toolbar; otherwise the panel is placed against the
                ' bottom of the parent form.
                Me.Top = sender.Owner.Top + sender.Owner.Height
            Else
                Me.Top = Me.ParentForm.Height - Me.Height - sender.Owner.Height - 37
            End If

            ' The horizontal position is computed only when opening, since closing just hides the
            ' panel.
            If Me.Visible = False Then
                For Each myItem As ToolStripItem In sender.Owner.Items
                    If myItem Is sender Then Exit For
                    ' Adds the widths of the visible items before the clicked one, giving the
                    ' item's left edge.
                    If myItem.Visible Then X += myItem.Width
                Next
                If (Me.ParentForm.Width - X) < Me.Width Then
                    ' Without enough room to the right, the panel is aligned to end at the item's
                    ' right edge; form 800 wide, X 650, panel 300 and item 23 give Left 373.
                    Me.Left = X - Me.Width + sender.Width
                Else
                    Me.Left = X
                End If
            End If

            ' Each call toggles visibility, so the same item opens and closes the panel.
            Me.Visible = Not Me.Visible
            Dim boton As ToolStripButton = TryCast(sender, ToolStripButton)
            ' Only a ToolStripButton shows the open state as Checked; other item types just toggle
            ' the panel.
            If boton IsNot Nothing Then boton.Checked = Me.Visible
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
#End Region

#Region "Botones"
    ''' <summary>
    ''' Nuevo archivo rápido: elige un archivo y lo guarda para cada propietario con la
    ''' configuración de su tipo (up_ArchivosTiposPropietariosConfiguracion_Select).
    ''' </summary>
    Public Sub uxToolStripButtonNuevo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonNuevo.Click
        Try
            ' In view mode the add, assign and scan buttons do nothing, while the view buttons
            ' still work.
            If ModoVer Then Exit Sub
            Using dlg As New OpenFileDialog
                If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                AñadirArchivo(dlg.FileName)
            End Using
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub AñadirArchivo(ByVal ruta As String)
        ' Falls back to the global destination path and mode 2 (BaseDatos) when the owner type has
        ' no configuration row, or the row lacks the column or holds null there.
        Dim sRutaDestino As String = GLOBAL_ArchivosDireccionDestino
        Dim iModoGuardado As Integer = 2
        Dim configuracion As DataRow = Datos.SelectRegistro("up_ArchivosTiposPropietariosConfiguracion_Select", "@IdTipoPropietario", IdTipoPropietario)
        If configuracion IsNot Nothing Then
            sRutaDestino = CStr(Datos.IsNullOrNothing(ColumnaOpcional(configuracion, "RutaDestino"), sRutaDestino))
            iModoGuardado = CInt(Datos.IsNullOrNothing(ColumnaOpcional(configuracion, "TipoAlmacenamientoActual"), iModoGuardado))
        End If
        ' The same source file is stored once per owner, each through a new ControlArchivo with
        ' IdArchivo 0. With no owners nothing is stored, yet the reload, delegate and event below
        ' still run.
        For Each sId As String In ListaIdsPropietarios()
            Dim myControl As New ControlArchivo
            myControl.InitializeComponent(0)
            myControl.IdTipoPropietario = IdTipoPropietario
            myControl.IdPropietario = CInt(sId)
            myControl.ModoTrabajo = 1
            myControl.ModoGuardado = iModoGuardado
            myControl.RutaDestino = sRutaDestino
            myControl.IdCampoEspecificoTipoPropietarioArchivosTipos = IdCampoEspecificoTipoPropietarioArchivosTipos
            myControl.NuevoArchivo(ruta)
        Next
        ' Order after saving: reload the list, then the delegate, then ArchivoAñadido.
        CargarArchivos()
        If Delegado IsNot Nothing Then Delegado.Invoke(Me, EventArgs.Empty)
        RaiseEvent ArchivoAñadido()
    End Sub

    ''' <summary>
    ''' Nuevo archivo con el formulario de archivos del módulo, que tiene el alta completa.
    ''' </summary>
    Public Sub uxToolStripButtonAsignarArchivo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonAsignarArchivo.Click
        If ModoVer Then Exit Sub
        AbrirFormularioArchivos("Archivos2Form")
    End Sub

    Public Sub uxToolStripButtonVerArchivos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonVerArchivos.Click
        ' The tree form is used only when VerArbolConsulta is set and a procedure name is given;
        ' otherwise the list form opens.
        If VerArbolConsulta AndAlso Not String.IsNullOrEmpty(ProcSelectArbolConsulta) Then
            AbrirFormularioArchivos("Archivos2ModoArbolForm")
        Else
            AbrirFormularioArchivos("Archivos2Form")
        End If
    End Sub

    Public Sub uxToolStripButtonVerArchivosMiniaturas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonVerArchivosMiniaturas.Click
        AbrirFormularioArchivos("Archivos2ModoVisorForm")
    End Sub

    ''' <summary>
    ''' Abre un formulario de archivos de General.dll con los propietarios del panel.
    ''' </summary>
    Private Sub AbrirFormularioArchivos(ByVal nombreTipo As String)
        ' Both variables are filled in by InstanciarObjetoSinReferencia from the named type in the
        ' DLL.
        Dim myObjeto As Object = New Object
        Dim myTipo As Type = Nothing
        Try
            ' Without at least one nonzero owner id, a message is shown instead of a form.
            If ListaIdsPropietarios.Count = 0 Then
                MsgBox("No se puede mostrar los archivos relacionados con el registro.", MsgBoxStyle.Information, "Módulo de archivos")
                Exit Sub
            End If
            Comun.ControlUX.InstanciarObjetoSinReferencia(myObjeto, myTipo, GLOBAL_Ruta & "\General.dll", nombreTipo)
            If nombreTipo = "Archivos2ModoArbolForm" Then
                ' Only the tree form receives the procedure name, and it is set before
                ' PropiedadesDatos.
                myTipo.GetProperty("ProcSelectArbolConsulta").SetValue(myObjeto, ProcSelectArbolConsulta, Nothing)
            End If
            Dim myPropiedades As New PropiedadesDatosBusqueda
            With myPropiedades
                .IdTipoPropietario = IdTipoPropietario
                .IdTipoPropietarioCargarTiposArchivos = IdTipoPropietarioCargarTiposArchivos
                .IdCampoEspecificoTipoPropietarioArchivosTipos = IdCampoEspecificoTipoPropietarioArchivosTipos
                .CadenaIdsPropietario = sCadenaIdsPropietarios
                .CadenaNombresPropietario = CadenaNombresPropietarios
            End With
            ' GetProperty returns Nothing for a missing property, and the resulting exception is
            ' caught and logged below.
            myTipo.GetProperty("PropiedadesDatos").SetValue(myObjeto, myPropiedades, Nothing)

            myArchivosForm = CType(myObjeto, Form)
            ' Closing the form reloads the panel and raises the matching event.
            AddHandler myArchivosForm.FormClosed, AddressOf ArchivosForm_FormClosed
            ' When the search form is not an MDI child, the files form floats with its own taskbar
            ' entry; otherwise, and when there is no search form, it becomes a child of the main
            ' MDI form.
            If FormularioBusqueda IsNot Nothing AndAlso FormularioBusqueda.MdiParent Is Nothing Then
                myArchivosForm.ShowInTaskbar = True
            Else
                myArchivosForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            End If
            RaiseEvent ArchivosFormAbierto()
            myArchivosForm.Show()
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub ArchivosForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        ' Files may have been added or removed in the form.
        Dim iAntes As Integer = NumeroArchivos
        CargarArchivos()
        If NumeroArchivos > iAntes Then
            RaiseEvent ArchivoAñadido()
        ElseIf NumeroArchivos < iAntes Then
            RaiseEvent ArchivoEliminado()
        End If
    End Sub

    ''' <summary>
    ''' Escanea un documento (EscanearForm de Escaneado.dll) y lo añade como archivo nuevo.
    ''' </summary>
    Public Sub uxToolStripButtonEscanear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonEscanear.Click
        Dim myObjeto As Object = New Object
        Dim myTipo As Type = Nothing
        Try
            If ModoVer Then Exit Sub
            Dim sCarpeta As String = WindowsAPI.CogerCarpetaTemporalGalvara & "\ESCANEADOS"
            ' Scans are written to an ESCANEADOS folder under the temporary folder, which is
            ' created on first use.
            If Not IO.Directory.Exists(sCarpeta) Then IO.Directory.CreateDirectory(sCarpeta)
            Comun.ControlUX.InstanciarObjetoSinReferencia(myObjeto, myTipo, GLOBAL_Ruta & "\Escaneado.dll", "EscanearForm")
            myTipo.GetProperty("RutaGuardar").SetValue(myObjeto, sCarpeta, Nothing)
            ' The file name is the current time as year-to-second digits, so two scans within the
            ' same second share a name.
            myTipo.GetProperty("NombreArchivo").SetValue(myObjeto, Format(Now, "yyyyMMddHHmmss"), Nothing)
            ' The scan form is modal, so its DataTable is read only after the user closes it.
            CType(myObjeto, Form).ShowDialog()
            Dim escaneados As DataTable = TryCast(myTipo.GetProperty("DataTable").GetValue(myObjeto, Nothing), DataTable)
            If escaneados Is Nothing Then Exit Sub
            For Each fila As DataRow In escaneados.Rows
                ' Each scanned file goes through the quick add, so it is stored for every owner,
                ' with its own reload and events.
                AñadirArchivo(CStr(fila("RutaCompleta")))
            Next
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Configuración de archivos del tipo de propietario (ruta destino y modo de guardado).
    ''' </summary>
    Public Sub uxToolStripButtonConfiguracion_Click() Handles uxToolStripButtonConfiguracion.Click
        Dim myObjeto As Object = New Object
        Dim myTipo As Type = Nothing
        Try
            Comun.ControlUX.InstanciarObjetoSinReferencia(myObjeto, myTipo, GLOBAL_Ruta & "\General.dll", "ArchivosTiposPropietariosConfiguracionForm")
            myTipo.GetProperty("IdTipoPropietario").SetValue(myObjeto, IdTipoPropietario, Nothing)
            ' Modal; the panel is not reloaded afterwards, and the new configuration applies to
            ' the next quick add.
            CType(myObjeto, Form).ShowDialog()
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
#End Region

#Region "Etiquetas"
    ''' <summary>
    ''' Imprime una etiqueta por archivo de los propietarios: el código de barras (Code 39, el
    ''' IdArchivo entre asteriscos) y CadenaDescripcion debajo.
    ''' </summary>
    Public Sub ImprimirCodigoBarras()
        Try
            ' Reloads first, so the labels match the files currently in the database.
            CargarArchivos()
            If myDataTable.Rows.Count = 0 Then
                MsgBox("El registro no tiene archivos.", MsgBoxStyle.Information, "Etiquetas")
                Exit Sub
            End If
            ' The page handler captures iFila and advances it once per page, printing row iFila on
            ' each page.
            Dim iFila As Integer = 0
            Using documento As New Printing.PrintDocument
                AddHandler documento.PrintPage, Sub(s As Object, ev As Printing.PrintPageEventArgs)
                                                    ' Code 39 symbols start and end with an asterisk.
                                                    Dim sCodigo As String = "*" & CStr(myDataTable.Rows(iFila)("IdArchivo")) & "*"
                                                    Using fuenteCodigo As New Font("Free 3 of 9", 28), fuenteTexto As New Font("Tahoma", 9)
                                                        ev.Graphics.DrawString(sCodigo, fuenteCodigo, Brushes.Black, ev.MarginBounds.Left, ev.MarginBounds.Top)
                                                        ' The description is drawn 45 pixels below the top
                                                        ' of the barcode.
                                                        ev.Graphics.DrawString(CadenaDescripcion, fuenteTexto, Brushes.Black, ev.MarginBounds.Left, ev.MarginBounds.Top + 45)
                                                    End Using
                                                    iFila += 1
                                                    ' Printing stops after the page for the last row.
                                                    ev.HasMorePages = iFila < myDataTable.Rows.Count
                                                End Sub
                ' Printing goes to the printer returned by WindowsAPI.CogerImpresoraPorDefecto,
                ' with no dialog.
                documento.PrinterSettings.PrinterName = WindowsAPI.CogerImpresoraPorDefecto
                documento.Print()
            End Using
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
#End Region

End Class
