Imports System.Drawing.Printing
Imports Recursos.Comun.Declaraciones
Imports Recursos.Comun.ToolTipPropieades2
Imports System.Windows.Forms

Namespace Comun
#Region "Componentes & Controles"

    Partial Public Class ControlUX

#Region "Declaraciones propias"

        Partial Public Class GalvaraForm
            Inherits System.Windows.Forms.Form

            '-> Añadido para los idiomas
            '->----------------------------------------------------------------------------



            '-> Para inicializar el Form con las disntintas propiedades.
            Public Overridable Sub GalvaraForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
                Try

                    ' In the designer none of the language or spell-check setup runs.
                    If GLOBAL_TiempoDiseno = False Then

                        Me.Cursor = Cursors.AppStarting
                        Me.SuspendLayout()

                        '-> Primero declaramos el uso de los distintos idiomas soportados.
                        '->---------------------------------------------------------------------------
                        If GLOBAL_PermitirEscogerIdiomas = True Then
                            Dim bUsarIdiomasRemotos As Boolean
                            Dim strClaseInterfaz As String = String.Empty
                            Dim strClaseCodigo As String = String.Empty

                            Dim ensamblado As System.Reflection.Assembly
                            Dim ensambladoI As System.Reflection.Assembly = Nothing
                            Dim ensambladoInterfaz As System.Reflection.Assembly = Nothing

                            '-> Inicializamos myCultureInfo con el idioma actual.
                            '->-------------------------------------
                            myCultureInfo = New System.Globalization.CultureInfo(Declaraciones.GLOBAL_IdiomaActual)
                            ' The application UI culture is set before the resource managers are
                            ' created, so lookups without an explicit culture resolve to the
                            ' current language.
                            My.Application.ChangeUICulture(myCultureInfo.Name)

                            Dim sistema As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly


                            ' A derived form that sets myEnsamblado skips the search below by type
                            ' name and jumps straight to creating the resource managers.
                            If myEnsamblado <> EnsambladoFormulario.SinAsignar Then
                                ensamblado = System.Reflection.Assembly.GetEntryAssembly()

                                Select Case myEnsamblado
                                    Case EnsambladoFormulario.AplicacionPrincipal
                                        ' The base name repeats the configured name. For example,
                                        ' "App" gives "App.App".
                                        strClaseCodigo = GLOBAL_EnsambladoEntradaIdiomas & "." & GLOBAL_EnsambladoEntradaIdiomas
                                        ensambladoI = ensamblado

                                    Case EnsambladoFormulario.Avisos
                                        strClaseCodigo = "Avisos.Avisos"
                                        ensambladoI = ensamblado

                                    Case EnsambladoFormulario.General
                                        strClaseCodigo = "General.General"
                                        ensambladoI = ensamblado

                                    Case EnsambladoFormulario.RecursosGalvara
                                        strClaseCodigo = "Recursos.RecursosGalvara"
                                        ' These resources live in the executing assembly, this
                                        ' library, not in the entry assembly like the other cases.
                                        ensambladoI = sistema
                                End Select

                                GoTo Siguiente
                            End If

                            '-> Llegamos a este punto porque es un formulario cuyo nombre su ensamblado no sabemos cual es.
                            '-> Vamos a comprobar en primer lugar si el ensamblado actual es el de Recursos Galvara.
                            '->-------------------------------------------------------------------------------------------
                            Try
                                ' If GetTypes throws, the empty Catch abandons this check and the
                                ' search goes on with the next library.
                                For Each tp In sistema.GetTypes
                                    ' The match is on the simple type name against the form's
                                    ' Name, ignoring namespace. A same-named type in an earlier
                                    ' library takes precedence.
                                    If tp.Name = Me.Name Then
                                        strClaseCodigo = "Recursos.RecursosGalvara"
                                        ensambladoI = sistema
                                        ' Exit Try leaves both the loop and the Try, so
                                        ' strClaseCodigo is already set and the General and Avisos
                                        ' checks below are skipped. The first match wins, in this
                                        ' order: this library, General, Avisos, then the entry
                                        ' assembly.
                                        Exit Try
                                    End If
                                Next
                            Catch

                            End Try


                            '-> Si la variable strClaseCodigo es vacía continuamos revisando
                            '-> la librería de General 
                            '->------------------------------------------------------------------------
                            Dim ensambladoGeneral As System.Reflection.Assembly = Nothing

                            Try
                                If strClaseCodigo = String.Empty Then

                                    ' A missing or unloadable General.dll under GLOBAL_Ruta is
                                    ' swallowed by the Catch, and the Avisos check still runs.
                                    ensambladoGeneral = System.Reflection.Assembly.LoadFrom(GLOBAL_Ruta & "\General.dll")

                                    For Each tp In ensambladoGeneral.GetTypes
                                        If tp.Name = Me.Name Then
                                            strClaseCodigo = "General.General"
                                            ensambladoI = ensambladoGeneral
                                            Exit For
                                        End If
                                    Next

                                End If

                            Catch

                            End Try


                            '-> Si la variable strClaseCodigo es vacía continuamos revisando
                            '-> la librería de Mantenimiento de Avisos
                            '->------------------------------------------------------------------------
                            Dim ensambladoAvisos As System.Reflection.Assembly = Nothing

                            Try
                                If strClaseCodigo = String.Empty Then

                                    ensambladoAvisos = System.Reflection.Assembly.LoadFrom(GLOBAL_Ruta & "\Avisos.dll")

                                    For Each tp In ensambladoAvisos.GetTypes
                                        If tp.Name = Me.Name Then
                                            strClaseCodigo = "Avisos.Avisos"
                                            ensambladoI = ensambladoAvisos
                                            Exit For
                                        End If
                                    Next

                                End If

                            Catch

                            End Try

                            '-> Si llegamos a este punto es porque no se encontró el formulario
                            '-> Asumimos la aplicación principal como el ensamblado
                            '->---------------------------------------------------------------
                            If strClaseCodigo = String.Empty Then
                                ensamblado = System.Reflection.Assembly.GetEntryAssembly()

                                strClaseCodigo = GLOBAL_EnsambladoEntradaIdiomas & "." & GLOBAL_EnsambladoEntradaIdiomas
                                ensambladoI = ensamblado

                            End If


Siguiente:
                            '-> Ahora inicializamos el código.
                            myResourceManagerCodigo = New Resources.ResourceManager(strClaseCodigo, ensambladoI)

                            ensamblado = System.Reflection.Assembly.GetEntryAssembly()

                            '-> Después asociamos el formulario de interacción con el usuario a su
                            '-> fichero de idioma para los controles del formulario.
                            '->---------------------------------------------------------------
                            strClaseInterfaz = GLOBAL_EnsambladoEntradaIdiomas & ".Principal"
                            ' Control texts always come from the entry assembly's
                            ' "<name>.Principal" resources, whichever library defines the form.
                            ensambladoInterfaz = ensamblado

                            myResourceManagerInterfaz = New Resources.ResourceManager(strClaseInterfaz, ensambladoInterfaz)


                            '-> Para traducir los controles visuales (Vista)
                            '-> Tenemos que buscar los controles que existen e inicializarlos
                            '->---------------------------------------------------------------
                            If GLOBAL_IdiomaNeutro <> GLOBAL_IdiomaActual Then
                                TraducirControles(Me)
                            End If

                            sistema = Nothing
                            ensambladoGeneral = Nothing
                            ensambladoAvisos = Nothing
                            ensamblado = Nothing
                            ensambladoI = Nothing
                            ensambladoInterfaz = Nothing
                        End If


                        '-> 08/11/2013. Inicializar el corrector ortográfico para los campos TextBox y MonthCalendar
                        '-> Sólo si hay más de 50 Megas de memoria física libre. Si no no lo inicializa
                        '->---------------------------------------------------------------------------------------------
                        If My.Computer.Info.AvailablePhysicalMemory > 50000000 Then
                            InicializarCorrectorOrtografico(Me)
                        End If


                    End If


                    '-> Me agrego a la barra de ventanas abiertas (Si no estamos en tiempo de diseño)
                    '-> y no estoy acoplado a un control (en ese caso no es necesario)
                    '->----------------------------------------------------------------------
                    If GLOBAL_TiempoDiseno = False Then
                        If GLOBAL_BarraVentanasAbiertas IsNot Nothing Then
                            If Not bAcopladoAControl Then
                                '-> Agregamos el botón Windows7
                                '->--------------------------------------------
                                If Me.MdiParent IsNot Nothing Then
                                    GLOBAL_BarraVentanasAbiertas.AgregarBoton(Me)
                                    bAgregadoBotonVentana = True
                                End If
                            End If
                        End If

                    End If

                    ' This runs last, after translation, and also at design time. An exception
                    ' anywhere earlier in the Try skips it, and the exception is swallowed.
                    ProvocarBeforeLoad()

                Catch

                End Try
            End Sub
            '-> Fin de la inicialización del formulario


        End Class

#End Region

    End Class

#End Region

End Namespace
