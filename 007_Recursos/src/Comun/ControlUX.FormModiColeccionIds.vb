Imports System.ComponentModel
Imports Recursos.Comun.Threads

Namespace Comun

    Partial Public Class ControlUX

        Partial Public Class GalvaraFormBusqueda

            Inherits ControlUX.GalvaraForm


            Public Delegate Sub AntesDeMostrarInformeEventHandler(ByVal sender As Object, ByVal e As MostrarInformeEventArgs)

            Public Delegate Sub EfectoAtenuacionNavegadorFinalizadoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)


            ''' <summary>
            ''' Raises AntesDeMostrarInforme with the report and record ids. The args object is
            ''' mutable, so any handler can read and change the ids.
            ''' </summary>
            Public Sub ProvocarAntesDeMostrarInforme(ByVal idInforme As Integer, ByVal idRegistro As Integer)
                Dim ec As MostrarInformeEventArgs = New MostrarInformeEventArgs
                ec.IdInforme = idInforme
                ec.IdRegistro = idRegistro
                RaiseEvent AntesDeMostrarInforme(Me, ec)
            End Sub


            ''' <summary>
            ''' Desplaza el foco al botón de asignar archivos
            ''' </summary>
            ''' <param name="sender">Aporta información sobre el control que ha desencadenado el evento</param>
            ''' <param name="e">Aporta información de los eventos del sistema</param>
            ''' <remarks>No requiere ninguna acción</remarks>
            Private Sub EnterGrid(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
                If e.KeyCode = Keys.Enter Then
                    ' Both arguments are passed as Nothing, so the assign-button click handler
                    ' must not read sender or e.
                    myBotonAsignar_Click(Nothing, Nothing)
                End If
            End Sub

            ''' <summary>
            ''' Recoloca el formulario de archivos
            ''' </summary>
            ''' <remarks>No requiere ninguna acción</remarks>
            Private Sub RecolocarArchivosForm()
                If myArchivosForm Is Nothing Then Exit Sub
                ' Lateral docks the window to the right edge with the same top and height, and
                ' iTamañoArchivosForm sets its width. Example: Left 100 and Width 800 put the
                ' window at Left 900.
                If iAnclarArchivosForm = ControlUX.AnclarArchivosForm.Lateral Then
                    myArchivosForm.Left = Me.Left + Me.Width
                    myArchivosForm.Top = Me.Top
                    myArchivosForm.Height = Me.Height
                    myArchivosForm.Width = iTamañoArchivosForm
                ElseIf iAnclarArchivosForm = ControlUX.AnclarArchivosForm.Abajo Then
                    myArchivosForm.Top = Me.Top + Me.Height
                    myArchivosForm.Left = Me.Left
                    myArchivosForm.Width = Me.Width
                    myArchivosForm.Height = iTamañoArchivosForm
                End If
            End Sub

            ''' <summary>
            ''' Tasea las acciones necesarias a realizar cuando se abre el formulario de archivos
            ''' </summary>
            ''' <remarks>No requiere ninguna acción</remarks>
            Private Sub ArchivosFormAbierto() Handles myPanelArchivosAsignados.ArchivosFormAbierto
                ' Assigning to a WithEvents field moves the FormClosed handler to the new window.
                ' Handlers on the previously held window are detached at the same time.
                myArchivosForm = myPanelArchivosAsignados.ArchivosForm
            End Sub

            ''' <summary>
            ''' Recoloca el formulario de archivos al terminar de redimensionar el formulario principal
            ''' </summary>
            ''' <remarks>No requiere ninguna acción</remarks>
            Private Sub GalvaraFormBusqueda_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs)
                ' ResizeEnd is raised when the user finishes either moving or resizing. So the
                ' docked window follows moves as well as size changes, but does not move while the
                ' drag is still in progress.
                RecolocarArchivosForm()
            End Sub

            ''' <summary>
            ''' Realiza las acciones necesarias cuando se cierra el formulario
            ''' </summary>
            ''' <param name="sender">Aporta información sobre el control que ha desencadenado el evento</param>
            ''' <param name="e">Aporta información de los eventos del sistema y permite evitar el cierre del formulario</param>
            ''' <remarks>No requiere ninguna acción</remarks>
            Private Sub GalvaraFormBusqueda_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
                ' Closing is blocked only when all four conditions hold: the global sending
                ' generator is active, the counter is above zero, and the table exists and has at
                ' least one row. If the table is Nothing or empty, or the counter is 0, the form
                ' closes normally.
                If GLOBAL_GeneradorEnviosActivo AndAlso iContadorFormulariosModi > 0 AndAlso myDataTableGeneradorEnvios IsNot Nothing AndAlso myDataTableGeneradorEnvios.Rows.Count > 0 Then
                    MsgBox("No se puede cerrar la ventana mientras tenga fichas abiertas", MsgBoxStyle.Information, "Cerrar")
                    e.Cancel = True
                    Exit Sub
                End If
                ' The docked files window is closed and disposed together with this form. Close
                ' raises FormClosed, which is handled below and clears the panel's reference. This
                ' runs only if the close was not cancelled above.
                If myArchivosForm Is Nothing Then Exit Sub
                myArchivosForm.Close()
                myArchivosForm.Dispose()
            End Sub

            ''' <summary>
            ''' Resetea el formulario de archivos
            ''' </summary>
            ''' <remarks>No requiere ninguna acción</remarks>
            Private Sub myArchivosForm_Close() Handles myArchivosForm.FormClosed
                ' Only the panel's reference is cleared here. The myArchivosForm field keeps its
                ' value until ArchivosFormAbierto assigns the next window.
                myPanelArchivosAsignados.ArchivosForm = Nothing
            End Sub

            ''' <summary>
            ''' Visualiza el formulario de archivos asignados
            ''' </summary>
            ''' <param name="sender">Aporta información sobre el control que ha desencadenado el evento</param>
            ''' <param name="e">Aporta información de los eventos del sistema</param>
            ''' <remarks>No requiere ninguna acción</remarks>
            Private Sub GalvaraFormBusqueda_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
                If myArchivosForm Is Nothing Then Exit Sub
                ' Keeps the docked files window above other windows each time this form gains
                ' focus.
                myArchivosForm.BringToFront()
            End Sub

            ''' <summary>
            ''' Event data for AntesDeMostrarInforme: the id of the report to be shown and of the
            ''' record it applies to.
            ''' </summary>
            Public Class MostrarInformeEventArgs
                Inherits System.EventArgs

                Private _IdInforme As Integer
                Private _IdRegistro As Integer

                Public Property IdInforme() As Integer
                    Get
                        Return _IdInforme
                    End Get
                    Set(ByVal value As Integer)
                        _IdInforme = value
                    End Set
                End Property

                Public Property IdRegistro() As Integer
                    Get
                        Return _IdRegistro
                    End Get
                    Set(ByVal value As Integer)
                        _IdRegistro = value
                    End Set
                End Property

            End Class

        End Class

        ''' <summary>
        ''' Formulario de introducción y modificación de datos básico.
        ''' </summary>
        Public Class GalvaraFormModi

            Inherits ControlUX.GalvaraForm

            Event FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs)

            Private iId As Integer
            Private sProcSelect As String
            Private sProcInsert As String
            Private sProcUpdate As String
            Private sProcDelete As String
            Private sNombreId As String
            Private sNombreIdRegistro As String

            Private bModoVer As Boolean
            Private bEsPanelLateral As Boolean = False


            ''' <summary>
            ''' Chooses the CerrarFormulario path. When True, the form must be placed inside a
            ''' GalvaraFormBusqueda20.
            ''' </summary>
            <Description("Obtiene o establece si el formulario de modificación se abrirá como panel lateral."), Browsable(True), Category("Varios (otros)")> Public Property EsPanelLateral As Boolean
                Get
                    Return bEsPanelLateral
                End Get
                Set(value As Boolean)
                    bEsPanelLateral = value
                End Set
            End Property


            Protected WithEvents myButtonSalir As Button

            ''' <summary>
            ''' FinGuardado is raised only through this method, so derived forms call it once a save
            ''' has finished.
            ''' </summary>
            Public Sub OnFinGuardado()
                RaiseEvent FinGuardado(Me, New System.EventArgs)
            End Sub

            <Description("Obtiene o establece el Id de registro que el formulario tratará."), Browsable(False)> Public Property Id() As Integer
                Get
                    Return iId
                End Get
                Set(ByVal value As Integer)
                    iId = value
                End Set
            End Property

            <Category("Varios (acceso a datos)"), Browsable(True), Description("Obtiene o establece el procedimiento Select que usa el formulario.")> Public Property ProcSelect() As String
                Get
                    Return sProcSelect
                End Get
                Set(ByVal value As String)
                    sProcSelect = value
                End Set
            End Property

            <Category("Varios (acceso a datos)"), Browsable(True), Description("Obtiene o establece el procedimiento Insert que usa el formulario.")> Public Property ProcInsert() As String
                Get
                    Return sProcInsert
                End Get
                Set(ByVal value As String)
                    sProcInsert = value
                End Set
            End Property

            <Category("Varios (acceso a datos)"), Browsable(True), Description("Obtiene o establece el procedimiento Update que usa el formulario.")> Public Property ProcUpdate() As String
                Get
                    Return sProcUpdate
                End Get
                Set(ByVal value As String)
                    sProcUpdate = value
                End Set
            End Property

            <Category("Varios (acceso a datos)"), Browsable(True), Description("Obtiene o establece el procedimiento Delete que usa el formulario.")> Public Property ProcDelete() As String
                Get
                    Return sProcDelete
                End Get
                Set(ByVal value As String)
                    sProcDelete = value
                End Set
            End Property

            Public Property DataRowPrevioModificacion As DataRow

            <Category("Varios (acceso a datos)"), Browsable(True), Description("Obtiene o establece el nombre del parámetro Id que usa el formulario.")> Public Property NombreId() As String
                Get
                    Return sNombreId
                End Get
                Set(ByVal value As String)
                    sNombreId = value
                End Set
            End Property

            <Category("Varios (acceso a datos)"), Browsable(True), Description("Obtiene o establece el nombre del campo Id que usa el formulario.")> Public Property NombreIdRegistro() As String
                Get
                    Return sNombreIdRegistro
                End Get
                Set(ByVal value As String)
                    sNombreIdRegistro = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el que indica si se mostrará en modo 'Ver'.
            ''' </summary>
            <Description("Indica si el formulario se deberá mostrar en modo ver (sólo lectura)."), Browsable(True), Category("Varios (otros)"), DefaultValue(False)> Public Property ModoVer() As Boolean
                Get
                    Return bModoVer
                End Get
                Set(ByVal value As Boolean)
                    bModoVer = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el botón de salir
            ''' </summary>
            ''' <remarks></remarks>
            <Description("Obtiene o establece el botón que cierra el formulario."), Category("Varios (controles)"), Browsable(True)> Public Property BotonSalir() As Button
                Get
                    Return myButtonSalir
                End Get
                Set(value As Button)
                    myButtonSalir = value
                End Set
            End Property

            Private Sub GalvaraFormModi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
                ' Read-only mode is applied only once, at Load, and never while in design mode.
                ' Setting ModoVer after the form has loaded has no effect through this path.
                If Not GLOBAL_TiempoDiseno AndAlso bModoVer Then ActivaModoVer(Me, myButtonSalir)
            End Sub

            ''' <summary>
            ''' Cierra el formulario y permite que se puedan ejecutar acciones adicionales.
            ''' </summary>
            ''' <param name="sender">Aporta información sobre el control que ha desencadenado el evento</param>
            ''' <param name="e">Aporta información de los eventos del sistema</param>
            Protected Sub myButtonSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myButtonSalir.Click
                ' Calls the overridable CerrarFormulario, so derived forms can add actions before
                ' or instead of closing.
                CerrarFormulario()
            End Sub

            ''' <summary>
            ''' Closes the form in one of two ways. A standalone form closes itself. A side panel
            ''' asks the enclosing search form to close the panel, so that form can update its own
            ''' layout and state.
            ''' </summary>
            Public Overridable Sub CerrarFormulario()
                If Not bEsPanelLateral Then
                    Close()
                Else
                    Dim myObject As Control = Me.Parent
                    ' Precondition when EsPanelLateral is True: some ancestor, starting at Parent
                    ' and not Me, must be a GalvaraFormBusqueda20. If none is found, myObject
                    ' becomes Nothing and reading its Parent throws NullReferenceException.
                    While IsNothing(TryCast(myObject, GalvaraFormBusqueda20))
                        myObject = myObject.Parent
                    End While
                    Dim myGalvaraFormBusqueda20 As GalvaraFormBusqueda20 = CType(myObject, GalvaraFormBusqueda20)
                    myGalvaraFormBusqueda20.CerrarPanelLateral()
                End If


            End Sub

        End Class

        ''' <summary>
        ''' Record ids per form name, stored as key/value pairs. Duplicate pairs are allowed, and
        ''' order is insertion order.
        ''' </summary>
        Public Class ColeccionIds
            Inherits List(Of KeyValuePair(Of String, Integer))

            Public Sub Add(ByVal id As Integer)
                ' An empty form name marks an id that is not tied to any form.
                MyBase.Add(New KeyValuePair(Of String, Integer)(String.Empty, id))
            End Sub

            Public Sub Add(ByVal id As Integer, ByVal formulario As String)
                MyBase.Add(New KeyValuePair(Of String, Integer)(formulario, id))
            End Sub

            ''' <summary>
            ''' Removes only the first pair matching both form name and id. Any duplicates stay in
            ''' the list. Nothing happens if there is no match.
            ''' </summary>
            Public Sub Remove(ByVal id As Integer, ByVal formulario As String)
                Dim liste As New List(Of KeyValuePair(Of String, Integer))
                ' Matches are collected first and removed after the loop, because removing from a
                ' List while For Each runs over it throws InvalidOperationException.
                For Each key As KeyValuePair(Of String, Integer) In Me
                    If key.Key = formulario AndAlso key.Value = id Then
                        liste.Add(key)
                        Exit For
                    End If
                Next
                If liste.Count > 0 Then MyBase.Remove(liste(0))
            End Sub

            ''' <summary>
            ''' Shadows hides List.Contains. The match needs both the form name and the id. VB
            ''' string = treats Nothing as equal to an empty string, so passing Nothing also finds
            ''' ids added without a form.
            ''' </summary>
            Public Shadows Function Contains(ByVal id As Integer, ByVal formulario As String) As Boolean
                For Each key As KeyValuePair(Of String, Integer) In Me
                    If key.Key = formulario AndAlso key.Value = id Then
                        Return True
                    End If
                Next
                Return False
            End Function


            ''' <summary>
            ''' Returns True as soon as one id carries a form name. An empty list, or one holding
            ''' only ids without a form, returns False.
            ''' </summary>
            Public Function TieneIdsVariosFormularios() As Boolean
                For Each key As KeyValuePair(Of String, Integer) In Me
                    If key.Key <> String.Empty Then
                        Return True
                    End If
                Next
                Return False
            End Function

        End Class

        Partial Public Class GalvaraFormBusqueda20

            Inherits ControlUX.GalvaraFormBusqueda


            Protected WithEvents myThreadConsulta As ThreadConsulta
            Protected WithEvents myThreadBasico As ThreadBasico

            Protected myDataTable As DataTable
            Protected myModiForm As ControlUX.GalvaraFormModi20
            Protected myModiFormLateral As ControlUX.GalvaraFormModi20
            Protected iTipoAccesoDatosInterno As ControlUX.TipoAccesoDatosFormulario = ControlUX.TipoAccesoDatosFormulario.Heredar
            Protected iTipoAccesoDatos As ControlUX.TipoAccesoDatosFormulario = ControlUX.TipoAccesoDatosFormulario.Directo
            Protected myButtonBuscar As Button
            Protected myToolStripStatusLabelFiltro As ToolStripStatusLabel
            Protected myToolStripStatusLabelRegistros As ToolStripStatusLabel
            Protected myToolStripProgressBar As ToolStripProgressBar
            Protected myStatusStrip As StatusStrip

            ''' <summary>
            ''' Indica si se debe abrir con doble clic el formulario de modificación.
            ''' </summary>
            ''' <remarks>Actúa como propiedad.</remarks>
            Protected bAbrirFormulariosModificacionConDobleClick As Boolean = True

            ''' <summary>
            ''' Indica si se debe eliminar el registro pulsado la tecla suprimir.
            ''' </summary>
            ''' <remarks>Actúa como propiedad.</remarks>
            Protected bEliminarRegistrosConTeclaDelete As Boolean = True

            ''' <summary>
            ''' Indica el tipo de colocación de los nuevos registros en el grid de forma básica.
            ''' </summary>
            ''' <remarks>Actúa como propiedad.</remarks>
            Protected iTipoPosicionInsercionRegistros As ControlUX.TipoPosicionInsercionRegistros = ControlUX.TipoPosicionInsercionRegistros.Abajo

            ''' <summary>
            ''' Indica el resultado de la eliminación del registro: 
            ''' True si se ha eliminado lógicamente, False en el resto
            ''' </summary>
            ''' <remarks></remarks>
            Protected bResultadoEliminacion As Boolean

            ''' <summary>
            ''' Indica si se comprobará el bloqueo de los registros que se modifiquen.
            ''' </summary>
            Protected bComprobarBloqueoRegistros As Boolean

            ''' <summary>
            ''' Campo fecha a utilizar para comprobar el bloqueo: fecha comprobante o fecha devengo
            ''' </summary>
            Protected sCampoFechaBloqueo As String

            ''' <summary>
            ''' Campo IdSociedad a utilizar para comprobar el bloqueo
            ''' </summary>
            Protected sCampoIdSociedadBloqueo As String

            Protected myFechasBloqueoDictionary As New Dictionary(Of Integer, Date)


            Private WithEvents myTimer As System.Timers.Timer
            Private iSegundos As Integer

            Private WithEvents myPanel As FlowLayoutPanel

            Private bHabilitarFormularioModificacionEnLateral As Boolean = False
            Private bLateralDobleClick As Boolean = False
            Private bLateralBotonNuevo As Boolean = False
            Private bLateralBotonVer As Boolean = False
            Private bLateralBotonModificar As Boolean = False
            ''' <summary>
            ''' Starts as True, unlike the other side-panel flags, which start as False.
            ''' </summary>
            Private bEsperandoFormularioModificacionLateral As Boolean = True


            Private bDarFormatoAlGrid As Boolean = True


            Private bConfiguracionColumnasPersonalizadas As Boolean = False
            <DefaultValue(False), Browsable(False), Description("Obtiene si se han configurado los tamaños de columnas."), Category("Varios (bloqueo)")> Public Property ConfiguracionColumnasPersonalizadas As Boolean
                Get
                    Return bConfiguracionColumnasPersonalizadas
                End Get
                Set(value As Boolean)
                    bConfiguracionColumnasPersonalizadas = value
                End Set
            End Property


            Protected WithEvents myBotonDuplicar As ToolStripButton
            ''' <summary>
            ''' Created with the form, so the field is never Nothing when handlers run.
            ''' </summary>
            Private WithEvents myToolStripButtonColeccion As ToolStripButtonColeccion = New ToolStripButtonColeccion



            Public Event EliminarTerminado As EliminarTerminadoEventHandler

            Private _UsoBloqueoDocumento As Boolean
            Private _IdTipoDocumento As Integer

            Private AnchoFormularioGuardado As Integer
            Private bCancelarCerrado As Boolean = False

            Private myLinkBusquedaAvanzada As LinkLabel
            Private myAltoPanelBusquedaAvanzada As Integer
            Private myGroupboxSeparadorBusquedaAvanzada As GroupBox
            Private myGroupboxSeparadorBusquedaAvanzada1 As GroupBox

            Public myPanelBusquedaAvanzada As FlowLayoutPanel

            Public Sub New()
            End Sub

            <DefaultValue(False), Browsable(True), Category("Varios (bloqueo)"), Description("Obtiene o establece si se comprobará el bloqueo de registros.")> Public Property ComprobarBloqueoRegistros As Boolean
                Get
                    Return bComprobarBloqueoRegistros
                End Get
                Set(value As Boolean)
                    bComprobarBloqueoRegistros = value
                End Set
            End Property

            <Browsable(True), Category("Varios (bloqueo)"), Description("Obtiene o establece el nombre del campo de fecha que se utilizará para comprobar el bloqueo.")> Public Property CampoFechaBloqueo As String
                Get
                    Return sCampoFechaBloqueo
                End Get
                Set(value As String)
                    sCampoFechaBloqueo = value
                End Set
            End Property

            <Browsable(True), Category("Varios (bloqueo)"), Description("Obtiene o establece el nombre del campo de IdSociedad que se utilizará para comprobar el bloqueo. No cubrir si no se quiere enviar.")> Public Property CampoIdSociedadBloqueo As String
                Get
                    Return sCampoIdSociedadBloqueo
                End Get
                Set(value As String)
                    sCampoIdSociedadBloqueo = value
                End Set
            End Property

        End Class

    End Class

End Namespace
