' Builds the options bar shown at the bottom of a modification form: an orange marker and a
' caption anchored near the bottom edge, then a ToolStrip docked to the bottom. The strip holds
' toggle buttons for asking before saving, keeping the form open and keeping all data, optional
' Files and Reports buttons, an italic notice label and an import-data button. Which items are
' created or shown depends on the form's flags: the opening type, the always-visible flags, the
' files and reports information objects and the import flag. Once the items exist, the saved flag
' values are copied into the check states and the matching CheckedChanged handlers are called
' directly. The strip is left hidden, and any exception is logged instead of being raised.
Namespace Comun


    Partial Public Class ControlUX


        Partial Public Class GalvaraFormModi20
            Inherits Recursos.Comun.ControlUX.GalvaraFormModi


#Region "Propiedades"


#End Region

#Region "Métodos"

            ''' <summary>
            ''' Creates the ToolStrip and its items, but not the marker or the caption.
            ''' myPictureBoxOpciones and myLabelOpciones must already exist, and Height must be
            ''' final, because both positions are computed from it.
            ''' </summary>
            Private Sub CrearBarraOpciones()

                Try

                    ' The resource image is named with 16 but is stretched into a 14x14 box, so it
                    ' shrinks to fit instead of being clipped.
                    Me.myPictureBoxOpciones.Size = New Size(14, 14)
                    Me.myPictureBoxOpciones.SizeMode = PictureBoxSizeMode.StretchImage
                    Me.myPictureBoxOpciones.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("PuntoNaranja16"), Image)

                    ' The marker and caption sit at fixed offsets from the bottom edge. With
                    ' Height = 400, the marker's top is at y = 349 and the caption's top is at y =
                    ' 350. The caption starts at x = 15, just right of the 14-pixel marker.
                    ' Anchoring to Left and Bottom keeps these offsets when the form is resized.
                    Me.myPictureBoxOpciones.Location = New Point(0, Me.Height - 51)
                    Me.myPictureBoxOpciones.Anchor = AnchorStyles.Left Or AnchorStyles.Bottom
                    Me.Controls.Add(Me.myPictureBoxOpciones)

                    ' The caption text is looked up through CogerRecurso under the key
                    ' "TextoBarraOpciones" in the "Recursos.RecursosGalvara" resources of
                    ' myAssembly. The matching ControlUX constant is also passed in. Every other
                    ' text on the bar is loaded the same way.
                    Me.myLabelOpciones.Text = Recursos.Comun.ControlUX.CogerRecurso("TextoBarraOpciones", Recursos.Comun.ControlUX.TextoBarraOpciones, Me.myAssembly, "Recursos.RecursosGalvara")
                    Me.myLabelOpciones.Location = New Point(15, Me.Height - 50)
                    Me.myLabelOpciones.Anchor = AnchorStyles.Left Or AnchorStyles.Bottom
                    Me.Controls.Add(Me.myLabelOpciones)

                    ' A new strip is created on every call and added to Controls, so the method is
                    ' meant to run once per form.
                    Me.myToolStripOpciones = New ToolStrip
                    Me.myToolStripOpciones.AllowDrop = False
                    Me.myToolStripOpciones.AllowMerge = False
                    Me.myToolStripOpciones.AllowItemReorder = False
                    Me.myToolStripOpciones.GripStyle = ToolStripGripStyle.Hidden
                    Me.myToolStripOpciones.Location = New Point(0, 0)
                    ' AutoSize is off so the strip keeps its 22-pixel height. Docking to the
                    ' bottom then stretches its width to the form, which makes the Location and
                    ' the width set here irrelevant once docked.
                    Me.myToolStripOpciones.AutoSize = False
                    Me.myToolStripOpciones.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    Me.myToolStripOpciones.Size = New Drawing.Size(Me.Size.Width, 22)
                    Me.myToolStripOpciones.Dock = DockStyle.Bottom
                    Me.Controls.Add(Me.myToolStripOpciones)

                    ' CheckOnClick makes each click flip Checked and raise CheckedChanged. This
                    ' button starts with the CheckSi16 image, while the other toggles start with
                    ' CheckNoNaranja16. Its real state is assigned further down.
                    Me.myToolStripButtonPreguntarAlGuardar = New ToolStripButton
                    Me.myToolStripButtonPreguntarAlGuardar.Text = Recursos.Comun.ControlUX.CogerRecurso("TextoBotonPreguntarAlGuardar", Recursos.Comun.ControlUX.TextoBotonPreguntarAlGuardar, Me.myAssembly, "Recursos.RecursosGalvara")
                    Me.myToolStripButtonPreguntarAlGuardar.TextImageRelation = TextImageRelation.ImageBeforeText
                    Me.myToolStripButtonPreguntarAlGuardar.CheckOnClick = True
                    Me.myToolStripButtonPreguntarAlGuardar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("CheckSi16"), Image)
                    Me.myToolStripButtonPreguntarAlGuardar.AutoSize = True
                    Me.myToolStripButtonPreguntarAlGuardar.ImageScaling = ToolStripItemImageScaling.None
                    Me.myToolStripButtonPreguntarAlGuardar.ImageAlign = ContentAlignment.MiddleLeft
                    Me.myToolStripButtonPreguntarAlGuardar.TextAlign = ContentAlignment.MiddleCenter
                    ' Because AutoSize is True, the item sizes itself to its text and image, so
                    ' this Size is only a starting value. The same holds for the other buttons.
                    Me.myToolStripButtonPreguntarAlGuardar.Size = New Drawing.Size(125, 20)
                    Me.myToolStripOpciones.Items.Add(Me.myToolStripButtonPreguntarAlGuardar)

                    Me.myToolStripButtonMantenerFormulario = New ToolStripButton
                    Me.myToolStripButtonMantenerFormulario.Text = Recursos.Comun.ControlUX.CogerRecurso("TextoBotonMantenerFormulario", Recursos.Comun.ControlUX.TextoBotonMantenerFormulario, Me.myAssembly, "Recursos.RecursosGalvara")
                    Me.myToolStripButtonMantenerFormulario.TextImageRelation = TextImageRelation.ImageBeforeText
                    Me.myToolStripButtonMantenerFormulario.CheckOnClick = True
                    Me.myToolStripButtonMantenerFormulario.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("CheckNoNaranja16"), Image)
                    Me.myToolStripButtonMantenerFormulario.AutoSize = True
                    Me.myToolStripButtonMantenerFormulario.ImageScaling = ToolStripItemImageScaling.None
                    Me.myToolStripButtonMantenerFormulario.ImageAlign = ContentAlignment.MiddleLeft
                    Me.myToolStripButtonMantenerFormulario.TextAlign = ContentAlignment.MiddleCenter
                    Me.myToolStripButtonMantenerFormulario.Size = New Drawing.Size(125, 20)
                    Me.myToolStripOpciones.Items.Add(Me.myToolStripButtonMantenerFormulario)

                    Me.myToolStripButtonMantenerDatosMarcarTodo = New ToolStripButton
                    Me.myToolStripButtonMantenerDatosMarcarTodo.Text = Recursos.Comun.ControlUX.CogerRecurso("TextoBotonMantenerTodo", Recursos.Comun.ControlUX.TextoBotonMantenerTodo, Me.myAssembly, "Recursos.RecursosGalvara")
                    Me.myToolStripButtonMantenerDatosMarcarTodo.TextImageRelation = TextImageRelation.ImageBeforeText
                    Me.myToolStripButtonMantenerDatosMarcarTodo.CheckOnClick = True
                    Me.myToolStripButtonMantenerDatosMarcarTodo.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("CheckNoNaranja16"), Image)
                    Me.myToolStripButtonMantenerDatosMarcarTodo.AutoSize = True
                    Me.myToolStripButtonMantenerDatosMarcarTodo.ImageScaling = ToolStripItemImageScaling.None
                    Me.myToolStripButtonMantenerDatosMarcarTodo.ImageAlign = ContentAlignment.MiddleLeft
                    Me.myToolStripButtonMantenerDatosMarcarTodo.TextAlign = ContentAlignment.MiddleCenter
                    Me.myToolStripButtonMantenerDatosMarcarTodo.Size = New Drawing.Size(125, 20)
                    Me.myToolStripOpciones.Items.Add(Me.myToolStripButtonMantenerDatosMarcarTodo)

                    ' The Files button is built only when files are not always visible. Otherwise
                    ' the field is not assigned here, and the Nothing check further down skips it.
                    If Me.bArchivosSiempreVisible = False Then

                        ' The count query runs only when the files information exists and the form
                        ' opens for modification. It calls up_Archivos_Select_NumeroArchivos with
                        ' the current identity, the owner type and this record's Id, then converts
                        ' the first value of the returned row with CInt. A failing query jumps to
                        ' the Catch, so none of the later items get created.
                        If Me.myInformacionArchivos Is Nothing = False And Me.TipoApertura = ControlUX.TipoAperturaFormularioModificacion.Modificacion Then
                            Dim gParam As New Datos.GestorParametros
                            gParam.Add("@IdIdentidadConAcceso", Declaraciones.GLOBAL_IdIdentidad)
                            gParam.Add("@IdTipoPropietario", Me.myInformacionArchivos.IdTipoPropietario)
                            gParam.Add("@CadenaIdsPropietario", Me.Id)
                            Dim iNumeroArchivos As Integer = CInt(Datos.SelectRegistro("up_Archivos_Select_NumeroArchivos", gParam)(0))
                        End If

                        Me.myToolStripButtonModuloArchivos = New ToolStripButton
                        ' The button is given a Name so it can be looked up by key in the strip's
                        ' Items collection.
                        Me.myToolStripButtonModuloArchivos.Name = "myToolStripButtonModuloArchivos"
                        Me.myToolStripButtonModuloArchivos.Text = Recursos.Comun.ControlUX.CogerRecurso("TextoToolTipBotonArchivos", Recursos.Comun.ControlUX.TextoToolTipBotonArchivos, Me.myAssembly, "Recursos.RecursosGalvara")
                        Me.myToolStripButtonModuloArchivos.TextImageRelation = TextImageRelation.ImageBeforeText
                        Me.myToolStripButtonModuloArchivos.CheckOnClick = True
                        Me.myToolStripButtonModuloArchivos.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("CarpetaAmarilla16"), Image)
                        Me.myToolStripButtonModuloArchivos.AutoSize = True
                        Me.myToolStripButtonModuloArchivos.ImageScaling = ToolStripItemImageScaling.None
                        Me.myToolStripButtonModuloArchivos.ImageAlign = ContentAlignment.MiddleLeft
                        Me.myToolStripButtonModuloArchivos.TextAlign = ContentAlignment.MiddleCenter
                        Me.myToolStripButtonModuloArchivos.Size = New Drawing.Size(70, 20)
                        Me.myToolStripOpciones.Items.Add(Me.myToolStripButtonModuloArchivos)

                    End If

                    ' The Reports button follows the same rule as the Files button, using the
                    ' informes flag.
                    If Me.bInformesSiempreVisible = False Then

                        Me.myToolStripButtonModuloInformes = New ToolStripButton
                        Me.myToolStripButtonModuloInformes.Name = "myToolStripButtonModuloInformes"
                        Me.myToolStripButtonModuloInformes.Text = Recursos.Comun.ControlUX.CogerRecurso("TextoToolTipBotonInformes", Recursos.Comun.ControlUX.TextoToolTipBotonInformes, Me.myAssembly, "Recursos.RecursosGalvara")
                        Me.myToolStripButtonModuloInformes.TextImageRelation = TextImageRelation.ImageBeforeText
                        Me.myToolStripButtonModuloInformes.CheckOnClick = True
                        Me.myToolStripButtonModuloInformes.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Hoja16"), Image)
                        Me.myToolStripButtonModuloInformes.AutoSize = True
                        Me.myToolStripButtonModuloInformes.ImageScaling = ToolStripItemImageScaling.None
                        Me.myToolStripButtonModuloInformes.ImageAlign = ContentAlignment.MiddleLeft
                        Me.myToolStripButtonModuloInformes.TextAlign = ContentAlignment.MiddleCenter
                        Me.myToolStripButtonModuloInformes.Size = New Drawing.Size(70, 20)
                        Me.myToolStripOpciones.Items.Add(Me.myToolStripButtonModuloInformes)

                    End If

                    Me.myToolStripLabelMantenerDatosAviso = New ToolStripLabel
                    ' The italic font reuses the label's own default font name and size, so only
                    ' the style changes.
                    Me.myToolStripLabelMantenerDatosAviso.Font = New Font(Me.myToolStripLabelMantenerDatosAviso.Font.Name, Me.myToolStripLabelMantenerDatosAviso.Font.Size, FontStyle.Italic)
                    Me.myToolStripLabelMantenerDatosAviso.Text = Recursos.Comun.ControlUX.CogerRecurso("TextoBotonMantenerDatosAviso", Recursos.Comun.ControlUX.TextoBotonMantenerDatosAviso, Me.myAssembly, "Recursos.RecursosGalvara")
                    Me.myToolStripLabelMantenerDatosAviso.Size = New Drawing.Size(111, 20)
                    Me.myToolStripOpciones.Items.Add(Me.myToolStripLabelMantenerDatosAviso)

                    ' The check state is the opposite of the close-on-save flag. For example,
                    ' bCerrarFormularioAlGuardar = True gives an unchecked button. The handler is
                    ' called explicitly so it also runs when the assigned value equals the current
                    ' one and no CheckedChanged event fires.
                    Me.myToolStripButtonMantenerFormulario.Checked = Not Me.bCerrarFormularioAlGuardar
                    myToolStripButtonMantenerFormulario_CheckedChanged(Me.myToolStripButtonMantenerFormulario, System.EventArgs.Empty)

                    'Si el tipo de apertura no es inserción, hay que ocultar la opción de "Mantener formulario" y 
                    ' la opción de "Marcar todo" desde esta barra.
                    If Me.iTipoAperturaFormularioModificacion <> TipoAperturaFormularioModificacion.Insercion Then
                        ' The notice label is hidden together with the two buttons it accompanies.
                        Me.myToolStripButtonMantenerFormulario.Visible = False
                        Me.myToolStripButtonMantenerDatosMarcarTodo.Visible = False
                        Me.myToolStripLabelMantenerDatosAviso.Visible = False
                    End If

                    If Not Me.myToolStripButtonModuloArchivos Is Nothing Then
                        ' OrElse reads ModuloArchivosActivo only when the information object
                        ' exists. A missing object and an inactive module both hide the button.
                        If Me.myInformacionArchivos Is Nothing OrElse Me.myInformacionArchivos.ModuloArchivosActivo = False Then Me.myToolStripButtonModuloArchivos.Visible = False
                    End If

                    If Not Me.myToolStripButtonModuloInformes Is Nothing Then
                        If Me.myInformacionInformes Is Nothing OrElse Me.myInformacionInformes.ModuloInformesActivo = False Then Me.myToolStripButtonModuloInformes.Visible = False
                    End If

                    ' This button is not a toggle (CheckOnClick is False), so it acts on a plain
                    ' click. It is always created and added to the strip, and
                    ' bMostrarImportarDatos only controls whether it is visible.
                    Me.myToolStripButtonImportarDatos = New ToolStripButton
                    Me.myToolStripButtonImportarDatos.Text = Recursos.Comun.ControlUX.CogerRecurso("TextoBotonImportarDatos", Recursos.Comun.ControlUX.TextoBotonImportarDatos, Me.myAssembly, "Recursos.RecursosGalvara")
                    Me.myToolStripButtonImportarDatos.TextImageRelation = TextImageRelation.ImageBeforeText
                    Me.myToolStripButtonImportarDatos.CheckOnClick = False
                    Me.myToolStripButtonImportarDatos.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Excel16"), Image)
                    Me.myToolStripButtonImportarDatos.AutoSize = True
                    Me.myToolStripButtonImportarDatos.ImageScaling = ToolStripItemImageScaling.None
                    Me.myToolStripButtonImportarDatos.ImageAlign = ContentAlignment.MiddleLeft
                    Me.myToolStripButtonImportarDatos.TextAlign = ContentAlignment.MiddleCenter
                    Me.myToolStripButtonImportarDatos.Size = New Drawing.Size(70, 20)
                    If Me.bMostrarImportarDatos = False Then
                        Me.myToolStripButtonImportarDatos.Visible = False
                    End If
                    Me.myToolStripOpciones.Items.Add(Me.myToolStripButtonImportarDatos)
                    ' This uses the same pattern as the keep-form button: the flag is copied into
                    ' Checked, then the handler is invoked so it runs whether or not the value
                    ' changed.
                    Me.myToolStripButtonPreguntarAlGuardar.Checked = Me.bPreguntarAlGuardar
                    myToolStripPreguntarAlGuardar_CheckedChanged(Me.myToolStripButtonPreguntarAlGuardar, System.EventArgs.Empty)
                    ' Brings the strip to the front of the form's z-order, above the marker and
                    ' caption that were added earlier.
                    Me.myToolStripOpciones.BringToFront()

                    ' The bar is built hidden and stays hidden until its Visible property is set
                    ' to True.
                    Me.myToolStripOpciones.Visible = False

                Catch ex As Exception
                    ' The error is logged with the form as context and then swallowed. The caller
                    ' sees no exception, and the bar may be left with only the items created
                    ' before the failure.
                    ControlErrores.Log(ex, Me)
                End Try

            End Sub


#End Region


        End Class

    End Class


End Namespace
