' Tracks unsaved edits on a data-entry form and manages the form's document lock and its attached
' files window. Control events feed CapturarCambiosControl, which turns the sender's current value
' into a string and compares it with the snapshot held in the matching EstadoControl of
' myListEstadoControl; the per-control Modificado flags and the form-wide bModificacionDetectada
' then drive the " *" title marker. ComprobarBloqueoDocumento obtains iIdBloqueoDocumento from the
' database, myTimer_Tick renews that lock, and the closing handler deletes it. Keyboard shortcuts,
' title building and positioning of myArchivosForm are handled here too.
Namespace Comun
    Partial Public Class ControlUX

        Partial Public Class GalvaraFormModi20

            Inherits GalvaraFormModi

            '////// Métodos del Seguimientos de Cambios
            Private Sub CapturarCambiosControl(sender As System.Object, e As System.EventArgs)
                ' Nothing is compared while tracking is off, so the per-control flags and the
                ' title stay as they were.
                If bActivarSeguimientoDeCambios = False Then
                    Exit Sub
                End If
                ' Both states are strings, so every control kind is reduced to text before the
                ' comparison at the end; a control kind not handled below leaves the new state
                ' empty.
                Dim sEstadoAnterior As String = String.Empty
                Dim sNuevoEstado As String = String.Empty
                Dim ctlEstadoControlActual As EstadoControl = Nothing

                'Comprobación para detectar cambio en los DataGridView
                Dim dtOrigen As DataTable
                Dim txtControl As TextBox
                Dim lbBuscar As LabelBuscar
                Dim rtbControl As RichTextBox
                Dim nudControl As NumericUpDown
                Dim cboListBox As ComboBox
                Dim lstControl As ListBox

                Dim dtpControl As DateTimePicker
                Dim dg As DataGridView

                'Imagen modificada a pelo
                Dim picControl As PictureBox

                'Soporte  para check y radiobutton
                Dim check As CheckBox
                Dim radio As RadioButton

                ' TryCast yields Nothing on a type mismatch, so at most one of these variables is
                ' set from the sender, and it picks the branch used below.
                dtOrigen = TryCast(sender, DataTable)
                txtControl = TryCast(sender, TextBox)
                lbBuscar = TryCast(sender, LabelBuscar)
                rtbControl = TryCast(sender, RichTextBox)
                nudControl = TryCast(sender, NumericUpDown)
                cboListBox = TryCast(sender, ComboBox)
                lstControl = TryCast(sender, ListBox)

                dtpControl = TryCast(sender, DateTimePicker)
                dg = TryCast(sender, DataGridView)

                picControl = TryCast(sender, PictureBox)
                check = TryCast(sender, CheckBox)

                radio = TryCast(sender, RadioButton)
                '
                If dtOrigen IsNot Nothing Then
                    For Each myEstadoControl As EstadoControl In myListEstadoControl
                        If dtOrigen Is myEstadoControl.DataTable Then
                            ctlEstadoControlActual = myEstadoControl
                            sEstadoAnterior = myEstadoControl.Valor
                            dg = CType(myEstadoControl.Control, DataGridView)
                            Exit For
                        End If
                    Next
                    'Para los controles no datatable
                Else
                    ' Any other sender is matched by reference against the registered control, and
                    ' the first match supplies the stored previous value.
                    For Each myEstadoControl As EstadoControl In myListEstadoControl
                        If sender Is myEstadoControl.Control Then
                            ctlEstadoControlActual = myEstadoControl
                            sEstadoAnterior = myEstadoControl.Valor
                            Exit For
                        End If
                    Next
                End If

                ' A sender with no EstadoControl entry is ignored, and no flag is touched.
                If ctlEstadoControlActual Is Nothing Then Exit Sub

                'Sólo en el caso de que sea un TextBox
                If txtControl IsNot Nothing Then
                    sNuevoEstado = txtControl.Text
                    'Sólo en el caso de que sea un LabelBuscar
                ElseIf lbBuscar IsNot Nothing Then
                    sNuevoEstado = lbBuscar.Valor
                    'Sólo en el caso de que sea un RichTextBox
                ElseIf rtbControl IsNot Nothing Then
                    sNuevoEstado = rtbControl.Text
                    'Sólo en el caso de que sea un NumericUpDown
                ElseIf nudControl IsNot Nothing Then
                    sNuevoEstado = nudControl.Value
                    'Sólo en el caso de que sea un ComboBox
                ElseIf cboListBox IsNot Nothing Then
                    ' An empty selection and a DBNull selection give different strings, "" and
                    ' "DBNull", so moving between them counts as a change.
                    If cboListBox.SelectedValue Is Nothing Then
                        sNuevoEstado = String.Empty
                    ElseIf cboListBox.SelectedValue Is System.DBNull.Value Then
                        sNuevoEstado = "DBNull"
                    Else
                        sNuevoEstado = cboListBox.SelectedValue
                    End If
                    'Sólo en el caso de que sea un ListBox
                ElseIf lstControl IsNot Nothing Then
                    ' A ListBox is compared through the string that CreaListaEnteros returns for
                    ' it.
                    sNuevoEstado = ControlUX.CreaListaEnteros(lstControl)
                    'Sólo en el caso de que sea un DateTimePicker
                ElseIf dtpControl IsNot Nothing Then
                    ' An unchecked picker reads as empty whatever date it shows, so ticking or
                    ' unticking the box is detected as a change.
                    If dtpControl.Checked Then
                        sNuevoEstado = dtpControl.Value
                    Else
                        sNuevoEstado = String.Empty
                    End If
                    'Comprobación para los DataGridView
                ElseIf dg IsNot Nothing Then
                    ' When grid tracking is off, the method returns before the comparison, so a
                    ' grid edit never sets or clears the modified state.
                    If bSeguimientoCambiosGrids Then
                        Dim ds As New DataSet
                        Dim dt As New DataTable
                        Dim dv As New DataView
                        Dim sw As New IO.StringWriter

                        ' Only one of these casts can succeed for a given DataSource; if none
                        ' does, the writer stays empty and the new state becomes "".
                        ds = TryCast(dg.DataSource, DataSet)
                        dt = TryCast(dg.DataSource, DataTable)
                        dv = TryCast(dg.DataSource, DataView)

                        If ds IsNot Nothing Then
                            Dim bInt As Integer
                            For bInt = 0 To ds.Tables.Count - 1
                                ' WriteXml needs table names, so unnamed tables get "DataTable"
                                ' plus their index; for example, an unnamed table at index 2
                                ' becomes "DataTable2".
                                If ds.Tables(bInt).TableName = String.Empty Then
                                    ds.Tables(bInt).TableName = "DataTable" & bInt
                                End If
                            Next
                            If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                ' The XML with its schema is a full snapshot, so any change to a
                                ' cell, a row or a column makes the string differ from the stored
                                ' one.
                                ds.WriteXml(sw, XmlWriteMode.WriteSchema)
                            Else
                                'Método alternativo para comprobar las modificaciones
                                For Each drDataSet As DataTable In ds.Tables
                                    ' The alternative method only looks for pending row states and
                                    ' stops at the first one it finds. With no pending rows the
                                    ' new state stays empty, so the result depends on what the
                                    ' stored Valor holds.
                                    For Each dr As DataRow In drDataSet.Rows
                                        'Si hay algun registro añadido,modificado o eliminado, no es necesario seguir comprobando
                                        If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Modified OrElse dr.RowState = DataRowState.Deleted Then
                                            sNuevoEstado = "Modificado"
                                            Exit For
                                        End If
                                    Next
                                    ' This stops the outer loop over tables once one table has
                                    ' given "Modificado".
                                    If sNuevoEstado = "Modificado" Then
                                        Exit For
                                    End If
                                Next
                            End If
                        ElseIf dt IsNot Nothing Then
                            ' A standalone table gets the fixed name "DataTable1" so it can be
                            ' written to XML.
                            If dt.TableName = String.Empty Then
                                dt.TableName = "DataTable1"
                            End If
                            If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                dt.WriteXml(sw, XmlWriteMode.WriteSchema)
                            Else
                                'Método alternativo para comprobar las modificaciones
                                For Each dr As DataRow In dt.Rows
                                    'Si hay algun registro añadido,modificado o eliminado, no es necesario seguir comprobando
                                    If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Modified OrElse dr.RowState = DataRowState.Deleted Then
                                        sNuevoEstado = "Modificado"
                                        Exit For
                                    End If
                                Next
                            End If
                        ElseIf dv IsNot Nothing Then
                            ' A DataView is first copied into a new table with ToTable, and that
                            ' copy is the one checked or serialized.
                            Dim ft As DataTable = dv.ToTable()
                            If ft.TableName = String.Empty Then
                                ft.TableName = "DataTable1"
                            End If
                            If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                ft.WriteXml(sw, XmlWriteMode.WriteSchema)
                            Else
                                'Método alternativo para comprobar las modificaciones
                                For Each dr As DataRow In ft.Rows
                                    'Si hay algun registro añadido,modificado o eliminado, no es necesario seguir comprobando
                                    If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Modified OrElse dr.RowState = DataRowState.Deleted Then
                                        sNuevoEstado = "Modificado"
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                        ' The writer's text replaces the new state only in the XML method, so the
                        ' "Modificado" or empty result of the alternative method is kept.
                        If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                            sNuevoEstado = sw.ToString
                        End If
                    Else
                        'Nos saldremos de la función directamente, ya que estamos deshabilitando el seguimiento de cambios en los Grid
                        Exit Sub
                    End If
                    'Imagen modificada a pelo
                ElseIf picControl IsNot Nothing Then
                    'Para pictureBox
                    Dim ms As New System.IO.MemoryStream
                    ' An image is written as JPEG into memory and the stream's buffer is
                    ' Base64-encoded, so two images are compared as text; no image gives an empty
                    ' state.
                    If picControl.Image Is Nothing Then
                        sNuevoEstado = String.Empty
                    Else
                        picControl.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                        sNuevoEstado = Convert.ToBase64String(ms.GetBuffer)
                    End If
                    'Soportar de manera genérica para la toma de datos en empleados y tareas checkbox y radiobutton
                ElseIf check IsNot Nothing Then
                    ' CheckState.ToString gives "Checked", "Unchecked" or "Indeterminate", so all
                    ' three states of a three-state box are told apart; a RadioButton gives "True"
                    ' or "False".
                    sNuevoEstado = check.CheckState.ToString()
                ElseIf radio IsNot Nothing Then
                    sNuevoEstado = radio.Checked.ToString()
                End If

                'Comprobamos que hay cambios
                If sEstadoAnterior <> sNuevoEstado Then
                    ctlEstadoControlActual.Modificado = True
                    bModificacionDetectada = True
                    'Indicamos en el título del formulario que hay cambios
                    ActualizarSeñalizadoEstadoModificacion()
                Else
                    ctlEstadoControlActual.Modificado = False
                    bModificacionDetectada = False
                    ' The form-wide flag is rebuilt from every control's flag, so reverting one
                    ' control does not clear the marker while another control is still modified.
                    For Each myEstadoControl As EstadoControl In myListEstadoControl
                        If myEstadoControl.Modificado Then
                            bModificacionDetectada = True
                            Exit For
                        End If
                    Next
                    'Indicamos en el título del formulario si hay cambios
                    ActualizarSeñalizadoEstadoModificacion()
                End If
            End Sub

            ''' <summary>
            ''' Shows or hides the modified marker in the title from bModificacionDetectada, and can
            ''' be called more than once without adding duplicate markers.
            ''' </summary>
            Public Sub ActualizarSeñalizadoEstadoModificacion()
                Select Case bModificacionDetectada
                    Case False
                        ' Trailing asterisks are removed first and then the leftover spaces, so
                        ' "Pedido *" becomes "Pedido".
                        Me.Text = Me.Text.TrimEnd("*"c)
                        Me.Text = Me.Text.Trim
                    Case True
                        ' The marker is appended only when it is missing, so "Pedido" becomes
                        ' "Pedido *" once and stays that way on later calls.
                        If Me.Text.EndsWith(" *") = False Then
                            Me.Text = Me.Text + " *"
                        End If
                End Select
            End Sub

            ''' <summary>
            ''' Stores the current lock date and company selection as the initial values; the date
            ''' is kept only when its box is ticked, and the company only when the combo has a
            ''' selection.
            ''' </summary>
            Public Sub GuardarEstadoInicialValoresBloqueo()
                If myLabelDateFechaBloqueo IsNot Nothing Then
                    If myLabelDateFechaBloqueo.DateChecked Then
                        dFechaBloqueoInicial = myLabelDateFechaBloqueo.Valor
                    Else
                        dFechaBloqueoInicial = Nothing
                    End If
                End If
                If myLabelComboIdSociedadBloqueo IsNot Nothing Then
                    If myLabelComboIdSociedadBloqueo.ComboBox.SelectedIndex <> -1 Then
                        iIdSociedadBloqueoInicial = CInt(myLabelComboIdSociedadBloqueo.Valor)
                    Else
                        iIdSociedadBloqueoInicial = Nothing
                    End If
                End If
            End Sub

            ''' <summary>
            ''' Asks the database whether the current record is locked and stores the lock id for
            ''' the later renewal and delete. It returns False only when the record is locked and
            ''' document locking is on; an exception is logged and the result stays True.
            ''' </summary>
            Private Function ComprobarBloqueoDocumento() As Boolean
                Dim bComprobacion As Boolean
                Dim iBloqueado As Integer = 0
                Try
                    bComprobacion = True
                    'Para folios no guardados o los que son nuevos descartamos la comprobación
                    If IdTipoDocumento = 0 OrElse Id = 0 Then Exit Try
                    Dim oParam As New Datos.GestorParametros
                    oParam.Add("@IdBloqueoDocumento", 0, ParameterDirection.InputOutput)
                    oParam.Add("@IdTipoDocumento", IdTipoDocumento)
                    oParam.Add("@IdRegistro", Id)
                    oParam.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                    ' The lock name is the form title with "Modificar" and "Añadir" removed, so
                    ' "Modificar Pedido 12" is sent as " Pedido 12".
                    oParam.Add("@Nombre", Replace(Replace(Me.Text, "Modificar", ""), "Añadir", ""))
                    oParam.Add("@Bloqueado", 0, ParameterDirection.InputOutput)
                    ' The activity flag is sent only when locking is off and activity logging is
                    ' on, which records use of the document without locking it.
                    If GLOBAL_UsoBloqueoDocumentos = False AndAlso GLOBAL_UsoActividadDocumentos Then
                        oParam.Add("@RegistroActividad", 1)
                    End If
                    oParam.Add("@Minutos", GLOBAL_TiempoBloqueoDocumentos)

                    Datos.Execute("up_BloqueoDocumentos_ComprobarBloqueos", oParam)
                    ' Both InputOutput parameters are read after the call, and the lock id is kept
                    ' in iIdBloqueoDocumento for myTimer_Tick and EliminaBloqueoDocumento.
                    iIdBloqueoDocumento = CInt(oParam("@IdBloqueoDocumento").Value)
                    iBloqueado = CInt(oParam("@Bloqueado").Value)

                    ' With activity logging alone, a record reported as locked still opens,
                    ' because the warning needs GLOBAL_UsoBloqueoDocumentos.
                    If iBloqueado = 1 AndAlso GLOBAL_UsoBloqueoDocumentos Then
                        MsgBox("Documento bloqueado.", MsgBoxStyle.Exclamation, "Documento bloqueado")
                        bComprobacion = False
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
                Return bComprobacion
            End Function

            ''' <summary>
            ''' Deletes the lock row whose id ComprobarBloqueoDocumento stored, and logs any error
            ''' instead of raising it, so closing the form still goes ahead.
            ''' </summary>
            Private Sub EliminaBloqueoDocumento()
                Try
                    ' The delete is skipped when either id is zero.
                    If IdTipoDocumento = 0 OrElse Id = 0 Then Exit Try
                    Datos.Execute("up_BloqueosDocumentos_Delete", "@IdBloqueoDocumento", iIdBloqueoDocumento)
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Each tick renews the lock's validity by GLOBAL_TiempoBloqueoDocumentos minutes,
            ''' which keeps the lock alive while the form stays open; errors are only logged.
            ''' </summary>
            Private Sub myTimer_Tick(sender As Object, e As EventArgs) Handles myTimer.Tick
                Try
                    If GLOBAL_UsoBloqueoDocumentos AndAlso UsoBloqueoDocumento Then
                        Datos.Execute("up_BloqueoDocumentos_Update_FechaValidez", "@IdBloqueoDocumento", iIdBloqueoDocumento, "@Minutos", GLOBAL_TiempoBloqueoDocumentos)
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            Private Sub GalvaraFormModi20_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
                Try
                    ' Alt+G saves unless the form is in view mode, and Alt+S closes it. Esc closes
                    ' only when CerrarFormularioConTeclaEsc is set.
                    If My.Computer.Keyboard.AltKeyDown Then
                        If ModoVer = False AndAlso e.KeyCode = Keys.G Then
                            'Guardar
                            GuardarDatosInterno()
                        End If
                        If e.KeyCode = Keys.S Then
                            CerrarFormulario()
                        End If
                    ElseIf e.KeyCode = Keys.Escape Then
                        If CerrarFormularioConTeclaEsc Then
                            CerrarFormulario()
                        End If
                        'pasar el boton para mantener datos a F12
                    ElseIf e.KeyCode = Keys.F12 Then
                        ' F12 toggles the keep-data-for-next-record flag on the focused control
                        ' and shows or hides its notice to match. A control without
                        ' IControlMantenerDatos is passed to CambiarAvisoVisualMantenerDatos
                        ' instead.
                        Dim ctlUtilizar As IControlMantenerDatos = TryCast(Me.ActiveControl, IControlMantenerDatos)
                        If ctlUtilizar IsNot Nothing Then
                            If ctlUtilizar.MantenerDatosParaSiguienteRegistro Then
                                ctlUtilizar.MantenerDatosParaSiguienteRegistro = False
                                ctlUtilizar.OcultarAvisoMantenerDatos()
                            Else
                                ctlUtilizar.MantenerDatosParaSiguienteRegistro = True
                                ctlUtilizar.MostrarAvisoMantenerDatos()
                            End If
                        Else
                            CambiarAvisoVisualMantenerDatos(Me.ActiveControl)
                        End If
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub
            Private Sub GalvaraFormModi20_Shown() Handles Me.Shown
                ' The bottom bar is built only at run time, and only when saving options are shown
                ' and the new bar is enabled.
                If GLOBAL_TiempoDiseno = False Then
                    If bOcultarOpcionesGuardado = False Then
                        'Comprobamos si hemos cambiado a barra nueva
                        If bUsarNuevaBarra Then
                            CrearBarraInferior()
                        End If
                    End If
                End If
            End Sub

            ''' <summary>
            ''' Rebuilds the title from sDescripcionInicial and the text of the controls in
            ''' myListControles; setting the title this way drops any " *" marker.
            ''' </summary>
            Private Sub CambiarDescripcion()
                If myListControles IsNot Nothing AndAlso myListControles.Count > 0 Then
                    Dim sBuscador As String = String.Empty
                    For i As Integer = 0 To myListControles.Count - 1
                        ' TypeName returns the exact run-time class name, so a subclass not listed
                        ' here falls to Case Else, which reads Valor through late binding; the
                        ' LabelComboSociedad case needs that type to convert to LabelCombo.
                        Select Case TypeName(myListControles(i))
                            Case "LabelBuscar"
                                Dim myLabelBuscar As LabelBuscar = myListControles(i)
                                sBuscador = sBuscador + " " + myLabelBuscar.TextoTextBox
                            Case "LabelCombo", "LabelComboSociedad"
                                Dim myLabelCombo As LabelCombo = myListControles(i)
                                sBuscador = sBuscador + " " + myLabelCombo.ComboBox.Text
                            Case "LabelDate"
                                Dim myLabelDate As LabelDate = myListControles(i)
                                sBuscador = sBuscador & " " & CStr(myLabelDate.Valor)
                            Case "LabelNumeric"
                                Dim myLabelNumeric As LabelNumeric = myListControles(i)
                                sBuscador = sBuscador & " " & CStr(myLabelNumeric.Valor)
                            Case "LabelText"
                                Dim myLabelText As LabelText = myListControles(i)
                                sBuscador = sBuscador + " " + myLabelText.Valor
                            Case Else
                                sBuscador = sBuscador & " " & CStr(myListControles(i).Valor)
                        End Select
                    Next
                    ' Each value is prefixed with a space, then the leading space is trimmed and
                    ' the text is cut to 20 characters. For example, "Pedido" with the values
                    ' "ACME" and 5 gives the title "Pedido ACME 5".
                    Me.Text = RTrim(sDescripcionInicial) + " " + Microsoft.VisualBasic.Left(LTrim(sBuscador), 20)
                Else
                    Me.Text = RTrim(sDescripcionInicial)
                End If
            End Sub

            Private Sub GalvaraFormModi20_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
                RecolocarArchivosForm()
            End Sub
            ''' <summary>
            ''' In lateral mode the files window sits against this form's right edge, with the same
            ''' top and height and a fixed width of iTamañoArchivosForm.
            ''' </summary>
            Private Sub RecolocarArchivosForm()
                If myArchivosForm Is Nothing Then Exit Sub
                If iAnclarArchivosForm = ControlUX.AnclarArchivosForm.Lateral Then
                    myArchivosForm.Left = Me.Left + Me.Width
                    myArchivosForm.Top = Me.Top
                    myArchivosForm.Height = Me.Height
                    myArchivosForm.Width = iTamañoArchivosForm
                ElseIf iAnclarArchivosForm = ControlUX.AnclarArchivosForm.Abajo Then

                End If
            End Sub

            ''' <summary>
            ''' Brings the files window to the front each time this form is activated, so it is not
            ''' left hidden behind other windows.
            ''' </summary>
            Private Sub GalvaraFormModi20_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
                If myArchivosForm Is Nothing Then Exit Sub
                myArchivosForm.BringToFront()
            End Sub

            Private Sub GalvaraFormModi20_FormClosing(sender As Object, e As System.EventArgs) Handles Me.FormClosing
                Try
                    ' The lock is released only when a global lock or activity option is on and
                    ' this form uses document locking.
                    If GLOBAL_UsoBloqueoDocumentos OrElse GLOBAL_UsoActividadDocumentos Then
                        If UsoBloqueoDocumento Then EliminaBloqueoDocumento()
                    End If
                    ' The assigned-files panel is hidden and its reference dropped only when it is
                    ' currently visible.
                    If myPanelArchivosAsignados IsNot Nothing AndAlso myPanelArchivosAsignados.Visible Then
                        myPanelArchivosAsignados.Visible = False
                        myPanelArchivosAsignados = Nothing
                    End If

                    ' The files window is closed and disposed last; without one, the handler ends
                    ' here.
                    If myArchivosForm Is Nothing Then Exit Sub
                    myArchivosForm.Close()
                    myArchivosForm.Dispose()
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

        End Class

    End Class

End Namespace
