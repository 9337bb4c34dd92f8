Imports Recursos
Imports Recursos.Comun
Imports System.Data.SqlClient
Imports Recursos.Comun.Compatibilidad

Imports GeneralFG

Public Class PrincipalForm
    Inherits Comun.ControlUX.GalvaraFormPrincipal

#Region "Declaraciones"

    ''' <summary>
    ''' Compared against Process.ProcessName in CerrarProcesos; the value must stay without an
    ''' extension.
    ''' </summary>
    Private Const NombreProcesoTelrivel As String = "femxaca"

#End Region


#Region "Propiedades"

#Region "Override"

    ''' <summary>
    ''' Kept as an override hook; for now it only runs the base initialisation.
    ''' </summary>
    Public Overrides Sub Inicializacion()
        MyBase.Inicializacion()

    End Sub

    ''' <summary>
    ''' Builds a form from its type name; the match is exact and case-sensitive, and any name not
    ''' listed gives Nothing, which callers have to handle.
    ''' </summary>
    Public Overrides Function CogeInstanciaFormulario(ByVal typeName As String) As Form
        Select Case typeName
            Case "PlanesFormativosForm"
                Return New GeneralFG.PlanesFormativosForm
            Case "AccionesFormativasForm"
                Return New GeneralFG.AccionesFormativasForm
            Case "LugaresImparticionForm"
                Return New GeneralFG.LugaresImparticionForm
            Case "DocumentacionPresencialControlForm"
                Return New Documentos.DocumentacionPresencialControlForm
            Case "ProyectosForm"
                Return New ProyectosForm()
        End Select

        Return Nothing
    End Function

    Public Overrides Function ComprobarUsuarioMaestro() As Boolean
        ' Only the two exact spellings "control" and "CONTROL" are tested, so with the default
        ' binary string comparison a name such as "Control" does not count as the master user.
        If GLOBAL_UsuarioNombre <> "control" _
            AndAlso GLOBAL_UsuarioNombre <> "CONTROL" Then

            'El usuario no es el maestro
            Return False

        End If

        Return True
    End Function

    Public Overrides Sub CerrarProcesos()

        'Cerrar procesos de las aplicaciones
        Dim listaProcesos() As Process
        Dim Proceso As Process

        ' Every process on this machine is listed, so the name filter and the same-user check
        ' below are what keep other users' copies of the companion process alive.
        listaProcesos = System.Diagnostics.Process.GetProcesses(System.Environment.MachineName)
        For Each Proceso In listaProcesos
            ' The empty Catch makes any failure on one process (for example one that has
            ' already exited or cannot be queried, even for its name) skip only that process, so
            ' the loop still reaches the rest.
            Try
                ' ProcessName carries no ".exe" extension and the comparison is case-sensitive, so
                ' NombreProcesoTelrivel must match the process name exactly.
                If Proceso.ProcessName = NombreProcesoTelrivel Then
                    'Solo matar los procesos que ejecutados por el mismo usuario
                    If WindowsAPI.IsCurrentUserProcessWMI(Proceso) Then

                        ' Kill only asks for the process to end and does not wait for it to exit,
                        ' so it may still be running when this method returns.
                        Proceso.Kill()
                    End If
                End If
            Catch : End Try
        Next

    End Sub

    ''' <summary>
    ''' These overrides give the base main form the concrete dialogs of this application; each call
    ''' returns a new instance.
    ''' </summary>
    Public Overrides Function CogerFormularioAbout() As Comun.ControlUX.GalvaraFormAbout
        Return New AboutForm
    End Function

    Public Overrides Function CogerFormularioCambiarContrasena() As Comun.ControlUX.GalvaraFormCambiarContrasena
        Return New CambiarContrasenaForm()
    End Function

    Public Overrides Function CogerFormularioAvisoActualizacionRemoto() As Comun.ControlUX.GalvaraFormAvisoActualizacionRemoto
        Return New AvisoActualizacionRemotoForm
    End Function

    Public Overrides Function CogerFormularioConexion() As Comun.ControlUX.GalvaraFormConexion
        Return New ConexionForm
    End Function

#End Region

#End Region


#Region "Eventos Formulario"

#Region "Pestaña Weldelor / Academias"

    Private Sub uxMenuAcademias_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuAcademias.Click
        Try

            ' The legacy form is opened by its name through Compatibilidad, so the string must
            ' match the name that layer expects.
            Compatibilidad.MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmacademiasfemxa")

        Catch errores As Exception
            ' The handler name is passed so the log entry shows which menu action failed.
            ControlErrores.Log(errores, Me, True, "uxMenuAcademias_Click")
        End Try

    End Sub

    Public Sub uxMenuLugaresImparticion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuLugaresImparticion.Click
        Try

            'Instanciamos el formulario
            Dim frm As New GeneralFG.LugaresImparticionForm

            'Cambiamos el MdiParent para que el formulario aparezca dentro del formulario principal
            frm.MdiParent = Me

            'Mostramos el formulario
            frm.Show()

        Catch errores As Exception
            ControlErrores.Log(errores, Me, True, "uxMenuLugaresImparticion_Click")
        End Try

    End Sub

    Public Sub uxMenuPlanesFormativos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuPlanesFormativos.Click

        Try

            'Instanciamos el formulario
            Dim frm As New GeneralFG.PlanesFormativosForm
            'Cambiamos el MdiParent para que el formulario aparezca dentro del formulario principal
            frm.MdiParent = Me
            'Mostramos el formulario
            frm.Show()

        Catch errores As Exception
            ControlErrores.Log(errores, Me, True, "uxMenuPlanesFormativos_Click")
        End Try

    End Sub

    Public Sub uxMenuAccionesFormativas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuAccionesFormativas.Click

        Try

            'Instanciamos el formulario
            Dim frm As New GeneralFG.AccionesFormativasForm

            'Cambiamos el MdiParent para que el formulario aparezca dentro del formulario principal
            frm.MdiParent = Me

            'Mostramos el formulario
            frm.Show()

        Catch errores As Exception
            ControlErrores.Log(errores, Me, True, "uxMenuAccionesFormativas_Click")
        End Try

    End Sub

    Private Sub uxMenuAlumnosElearning_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuAlumnosElearning.Click

        Try

            Compatibilidad.MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmalumnoselearning")

        Catch errores As Exception
            ControlErrores.Log(errores, Me, True, "uxMenuAlumnosElearning_Click")
        End Try

    End Sub


#End Region

#Region "Pestaña Seguimiento Formación"

    Public Sub uxMenuConsultaDocumentacionCursos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuConsultaDocumentacionCursos.Click
        Try

            'Instanciamos el formulario
            Dim frm As New Documentos.DocumentacionPresencialControlForm

            'Cambiamos el MdiParent para que el formulario aparezca dentro del formulario principal
            frm.MdiParent = Me

            'Mostramos el formulario
            frm.Show()

        Catch errores As Exception
            ControlErrores.Log(errores, Me, True, "uxMenuConsultaDocumentacionCursos_Click")
        End Try

    End Sub

    Private Sub uxMenuConsultaCursosAccion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuConsultaCursosAccion.Click
        Try

            Compatibilidad.MuestraFormulario(Aplicacion.Telrivel, "frmconsultacursos", 0, 0, GLOBAL_IdIdentidad)

        Catch errores As Exception
            ControlErrores.Log(errores, Me, True, "uxMenuConsultaCursosAccion_Click")
        End Try
    End Sub

#End Region

#Region "Pestaña Tareas / Proyectos"

    ' Menu TAREAS
    Private Sub uxMenuTareas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuTareas.Click
        Try

            'Instanciamos el formulario
            Dim frm As New ZalviVio.TareasForm

            'Cambiamos el MdiParent para que el formulario aparezca dentro del formulario principal
            frm.MdiParent = Me

            'Mostramos el formulario
            frm.Show()

        Catch errores As Exception
            ControlErrores.Log(errores, Me, True, "uxMenuTareas_Click")
        End Try
    End Sub


    Public Sub uxMenuProyectos_Click(sender As Object, e As EventArgs) Handles uxMenuProyectos.Click
        Try

            'Instanciamos el formulario
            Dim frm As New ProyectosForm

            'Cambiamos el MdiParent para que el formulario aparezca dentro del formulario principal
            frm.MdiParent = GLOBAL_FormularioPrincipalInstancia

            'Mostramos el formulario
            frm.Show()

        Catch errores As Exception
            ControlErrores.Log(errores, Me, True, "uxMenuProyectos_Click")
        End Try
    End Sub

#End Region

    Private Sub uxMenuEditorSeguridad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuEditorSeguridad.Click

        ' Unlike the other handlers, this one has no Try, so an error here is not passed to
        ' ControlErrores.Log.
        Dim frm As New EditorSeguridadForm

        'Cambiamos el MdiParent para que el formulario aparezca dentro del formulario principal
        frm.MdiParent = Me

        'Mostramos el formulario
        frm.Show()

    End Sub

#Region "Pestaña Ayuda"

    Public Sub uxMenuControlErrores_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuControlErrores.Click

        Try

            'Instanciamos el formulario
            Dim frm As New Recursos.ControlErroresForm

            'Cambiamos el MdiParent para que el formulario aparezca dentro del formulario principal
            frm.MdiParent = Me

            'Mostramos el formulario
            frm.Show()

        Catch errores As Exception
            Recursos.Comun.ControlErrores.Log(errores, Me, True, "uxMenuControlErrores_Click")
        End Try


    End Sub

    Public Sub uxMenuManualesAplicacion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuManualesAplicacion.Click

        Try

            'Instanciamos el formulario
            Dim frm As New General.ManualesAplicacionForm
            frm.InformacionInformes.IdOrigenImpresion = 110

            'Cambiamos el MdiParent para que el formulario aparezca dentro del formulario principal
            frm.MdiParent = Me

            'Mostramos el formulario
            frm.Show()

        Catch errores As Exception
            Recursos.Comun.ControlErrores.Log(errores, Me, True, "uxMenuManualesAplicacion_Click")
        End Try

    End Sub

#End Region

#End Region


End Class
