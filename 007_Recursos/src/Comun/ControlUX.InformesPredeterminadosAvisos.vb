' Runs the report and notice buttons of the search form: printing, previewing, emailing and filing
' the default reports of the grid's selected rows, and opening notice forms for the current row.
' Each report action reads the selected rows from myDataGridView. It then either drives the
' ImpresionInformes class from General.dll through reflection or, when
' myInformacionInformes.UsarVersion2 is True, uses the typed ImpresionInformes2 class. Both paths
' copy the same settings from myInformacionInformes and myInformacionArchivos onto the printing
' object and call Inicializar before the action itself. Forms from General.dll and Avisos.dll are
' created by name and shown as MDI children of GLOBAL_FormularioPrincipalInstancia, and errors are
' passed to Log instead of reaching the user.
Imports ModDatos.Datos
Imports Recursos.Cadenas
Imports Recursos.ModuloAvisos
Imports DataDynamics.ActiveReports.Export.Pdf
Imports System.Drawing.Printing
Imports ModDatos
Imports DataDynamics.ActiveReports
Imports System.Web.UI

Namespace Comun

    Partial Public Class ControlUX

        Partial Class GalvaraFormBusqueda
            Inherits GalvaraForm
            Implements IFormularioActualizable, IRegistroSeleccionable

            ''' <summary>
            ''' Prints the default reports for the selected rows. The version-1 branch checks for
            ''' default reports itself and offers to configure one. The version-2 branch makes no
            ''' such check before calling Procesar. The wait cursor set first is reset before every
            ''' return, including the error path.
            ''' </summary>
            Public Overridable Sub myBotonImprimirPredeterminados_Click(sender As Object, e As EventArgs) Handles myBotonImprimirPredeterminados.Click

                Dim dtInformesPredeterminados As DataTable
                Dim dtRegistrosSeleccionados As DataTable
                ' This late-bound instance and its Type are used only through reflection.
                ' GetProperty returns Nothing for a name the class lacks, so a renamed property
                ' fails at SetValue and ends in the Catch below.
                Dim objImpresion As Object
                Dim tipoImpresion As Type

                Try
                    Cursor = Cursors.WaitCursor

                    ' UsarVersion2 picks the engine: False runs the reflection branch, which
                    ' always exits inside itself, and True falls through to ImpresionInformes2
                    ' below.
                    If Not myInformacionInformes.UsarVersion2 Then

                        objImpresion = Nothing
                        tipoImpresion = Nothing
                        ' Nothing means no row is selected. The cursor is reset before the
                        ' blocking MsgBox so the wait cursor does not stay up while the message is
                        ' shown.
                        dtRegistrosSeleccionados = CogeDataTableRegistrosSeleccionados(myDataGridView)
                        If dtRegistrosSeleccionados Is Nothing Then
                            Cursor = Cursors.Default
                            MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information, "Informes")
                            Exit Sub
                        End If
                        ' The lines that follow read both objImpresion and tipoImpresion, so this
                        ' call must hand back the ImpresionInformes instance from General.dll
                        ' under GLOBAL_Ruta together with its Type.
                        InstanciarObjetoSinReferencia(objImpresion, tipoImpresion, GLOBAL_Ruta + "\General.dll", "ImpresionInformes")
                        ' Every setting is copied before Inicializar is invoked, and
                        ' DataTableInformes is read only after it, so new settings belong above
                        ' that call.
                        tipoImpresion.GetProperty("IdOrigenImpresion").SetValue(objImpresion, myInformacionInformes.IdOrigenImpresion, Nothing)
                        tipoImpresion.GetProperty("DataTableElementosOrigen").SetValue(objImpresion, dtRegistrosSeleccionados, Nothing)
                        tipoImpresion.GetProperty("CampoValorId").SetValue(objImpresion, NombreIdRegistro, Nothing)
                        tipoImpresion.GetProperty("ConcatenarCampoValorId").SetValue(objImpresion, myInformacionInformes.ConcatenarCampoValorId, Nothing)
                        ' IdSociedad is assigned only when the form has a company filter combo;
                        ' otherwise the property is left untouched.
                        If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then tipoImpresion.GetProperty("IdSociedad").SetValue(objImpresion, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
                        tipoImpresion.GetProperty("IdTipoPropietario").SetValue(objImpresion, myInformacionArchivos.IdTipoPropietario, Nothing)
                        tipoImpresion.GetProperty("CampoValorEmail").SetValue(objImpresion, myInformacionInformes.CampoEmail, Nothing)
                        tipoImpresion.GetProperty("CampoIdentificador").SetValue(objImpresion, myInformacionInformes.CampoIdentificador, Nothing)
                        ' InvokeMember with InvokeMethod and a Nothing argument list calls
                        ' Inicializar with no parameters.
                        tipoImpresion.InvokeMember("Inicializar", Reflection.BindingFlags.InvokeMethod, Nothing, objImpresion, Nothing)

                        dtInformesPredeterminados = tipoImpresion.GetProperty("DataTableInformes").GetValue(objImpresion, Nothing)
                        ' The DataView filter keeps only report rows whose Imprimir column holds
                        ' the text 'Sí', and ToTable copies those rows into a new table. For
                        ' example, three reports with one marked 'Sí' give one row, and the Else
                        ' branch prints.
                        dtInformesPredeterminados.DefaultView.RowFilter = " Imprimir = 'Sí'"
                        dtInformesPredeterminados = dtInformesPredeterminados.DefaultView.ToTable()
                        ' With no default report, the user may open the basic reports
                        ' configuration through myBotonInformesBasico_Click. Nothing is printed
                        ' either way, so the button has to be pressed again after configuring.
                        If dtInformesPredeterminados Is Nothing OrElse dtInformesPredeterminados.Rows.Count = 0 Then
                            Dim mensaje As String = "No existen informes predeterminados. " & vbCrLf &
                                                    "Para imprimir configure un informe como predeterminado." & vbCrLf &
                                                    "¿Desea hacerlo ahora?"
                            If MsgBox(mensaje, vbYesNo Or vbInformation, "Imprimir") = MsgBoxResult.Yes Then
                                myBotonInformesBasico_Click(Nothing, Nothing)
                            End If
                        Else
                            ' The filtered table serves only as the count; Imprimir runs on the
                            ' same initialised object.
                            tipoImpresion.InvokeMember("Imprimir", Reflection.BindingFlags.InvokeMethod, Nothing, objImpresion, Nothing)
                        End If
                        ' Exit Sub keeps the version-1 branch from falling into the version-2 code
                        ' below.
                        Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' This is the version-2 path, with typed properties: CampoValorId becomes
                    ' CampoId, ConcatenarCampoValorId becomes ConcatenarCampoId,
                    ' CampoIdentificador becomes CampoCodigo, and the email field sits under
                    ' ConfiguracionEnviar.
                    Dim objImpresion2 As New ImpresionInformes2.ImpresionInformes2
                    dtRegistrosSeleccionados = CogeDataTableRegistrosSeleccionados(myDataGridView)

                    If dtRegistrosSeleccionados Is Nothing Then
                        Cursor = Cursors.Default
                        MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information, "Informes")
                        Exit Sub
                    End If
                    objImpresion2.IdOrigenImpresion = myInformacionInformes.IdOrigenImpresion
                    objImpresion2.IdTipoPropietario = myInformacionArchivos.IdTipoPropietario
                    objImpresion2.DataTableElementosOrigen = dtRegistrosSeleccionados
                    objImpresion2.CampoId = NombreIdRegistro
                    objImpresion2.ConcatenarCampoId = myInformacionInformes.ConcatenarCampoValorId
                    objImpresion2.CampoCodigo = myInformacionInformes.CampoIdentificador
                    If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then objImpresion2.IdSociedad = myInformacionInformes.FiltroComboSociedad.Valor
                    objImpresion2.ConfiguracionEnviar.CampoEmail = myInformacionInformes.CampoEmail

                    ' Inicializar runs after every setting above and before Procesar.
                    objImpresion2.Inicializar()

                    ' Unlike version 1, no default reports are counted here before Procesar runs
                    ' with Accion.Imprimir.
                    objImpresion2.Procesar(ImpresionInformes2.Accion.Imprimir)
                    Cursor = Cursors.Default

                Catch ex As Exception
                    ' Any failure lands here after the cursor is reset and is logged against this
                    ' form, including missing reflected members and exceptions from the printing
                    ' classes.
                    Cursor = Cursors.Default
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Follows the same flow as the print button and ends in Visualizar instead of
            ''' Imprimir. Apart from the prompt text and caption, that is the only difference, so
            ''' settings added to one handler usually belong in the other.
            ''' </summary>
            Public Overridable Sub myBotonVisualizarPredeterminados_Click(sender As Object, e As EventArgs) Handles myBotonVisualizarPredeterminados.Click

                Dim dtInformesPredeterminados As DataTable
                Dim dtRegistrosSeleccionados As DataTable
                Dim objImpresion As Object
                Dim tipoImpresion As Type

                Try
                    Cursor = Cursors.WaitCursor

                    If Not myInformacionInformes.UsarVersion2 Then

                        objImpresion = Nothing
                        tipoImpresion = Nothing
                        dtRegistrosSeleccionados = CogeDataTableRegistrosSeleccionados(myDataGridView)

                        If dtRegistrosSeleccionados Is Nothing Then
                            Cursor = Cursors.Default
                            MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information, "Informes")
                            Exit Sub
                        End If
                        InstanciarObjetoSinReferencia(objImpresion, tipoImpresion, GLOBAL_Ruta + "\General.dll", "ImpresionInformes")
                        tipoImpresion.GetProperty("IdOrigenImpresion").SetValue(objImpresion, myInformacionInformes.IdOrigenImpresion, Nothing)
                        tipoImpresion.GetProperty("DataTableElementosOrigen").SetValue(objImpresion, dtRegistrosSeleccionados, Nothing)
                        tipoImpresion.GetProperty("CampoValorId").SetValue(objImpresion, NombreIdRegistro, Nothing)
                        tipoImpresion.GetProperty("ConcatenarCampoValorId").SetValue(objImpresion, myInformacionInformes.ConcatenarCampoValorId, Nothing)
                        If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then tipoImpresion.GetProperty("IdSociedad").SetValue(objImpresion, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
                        tipoImpresion.GetProperty("IdTipoPropietario").SetValue(objImpresion, myInformacionArchivos.IdTipoPropietario, Nothing)
                        tipoImpresion.GetProperty("CampoValorEmail").SetValue(objImpresion, myInformacionInformes.CampoEmail, Nothing)
                        tipoImpresion.GetProperty("CampoIdentificador").SetValue(objImpresion, myInformacionInformes.CampoIdentificador, Nothing)
                        tipoImpresion.InvokeMember("Inicializar", Reflection.BindingFlags.InvokeMethod, Nothing, objImpresion, Nothing)

                        dtInformesPredeterminados = tipoImpresion.GetProperty("DataTableInformes").GetValue(objImpresion, Nothing)
                        dtInformesPredeterminados.DefaultView.RowFilter = " Imprimir = 'Sí'"
                        dtInformesPredeterminados = dtInformesPredeterminados.DefaultView.ToTable()
                        If dtInformesPredeterminados Is Nothing OrElse dtInformesPredeterminados.Rows.Count = 0 Then
                            Dim mensaje As String = "No existen informes predeterminados. " & vbCrLf &
                                                    "Para visualizar configure un informe como predeterminado." & vbCrLf &
                                                    "¿Desea hacerlo ahora?"
                            If MsgBox(mensaje, vbYesNo Or vbInformation, "Visualizar") = MsgBoxResult.Yes Then
                                myBotonInformesBasico_Click(Nothing, Nothing)
                            End If
                        Else
                            ' Visualizar runs on the object initialised above, in place of
                            ' Imprimir.
                            tipoImpresion.InvokeMember("Visualizar", Reflection.BindingFlags.InvokeMethod, Nothing, objImpresion, Nothing)
                        End If
                        Cursor = Cursors.Default
                        Exit Sub
                    End If

                    Dim objImpresion2 As New ImpresionInformes2.ImpresionInformes2
                    dtRegistrosSeleccionados = CogeDataTableRegistrosSeleccionados(myDataGridView)

                    If dtRegistrosSeleccionados Is Nothing Then
                        Cursor = Cursors.Default
                        MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information, "Informes")
                        Exit Sub
                    End If
                    objImpresion2.IdOrigenImpresion = myInformacionInformes.IdOrigenImpresion
                    objImpresion2.IdTipoPropietario = myInformacionArchivos.IdTipoPropietario
                    objImpresion2.DataTableElementosOrigen = dtRegistrosSeleccionados
                    objImpresion2.CampoId = NombreIdRegistro
                    objImpresion2.ConcatenarCampoId = myInformacionInformes.ConcatenarCampoValorId
                    objImpresion2.CampoCodigo = myInformacionInformes.CampoIdentificador
                    If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then objImpresion2.IdSociedad = myInformacionInformes.FiltroComboSociedad.Valor
                    objImpresion2.ConfiguracionEnviar.CampoEmail = myInformacionInformes.CampoEmail

                    objImpresion2.Inicializar()

                    ' Accion.Visualizar is the only difference from the version-2 print path.
                    objImpresion2.Procesar(ImpresionInformes2.Accion.Visualizar)
                    Cursor = Cursors.Default


                Catch ex As Exception
                    Cursor = Cursors.Default
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' EnviarPorEmailPredeterminados has its own Try that logs and resets the cursor, so
            ''' this Catch sees only what escapes that method.
            ''' </summary>
            Public Overridable Sub myBotonEnviarPorEmailPredeterminados_Click(sender As Object, e As EventArgs) Handles myBotonEnviarPorEmailPredeterminados.Click

                Try
                    EnviarPorEmailPredeterminados()

                Catch ex As Exception
                    Cursor = Cursors.Default
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Emails the default reports of the selected rows. Unlike print and preview, it also
            ''' passes the grid and the notice owner type. It also looks up the default sending
            ''' configuration for the print origin, and that configuration chooses between Outlook
            ''' and the notice system.
            ''' </summary>
            Private Sub EnviarPorEmailPredeterminados()

                Dim dtInformesPredeterminados As DataTable
                Dim dtConfiguracionEnvios As DataTable
                Dim dtRegistrosSeleccionados As DataTable
                Dim objImpresion As Object
                Dim tipoImpresion As Type
                ' Starts True, so the version-1 path sends through Outlook when no default sending
                ' configuration exists.
                Dim EnviarPorOutlook As Boolean

                Try
                    Cursor = Cursors.WaitCursor

                    If Not myInformacionInformes.UsarVersion2 Then

                        objImpresion = Nothing
                        tipoImpresion = Nothing
                        EnviarPorOutlook = True
                        dtRegistrosSeleccionados = CogeDataTableRegistrosSeleccionados(myDataGridView)

                        If dtRegistrosSeleccionados Is Nothing Then
                            Cursor = Cursors.Default
                            MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information, "Informes")
                            Exit Sub
                        End If
                        InstanciarObjetoSinReferencia(objImpresion, tipoImpresion, GLOBAL_Ruta + "\General.dll", "ImpresionInformes")
                        tipoImpresion.GetProperty("IdOrigenImpresion").SetValue(objImpresion, myInformacionInformes.IdOrigenImpresion, Nothing)
                        tipoImpresion.GetProperty("DataTableElementosOrigen").SetValue(objImpresion, dtRegistrosSeleccionados, Nothing)
                        tipoImpresion.GetProperty("CampoValorId").SetValue(objImpresion, NombreIdRegistro, Nothing)
                        tipoImpresion.GetProperty("ConcatenarCampoValorId").SetValue(objImpresion, myInformacionInformes.ConcatenarCampoValorId, Nothing)
                        If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then tipoImpresion.GetProperty("IdSociedad").SetValue(objImpresion, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
                        tipoImpresion.GetProperty("IdTipoPropietario").SetValue(objImpresion, myInformacionArchivos.IdTipoPropietario, Nothing)
                        ' Only the email path sets the owner type for notice records and the grid
                        ' itself; print and preview leave these unset.
                        tipoImpresion.GetProperty("IdTipoPropietarioRegistroAvisos").SetValue(objImpresion, myInformacionAvisos.IdTipoPropietario, Nothing)
                        tipoImpresion.GetProperty("DataGridView").SetValue(objImpresion, myDataGridView, Nothing)
                        tipoImpresion.GetProperty("CampoValorEmail").SetValue(objImpresion, myInformacionInformes.CampoEmail, Nothing)
                        tipoImpresion.GetProperty("CampoIdentificador").SetValue(objImpresion, myInformacionInformes.CampoIdentificador, Nothing)
                        ' FuncionalidadPrueba is set to True on every email send through version
                        ' 1.
                        tipoImpresion.GetProperty("FuncionalidadPrueba").SetValue(objImpresion, True, Nothing)

                        ' Reads the sending configuration marked as default for this print origin.
                        ' Only the first returned row is used, so if there are several defaults,
                        ' the order returned by up_in_ConfiguracionEnvios_Select decides.
                        dtConfiguracionEnvios = Datos.Select("up_in_ConfiguracionEnvios_Select", "@IdOrigenImpresion", myInformacionInformes.IdOrigenImpresion, "@Predeterminado", 1)
                        If dtConfiguracionEnvios.Rows.Count > 0 Then
                            tipoImpresion.GetProperty("IdConfiguracionEnvios").SetValue(objImpresion, CInt(dtConfiguracionEnvios.Rows(0)("IdConfiguracionEnvios")), Nothing)
                            ' IsNull turns a DBNull EnviarConOutlook into 0. A value of 0 or
                            ' DBNull gives True, so EnviarEmailOutlook runs. A value of 1 gives
                            ' False, so EnviarEmailAvisos runs.
                            EnviarPorOutlook = (CInt(IsNull(dtConfiguracionEnvios.Rows(0)("EnviarConOutlook"), 0)) = 0)
                        End If

                        ' Inicializar is invoked after IdConfiguracionEnvios may have been set, so
                        ' the chosen configuration is already on the object.
                        tipoImpresion.InvokeMember("Inicializar", Reflection.BindingFlags.InvokeMethod, Nothing, objImpresion, Nothing)

                        If EnviarPorOutlook Then
                            tipoImpresion.InvokeMember("EnviarEmailOutlook", Reflection.BindingFlags.InvokeMethod, Nothing, objImpresion, Nothing)
                        Else
                            tipoImpresion.InvokeMember("EnviarEmailAvisos", Reflection.BindingFlags.InvokeMethod, Nothing, objImpresion, Nothing)
                        End If
                        Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' This is the version-2 email path. It carries the same extra grid and
                    ' notice-owner settings as version 1, placed here under ConfiguracionEnviar
                    ' where the typed class expects them.
                    Dim objImpresion2 As New ImpresionInformes2.ImpresionInformes2
                    dtRegistrosSeleccionados = CogeDataTableRegistrosSeleccionados(myDataGridView)

                    If dtRegistrosSeleccionados Is Nothing Then
                        Cursor = Cursors.Default
                        MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information, "Informes")
                        Exit Sub
                    End If

                    objImpresion2.IdOrigenImpresion = myInformacionInformes.IdOrigenImpresion
                    objImpresion2.IdTipoPropietario = myInformacionArchivos.IdTipoPropietario
                    objImpresion2.DataTableElementosOrigen = dtRegistrosSeleccionados
                    objImpresion2.CampoId = NombreIdRegistro
                    objImpresion2.ConcatenarCampoId = myInformacionInformes.ConcatenarCampoValorId
                    objImpresion2.CampoCodigo = myInformacionInformes.CampoIdentificador
                    If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then objImpresion2.IdSociedad = myInformacionInformes.FiltroComboSociedad.Valor
                    objImpresion2.DataGridView = myDataGridView
                    objImpresion2.ConfiguracionEnviar.IdTipoPropietarioRegistroAviso = myInformacionAvisos.IdTipoPropietario
                    objImpresion2.ConfiguracionEnviar.CampoEmail = myInformacionInformes.CampoEmail

                    ' Uses the same default-configuration lookup as version 1. When no row comes
                    ' back, IdConfiguracionEnvios, IdPlantilla and TipoEnvio are not assigned at
                    ' all.
                    dtConfiguracionEnvios = Datos.Select("up_in_ConfiguracionEnvios_Select", "@IdOrigenImpresion", myInformacionInformes.IdOrigenImpresion, "@Predeterminado", 1)
                    If dtConfiguracionEnvios.Rows.Count > 0 Then
                        objImpresion2.ConfiguracionEnviar.IdConfiguracionEnvios = CInt(dtConfiguracionEnvios.Rows(0)("IdConfiguracionEnvios"))
                        objImpresion2.IdPlantilla = CInt(dtConfiguracionEnvios.Rows(0)("IdConfiguracionEnvios"))
                        ' Uses the same mapping as version 1: 0 or DBNull selects
                        ' TipoEnvio.Outlook, and any other value selects TipoEnvio.Avisos.
                        If CInt(IsNull(dtConfiguracionEnvios.Rows(0)("EnviarConOutlook"), 0)) = 0 Then
                            objImpresion2.ConfiguracionEnviar.TipoEnvio = ImpresionInformes2.TipoEnvio.Outlook
                        Else
                            objImpresion2.ConfiguracionEnviar.TipoEnvio = ImpresionInformes2.TipoEnvio.Avisos
                        End If
                    End If

                    objImpresion2.Inicializar()

                    ' Sending calls ProcesarAsincrono with Accion.Enviar, where print and preview
                    ' call Procesar. The cursor is reset as soon as that call returns.
                    objImpresion2.ProcesarAsincrono(ImpresionInformes2.Accion.Enviar)
                    Cursor = Cursors.Default


                Catch ex As Exception
                    Cursor = Cursors.Default
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Opens the recipient configuration form from General.dll for this form's print
            ''' origin. There is no Try here, so a failure to load or convert the form propagates
            ''' out of the event handler.
            ''' </summary>
            Public Overridable Sub myBotonConfigurarDestinatarios_Click(sender As Object, e As EventArgs) Handles myBotonConfigurarDestinatarios.Click

                Dim objInformes As Object = Nothing, tipoInformes As Type = Nothing, frmInformes As Form

                InstanciarObjetoSinReferencia(objInformes, tipoInformes, GLOBAL_Ruta + "\General.dll", "InformesConsultasEmailModiForm")
                tipoInformes.GetProperty("IdOrigenImpresion").SetValue(objInformes, myInformacionInformes.IdOrigenImpresion, Nothing)
                ' The implicit conversion from Object to Form requires the created instance to be
                ' a Form; otherwise it throws InvalidCastException.
                frmInformes = objInformes

                ' The form is shown as a non-modal MDI child of the main window, so this method
                ' returns at once and this form stays usable.
                frmInformes.MdiParent = GLOBAL_FormularioPrincipalInstancia
                frmInformes.Show()

            End Sub

            ''' <summary>
            ''' Opens the notice register for the current row. It has no Handles clause, so it runs
            ''' only when attached with AddHandler or when called, as myBotonRegistroAvisos_Click
            ''' does.
            ''' </summary>
            Public Overridable Sub myBotonInformesRegistroAvisos_Click(sender As Object, e As EventArgs)

                Dim drSeleccionado As DataRow
                Dim objAvisos As Object, tipoAvisos As Type, frmAvisos As Form
                Dim cadenaUnida As String

                Try

                    ' Only the current row is used here, while the report actions take every
                    ' selected row.
                    drSeleccionado = CogeRegistroActual(myDataGridView)
                    If drSeleccionado Is Nothing Then
                        MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Registro avisos")
                        Exit Sub
                    End If

                    objAvisos = Nothing
                    tipoAvisos = Nothing
                    InstanciarObjetoSinReferencia(objAvisos, tipoAvisos, GLOBAL_Ruta + "\Avisos.dll", "AvisosRegistroForm")

                    ' Cogemos el título si existe y añadimos la cadena para el campo configurado si existe
                    cadenaUnida = Text
                    ' Example title: Text "Clientes" with a configured field value "A12" becomes
                    ' "Clientes:", then "Clientes: ", then "Clientes: A12", and finally
                    ' "(Clientes: A12)". With no field configured, it becomes "(Clientes )".
                    If Not String.IsNullOrEmpty(myInformacionAvisos.CampoCadenaParaAñadirATitulo) Then cadenaUnida &= ":"
                    If Not cadenaUnida.EndsWith(" ") Then cadenaUnida &= " "
                    ' In Visual Basic a Nothing string compares equal to String.Empty, so this
                    ' test treats a Nothing field name the same way as the IsNullOrEmpty test
                    ' above.
                    If myInformacionAvisos.CampoCadenaParaAñadirATitulo <> String.Empty Then
                        ' A DBNull value in the row becomes an empty string, so the title keeps
                        ' its colon and trailing space.
                        cadenaUnida &= CStr(IsNull(drSeleccionado.Item(myInformacionAvisos.CampoCadenaParaAñadirATitulo), String.Empty))
                    End If
                    cadenaUnida = "(" & cadenaUnida & ")"

                    ' The event notice type is always the fixed value 62 on this path.
                    tipoAvisos.GetProperty("IdTipoAvisoPorEvento").SetValue(objAvisos, 62, Nothing)
                    ' The owner id is read from the column named by CampoIdPropietario, or from
                    ' NombreIdRegistro when none is configured. CInt throws if the value is DBNull
                    ' or not numeric, and the Catch logs it.
                    tipoAvisos.GetProperty("IdPropietario").SetValue(objAvisos, CInt(drSeleccionado.Item(CStr(IsNullOrNothing(myInformacionAvisos.CampoIdPropietario, NombreIdRegistro)))), Nothing)
                    tipoAvisos.GetProperty("IdTipoPropietario").SetValue(objAvisos, myInformacionAvisos.IdTipoPropietario, Nothing)
                    tipoAvisos.GetProperty("EsDestinatario").SetValue(objAvisos, myInformacionAvisos.EsDestinatario, Nothing)
                    tipoAvisos.GetProperty("CadenaParaAñadirATitulo").SetValue(objAvisos, cadenaUnida, Nothing)
                    ' Attachments use the global notice-record owner type, not the form's own
                    ' myInformacionAvisos.IdTipoPropietario set just above.
                    tipoAvisos.GetProperty("IdTipoPropietarioArchivosAdjuntos").SetValue(objAvisos, GLOBAL_IdTipoPropietarioRegistroAvisos, Nothing)

                    ' As with the recipients form, the created instance must be a Form for this
                    ' implicit conversion to succeed.
                    frmAvisos = objAvisos
                    frmAvisos.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    frmAvisos.Show()

                Catch ex As Exception
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Botón "Enviar informe a archivos": genera los informes de los registros seleccionados
            ''' y los guarda en el módulo de archivos, sin abrirlos.
            ''' </summary>
            Public Overridable Sub myBotonAsignaInformeConArchivos_Click(sender As Object, e As EventArgs)

                Dim dtRegistrosSeleccionados As DataTable

                Try
                    Cursor = Cursors.WaitCursor

                    ' This action always uses ImpresionInformes2, whatever UsarVersion2 says. It
                    ' has no reflection branch.
                    Dim objImpresion2 As New ImpresionInformes2.ImpresionInformes2
                    dtRegistrosSeleccionados = CogeDataTableRegistrosSeleccionados(myDataGridView)

                    If dtRegistrosSeleccionados Is Nothing Then
                        Cursor = Cursors.Default
                        MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information, "Informes")
                        Exit Sub
                    End If
                    objImpresion2.IdOrigenImpresion = myInformacionInformes.IdOrigenImpresion
                    objImpresion2.IdTipoPropietario = myInformacionArchivos.IdTipoPropietario
                    objImpresion2.DataTableElementosOrigen = dtRegistrosSeleccionados
                    objImpresion2.CampoId = NombreIdRegistro
                    objImpresion2.ConcatenarCampoId = myInformacionInformes.ConcatenarCampoValorId
                    objImpresion2.CampoCodigo = myInformacionInformes.CampoIdentificador
                    If myInformacionInformes.FiltroComboSociedad IsNot Nothing Then objImpresion2.IdSociedad = myInformacionInformes.FiltroComboSociedad.Valor
                    ' These two save settings sit before Inicializar and Procesar, in the same
                    ' order the other version-2 actions follow; no email or grid settings are
                    ' passed.
                    objImpresion2.ConfiguracionGuardar.UsarModuloArchivos = True
                    objImpresion2.ConfiguracionGuardar.AccionGuardar = ImpresionInformes2.ConfiguracionGuardar.TipoAccionGuardar.SinAccion

                    objImpresion2.Inicializar()

                    ' Accion.Guardar runs through the blocking Procesar call, not
                    ' ProcesarAsincrono, so the cursor is reset only after it returns.
                    objImpresion2.Procesar(ImpresionInformes2.Accion.Guardar)
                    Cursor = Cursors.Default

                Catch ex As Exception
                    Cursor = Cursors.Default
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Botón "Registro de avisos" de la barra de avisos: el mismo registro que abre la barra
            ''' de informes.
            ''' </summary>
            Public Overridable Sub myBotonRegistroAvisos_Click(sender As Object, e As EventArgs)
                ' Passes its own sender and e straight on, so both buttons share one
                ' notice-register routine and its checks.
                myBotonInformesRegistroAvisos_Click(sender, e)
            End Sub

            ''' <summary>
            ''' Botón "Avisos": envía un aviso relativo a los registros del grid.
            ''' </summary>
            Public Overridable Sub myBotonAvisos_Click(sender As Object, e As EventArgs)
                ' An empty recipient field is passed, so no grid column is named as the
                ' destination. "Despertador16" only becomes the form's Tag.
                MostrarFormularioEnvioAvisos(String.Empty, "Despertador16")
            End Sub

            ''' <summary>
            ''' Botón "Enviar email": envía un email a la dirección del campo CampoEmail de los
            ''' registros del grid.
            ''' </summary>
            Public Overridable Sub myBotonEnviarEmail_Click(sender As Object, e As EventArgs)
                ' Uses the email column from myInformacionAvisos, which is separate from
                ' myInformacionInformes.CampoEmail used when reports are emailed.
                MostrarFormularioEnvioAvisos(myInformacionAvisos.CampoEmail, "AvisosEnviarMail16")
            End Sub

            ''' <summary>
            ''' Botón "Enviar SMS": envía un SMS al teléfono del campo CampoSms de los registros del
            ''' grid.
            ''' </summary>
            Public Overridable Sub myBotonEnviarSMS_Click(sender As Object, e As EventArgs)
                ' CampoSms names the phone column. A Nothing value becomes an empty string inside
                ' MostrarFormularioEnvioAvisos.
                MostrarFormularioEnvioAvisos(myInformacionAvisos.CampoSms, "AvisosEnviarSMS16")
            End Sub

            ''' <summary>
            ''' Abre el formulario de envío de avisos del módulo de avisos (Avisos.dll, cargado por
            ''' reflexión) sobre el grid de este formulario.
            ''' </summary>
            Private Sub MostrarFormularioEnvioAvisos(campoDestinatarios As String, imagen As String)

                Dim objAvisos As Object = Nothing, tipoAvisos As Type = Nothing, frmAvisos As Form

                Try
                    ' The current row is only a guard here: the form receives the whole grid, not
                    ' this row.
                    If CogeRegistroActual(myDataGridView) Is Nothing Then
                        MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Avisos")
                        Exit Sub
                    End If

                    InstanciarObjetoSinReferencia(objAvisos, tipoAvisos, GLOBAL_Ruta + "\Avisos.dll", "AvisosEnviarAvisoGenericoPorEventoModiForm")

                    ' A Nothing recipient field becomes an empty string. The owner id column falls
                    ' back to NombreIdRegistro, as in the notice register.
                    tipoAvisos.GetProperty("CampoDestinatarios").SetValue(objAvisos, CStr(IsNullOrNothing(campoDestinatarios, String.Empty)), Nothing)
                    tipoAvisos.GetProperty("CampoIdPropietario").SetValue(objAvisos, CStr(IsNullOrNothing(myInformacionAvisos.CampoIdPropietario, NombreIdRegistro)), Nothing)
                    ' The title is only the form text in parentheses, without the per-row value
                    ' the notice register appends.
                    tipoAvisos.GetProperty("CadenaParaAñadirATitulo").SetValue(objAvisos, "(" & Text & ")", Nothing)
                    tipoAvisos.GetProperty("DataGridView").SetValue(objAvisos, myDataGridView, Nothing)
                    ' Tag is set through reflection like the other properties and carries the
                    ' image key chosen by the calling button.
                    tipoAvisos.GetProperty("Tag").SetValue(objAvisos, imagen, Nothing)

                    frmAvisos = objAvisos
                    frmAvisos.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    ' Show returns at once, so this Try covers only creating and configuring the
                    ' form, not what happens inside it later.
                    frmAvisos.Show()

                Catch ex As Exception
                    Log(ex, Me)
                End Try

            End Sub

        End Class

    End Class

End Namespace
