' Drives the tree tab of the presential documentation search form: a main tree kept in step with
' the results grid uxgrdCursos, a second tree uxArbolConsulta_Partes listing the parts of the
' chosen node, and two embedded Archivos2Form instances that show the files of the selected part.
' When the main search thread starts, InicioConsultaArbol runs a separate tree query and detaches
' both selection-sync handlers; the tree query's end and the main query's end each reattach one of
' them. Selecting a type 15 or 16 node selects its grid row, makes it the parts tree root and
' loads its parts; selecting a part resizes the panes and fills the file panels.
' uxArbolConsulta_Partes.Raiz is shared state, because the lookups for part types 17 to 22 use its
' Id as @IdCurso, so a type 15 or 16 node must have been selected first. The tree and grid sync
' handlers each detach the other's handler while they change the selection, so one change does not
' bounce back.
Imports Recursos
Imports Recursos.Comun.Bases
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.Tipos
Imports Recursos.Comun.Threads
Imports BrataFen
Imports General
Imports GeneralFG

Partial Public Class DocumentacionPresencialControlForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "Métodos de agrupar por"

#End Region

#Region "Filtrado"
    ''' <summary>
    ''' Gathers the plan type ids linked to the current global identity into one string and hands it
    ''' to the plan filter with "," as separator; rows with ids 3 and 7 give "3,7,", and with no
    ''' rows the string stays empty.
    ''' </summary>
    Private Sub TiposPlanesSeleccion(ByVal lst As ListBox)
        Dim dt As DataTable
        Dim cadena As String = String.Empty
        Dim dr As DataRow

        Try
            dt = Comun.Datos.Select("Up_fx_TiposPlanesUsuarios_Select", "@IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)
            For Each dr In dt.Rows
                With dr
                    ' Every id, the last one included, is followed by a comma.
                    cadena &= CStr(.Item("IdTipoPlan")) & ","
                End With
            Next

            uxFiltroPlanesAcciones.SeleccionaTiposPlan(cadena, ",")

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Búsqueda"


    ''' <summary>
    ''' Enter in the barcode filter runs the search; the follow-up Filtrar only runs when the filter
    ''' group is visible and the sender's type name is ToolStripButton.
    ''' </summary>
    Private Sub uxfltCodigoBarras_KeyDownTextBox(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles uxfltCodigoBarras.KeyDownTextBox
        Try
            If e.KeyCode = Keys.Enter Then
                Me.Busqueda()

                If uxGroupBoxFiltros.Visible And TypeName(sender) = "ToolStripButton" Then
                    Me.Filtrar(Me, New System.EventArgs)
                End If
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub


#End Region

#Region "Arbol"

    ''' <summary>
    ''' Sets the starting layout of the tree tab and wires the events that link the main search, the
    ''' tree query and the documentation button. Both embedded file forms are set to hide their
    ''' filters, not load data on start and not show files without an owner; the VerArchivos methods
    ''' later give them an owner and call PostInicializacion.
    ''' </summary>
    Private Sub InicializarElementosArbol()
        Try
            ' The file pane starts collapsed and the main tree takes half the tab: a 1000-pixel
            ' tab gives 0 and 500, and integer division turns 1001 into 500.
            uxpnlArchivos.Width = 0
            uxArbolConsulta.Width = uxtabArbol.Width \ 2

            myFormArchivos_Arriba.PropiedadesVarias.MostrarArchivosNoAsignadosPropietario = False
            myFormArchivos_Arriba.PropiedadesVisuales.OcultarFiltros = True
            myFormArchivos_Arriba.PropiedadesVisuales.CargarDatosAlIniciar = False
            myFormArchivos_Centro.PropiedadesVarias.MostrarArchivosNoAsignadosPropietario = False
            myFormArchivos_Centro.PropiedadesVisuales.OcultarFiltros = True
            myFormArchivos_Centro.PropiedadesVisuales.CargarDatosAlIniciar = False


            myPanel_Arriba.Dock = DockStyle.Fill
            myPanel_Centro.Dock = DockStyle.Fill

            Me.myBotonDocumentacion.AutoSize = True
            Me.myBotonDocumentacion.ImageAlign = ContentAlignment.MiddleLeft

            ' Both embedded forms share one Shown handler, which hides their menu and bottom
            ' toolbar.
            AddHandler myFormArchivos_Arriba.Shown, AddressOf InicializarFormularioArchivos
            AddHandler myFormArchivos_Centro.Shown, AddressOf InicializarFormularioArchivos
            ' The main search's start launches the tree query, while its end only reattaches the
            ' grid selection handler; the tree itself is filled by the tree query's own end event.
            AddHandler myThreadConsulta.InicioBusqueda, AddressOf InicioConsultaArbol
            AddHandler myThreadConsulta.FinBusqueda, AddressOf FinConsultaGrid
            AddHandler Me.myBotonDocumentacion.Click, AddressOf VerDocumentacionPresencial
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Relies on sender being an Archivos2Form, which both Shown subscriptions above provide.
    ''' </summary>
    Private Sub InicializarFormularioArchivos(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myForm As Archivos2Form = sender
        myForm.MenuStrip.Visible = False
        myForm.ToolStripContainer.BottomToolStripPanel.Visible = False
    End Sub
    Private Sub InicioConsultaArbol(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myConsulta As ThreadConsulta
        Try
            ' The tree gets its own query object, run with the GestorParametros obtained from the
            ' main search through Clonar, so both queries are driven by the same filter
            ' parameters.
            myConsulta = New ThreadConsulta(Me, "up_ArbolConsulta_DocumentacionConsulta", New DataSet, 1)

            AddHandler myConsulta.FinBusqueda, AddressOf FinConsultaArbol
            myConsulta.GestorParametros = myThreadConsulta.GestorParametros.Clonar
            myConsulta.Ejecuta()
            ' Both sync handlers are detached while the grid and tree are being reloaded, so
            ' neither drives the other's selection in the meantime; FinConsultaArbol and
            ' FinConsultaGrid reattach them one at a time.
            RemoveHandler uxArbolConsulta.AfterSelect, AddressOf Me.ConsultaArbol_AfterSelect
            RemoveHandler uxgrdCursos.SelectionChanged, AddressOf uxgrdCursos_SelectionChanged
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    Private Sub FinConsultaArbol(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dt As DataTable
        Try
            ' The tree data is the second table, index 1, of the returned DataSet; when it is
            ' Nothing the tree keeps its previous table, but AfterSelect is reattached either way.
            dt = CType(sender, ThreadConsulta).DataSet.Tables(1)
            If Not dt Is Nothing Then
                uxArbolConsulta.TablaConsulta = dt
            End If
            AddHandler uxArbolConsulta.AfterSelect, AddressOf Me.ConsultaArbol_AfterSelect
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Runs when the main search ends and only restores grid-to-tree syncing.
    ''' </summary>
    Private Sub FinConsultaGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        AddHandler uxgrdCursos.SelectionChanged, AddressOf uxgrdCursos_SelectionChanged
    End Sub

    Private Sub ConsultaArbol_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles uxArbolConsulta.NodeMouseDoubleClick
        Dim myNodo As ArbolConsultas.NodoArbol = e.Node
        ' The AndAlso guard keeps the non-short-circuit Or from reading IdTipo on a node that has
        ' no Tipo.
        If Not myNodo.Tipo Is Nothing AndAlso (myNodo.Tipo.IdTipo = 15 Or myNodo.Tipo.IdTipo = 16) Then
            Me.VerDocumentacion(Nothing, Nothing)
        End If
    End Sub

    Private Sub ConsultaArbol_Partes_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles uxArbolConsulta_Partes.NodeMouseDoubleClick
        Dim myGestor As New GestorParametros
        Dim myNodo As ArbolConsultas.NodoArbol = e.Node
        Dim dr As DataRow

        If Not myNodo.Tipo Is Nothing Then
            Select Case myNodo.Tipo.IdTipo
                Case 15, 16
                    Dim myForm As New DocumentacionPresencialCursoModiForm
                    ' Only the 15/16 form receives the node's own Id; the other forms receive the
                    ' root Id plus the id read from the link row.
                    myForm.Id = myNodo.Id
                    myForm.Show()
                Case 17, 20
                    myGestor.Add("@IdAlumno", myNodo.Id)
                    myGestor.Add("@IdCurso", uxArbolConsulta_Partes.Raiz.Id)
                    dr = SelectRegistro("up_fx_AlumnosCurso_Select", myGestor)
                    If Not dr Is Nothing Then
                        Dim myForm As New DocumentacionPresencialAlumnoModiForm
                        myForm.Id = uxArbolConsulta_Partes.Raiz.Id
                        ' 0 is given as the IsNullOrNothing fallback for the link row id.
                        myForm.IdAlumnoCurso = IsNullOrNothing(dr.Item("IdAlumnoCurso"), 0)
                        myForm.Show()
                    End If
                Case 18, 21
                    myGestor.Add("@IdDocente", myNodo.Id)
                    myGestor.Add("@IdCurso", uxArbolConsulta_Partes.Raiz.Id)
                    dr = SelectRegistro("up_fx_DocentesCurso_Select", myGestor)
                    If Not dr Is Nothing Then
                        Dim myForm As New DocumentacionPresencialDocenteModiForm
                        myForm.Id = uxArbolConsulta_Partes.Raiz.Id
                        ' IdDocente is filled from the IdDocenteCurso column of the link row, not
                        ' from the node Id.
                        myForm.IdDocente = IsNullOrNothing(dr.Item("IdDocenteCurso"), 0)
                        myForm.Show()
                    End If
                Case 19, 22
                    myGestor.Add("@IdEmpresa", myNodo.Id)
                    myGestor.Add("@IdCurso", uxArbolConsulta_Partes.Raiz.Id)
                    dr = SelectRegistro("up_fx_Empresas_Cursos_Archivos_Select", myGestor)
                    If Not dr Is Nothing Then
                        Dim myForm As New DocumentacionPresencialEmpresaModiForm
                        myForm.Id = uxArbolConsulta_Partes.Raiz.Id
                        ' IdEmpresa is likewise filled from the IdEmpresaCurso column of the link
                        ' row.
                        myForm.IdEmpresa = IsNullOrNothing(dr.Item("IdEmpresaCurso"), 0)
                        myForm.Show()
                    End If
            End Select
        End If
    End Sub

    Private Sub ConsultaArbol_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim myNodo As ArbolConsultas.NodoArbol = e.Node
        Try
            ' The grid handler is detached first, so selecting the grid row here does not run
            ' uxgrdCursos_SelectionChanged, which would reselect the tree node.
            RemoveHandler uxgrdCursos.SelectionChanged, AddressOf Me.uxgrdCursos_SelectionChanged

            If Not myNodo.Tipo Is Nothing AndAlso (myNodo.Tipo.IdTipo = 15 Or myNodo.Tipo.IdTipo = 16) Then

                SeleccionaRegistro(uxgrdCursos, "uxColumnIdCurso", myNodo.Id)

                ' The parts tree root is rebuilt from the selected node; its Id becomes the
                ' @IdCurso for every later part lookup.
                uxArbolConsulta_Partes.Raiz = New ArbolConsultas.NodoArbol(myNodo.Id, myNodo.Tipo.IdTipo, myNodo.Nombre)
                ' Parts come from the second table of the parts procedure and are shown fully
                ' expanded.
                uxArbolConsulta_Partes.TablaConsulta = SelectDataSet("up_ArbolConsulta_DocumentacionConsulta_Partes", "@IdCurso", myNodo.Id).Tables(1)
                uxArbolConsulta_Partes.ExpandAll()
                ' Removing before adding keeps a single subscription; AddHandler on its own would
                ' attach the handler again on each selection, and it would then run once per
                ' attachment.
                RemoveHandler uxArbolConsulta_Partes.AfterSelect, AddressOf ConsultaArbol_Partes_AfterSelect
                AddHandler uxArbolConsulta_Partes.AfterSelect, AddressOf ConsultaArbol_Partes_AfterSelect
            Else
                ' Any other node clears the grid's current cell and empties the parts tree, so the
                ' parts of an earlier selection do not stay on screen.
                uxgrdCursos.CurrentCell = Nothing
                uxArbolConsulta_Partes.Nodes.Clear()
            End If

            ' Every main tree selection collapses the file pane and restores the half-width tree.
            uxpnlArchivos.Width = 0
            uxArbolConsulta.Width = uxtabArbol.Width \ 2

            ' Reattached on both branches, only after all grid changes above are done.
            AddHandler uxgrdCursos.SelectionChanged, AddressOf uxgrdCursos_SelectionChanged
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Selecting a part opens the file pane at half the tab and shrinks the main tree to a quarter;
    ''' a 1000-pixel tab gives 500 and 250. Nodes without a Tipo change nothing.
    ''' </summary>
    Private Sub ConsultaArbol_Partes_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim myNodo As ArbolConsultas.NodoArbol = e.Node
        If Not myNodo.Tipo Is Nothing Then
            uxpnlArchivos.Width = uxtabArbol.Width \ 2
            uxArbolConsulta.Width = uxtabArbol.Width \ 4

            ' The same type pairs as the double-click handler choose which file view is built.
            Select Case myNodo.Tipo.IdTipo
                Case 15, 16
                    Me.VerArchivosCurso(myNodo)
                Case 17, 20
                    Me.VerArchivosAlumno(myNodo)
                Case 18, 21
                    Me.VerArchivosDocente(myNodo)
                Case 19, 22
                    Me.VerArchivosEmpresa(myNodo)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Moves the main tree to the grid's current row, looking the row Id up under type 15 and then
    ''' type 16. AfterSelect is detached meanwhile, so this does not run the tree-to-grid sync and
    ''' reload the parts tree.
    ''' </summary>
    Private Sub uxgrdCursos_SelectionChanged(sender As Object, e As System.EventArgs)
        Dim dr As DataRow = CogeRegistroActual(uxgrdCursos)
        Try
            If Not dr Is Nothing Then
                RemoveHandler uxArbolConsulta.AfterSelect, AddressOf Me.ConsultaArbol_AfterSelect
                uxArbolConsulta.SeleccionaNodo(dr.Item(NombreIdRegistro), 15)
                uxArbolConsulta.SeleccionaNodo(dr.Item(NombreIdRegistro), 16)
                AddHandler uxArbolConsulta.AfterSelect, AddressOf Me.ConsultaArbol_AfterSelect
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    Private Sub uxTabPanel_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles uxTabPanel.Selected
        If e.TabPage Is uxtabArbol Then
            ' Gives keyboard focus to the main tree whenever its tab is selected.
            uxArbolConsulta.Select()
        End If
    End Sub

    ''' <summary>
    ''' Shows only the top file panel and the documentation button for a 15/16 part. The owner type
    ''' comes from the IdTipoPropietarioArchivo column of the tree type row; when that row is
    ''' Nothing, the embedded form's owner properties are left as they were.
    ''' </summary>
    Private Sub VerArchivosCurso(ByVal myNodo As ArbolConsultas.NodoArbol)
        Dim myDr As DataRow
        myPanel_Arriba.Text = "Archivos del " & myNodo.Nombre

        Me.myBotonDocumentacion.Text = "      Picar documentación del curso"
        Me.myBotonDocumentacion.Image = GLOBAL_ResourceManager.GetObject("CarpetaAzul16")

        myDr = Comun.Datos.SelectRegistro("up_ArbolConsulta_Tipos_Select", "@IdTipo", myNodo.Tipo.IdTipo)

        If Not myDr Is Nothing Then
            ' The extra parentheses make VB pass these fields by value, so the call cannot
            ' reassign them even if its parameters are ByRef.
            AcoplarFormularioAControl((myPanel_Arriba), (myFormArchivos_Arriba))

            myFormArchivos_Arriba.PropiedadesDatos.IdTipoPropietario = Comun.Datos.IsNullOrNothing(myDr.Item("IdTipoPropietarioArchivo"), 0)
            myFormArchivos_Arriba.PropiedadesDatos.IdPropietario = myNodo.Id
            myFormArchivos_Arriba.PropiedadesDatos.NombrePropietario = myNodo.Nombre

            ' PostInicializacion comes last, after owner type, id and name are set.
            myFormArchivos_Arriba.PostInicializacion()
        End If

        ' The table is emptied and refilled in display order, so each part type can show a
        ' different set of controls.
        uxtblLayout.Controls.Clear()
        uxtblLayout.Controls.Add(myPanel_Arriba)
        uxtblLayout.Controls.Add(Me.myBotonDocumentacion)

        ' Row 0 takes the free height as a percentage and row 1 sizes itself to the button it
        ' holds here.
        uxtblLayout.RowStyles.Item(0).Height = 100
        uxtblLayout.RowStyles.Item(0).SizeType = SizeType.Percent
        uxtblLayout.RowStyles.Item(1).SizeType = SizeType.AutoSize

        For Each card As Control In uxtblLayout.Controls
            AplicaEstilosPersonalizados(card)
        Next
    End Sub
    ''' <summary>
    ''' Builds up to two file panels for an Alumno part: the top one for the node itself, typed from
    ''' the tree type row, and the centre one for its link to the root node, typed as
    ''' TiposPropietariosArchivos.AlumnosCurso with IdAlumnoCurso as owner.
    ''' </summary>
    Private Sub VerArchivosAlumno(ByVal myNodo As ArbolConsultas.NodoArbol)
        Dim myGestor As GestorParametros
        Dim myDr As DataRow

        myPanel_Arriba.Text = "Archivos del " & myNodo.Nombre
        myPanel_Centro.Text = "Archivos del " & myNodo.Nombre & " " & uxArbolConsulta_Partes.Raiz.Nombre

        Me.myBotonDocumentacion.Image = GLOBAL_ResourceManager.GetObject("CarpetaAmarilla16")
        Me.myBotonDocumentacion.Text = "      Picar documentación del alumno"

        myDr = Comun.Datos.SelectRegistro("up_ArbolConsulta_Tipos_Select", "@IdTipo", myNodo.Tipo.IdTipo)

        If Not myDr Is Nothing Then
            AcoplarFormularioAControl((myPanel_Arriba), (myFormArchivos_Arriba))

            myFormArchivos_Arriba.PropiedadesDatos.IdTipoPropietario = Comun.Datos.IsNullOrNothing(myDr.Item("IdTipoPropietarioArchivo"), 0)
            myFormArchivos_Arriba.PropiedadesDatos.IdPropietario = myNodo.Id
            myFormArchivos_Arriba.PropiedadesDatos.NombrePropietario = myNodo.Nombre

            myFormArchivos_Arriba.PostInicializacion()
        End If

        ' myDr is reused for the link row, so every check below refers to this lookup and not to
        ' the type row.
        myGestor = New GestorParametros
        myGestor.Add("@IdAlumno", myNodo.Id)
        myGestor.Add("@IdCurso", uxArbolConsulta_Partes.Raiz.Id)
        myDr = Comun.Datos.SelectRegistro("up_fx_AlumnosCurso_Select", myGestor)

        If Not myDr Is Nothing Then
            AcoplarFormularioAControl((myPanel_Centro), (myFormArchivos_Centro))

            myFormArchivos_Centro.PropiedadesDatos.IdTipoPropietario = TiposPropietariosArchivos.AlumnosCurso
            myFormArchivos_Centro.PropiedadesDatos.IdPropietario = Comun.Datos.IsNullOrNothing(myDr.Item("IdAlumnoCurso"), 0)
            myFormArchivos_Centro.PropiedadesDatos.NombrePropietario = myNodo.Nombre

            myFormArchivos_Centro.PostInicializacion()
        End If

        uxtblLayout.Controls.Clear()
        uxtblLayout.Controls.Add(myPanel_Arriba)
        ' Without a link row only the top panel and the button are added, so row 1 then holds the
        ' button and is auto-sized.
        If Not myDr Is Nothing Then uxtblLayout.Controls.Add(myPanel_Centro)
        uxtblLayout.Controls.Add(Me.myBotonDocumentacion)

        ' When the course link exists, both file rows are set to 100 percent, so they split the
        ' free height evenly above the button.
        uxtblLayout.RowStyles.Item(0).Height = 100
        uxtblLayout.RowStyles.Item(0).SizeType = SizeType.Percent
        uxtblLayout.RowStyles.Item(1).Height = 100
        uxtblLayout.RowStyles.Item(1).SizeType = If(myDr Is Nothing, SizeType.AutoSize, SizeType.Percent)

        For Each card As Control In uxtblLayout.Controls
            AplicaEstilosPersonalizados(card)
        Next
    End Sub
    ''' <summary>
    ''' Same two-panel build as VerArchivosAlumno for a Docente part, with the centre owner typed as
    ''' TiposPropietariosArchivos.DocentesCurso and identified by IdDocenteCurso.
    ''' </summary>
    Private Sub VerArchivosDocente(ByVal myNodo As ArbolConsultas.NodoArbol)
        Dim myGestor As GestorParametros
        Dim myDr As DataRow

        myPanel_Arriba.Text = "Archivos del " & myNodo.Nombre
        myPanel_Centro.Text = "Archivos del " & myNodo.Nombre & " " & uxArbolConsulta_Partes.Raiz.Nombre

        Me.myBotonDocumentacion.Image = GLOBAL_ResourceManager.GetObject("CarpetaVerde16")
        Me.myBotonDocumentacion.Text = "      Picar documentación del docente"

        myDr = Comun.Datos.SelectRegistro("up_ArbolConsulta_Tipos_Select", "@IdTipo", myNodo.Tipo.IdTipo)

        If Not myDr Is Nothing Then
            AcoplarFormularioAControl((myPanel_Arriba), (myFormArchivos_Arriba))

            myFormArchivos_Arriba.PropiedadesDatos.IdTipoPropietario = Comun.Datos.IsNullOrNothing(myDr.Item("IdTipoPropietarioArchivo"), 0)
            myFormArchivos_Arriba.PropiedadesDatos.IdPropietario = myNodo.Id
            myFormArchivos_Arriba.PropiedadesDatos.NombrePropietario = myNodo.Nombre

            myFormArchivos_Arriba.PostInicializacion()
        End If

        myGestor = New GestorParametros
        myGestor.Add("@IdDocente", myNodo.Id)
        myGestor.Add("@IdCurso", uxArbolConsulta_Partes.Raiz.Id)
        myDr = Comun.Datos.SelectRegistro("up_fx_DocentesCurso_Select", myGestor)

        If Not myDr Is Nothing Then
            AcoplarFormularioAControl((myPanel_Centro), (myFormArchivos_Centro))

            myFormArchivos_Centro.PropiedadesDatos.IdTipoPropietario = TiposPropietariosArchivos.DocentesCurso
            myFormArchivos_Centro.PropiedadesDatos.IdPropietario = Comun.Datos.IsNullOrNothing(myDr.Item("IdDocenteCurso"), 0)
            myFormArchivos_Centro.PropiedadesDatos.NombrePropietario = myNodo.Nombre

            myFormArchivos_Centro.PostInicializacion()
        End If

        ' Unlike VerArchivosAlumno, the centre panel and two percent rows are used whether or not
        ' the link row was found.
        uxtblLayout.Controls.Clear()
        uxtblLayout.Controls.Add(myPanel_Arriba)
        uxtblLayout.Controls.Add(myPanel_Centro)
        uxtblLayout.Controls.Add(Me.myBotonDocumentacion)

        uxtblLayout.RowStyles.Item(0).Height = 100
        uxtblLayout.RowStyles.Item(0).SizeType = SizeType.Percent
        uxtblLayout.RowStyles.Item(1).Height = 100
        uxtblLayout.RowStyles.Item(1).SizeType = SizeType.Percent

        For Each card As Control In uxtblLayout.Controls
            AplicaEstilosPersonalizados(card)
        Next

    End Sub
    ''' <summary>
    ''' Same two-panel build for an Empresa part, with the centre owner read from the IdEmpresaCurso
    ''' column of its link row.
    ''' </summary>
    Private Sub VerArchivosEmpresa(ByVal myNodo As ArbolConsultas.NodoArbol)
        Dim myGestor As GestorParametros
        Dim myDr As DataRow
        myPanel_Arriba.Text = "Archivos de la " & myNodo.Nombre
        myPanel_Centro.Text = "Archivos de la " & myNodo.Nombre & " " & uxArbolConsulta_Partes.Raiz.Nombre

        Me.myBotonDocumentacion.Image = GLOBAL_ResourceManager.GetObject("CarpetaRoja16")
        Me.myBotonDocumentacion.Text = "      Picar documentación de la empresa"

        myDr = Comun.Datos.SelectRegistro("up_ArbolConsulta_Tipos_Select", "@IdTipo", myNodo.Tipo.IdTipo)

        If Not myDr Is Nothing Then
            AcoplarFormularioAControl((myPanel_Arriba), (myFormArchivos_Arriba))

            myFormArchivos_Arriba.PropiedadesDatos.IdTipoPropietario = Comun.Datos.IsNullOrNothing(myDr.Item("IdTipoPropietarioArchivo"), 0)
            myFormArchivos_Arriba.PropiedadesDatos.IdPropietario = myNodo.Id
            myFormArchivos_Arriba.PropiedadesDatos.NombrePropietario = myNodo.Nombre

            myFormArchivos_Arriba.PostInicializacion()
        End If

        myGestor = New GestorParametros
        myGestor.Add("@IdEmpresa", myNodo.Id)
        myGestor.Add("@IdCurso", uxArbolConsulta_Partes.Raiz.Id)
        myDr = Comun.Datos.SelectRegistro("up_fx_Empresas_Cursos_Archivos_Select", myGestor)

        If Not myDr Is Nothing Then
            AcoplarFormularioAControl((myPanel_Centro), (myFormArchivos_Centro))

            myFormArchivos_Centro.PropiedadesDatos.IdTipoPropietario = 17
            myFormArchivos_Centro.PropiedadesDatos.IdPropietario = Comun.Datos.IsNullOrNothing(myDr.Item("IdEmpresaCurso"), 0)
            myFormArchivos_Centro.PropiedadesDatos.NombrePropietario = myNodo.Nombre

            myFormArchivos_Centro.PostInicializacion()
        End If

        uxtblLayout.Controls.Clear()

        uxtblLayout.Controls.Add(myPanel_Arriba)
        uxtblLayout.Controls.Add(myPanel_Centro)
        uxtblLayout.Controls.Add(Me.myBotonDocumentacion)

        uxtblLayout.RowStyles.Item(0).Height = 100
        uxtblLayout.RowStyles.Item(0).SizeType = SizeType.Percent
        uxtblLayout.RowStyles.Item(1).Height = 100
        uxtblLayout.RowStyles.Item(1).SizeType = SizeType.Percent

        For Each card As Control In uxtblLayout.Controls
            AplicaEstilosPersonalizados(card)
        Next
    End Sub

    ''' <summary>
    ''' The documentation button reuses the parts-tree double-click routing for the node selected
    ''' there, passing a synthetic left click with zero clicks and zero coordinates; its label and
    ''' icon were set by the VerArchivos call for that selection.
    ''' </summary>
    Private Sub VerDocumentacionPresencial(ByVal sender As Object, ByVal e As System.EventArgs)
        ConsultaArbol_Partes_DoubleClick(uxArbolConsulta_Partes, New TreeNodeMouseClickEventArgs(uxArbolConsulta_Partes.SelectedNode, Windows.Forms.MouseButtons.Left, 0, 0, 0))
    End Sub

#End Region


End Class
