' Translates the texts a form shows at run time by walking its control tree and looking each
' control up in myResourceManagerInterfaz for myCultureInfo. TraducirControles is first called
' with the form itself, which sets the form title and, on a GalvaraFormPrincipal, its top-level
' menu items. It then goes through each child control and sets Text, Texto, Label, HeaderText or
' ToolTipText according to the first type the control matches, calling itself again for
' containers. Every key starts with the form's own Name, even for deeply nested controls. When a
' lookup finds nothing, the existing text is kept, and exceptions are swallowed so that one
' failure does not stop the others.
Imports Recursos.Comun

Namespace Comun
Partial Public Class ControlUX

    Partial Public Class GalvaraForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Works on one level of children per call and recurses into TabPage, GroupBox and
        ''' unmatched controls. The form-level step runs only when the argument is the form itself.
        ''' </summary>
        Private Sub TraducirControles(ByRef control As Windows.Forms.Control)
            Dim temp As String
            Try
                ' Recursive calls pass child controls, so the title and menu step runs once per
                ' walk, on the outermost call.
                If control Is Me Then
                    Try
                        ' The title key is just the form name. For example, a form named
                        ' FormClientes reads the resource "FormClientes".
                        temp = myResourceManagerInterfaz.GetString(Me.Name, myCultureInfo)
                        ' ResourceManager.GetString returns Nothing for a missing key, and VB's
                        ' string <> treats Nothing as equal to String.Empty. A missing resource
                        ' therefore keeps the current text instead of blanking it. IIf evaluates
                        ' both branches and returns Object, which is converted back to String on
                        ' assignment.
                        Me.Text = IIf(temp <> String.Empty, temp, Me.Text)
                    Catch ex As Exception

                    End Try
                    ' Only a GalvaraFormPrincipal has its MenuStrip translated. Other forms keep
                    ' their menu text.
                    Dim ventana = TryCast(Me, GalvaraFormPrincipal)
                    ' TryCast returns Nothing when the form is not a GalvaraFormPrincipal, so this
                    ' whole menu block is skipped for other forms.
                    If ventana IsNot Nothing Then
                        ' The menu strip is read from the GalvaraFormPrincipal, so a main form
                        ' without one translates only its title and controls.
                        Dim menu = ventana.MenuStrip
                        If menu IsNot Nothing Then

                            ' Only the strip's top-level items are visited here. Items that are
                            ' not ToolStripMenuItem, such as separators, fail the TryCast and are
                            ' ignored.
                            For Each item As ToolStripItem In menu.Items
                                Dim menuitem = TryCast(item, ToolStripMenuItem)
                                If menuitem IsNot Nothing Then
                                    Try
                                        ' Menu keys join the form and item names with an
                                        ' underscore. For example, FormPrincipal with item
                                        ' MenuArchivo reads "FormPrincipal_MenuArchivo".
                                        temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & menuitem.Name, myCultureInfo)
                                        menuitem.Text = IIf(temp <> String.Empty, temp, menuitem.Text)
                                    Catch ex As Exception

                                    End Try
                                    ' Runs even when the lookup above threw, because that
                                    ' exception is caught inside the inner Try.
                                    TraducirMenuItem(menuitem)
                                End If
                            Next

                        End If
                    End If
                End If
                ' Walks only the direct children of the given control. Deeper levels are reached
                ' only through the recursive calls in the TabPage, GroupBox and final Else
                ' branches.
                For Each c As Windows.Forms.Control In control.Controls
                    ' Every cast is computed up front, and the ElseIf chain below picks one of
                    ' them. A control that fits several of these types is handled only by the
                    ' earliest matching branch, so the branch order decides which property gets
                    ' translated.
                    Dim toolstribar = TryCast(c, Windows.Forms.ToolStrip)
                    Dim filtroBuscarControl = TryCast(c, FiltroBuscar)
                    Dim filtroComboControl = TryCast(c, FiltroCombo)
                    Dim filtroDateControl = TryCast(c, FiltroDate)
                    Dim filtroDesdeHastaControl = TryCast(c, FiltroDateDesdeHasta)
                    Dim filtroListControl = TryCast(c, FiltroList)
                    Dim filtroNumericControl = TryCast(c, FiltroNumeric)
                    Dim filtroTextControl = TryCast(c, FiltroText)
                    Dim labelBuscarControl = TryCast(c, LabelBuscar)
                    Dim labelComboControl = TryCast(c, LabelCombo)
                    Dim labelDateControl = TryCast(c, LabelDate)
                    Dim labelListControl = TryCast(c, LabelList)
                    Dim labelNumericControl = TryCast(c, LabelNumeric)
                    Dim labelTextControl = TryCast(c, LabelText)
                    Dim pagina = TryCast(c, TabPage)
                    Dim groupBoxControl = TryCast(c, GroupBox)
                    Dim labelControl = TryCast(c, Label)
                    Dim checkBoxControl = TryCast(c, CheckBox)
                    Dim radioButtonControl = TryCast(c, RadioButton)
                    Dim buttonControl = TryCast(c, Button)
                    Dim datagrid = TryCast(c, DataGridView)

                    Dim panelAsignacionControl = TryCast(c, PanelAsignacion)
                    Dim panelDatosPersonalesControl = TryCast(c, PanelDatosPersonales)
                    Dim panelpanelDireccion = TryCast(c, PanelDireccion)
                    Dim panelpanelDocumento = TryCast(c, PanelDocumento)
                    Dim panelpanelLlamadas = TryCast(c, PanelLlamadas)
                    Dim labeluxlabel = TryCast(c, uxLabel)
                    Dim filtroUx = TryCast(c, uxFiltro)

                    ' This shared lookup feeds the branches that do not build their own key. Its
                    ' key uses Me.Name, not the parent's name, so two same-named controls in
                    ' different containers of one form read the same resource. The lookup sits
                    ' outside any inner Try, so if it throws, the outer Catch ends the walk of
                    ' this control level and its remaining siblings.
                    temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name, myCultureInfo)

                    ' A ToolStrip gets its own Text, and its ToolStripButton items get only their
                    ' ToolTipText. Its child controls are not walked.
                    If toolstribar IsNot Nothing Then
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & toolstribar.Name, myCultureInfo)
                            toolstribar.Text = IIf(temp <> String.Empty, temp, toolstribar.Text)
                        Catch ex As Exception

                        End Try
                        ' Button keys are the form name plus the button name. Items of any other
                        ' ToolStripItem type are skipped.
                        For Each item As ToolStripItem In toolstribar.Items
                            Dim botonbar = TryCast(item, ToolStripButton)
                            If botonbar IsNot Nothing Then
                                Try
                                    temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & botonbar.Name, myCultureInfo)
                                    botonbar.ToolTipText = IIf(temp <> String.Empty, temp, botonbar.ToolTipText)
                                Catch ex As Exception

                                End Try
                            End If
                        Next
                    ElseIf filtroBuscarControl IsNot Nothing Then
                        ' The Filtro and Label custom controls expose their caption through Texto
                        ' and use the key already looked up for c.
                        Try
                            filtroBuscarControl.Texto = IIf(temp <> String.Empty, temp, filtroBuscarControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf filtroComboControl IsNot Nothing Then
                        Try
                            filtroComboControl.Texto = IIf(temp <> String.Empty, temp, filtroComboControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf filtroDateControl IsNot Nothing Then
                        Try
                            filtroDateControl.Texto = IIf(temp <> String.Empty, temp, filtroDateControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf filtroDesdeHastaControl IsNot Nothing Then
                        Try
                            filtroDesdeHastaControl.Texto = IIf(temp <> String.Empty, temp, filtroDesdeHastaControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf filtroListControl IsNot Nothing Then
                        Try
                            filtroListControl.Texto = IIf(temp <> String.Empty, temp, filtroListControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf filtroNumericControl IsNot Nothing Then
                        Try
                            filtroNumericControl.Texto = IIf(temp <> String.Empty, temp, filtroNumericControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf filtroTextControl IsNot Nothing Then
                        Try
                            filtroTextControl.Texto = IIf(temp <> String.Empty, temp, filtroTextControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf labelBuscarControl IsNot Nothing Then
                        Try
                            labelBuscarControl.Texto = IIf(temp <> String.Empty, temp, labelBuscarControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf labelComboControl IsNot Nothing Then
                        Try
                            labelComboControl.Texto = IIf(temp <> String.Empty, temp, labelComboControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf labelDateControl IsNot Nothing Then
                        Try
                            labelDateControl.Texto = IIf(temp <> String.Empty, temp, labelDateControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf labelListControl IsNot Nothing Then
                        Try
                            labelListControl.Texto = IIf(temp <> String.Empty, temp, labelListControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf labelNumericControl IsNot Nothing Then
                        Try
                            labelNumericControl.Texto = IIf(temp <> String.Empty, temp, labelNumericControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf labelTextControl IsNot Nothing Then
                        Try
                            labelTextControl.Texto = IIf(temp <> String.Empty, temp, labelTextControl.Texto)
                        Catch ex As Exception

                        End Try
                    ElseIf pagina IsNot Nothing Then
                        ' Tab page captions use the page name as key. The page's own children are
                        ' then translated by the recursive call below.
                        Try
                            pagina.Text = IIf(temp <> String.Empty, temp, pagina.Text)
                        Catch ex As Exception

                        End Try
                        ' Recursion happens after the caption is set, and only for TabPage,
                        ' GroupBox and the final Else. Plain labels, buttons and the custom panels
                        ' below are never descended into.
                        TraducirControles(c)
                    ElseIf groupBoxControl IsNot Nothing Then
                        ' The GroupBox caption is set before its children are translated through
                        ' the same recursion as a TabPage.
                        Try
                            groupBoxControl.Text = IIf(temp <> String.Empty, temp, groupBoxControl.Text)
                        Catch ex As Exception

                        End Try
                        TraducirControles(c)
                    ElseIf labelControl IsNot Nothing Then
                        ' Plain Label, CheckBox, RadioButton and Button branches only replace
                        ' Text. Their children, if any, are not visited.
                        Try
                            labelControl.Text = IIf(temp <> String.Empty, temp, labelControl.Text)
                        Catch ex As Exception

                        End Try
                    ElseIf checkBoxControl IsNot Nothing Then
                        Try
                            checkBoxControl.Text = IIf(temp <> String.Empty, temp, checkBoxControl.Text)
                        Catch ex As Exception

                        End Try
                    ElseIf radioButtonControl IsNot Nothing Then
                        Try
                            radioButtonControl.Text = IIf(temp <> String.Empty, temp, radioButtonControl.Text)
                        Catch ex As Exception

                        End Try
                    ElseIf buttonControl IsNot Nothing Then
                        Try
                            buttonControl.Text = IIf(temp <> String.Empty, temp, buttonControl.Text)
                        Catch ex As Exception

                        End Try

                    ElseIf datagrid IsNot Nothing Then
                        ' Grid columns are keyed by the column Name, not the grid's name. For
                        ' example, column ColNombre on FormClientes reads
                        ' "FormClientes_ColNombre".
                        For Each col As DataGridViewColumn In datagrid.Columns
                            Try
                                temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & col.Name, myCultureInfo)
                                col.HeaderText = IIf(temp <> String.Empty, temp, col.HeaderText)
                            Catch ex As Exception

                            End Try
                        Next
                    ElseIf panelAsignacionControl IsNot Nothing Then
                        ' This outer Try also covers reading the two column collections, so an
                        ' error there skips the remaining column headers of this panel without
                        ' stopping the walk of its siblings.
                        Try
                            Try
                                ' Panel sub-labels add the panel name and a fixed suffix. For
                                ' example, panel PanelUsuarios on FormRoles reads
                                ' "FormRoles_PanelUsuarios_LabelAsignados".
                                temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & panelAsignacionControl.Name & "_" & "LabelAsignados", myCultureInfo)
                                panelAsignacionControl.LabelAsignados = IIf(temp <> String.Empty, temp, panelAsignacionControl.LabelAsignados)
                            Catch ex As Exception

                            End Try
                            Try
                                temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & panelAsignacionControl.Name & "_" & "LabelDisponibles", myCultureInfo)
                                panelAsignacionControl.LabelDisponibles = IIf(temp <> String.Empty, temp, panelAsignacionControl.LabelDisponibles)
                            Catch ex As Exception

                            End Try
                            ' Column keys here omit the panel name, so a column with the same Name
                            ' elsewhere on the form shares the same resource.
                            For Each column As DataGridViewColumn In panelAsignacionControl.ColumnasGridAsignados
                                Try
                                    temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & column.Name, myCultureInfo)
                                    column.HeaderText = IIf(temp <> String.Empty, temp, column.HeaderText)
                                Catch ex As Exception

                                End Try
                            Next
                            ' Columns of the available-items grid are handled like the
                            ' assigned-items grid above and share the same key pattern.
                            For Each column As DataGridViewColumn In panelAsignacionControl.ColumnasGridDisponibles
                                Try
                                    temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & column.Name, myCultureInfo)
                                    column.HeaderText = IIf(temp <> String.Empty, temp, column.HeaderText)
                                Catch ex As Exception

                                End Try
                            Next
                        Catch ex As Exception

                        End Try
                    ElseIf panelDatosPersonalesControl IsNot Nothing Then
                        Try
                            ' The key suffix names the input control (ComboBoxSexo), but the
                            ' translated text goes to its caption label (LabelSexo). The same
                            ' pairing holds for the other fields of this panel.
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "ComboBoxSexo", myCultureInfo)
                            panelDatosPersonalesControl.LabelSexo.Text = IIf(temp <> String.Empty, temp, panelDatosPersonalesControl.LabelSexo.Text)
                        Catch ex As Exception

                        End Try
                        ' Each field has its own Try, so a missing or failing label does not stop
                        ' the fields that follow.
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "TextBoxNombre", myCultureInfo)
                            panelDatosPersonalesControl.LabelNombre.Text = IIf(temp <> String.Empty, temp, panelDatosPersonalesControl.LabelNombre.Text)
                        Catch ex As Exception

                        End Try
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "TextBoxNuss", myCultureInfo)
                            panelDatosPersonalesControl.LabelNuss.Text = IIf(temp <> String.Empty, temp, panelDatosPersonalesControl.LabelNuss.Text)
                        Catch ex As Exception

                        End Try
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "TextBoxPrimerApellido", myCultureInfo)
                            panelDatosPersonalesControl.LabelPrimerApellido.Text = IIf(temp <> String.Empty, temp, panelDatosPersonalesControl.LabelPrimerApellido.Text)
                        Catch ex As Exception

                        End Try
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "TextBoxSegundoApellido", myCultureInfo)
                            panelDatosPersonalesControl.LabelSegundoApellido.Text = IIf(temp <> String.Empty, temp, panelDatosPersonalesControl.LabelSegundoApellido.Text)
                        Catch ex As Exception

                        End Try
                    ElseIf panelpanelDireccion IsNot Nothing Then
                        Try
                            ' Address captions follow the same pattern: the key names the input,
                            ' such as ComboBoxPais, and the text goes to the matching Label, such
                            ' as LabelPais.
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "ComboBoxPais", myCultureInfo)
                            panelpanelDireccion.LabelPais.Text = IIf(temp <> String.Empty, temp, panelpanelDireccion.LabelPais.Text)
                        Catch ex As Exception

                        End Try
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "ComboBoxProvincia", myCultureInfo)
                            panelpanelDireccion.LabelProvincia.Text = IIf(temp <> String.Empty, temp, panelpanelDireccion.LabelProvincia.Text)
                        Catch ex As Exception

                        End Try
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "TextBoxCodigoPostal", myCultureInfo)
                            panelpanelDireccion.LabelCodigoPostal.Text = IIf(temp <> String.Empty, temp, panelpanelDireccion.LabelCodigoPostal.Text)
                        Catch ex As Exception

                        End Try
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "TextBoxDireccion", myCultureInfo)
                            panelpanelDireccion.LabelDireccion.Text = IIf(temp <> String.Empty, temp, panelpanelDireccion.LabelDireccion.Text)
                        Catch ex As Exception

                        End Try
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "TextBoxPoblacion", myCultureInfo)
                            panelpanelDireccion.LabelPoblacion.Text = IIf(temp <> String.Empty, temp, panelpanelDireccion.LabelPoblacion.Text)
                        Catch ex As Exception

                        End Try
                    ElseIf panelpanelDocumento IsNot Nothing Then
                        ' Document panel captions use the same pairing of input-control key and
                        ' caption label.
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "ComboBoxTipoDocumento", myCultureInfo)
                            panelpanelDocumento.LabelTipoDocumento.Text = IIf(temp <> String.Empty, temp, panelpanelDocumento.LabelTipoDocumento.Text)
                        Catch ex As Exception

                        End Try
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "TextBoxDocumento", myCultureInfo)
                            panelpanelDocumento.LabelDocumento.Text = IIf(temp <> String.Empty, temp, panelpanelDocumento.LabelDocumento.Text)
                        Catch ex As Exception

                        End Try
                    ElseIf panelpanelLlamadas IsNot Nothing Then
                        ' Unlike the other panels, here the key suffix and the translated control
                        ' are the same: the buttons and check box themselves receive Text.
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "ButtonColgar", myCultureInfo)
                            panelpanelLlamadas.ButtonColgar.Text = IIf(temp <> String.Empty, temp, panelpanelLlamadas.ButtonColgar.Text)
                        Catch ex As Exception

                        End Try
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "ButtonLlamar", myCultureInfo)
                            panelpanelLlamadas.ButtonLlamar.Text = IIf(temp <> String.Empty, temp, panelpanelLlamadas.ButtonLlamar.Text)
                        Catch ex As Exception

                        End Try
                        ' The check box text is looked up with its own name as suffix, like the
                        ' two buttons above.
                        Try
                            temp = myResourceManagerInterfaz.GetString(Me.Name & "_" & c.Name & "_" & "CheckBoxMarcar0", myCultureInfo)
                            panelpanelLlamadas.CheckBoxMarcar0.Text = IIf(temp <> String.Empty, temp, panelpanelLlamadas.CheckBoxMarcar0.Text)
                        Catch ex As Exception

                        End Try
                    ElseIf labeluxlabel IsNot Nothing Then
                        Try
                            ' uxLabel and uxFiltro receive the shared lookup through their Label
                            ' property instead of Text.
                            labeluxlabel.Label = IIf(temp <> String.Empty, temp, labeluxlabel.Label)
                        Catch ex As Exception

                        End Try
                    ElseIf filtroUx IsNot Nothing Then
                        Try
                            ' This is the last typed branch. Any control not matched by this point
                            ' falls through to the recursive Else.
                            filtroUx.Label = IIf(temp <> String.Empty, temp, filtroUx.Label)
                        Catch ex As Exception

                        End Try
                    Else
                        ' Controls of any other type, such as a Panel, SplitContainer or TextBox,
                        ' are not translated themselves, but their children are walked. A control
                        ' with no children adds only an empty loop.
                        TraducirControles(c)
                    End If
                Next
            Catch ex As Exception

            End Try
        End Sub

    End Class

End Class
End Namespace
