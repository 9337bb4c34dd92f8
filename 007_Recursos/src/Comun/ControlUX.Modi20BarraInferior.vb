' Builds the bottom ToolStrip for this partial form class. The strip holds, on the left, option
' toggles, optional module toggles, a notice label and an import button. On the right it holds
' split buttons for actions, reports, files and observations, the save controls and the exit
' button. CrearBarraInferior first creates the items, then sets their visibility from the form's
' flags, opening mode and information objects, then adds the right-aligned items in a fixed order.
' Last, it calls the show-options and ask-on-save handlers so their state matches the fields. Any
' exception is logged and stops the build where it happened.
Namespace Comun

    Partial Public Class ControlUX

        Partial Public Class GalvaraFormModi20
            Inherits GalvaraFormModi

#Region "Creación de la parte dinámica del formulario"

#Region "Barra Inferior"

            ''' <summary>
            ''' Builds the whole bar in one pass and stores each item in a form field so other
            ''' members can reach it later. The flags and objects it reads (opening mode, ModoVer,
            ''' the Guardar… flags, BotonesAcciones, the three information objects) must be set
            ''' before it runs. It only reads them, except that it may clear three Guardar… flags
            ''' and overwrite iNumeroArchivos and iNumeroObservaciones. Each call adds a new strip
            ''' to the form's Controls, so a second call leaves two strips.
            ''' </summary>
            Private Sub CrearBarraInferior()

                ' Everything sits in one Try. An exception at any step skips all later steps, so
                ' items already added stay on the strip and fields assigned later keep their
                ' earlier values. The error only reaches ControlErrores.Log.
                Try
                    'Crear barra inferior con opciones a mostrar
                    myToolStripOpciones = New ToolStrip

                    With myToolStripOpciones
                        ' Dropping, merging with other strips and user reordering are all switched
                        ' off, so item positions come only from the order of the Add calls below.
                        .AllowDrop = False
                        .AllowMerge = False
                        .AllowItemReorder = False
                        ' The hidden grip removes the handle that would otherwise let the user
                        ' drag the strip.
                        .GripStyle = ToolStripGripStyle.Hidden
                        .Location = New Point(0, 0)
                        ' With AutoSize off, the height stays at the 22 pixels set below; with it
                        ' on, the strip would size itself to its items.
                        .AutoSize = False
                        .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                        ' The width starts at the form's current width, but Dock = Bottom
                        ' stretches the strip across the parent and keeps it on the bottom edge
                        ' through resizes. Location and Anchor therefore have no lasting effect.
                        .Size = New Size(Me.Size.Width, 22)
                        .Dock = DockStyle.Bottom

                        ' The strip joins the form's Controls before it has any items; items added
                        ' later appear directly on the live strip.
                        Me.Controls.Add(myToolStripOpciones)
                    End With

                    '------------------------------------------------
                    'Botón Ocultar/Mostrar Opciones

                    Me.myToolStripButtonMostrarOpciones = New ToolStripButton()
                    With myToolStripButtonMostrarOpciones
                        ' Each text comes from ControlUX.CogerRecurso with a resource key and a
                        ' second text argument. Here that argument is the form field
                        ' TextoBarraOpciones; further down it is often a literal Spanish text. The
                        ' call also takes the form's assembly and the resource base name
                        ' Recursos.RecursosGalvara.
                        .Text = ControlUX.CogerRecurso("TextoBarraOpciones", TextoBarraOpciones, myAssembly, "Recursos.RecursosGalvara")

                        'igual que el texto del formulario, para asegurarnos.
                        .TextImageRelation = TextImageRelation.ImageBeforeText
                        ' CheckOnClick turns the button into a toggle: each click flips Checked.
                        ' That is how the four option buttons keep their on/off state.
                        .CheckOnClick = True
                        ' Images are looked up by name in GLOBAL_ResourceManager. If GetObject
                        ' yields Nothing, CType passes it through and the button shows no image.
                        ' An object that is not an Image makes CType throw, which ends the build
                        ' in the Catch.
                        .Image = CType(GLOBAL_ResourceManager.GetObject("PuntoNaranja16"), Image)
                        .AutoSize = True
                        ' ImageScaling None draws each image at its own size instead of scaling it
                        ' to the strip's image size.
                        .ImageScaling = ToolStripItemImageScaling.None
                        .ImageAlign = ContentAlignment.MiddleLeft
                        .TextAlign = ContentAlignment.MiddleCenter
                        ' Size only matters while AutoSize is off; with AutoSize True the button
                        ' measures itself from its text and image.
                        .Size = New Size(125, 20)

                        ' Left-aligned items appear left to right in Add order: show options, ask
                        ' on save, keep form, keep all, the module toggles when they exist, the
                        ' notice label and import data.
                        myToolStripOpciones.Items.Add(myToolStripButtonMostrarOpciones)
                    End With

                    '------------------------------------------------
                    'Preguntar al Guardar

                    Me.myToolStripButtonPreguntarAlGuardar = New ToolStripButton()
                    With myToolStripButtonPreguntarAlGuardar

                        .Text = ControlUX.CogerRecurso("TextoBotonPreguntarAlGuardar", TextoBotonPreguntarAlGuardar, myAssembly, "Recursos.RecursosGalvara")
                        .TextImageRelation = TextImageRelation.ImageBeforeText
                        .CheckOnClick = True
                        ' Only the initial image is fixed here. The Checked state is set near the
                        ' end from bPreguntarAlGuardar, after every other item exists.
                        .Image = CType(GLOBAL_ResourceManager.GetObject("CheckSi16"), Image)
                        .AutoSize = True
                        .ImageScaling = ToolStripItemImageScaling.None
                        .ImageAlign = ContentAlignment.MiddleLeft
                        .TextAlign = ContentAlignment.MiddleCenter
                        .Size = New Size(125, 20)

                        myToolStripOpciones.Items.Add(myToolStripButtonPreguntarAlGuardar)
                    End With

                    '------------------------------------------------
                    'Mantener Datos del Formulario

                    Me.myToolStripButtonMantenerFormulario = New ToolStripButton()
                    ' Always created, even outside insertion mode, because the Checked assignment,
                    ' the handler call and the insertion-mode check further down use it without a
                    ' null test.
                    With myToolStripButtonMantenerFormulario

                        .Text = ControlUX.CogerRecurso("TextoBotonMantenerFormulario", TextoBotonMantenerFormulario, myAssembly, "Recursos.RecursosGalvara")
                        .TextImageRelation = TextImageRelation.ImageBeforeText
                        .CheckOnClick = True
                        ' Starts with the CheckNoNaranja16 image whatever the flag says; its
                        ' Checked value is assigned only after the module and notice items are
                        ' built.
                        .Image = CType(GLOBAL_ResourceManager.GetObject("CheckNoNaranja16"), Image)
                        .AutoSize = True
                        .ImageScaling = ToolStripItemImageScaling.None
                        .ImageAlign = ContentAlignment.MiddleLeft
                        .TextAlign = ContentAlignment.MiddleCenter
                        .Size = New Size(125, 20)

                        myToolStripOpciones.Items.Add(myToolStripButtonMantenerFormulario)
                    End With
                    '------------------------------------------------
                    'Mantener Datos del Formulario marcar todo

                    Me.myToolStripButtonMantenerDatosMarcarTodo = New ToolStripButton()
                    ' Also always created, for the same reason: the insertion-mode check and the
                    ' option-hiding branch set its Visible with no Nothing test.
                    With myToolStripButtonMantenerDatosMarcarTodo

                        .Text = ControlUX.CogerRecurso("TextoBotonMantenerTodo", TextoBotonMantenerTodo, myAssembly, "Recursos.RecursosGalvara")
                        .TextImageRelation = TextImageRelation.ImageBeforeText
                        .CheckOnClick = True
                        .Image = CType(GLOBAL_ResourceManager.GetObject("CheckNoNaranja16"), Image)
                        .AutoSize = True
                        .ImageScaling = ToolStripItemImageScaling.None
                        .ImageAlign = ContentAlignment.MiddleLeft
                        .TextAlign = ContentAlignment.MiddleCenter
                        .Size = New Size(125, 20)

                        myToolStripOpciones.Items.Add(myToolStripButtonMantenerDatosMarcarTodo)
                    End With

                    '------------------------------------------------
                    'Número de Elementos en el formulario
                    If myGridContador IsNot Nothing Then
                        ' Created only when there is a grid to count. Otherwise the field is not
                        ' assigned here, and the later add step skips it through its own Nothing
                        ' test.
                        Me.myToolStripLabelNumeroElementos = New ToolStripLabel
                        With myToolStripLabelNumeroElementos
                            .Name = "myToolStripLabelNumeroElementos"
                            ' The text is a snapshot of Rows.Count at this moment; a grid with 12
                            ' rows gives "Nº elementos: 12", and nothing in this method refreshes
                            ' it.
                            .Text = "Nº elementos: " & myGridContador.Rows.Count
                            .AutoSize = True
                            ' Right alignment puts the label in the right-hand group. It is added
                            ' last of all, near the end, after the validation label.
                            .Alignment = ToolStripItemAlignment.Right
                            .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                        End With
                    End If

                    '------------------------------------------------
                    'Botón de Archivos
                    If Not bArchivosSiempreVisible Then
                        ' The plain files toggle is built only when the files module is not
                        ' "always visible". In the other case a split button is built further down
                        ' instead. Later code that touches this field first tests it for Nothing.
                        myToolStripButtonModuloArchivos = New ToolStripButton()
                        With myToolStripButtonModuloArchivos

                            .Name = "myToolStripButtonModuloArchivos"
                            ' The text comes from the tooltip resource key but is shown as the
                            ' button's Text, next to the folder image.
                            .Text = ControlUX.CogerRecurso("TextoToolTipBotonArchivos", TextoToolTipBotonArchivos, myAssembly, "Recursos.RecursosGalvara")
                            .TextImageRelation = TextImageRelation.ImageBeforeText
                            .CheckOnClick = True
                            .Image = CType(GLOBAL_ResourceManager.GetObject("CarpetaAmarilla16"), Image)
                            .AutoSize = True
                            .ImageScaling = ToolStripItemImageScaling.None
                            .ImageAlign = ContentAlignment.MiddleLeft
                            .TextAlign = ContentAlignment.MiddleCenter
                            ' The nominal size is narrower than the option toggles, but AutoSize
                            ' True still decides the real width.
                            .Size = New Size(70, 20)
                            myToolStripOpciones.Items.Add(myToolStripButtonModuloArchivos)
                        End With
                    End If

                    '------------------------------------------------
                    'Botón de Informes

                    If Not bInformesSiempreVisible Then
                        ' Same rule as for files: the reports toggle exists only when reports are
                        ' not "always visible"; otherwise the reports split button below is built.
                        myToolStripButtonModuloInformes = New ToolStripButton()
                        With myToolStripButtonModuloInformes

                            .Name = "myToolStripButtonModuloInformes"
                            .Text = ControlUX.CogerRecurso("TextoToolTipBotonInformes", TextoToolTipBotonInformes, myAssembly, "Recursos.RecursosGalvara")
                            .TextImageRelation = TextImageRelation.ImageBeforeText
                            .CheckOnClick = True
                            .Image = CType(GLOBAL_ResourceManager.GetObject("Hoja16"), Image)
                            .AutoSize = True
                            .ImageScaling = ToolStripItemImageScaling.None
                            .ImageAlign = ContentAlignment.MiddleLeft
                            .TextAlign = ContentAlignment.MiddleCenter
                            .Size = New Size(70, 20)
                            myToolStripOpciones.Items.Add(myToolStripButtonModuloInformes)
                        End With
                    End If

                    '------------------------------------------------
                    'Texto descriptivo

                    Me.myToolStripLabelMantenerDatosAviso = New System.Windows.Forms.ToolStripLabel()
                    With myToolStripLabelMantenerDatosAviso
                        ' Builds the font from the label's current default: same family, one unit
                        ' smaller and italic. A 9-unit default becomes 8-unit italic.
                        .Font = New System.Drawing.Font(.Font.Name, (.Font.Size - 1), System.Drawing.FontStyle.Italic)
                        ' This notice sits in the left group after the module toggles and shares
                        ' their visibility rules in insertion mode and when options are hidden.
                        .Text = ControlUX.CogerRecurso("TextoBotonMantenerDatosAviso", TextoBotonMantenerDatosAviso, myAssembly, "Recursos.RecursosGalvara")
                        .Size = New System.Drawing.Size(111, 20)
                        myToolStripOpciones.Items.Add(myToolStripLabelMantenerDatosAviso)
                    End With

                    ' Keep-form is checked exactly when bCerrarFormularioAlGuardar is False. A
                    ' form set to close on save therefore starts with this toggle off.
                    myToolStripButtonMantenerFormulario.Checked = Not bCerrarFormularioAlGuardar
                    ' The handler is called directly because assigning Checked raises
                    ' CheckedChanged only when the value actually changes. Calling it ensures its
                    ' effects apply even if the button already held that state. It runs before the
                    ' insertion-mode check below, which then has the final say on these items'
                    ' Visible.
                    myToolStripButtonMantenerFormulario_CheckedChanged(myToolStripButtonMantenerFormulario, EventArgs.Empty)

                    ' The keep-form toggles and their notice apply only when inserting. In any
                    ' other opening mode they are hidden, not removed, and keep the Checked state
                    ' set above.
                    If iTipoAperturaFormularioModificacion <> TipoAperturaFormularioModificacion.Insercion Then
                        myToolStripButtonMantenerFormulario.Visible = False
                        myToolStripButtonMantenerDatosMarcarTodo.Visible = False
                        myToolStripLabelMantenerDatosAviso.Visible = False
                    End If

                    If myToolStripButtonModuloArchivos IsNot Nothing Then
                        ' OrElse short-circuits, so ModuloArchivosActivo is read only when the
                        ' information object exists. Either a missing object or an inactive module
                        ' hides the toggle.
                        If myInformacionArchivos Is Nothing OrElse Not myInformacionArchivos.ModuloArchivosActivo Then
                            myToolStripButtonModuloArchivos.Visible = False
                        End If
                    End If

                    If myToolStripButtonModuloInformes IsNot Nothing Then
                        ' Same test for reports: no information object, or ModuloInformesActivo
                        ' False, hides the plain reports toggle.
                        If myInformacionInformes Is Nothing OrElse Not myInformacionInformes.ModuloInformesActivo Then
                            myToolStripButtonModuloInformes.Visible = False
                        End If
                    End If

                    '------------------------------------------------
                    myToolStripButtonImportarDatos = New ToolStripButton()
                    With myToolStripButtonImportarDatos
                        .Text = ControlUX.CogerRecurso("TextoBotonImportarDatos", TextoBotonImportarDatos, myAssembly, "Recursos.RecursosGalvara")
                        .TextImageRelation = TextImageRelation.ImageBeforeText
                        ' CheckOnClick False makes this a plain action button, unlike the toggles
                        ' above.
                        .CheckOnClick = False
                        .Image = CType(GLOBAL_ResourceManager.GetObject("Excel16"), Image)
                        .AutoSize = True
                        .ImageScaling = ToolStripItemImageScaling.None
                        .ImageAlign = ContentAlignment.MiddleLeft
                        .TextAlign = ContentAlignment.MiddleCenter
                        .Size = New Size(70, 20)

                        ' Hidden unless bMostrarImportarDatos is set, but still added to the
                        ' strip, so only its Visible needs to change for it to appear.
                        If Not Me.bMostrarImportarDatos Then
                            .Visible = False
                        End If

                        myToolStripOpciones.Items.Add(myToolStripButtonImportarDatos)
                    End With

                    '------------------------------------------------
                    'Label de validacion.
                    myToolStripLabelValidacion = New ToolStripLabel With {.TextImageRelation = TextImageRelation.Overlay, .AutoSize = True, .ImageScaling = ToolStripItemImageScaling.SizeToFit, .ImageAlign = ContentAlignment.MiddleCenter, .Size = New Size(20, 20)}

                    '----------------------------------------
                    Dim tsseparador, tsseparador1 As ToolStripLabel
                    ' Stays Nothing unless the actions list has entries; the add step later tests
                    ' both for Nothing and for an empty dropdown.
                    Dim tssBotonesAccion As ToolStripSplitButton = Nothing

                    ' Fixed-size spacers, with AutoSize off so their sizes hold. The 35-pixel
                    ' label opens a gap between the save/exit group and the actions/reports group;
                    ' the 5-pixel one separates reports from files and observations.
                    tsseparador = New ToolStripLabel With {.TextImageRelation = TextImageRelation.Overlay, .AutoSize = False, .ImageScaling = ToolStripItemImageScaling.SizeToFit, .ImageAlign = ContentAlignment.MiddleCenter, .Size = New Size(35, 20)}
                    tsseparador.Alignment = ToolStripItemAlignment.Right

                    tsseparador1 = New ToolStripLabel With {.TextImageRelation = TextImageRelation.Overlay, .AutoSize = False, .ImageScaling = ToolStripItemImageScaling.SizeToFit, .ImageAlign = ContentAlignment.MiddleCenter, .Size = New Size(5, 5)}
                    tsseparador1.Alignment = ToolStripItemAlignment.Right

                    '------------------------------------------------
                    'Botón acciones
                    If BotonesAcciones IsNot Nothing AndAlso BotonesAcciones.Count > 0 Then
                        ' Built only when BotonesAcciones exists and has at least one row; AndAlso
                        ' keeps Count from being read on Nothing.
                        tssBotonesAccion = New ToolStripSplitButton
                        With tssBotonesAccion
                            .AutoSize = True
                            .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                            .TextImageRelation = TextImageRelation.ImageBeforeText
                            .Image = CType(GLOBAL_ResourceManager.GetObject("Evento16"), Image)
                            .Text = "Acciones"
                            .Alignment = ToolStripItemAlignment.Right
                            .Name = "uxToolStripSplitButtonAcciones"

                            ' Each row with a Control becomes one dropdown entry. Rows whose
                            ' Control is Nothing are skipped, so the dropdown can still end up
                            ' empty.
                            For Each boton As ToolStripButtonRow In BotonesAcciones
                                If boton.Control IsNot Nothing Then
                                    Dim ts As New ToolStripMenuItem
                                    ' The entry's text is the control's ToolTipText. Its image is
                                    ' looked up using the control's Text as the resource name, so
                                    ' a control whose Text is "Evento16" would show the Evento16
                                    ' image.
                                    ts.Text = boton.Control.ToolTipText
                                    ts.TextImageRelation = TextImageRelation.ImageAboveText
                                    ts.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                                    ts.Image = CType(GLOBAL_ResourceManager.GetObject(boton.Control.Text), Image)
                                    ts.Name = boton.Control.Name
                                    ' Every entry shares the AccionesClick handler; each carries
                                    ' the source control's Name, copied just above.
                                    AddHandler ts.Click, AddressOf AccionesClick

                                    .DropDownItems.Add(ts)
                                End If
                            Next
                        End With
                    End If

                    '------------------------------------------------
                    'Botón de Informes
                    If bInformesSiempreVisible Then

                        ' Built instead of the plain reports toggle when reports are always
                        ' visible. Its dropdown always has list, view, print and e-mail entries,
                        ' plus configure outside ModoVer and attach-to-files when the files module
                        ' is active.
                        myToolStripSplitButtonInformes = New ToolStripSplitButton()
                        With myToolStripSplitButtonInformes
                            .AutoSize = True
                            .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                            .TextImageRelation = TextImageRelation.ImageBeforeText
                            .Image = CType(GLOBAL_ResourceManager.GetObject("HojaLupa16"), Image)
                            ' The split button's own text uses the same resource key and fallback
                            ' as the view entry below.
                            .Text = ControlUX.CogerRecurso("BotonVisualizarInforme", "Visualizar", myAssembly, "Recursos.RecursosGalvara")
                            .Alignment = ToolStripItemAlignment.Right
                            .Name = "uxToolStripSplitButtonInformes"

                            myToolStripMenuItemListadoInformes = New ToolStripMenuItem With {.Text = ControlUX.CogerRecurso("BotonInformes", "Informes", myAssembly, "Recursos.RecursosGalvara"),
                                                                                            .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                                            .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                                                                                            .Image = CType(GLOBAL_ResourceManager.GetObject("Hoja16"), Image),
                                                                                            .Name = "uxToolStripMenuItemListadoInformes"}
                            .DropDownItems.Add(myToolStripMenuItemListadoInformes)

                            myToolStripMenuItemVisualizar = New ToolStripMenuItem With {.Text = ControlUX.CogerRecurso("BotonVisualizarInforme", "Visualizar", myAssembly, "Recursos.RecursosGalvara"),
                                                                                        .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                                                                                        .Image = CType(GLOBAL_ResourceManager.GetObject("HojaLupa16"), Image),
                                                                                        .Name = "uxToolStripMenuVisualizarPredeterminados"}
                            .DropDownItems.Add(myToolStripMenuItemVisualizar)

                            myToolStripMenuItemImprimir = New ToolStripMenuItem With {.Text = ControlUX.CogerRecurso("BotonImprimirInforme", "Imprimir", myAssembly, "Recursos.RecursosGalvara"),
                                                                                        .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                                                                                        .Image = CType(GLOBAL_ResourceManager.GetObject("Imprimir16"), Image),
                                                                                        .Name = "uxToolStripMenuImprimirPredeterminados"}
                            .DropDownItems.Add(myToolStripMenuItemImprimir)

                            myToolStripMenuItemEnviarPorEmail = New ToolStripMenuItem With {.Text = ControlUX.CogerRecurso("BotonEnviarPorCorreo", "Enviar por Correo", myAssembly, "Recursos.RecursosGalvara"),
                                                                                            .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                                            .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                                                                                            .Image = CType(GLOBAL_ResourceManager.GetObject("Correo16"), Image),
                                                                                            .Name = "uxToolStripMenuEnviarPorEmailPredeterminados"}
                            .DropDownItems.Add(myToolStripMenuItemEnviarPorEmail)

                            ' In view-only mode the configure entry is not created at all, so its
                            ' field is not assigned here.
                            If Not ModoVer Then
                                myToolStripMenuItemConfigurarInforme = New ToolStripMenuItem With {.Text = ControlUX.CogerRecurso("BotonConfigurarInformes", "Configurar", myAssembly, "Recursos.RecursosGalvara"),
                                                                                                    .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                                                    .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                                                                                                    .Image = CType(GLOBAL_ResourceManager.GetObject("Varios16"), Image),
                                                                                                    .Name = "uxToolStripMenuInformes"}
                                .DropDownItems.Add(myToolStripMenuItemConfigurarInforme)
                            End If

                            'añadimos la opción de "adjuntar informe a archivos" solo si el módulo de archivos está activo:
                            If InformacionArchivos IsNot Nothing AndAlso InformacionArchivos.ModuloArchivosActivo Then
                                myToolStripMenuItemAdjuntarInformeConArchivos = New ToolStripMenuItem With {.Text = ControlUX.CogerRecurso("BotonAdjuntarInformeArchivos", "Enviar informe a archivos", myAssembly, "Recursos.RecursosGalvara"),
                                                                                                    .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                                                    .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                                                                                                    .Image = CType(GLOBAL_ResourceManager.GetObject("CarpetaAmarilla16"), Image),
                                                                                                    .Name = "uxToolStripMenuAdjuntarInformeConArchivos"}
                                .DropDownItems.Add(myToolStripMenuItemAdjuntarInformeConArchivos)
                            End If
                        End With
                    End If

                    '------------------------------------------------
                    'Botón de archivos

                    If bArchivosSiempreVisible Then

                        'arreglo para que obtenga bien el número de archivos al editar un registro.
                        If GLOBAL_VerNumeroArchivos AndAlso myInformacionArchivos IsNot Nothing AndAlso Me.TipoApertura = TipoAperturaFormularioModificacion.Modificacion Then
                            ' The file count is queried only when the global count display is on,
                            ' a files information object exists, and the form opened in
                            ' Modificacion mode. Otherwise iNumeroArchivos keeps its current
                            ' value.
                            Dim myGestor As New Datos.GestorParametros
                            Dim RegistroAux As DataRow

                            ' up_Archivos_Select_NumeroArchivos receives the current identity, the
                            ' owner type from the files information, and the record Id as the
                            ' owner id string.
                            myGestor.Add("@IdIdentidadConAcceso", GLOBAL_IdIdentidad)
                            myGestor.Add("@IdTipoPropietario", myInformacionArchivos.IdTipoPropietario)
                            myGestor.Add("@CadenaIdsPropietario", Id)
                            RegistroAux = Datos.SelectRegistro("up_Archivos_Select_NumeroArchivos", myGestor)
                            ' Only the first column of the returned row is used, converted to
                            ' Integer, and no row leaves the previous count. A DBNull or
                            ' non-numeric value there makes CType throw, which ends the build in
                            ' the Catch.
                            If Not RegistroAux Is Nothing Then iNumeroArchivos = CType(RegistroAux(0), Integer)
                        End If

                        ' Exists only when files are always visible. Its final visibility is
                        ' decided after it is added, from IdTipoPropietario.
                        myToolStripSplitButtonArchivos = New ToolStripSplitButton()
                        With myToolStripSplitButtonArchivos
                            .AutoSize = True
                            .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                            .TextImageRelation = TextImageRelation.ImageBeforeText
                            ' Called inside the With once the field holds the new split button,
                            ' with the count computed above or the value iNumeroArchivos already
                            ' held.
                            ActualizarToolStripArchivos(iNumeroArchivos)
                            .Alignment = ToolStripItemAlignment.Right
                            .Name = "uxToolStripSplitButtonArchivos"

                            myToolStripMenuItemNuevoArchivoRapido = New ToolStripMenuItem With {.Text = "Nuevo archivo",
                                                                                        .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                                                                                        .Image = CType(GLOBAL_ResourceManager.GetObject("Nuevo16"), Image),
                                                                                        .Name = "uxToolStripMenuNuevoArchivoRapido"}
                            ' The quick new-file entry is always created but added only when
                            ' GLOBAL_OcultarBotonNuevoArchivoRapido is False. Both new-file
                            ' entries read "Nuevo archivo" and differ only by image and Name.
                            If Not GLOBAL_OcultarBotonNuevoArchivoRapido Then
                                .DropDownItems.Add(myToolStripMenuItemNuevoArchivoRapido)
                            End If

                            myToolStripMenuItemNuevoArchivo = New ToolStripMenuItem With {.Text = "Nuevo archivo",
                                                                                        .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                                                                                        .Image = CType(GLOBAL_ResourceManager.GetObject("PresupuestoNuevo16"), Image),
                                                                                        .Name = "uxToolStripMenuNuevoArchivo"}
                            .DropDownItems.Add(myToolStripMenuItemNuevoArchivo)

                            myToolStripMenuItemVerArchivos = New ToolStripMenuItem With {.Text = "Ver archivos",
                                                                                        .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                                                                                        .Image = CType(GLOBAL_ResourceManager.GetObject("Presupuesto16"), Image),
                                                                                        .Name = "uxToolStripMenuVerArchivos"}
                            .DropDownItems.Add(myToolStripMenuItemVerArchivos)

                        End With

                    End If

                    '------------------------------------------------
                    'Botón de observaciones

                    If myInformacionObservaciones IsNot Nothing AndAlso Me.TipoApertura = TipoAperturaFormularioModificacion.Modificacion Then
                        ' Same rule as for files: the observation count is read only in
                        ' Modificacion mode with an information object; otherwise
                        ' iNumeroObservaciones keeps its current value.
                        iNumeroObservaciones = InformacionObservaciones.NumeroObservaciones
                    End If

                    ' Unlike the files and reports split buttons, this one is always created.
                    ' Whether it shows is decided after it is added, from the owner type.
                    Me.myToolStripSplitButtonObservaciones = New ToolStripSplitButton()
                    With myToolStripSplitButtonObservaciones
                        .AutoSize = True
                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                        .TextImageRelation = TextImageRelation.ImageBeforeText
                        ' ActualizarToolStripObservaciones receives the count from above and runs
                        ' after the field holds the new button.
                        ActualizarToolStripObservaciones(iNumeroObservaciones)
                        .Alignment = ToolStripItemAlignment.Right
                        .Name = "uxToolStripSplitButtonObservaciones"

                        myToolStripMenuItemNuevaObservacion = New ToolStripMenuItem With {.Text = "Nueva observación",
                                                                                    .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                                    .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                                                                                    .Image = CType(GLOBAL_ResourceManager.GetObject("PresupuestoNuevo16"), Image),
                                                                                    .Name = "uxToolStripMenuNuevaObservacion"}
                        .DropDownItems.Add(myToolStripMenuItemNuevaObservacion)

                    End With

                    '------------------------------------------------
                    'Botón guardar
                    myToolStripButtonGuardar = New ToolStripButton()
                    ' A plain save button with a fixed 70x20 size, because AutoSize is off.
                    With myToolStripButtonGuardar

                        .Text = ControlUX.CogerRecurso("BotonGuardar", "Guardar", myAssembly, "Recursos.RecursosGalvara")
                        .TextImageRelation = TextImageRelation.ImageBeforeText
                        .CheckOnClick = False
                        .Image = CType(GLOBAL_ResourceManager.GetObject("Guardar16"), Image)
                        .AutoSize = False
                        .ImageScaling = ToolStripItemImageScaling.None
                        .ImageAlign = ContentAlignment.MiddleLeft
                        .TextAlign = ContentAlignment.MiddleCenter
                        .Size = New Size(70, 20)

                        ' In ModoVer the button is created disabled. A side panel still gets it
                        ' added further down, so there it is visible but cannot be clicked.
                        If ModoVer Then
                            .Enabled = False
                        End If

                    End With

                    '------------------------------------------------
                    'Split Button guardar

                    Me.myToolStripSplitButtonGuardar = New ToolStripSplitButton()
                    ' RightToLeft.No on the split button and on each entry keeps image-before-text
                    ' order even when a parent uses right-to-left layout.
                    Me.myToolStripSplitButtonGuardar.RightToLeft = RightToLeft.No
                    With myToolStripSplitButtonGuardar
                        .AutoSize = True
                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                        .Text = ControlUX.CogerRecurso("BotonGuardar", "Guardar", myAssembly, "Recursos.RecursosGalvara")
                        .TextImageRelation = TextImageRelation.ImageBeforeText
                        .Image = CType(GLOBAL_ResourceManager.GetObject("Guardar16"), Image)
                        .ImageScaling = ToolStripItemImageScaling.None
                        .ImageAlign = ContentAlignment.MiddleLeft
                        .TextAlign = ContentAlignment.MiddleCenter

                        ' The six dropdown entries follow one pattern. Each gets a function-key
                        ' shortcut only when its flag is True: GuardarSeguir F10, GuardarDuplicar
                        ' F9, GuardarNuevo F8, GuardarEnviarPorCorreoSalir F7,
                        ' GuardarImprimirSalir F6, GuardarVisualizarSalir F5.
                        myToolStripButtonGuardarSeguir = New ToolStripMenuItem
                        myToolStripButtonGuardarSeguir.Text = ControlUX.CogerRecurso("BotonGuardarSeguir", "Guardar y Seguir", myAssembly, "Recursos.RecursosGalvara")
                        myToolStripButtonGuardarSeguir.TextImageRelation = TextImageRelation.ImageBeforeText
                        myToolStripButtonGuardarSeguir.CheckOnClick = False
                        myToolStripButtonGuardarSeguir.Image = CType(GLOBAL_ResourceManager.GetObject("Guardar16"), Image)
                        myToolStripButtonGuardarSeguir.AutoSize = True
                        myToolStripButtonGuardarSeguir.ImageScaling = ToolStripItemImageScaling.None
                        myToolStripButtonGuardarSeguir.ImageAlign = ContentAlignment.MiddleLeft
                        myToolStripButtonGuardarSeguir.TextAlign = ContentAlignment.MiddleCenter

                        myToolStripButtonGuardarSeguir.RightToLeft = RightToLeft.No
                        myToolStripButtonGuardarSeguir.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                        If GuardarSeguir = True Then
                            myToolStripButtonGuardarSeguir.ShortcutKeys = Keys.F10
                        End If
                        myToolStripSplitButtonGuardar.DropDownItems.Add(myToolStripButtonGuardarSeguir)

                        myToolStripButtonGuardarDuplicar = New ToolStripMenuItem
                        myToolStripButtonGuardarDuplicar.Text = ControlUX.CogerRecurso("BotonGuardarDuplicar", "Guardar y Duplicar", myAssembly, "Recursos.RecursosGalvara")
                        myToolStripButtonGuardarDuplicar.TextImageRelation = TextImageRelation.ImageBeforeText
                        myToolStripButtonGuardarDuplicar.CheckOnClick = False
                        myToolStripButtonGuardarDuplicar.Image = CType(GLOBAL_ResourceManager.GetObject("Duplicar16"), Image)
                        myToolStripButtonGuardarDuplicar.AutoSize = True
                        myToolStripButtonGuardarDuplicar.ImageScaling = ToolStripItemImageScaling.None
                        myToolStripButtonGuardarDuplicar.ImageAlign = ContentAlignment.MiddleCenter
                        myToolStripButtonGuardarDuplicar.TextAlign = ContentAlignment.MiddleCenter

                        myToolStripButtonGuardarDuplicar.RightToLeft = RightToLeft.No
                        If GuardarDuplicar = True Then
                            myToolStripButtonGuardarDuplicar.ShortcutKeys = Keys.F9
                        End If
                        myToolStripSplitButtonGuardar.DropDownItems.Add(myToolStripButtonGuardarDuplicar)

                        myToolStripButtonGuardarNuevo = New ToolStripMenuItem()
                        myToolStripButtonGuardarNuevo.Text = ControlUX.CogerRecurso("BotonGuardarNuevo", "Guardar y Nuevo", myAssembly, "Recursos.RecursosGalvara")
                        myToolStripButtonGuardarNuevo.TextImageRelation = TextImageRelation.ImageBeforeText
                        myToolStripButtonGuardarNuevo.CheckOnClick = False
                        myToolStripButtonGuardarNuevo.Image = CType(GLOBAL_ResourceManager.GetObject("Nuevo16"), Image)
                        myToolStripButtonGuardarNuevo.AutoSize = True
                        myToolStripButtonGuardarNuevo.ImageScaling = ToolStripItemImageScaling.None
                        myToolStripButtonGuardarNuevo.ImageAlign = ContentAlignment.MiddleCenter
                        myToolStripButtonGuardarNuevo.TextAlign = ContentAlignment.MiddleCenter

                        myToolStripButtonGuardarNuevo.RightToLeft = RightToLeft.No
                        If GuardarNuevo = True Then
                            myToolStripButtonGuardarNuevo.ShortcutKeys = Keys.F8
                        End If
                        myToolStripSplitButtonGuardar.DropDownItems.Add(myToolStripButtonGuardarNuevo)

                        myToolStripButtonGuardarEnviarPorCorreoSalir = New ToolStripMenuItem()
                        myToolStripButtonGuardarEnviarPorCorreoSalir.Text = ControlUX.CogerRecurso("BotonGuardarEnviarPorCorreoSalir", "Guardar, enviar por Correo y Salir", myAssembly, "Recursos.RecursosGalvara")
                        myToolStripButtonGuardarEnviarPorCorreoSalir.TextImageRelation = TextImageRelation.ImageBeforeText
                        myToolStripButtonGuardarEnviarPorCorreoSalir.CheckOnClick = False
                        myToolStripButtonGuardarEnviarPorCorreoSalir.Image = CType(GLOBAL_ResourceManager.GetObject("Correo16"), Image)
                        myToolStripButtonGuardarEnviarPorCorreoSalir.AutoSize = True
                        myToolStripButtonGuardarEnviarPorCorreoSalir.ImageScaling = ToolStripItemImageScaling.None
                        myToolStripButtonGuardarEnviarPorCorreoSalir.ImageAlign = ContentAlignment.MiddleCenter
                        myToolStripButtonGuardarEnviarPorCorreoSalir.TextAlign = ContentAlignment.MiddleCenter

                        myToolStripButtonGuardarEnviarPorCorreoSalir.RightToLeft = RightToLeft.No
                        ' Shortcuts follow the flags as they are now. The three output flags may
                        ' be cleared below; their entries are then hidden but keep any shortcut
                        ' assigned here.
                        If GuardarEnviarPorCorreoSalir = True Then
                            myToolStripButtonGuardarEnviarPorCorreoSalir.ShortcutKeys = Keys.F7
                        End If
                        myToolStripSplitButtonGuardar.DropDownItems.Add(myToolStripButtonGuardarEnviarPorCorreoSalir)

                        myToolStripButtonGuardarImprimirSalir = New ToolStripMenuItem()
                        myToolStripButtonGuardarImprimirSalir.Text = ControlUX.CogerRecurso("BotonGuardarImprimirSalir", "Guardar, Imprimir y Salir", myAssembly, "Recursos.RecursosGalvara")
                        myToolStripButtonGuardarImprimirSalir.TextImageRelation = TextImageRelation.ImageBeforeText
                        myToolStripButtonGuardarImprimirSalir.CheckOnClick = False
                        myToolStripButtonGuardarImprimirSalir.Image = CType(GLOBAL_ResourceManager.GetObject("Imprimir16"), Image)
                        myToolStripButtonGuardarImprimirSalir.AutoSize = True
                        myToolStripButtonGuardarImprimirSalir.ImageScaling = ToolStripItemImageScaling.None
                        myToolStripButtonGuardarImprimirSalir.ImageAlign = ContentAlignment.MiddleCenter
                        myToolStripButtonGuardarImprimirSalir.TextAlign = ContentAlignment.MiddleCenter

                        myToolStripButtonGuardarImprimirSalir.RightToLeft = RightToLeft.No
                        If GuardarImprimirSalir = True Then
                            myToolStripButtonGuardarImprimirSalir.ShortcutKeys = Keys.F6
                        End If
                        myToolStripSplitButtonGuardar.DropDownItems.Add(myToolStripButtonGuardarImprimirSalir)

                        myToolStripButtonGuardarVisualizarSalir = New ToolStripMenuItem()
                        myToolStripButtonGuardarVisualizarSalir.Text = ControlUX.CogerRecurso("BotonGuardarVisualizarSalir", "Guardar, Visualizar y Salir", myAssembly, "Recursos.RecursosGalvara")
                        myToolStripButtonGuardarVisualizarSalir.TextImageRelation = TextImageRelation.ImageBeforeText
                        myToolStripButtonGuardarVisualizarSalir.CheckOnClick = False
                        myToolStripButtonGuardarVisualizarSalir.Image = CType(GLOBAL_ResourceManager.GetObject("HojaLupa16"), Image)
                        myToolStripButtonGuardarVisualizarSalir.AutoSize = True
                        myToolStripButtonGuardarVisualizarSalir.ImageScaling = ToolStripItemImageScaling.None
                        myToolStripButtonGuardarVisualizarSalir.ImageAlign = ContentAlignment.MiddleCenter
                        myToolStripButtonGuardarVisualizarSalir.TextAlign = ContentAlignment.MiddleCenter

                        myToolStripButtonGuardarVisualizarSalir.RightToLeft = RightToLeft.No
                        If GuardarVisualizarSalir = True Then
                            myToolStripButtonGuardarVisualizarSalir.ShortcutKeys = Keys.F5
                        End If
                        myToolStripSplitButtonGuardar.DropDownItems.Add(myToolStripButtonGuardarVisualizarSalir)

                    End With

                    '------------------------------------------------

                    'hay casos en los que el gestor se mete en myinformacion informes pero al no haber cargado un informme con
                    'la propiedad imprimir=si no queremos mostrar génericamente esa opcion segun las variables globales.

                    If myToolStripSplitButtonInformes IsNot Nothing Then
                        ' Shows the reports split button only with a print origin above zero and
                        ' GuardarImprimirSalir on. IdOrigenImpresion 4 with the flag on shows it;
                        ' 0 hides it. The same expression is evaluated again after the button is
                        ' added.
                        myToolStripSplitButtonInformes.Visible = ((myInformacionInformes IsNot Nothing AndAlso myInformacionInformes.IdOrigenImpresion > 0) AndAlso GuardarImprimirSalir)
                    End If

                    ' Each of the first three entries is visible exactly when its flag is True.
                    myToolStripButtonGuardarSeguir.Visible = GuardarSeguir
                    myToolStripButtonGuardarDuplicar.Visible = GuardarDuplicar
                    myToolStripButtonGuardarNuevo.Visible = GuardarNuevo

                    ' Without an information object, or with IdOrigenImpresion 0, the three
                    ' save-and-output flags are forced off on the form itself, so the change lasts
                    ' beyond this method. A negative origin leaves the flags unchanged.
                    If myInformacionInformes Is Nothing OrElse myInformacionInformes.IdOrigenImpresion = 0 Then
                        Me.GuardarEnviarPorCorreoSalir = False
                        Me.GuardarImprimirSalir = False
                        Me.GuardarVisualizarSalir = False
                    End If

                    myToolStripButtonGuardarEnviarPorCorreoSalir.Visible = GuardarEnviarPorCorreoSalir
                    myToolStripButtonGuardarImprimirSalir.Visible = GuardarImprimirSalir
                    myToolStripButtonGuardarVisualizarSalir.Visible = GuardarVisualizarSalir

                    ' Exactly one of the two save controls is visible: the split button when any
                    ' of the six flags is on, the plain button when none is. Only GuardarNuevo
                    ' True gives a split button with one visible entry; all False gives the plain
                    ' Guardar button.
                    myToolStripSplitButtonGuardar.Visible = (GuardarSeguir Or GuardarDuplicar Or GuardarNuevo Or GuardarEnviarPorCorreoSalir Or GuardarImprimirSalir Or GuardarVisualizarSalir)
                    myToolStripButtonGuardar.Visible = Not (GuardarSeguir Or GuardarDuplicar Or GuardarNuevo Or GuardarEnviarPorCorreoSalir Or GuardarImprimirSalir Or GuardarVisualizarSalir)

                    '------------------------------------------------
                    'Boton Salir
                    myToolStripButtonSalir = New ToolStripButton()
                    ' The exit button is added before the save controls, which puts it furthest
                    ' right once it is right-aligned below.
                    With myToolStripButtonSalir
                        .Text = ControlUX.CogerRecurso("BotonSalir", "Salir", myAssembly, "Recursos.RecursosGalvara")
                        .TextImageRelation = TextImageRelation.ImageBeforeText
                        .CheckOnClick = False
                        .Image = CType(GLOBAL_ResourceManager.GetObject("Salir16"), Image)
                        .AutoSize = False
                        .ImageScaling = ToolStripItemImageScaling.None
                        .ImageAlign = ContentAlignment.MiddleLeft
                        .TextAlign = ContentAlignment.MiddleCenter
                        .Size = New Size(70, 20)
                        myToolStripOpciones.Items.Add(myToolStripButtonSalir)
                    End With

                    '------------------------------------------------
                    'sacamos el guarda del modover para el caso de que este mostrando un formulario en un panel lateral ya que el modover del panel lateral a true suprime el boton  para edicion rapida
                    If (Not ModoVer) Or EsPanelLateral Then
                        ' Save controls are left off in ModoVer, except that a side panel always
                        ' gets them. Both are added, and only the one made visible above shows.
                        myToolStripOpciones.Items.Add(myToolStripSplitButtonGuardar)
                        myToolStripOpciones.Items.Add(myToolStripButtonGuardar)
                    End If

                    ' Right-aligned items are laid out from the right edge in collection order.
                    ' The right group therefore reads, from the edge: exit, save split, save,
                    ' 35-pixel gap, actions, reports, 5-pixel gap, files, observations, validation
                    ' label, element count.
                    myToolStripOpciones.Items.Add(tsseparador)

                    ' Added only if at least one row produced an entry; a split button whose rows
                    ' all lacked a Control is left out.
                    If (tssBotonesAccion IsNot Nothing AndAlso tssBotonesAccion.DropDownItems.Count > 0) Then
                        myToolStripOpciones.Items.Add(tssBotonesAccion)
                    End If

                    If myToolStripSplitButtonInformes IsNot Nothing Then
                        myToolStripOpciones.Items.Add(myToolStripSplitButtonInformes)
                        myToolStripSplitButtonInformes.Alignment = ToolStripItemAlignment.Right
                        ' Visibility is recomputed here because the flags may have been cleared
                        ' after the first evaluation; with the same inputs both evaluations agree.
                        myToolStripSplitButtonInformes.Visible = ((myInformacionInformes IsNot Nothing AndAlso myInformacionInformes.IdOrigenImpresion > 0) AndAlso GuardarImprimirSalir)
                    End If

                    myToolStripOpciones.Items.Add(tsseparador1)

                    If myToolStripSplitButtonArchivos IsNot Nothing Then
                        myToolStripOpciones.Items.Add(myToolStripSplitButtonArchivos)
                        myToolStripSplitButtonArchivos.Alignment = ToolStripItemAlignment.Right
                        ' The files split button shows only with an information object whose
                        ' IdTipoPropietario is positive; an owner type of 0 hides it.
                        myToolStripSplitButtonArchivos.Visible = (myInformacionArchivos IsNot Nothing AndAlso myInformacionArchivos.IdTipoPropietario > 0)
                    End If

                    ' Always true at this point, since the button was created above; its
                    ' visibility depends only on a positive IdTipoPropietario.
                    If myToolStripSplitButtonObservaciones IsNot Nothing Then
                        myToolStripOpciones.Items.Add(myToolStripSplitButtonObservaciones)
                        myToolStripSplitButtonObservaciones.Alignment = ToolStripItemAlignment.Right
                        myToolStripSplitButtonObservaciones.Visible = (myInformacionObservaciones IsNot Nothing AndAlso myInformacionObservaciones.IdTipoPropietario > 0)
                    End If

                    ' The validation label is always added, next to the observations button in the
                    ' right group.
                    myToolStripOpciones.Items.Add(myToolStripLabelValidacion)

                    If myToolStripLabelNumeroElementos IsNot Nothing Then
                        myToolStripOpciones.Items.Add(myToolStripLabelNumeroElementos)
                    End If

                    ' Alignment is set after the items are in the collection. Layout uses the
                    ' final value together with collection order, so the moment Right is set does
                    ' not change placement.
                    myToolStripButtonSalir.Alignment = ToolStripItemAlignment.Right
                    myToolStripSplitButtonGuardar.Alignment = ToolStripItemAlignment.Right
                    myToolStripButtonGuardar.Alignment = ToolStripItemAlignment.Right
                    myToolStripLabelValidacion.Alignment = ToolStripItemAlignment.Right

                    ' Runs the show-options click handler once so the bar starts in the state that
                    ' handler produces. The form, not the button, is passed as sender.
                    myToolStripButtonMostrarOpciones_Click(Me, EventArgs.Empty)

                    myToolStripButtonPreguntarAlGuardar.Checked = bPreguntarAlGuardar
                    ' Same pattern as keep-form: Checked is set from bPreguntarAlGuardar, and the
                    ' handler is called directly so it runs even if the value did not change.
                    myToolStripPreguntarAlGuardar_CheckedChanged(myToolStripButtonPreguntarAlGuardar, EventArgs.Empty)

                    '------------------------------------------------
                    myToolStripOpciones.BringToFront()
                    myToolStripOpciones.Visible = True

                    ' bOcultarOpcionesGuardado hides the whole strip and takes precedence. Only
                    ' when it is False does bOcultarOpciones hide just the option items, import,
                    ' the module toggles and the reports split button, leaving save, exit,
                    ' actions, files and observations.
                    If bOcultarOpcionesGuardado Then
                        myToolStripOpciones.Visible = False
                    ElseIf bOcultarOpciones Then
                        'Opciones de la barra inferior
                        myToolStripButtonMostrarOpciones.Visible = False
                        myToolStripButtonPreguntarAlGuardar.Visible = False
                        myToolStripButtonMantenerFormulario.Visible = False
                        myToolStripButtonMantenerDatosMarcarTodo.Visible = False
                        myToolStripLabelMantenerDatosAviso.Visible = False
                        myToolStripButtonImportarDatos.Visible = False

                        If myToolStripButtonModuloArchivos IsNot Nothing Then
                            myToolStripButtonModuloArchivos.Visible = False
                        End If
                        If myToolStripSplitButtonInformes IsNot Nothing Then
                            ' This overrides the visibility computed from the print origin above.
                            myToolStripSplitButtonInformes.Visible = False
                        End If
                    End If

                Catch ex As Exception
                    ' Logged with the form as context and not rethrown. The caller carries on with
                    ' whatever part of the bar was built, and later fields may still be Nothing.
                    ControlErrores.Log(ex, Me)

                End Try

            End Sub

#End Region

#End Region

        End Class

    End Class

End Namespace
