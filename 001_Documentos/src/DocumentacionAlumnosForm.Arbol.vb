' Runs the tree tab of the student documentation search form. Each time the main search starts, a
' second ThreadConsulta loads the tree from its own stored procedure, reusing a clone of the main
' search's parameters. Tree selection and grid selection are kept in step: each handler is
' detached while the other control is changed in code and reattached afterwards, so a change made
' in code does not bounce back. Selecting a node of type 17 or 20 opens a side panel with two
' embedded file forms. Double-clicking a node, or pressing the panel button, opens a documentation
' form for that node.
Imports System.Windows.Forms
Imports Recursos
Imports Recursos.Comun
Imports System.Drawing
Imports Recursos.Comun.Threads
Imports Recursos.Comun.InteractividadForms

Partial Public Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "Propiedades"
#End Region

#Region "Inicializar Elementos"
    ''' <summary>
    ''' Inicializa elementos necesarios para el arbol
    ''' </summary>
    Private Sub InicializarElementosArbol()
        Try
            ' The file panel starts collapsed. ConsultaArbol_AfterSelect widens it only when a
            ' node of type 17 or 20 is selected.
            uxpnlArchivos.Width = 0

            'Inicializar Panel Archivos Arriba
            myFormArchivos_Arriba.PropiedadesVarias.MostrarArchivosNoAsignadosPropietario = False
            myFormArchivos_Arriba.PropiedadesVisuales.OcultarFiltros = True
            ' No data is loaded when the form opens. Each embedded form loads only after
            ' VerArchivosAlumno sets its owner and calls PostInicializacion.
            myFormArchivos_Arriba.PropiedadesVisuales.CargarDatosAlIniciar = False

            'Inicializar Panel Archivos Centro
            myFormArchivos_Centro.PropiedadesVarias.MostrarArchivosNoAsignadosPropietario = False
            myFormArchivos_Centro.PropiedadesVisuales.OcultarFiltros = True
            myFormArchivos_Centro.PropiedadesVisuales.CargarDatosAlIniciar = False

            'Acoplar paneles
            myPanel_Arriba.Dock = DockStyle.Fill
            myPanel_Centro.Dock = DockStyle.Fill

            'Inicializar boton documentacion presencial
            myBotonDocumentacion.AutoSize = True
            myBotonDocumentacion.ImageAlign = ContentAlignment.MiddleLeft
            ' Both embedded forms share one Shown handler, which hides their own menu and bottom
            ' tool strip.
            AddHandler myFormArchivos_Arriba.Shown, AddressOf InicializarFormularioArchivos
            AddHandler myFormArchivos_Centro.Shown, AddressOf InicializarFormularioArchivos

            'Inicializar consulta arbol
            AddHandler myThreadConsulta.InicioBusqueda, AddressOf InicioConsultaArbol
            AddHandler myThreadConsulta.FinBusqueda, AddressOf FinConsultaGrid


            'handler boton documentacion
            AddHandler myBotonDocumentacion.Click, AddressOf VerDocumentacionPresencial
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub InicializarFormularioArchivos(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The cast works because this handler is attached only to the two Archivos2Form instances.
        Dim formulario As General.Archivos2Form = sender
        formulario.MenuStrip.Visible = False
        formulario.ToolStripContainer.BottomToolStripPanel.Visible = False
    End Sub

#End Region

#Region "Consultas"


#Region "Consulta arbol"

    Private Sub InicioConsultaArbol(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim myNombreProcedimiento As String = "up_ArbolConsulta_DocumentacionAlumnos"

            ' Each search creates its own thread with a new DataSet. Cloning the parameters gives
            ' the tree query the same filters without sharing the main thread's parameter object.
            Dim mythread As ThreadConsulta = New ThreadConsulta(Me, myNombreProcedimiento, New DataSet, 1)
            AddHandler mythread.FinBusqueda, AddressOf FinConsultaArbol
            mythread.GestorParametros = myThreadConsulta.GestorParametros.Clonar()
            mythread.Ejecuta()

            ' Both selection handlers stay detached while the queries run. FinConsultaArbol
            ' reattaches the tree handler and FinConsultaGrid reattaches the grid handler, each on
            ' its own.
            RemoveHandler uxArbolConsulta.AfterSelect, AddressOf ConsultaArbol_AfterSelect
            RemoveHandler uxgrdAlumnos.SelectionChanged, AddressOf uxgrdAlumnos_Seleccion
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub FinConsultaArbol(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ' The tree data is read from the second table of the DataSet that the stored procedure
            ' returned.
            Dim myTablaConsultaResultante As DataTable = CType(sender, ThreadConsulta).DataSet.Tables(1)


            ' When there is no table, the tree keeps the data it already had.
            If myTablaConsultaResultante IsNot Nothing Then
                uxArbolConsulta.TablaConsulta = myTablaConsultaResultante
            End If

            AddHandler uxArbolConsulta.AfterSelect, AddressOf ConsultaArbol_AfterSelect
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

    Private Sub FinConsultaGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        AddHandler uxgrdAlumnos.SelectionChanged, AddressOf uxgrdAlumnos_Seleccion
    End Sub

#End Region

#Region "Eventos"

#Region "Formulario"

    Private Sub ConsultaArbol_DoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles uxArbolConsulta.NodeMouseDoubleClick
        Dim myGestor As New GestorParametros
        ' The parent node is read for every node but used only for types 17 and 20, where it
        ' supplies the course id.
        Dim myNodo As General.ArbolConsultas.NodoArbol = e.Node
        Dim myNodoPadre As General.ArbolConsultas.NodoArbol = myNodo.Parent
        Dim myRegistro As DataRow

        If (myNodo.Tipo IsNot Nothing) Then
            Select Case myNodo.Tipo.IdTipo
                ' For types 15 and 16, the node's own Id goes to the new form.
                Case 15, 16
                    Dim myformulario As New DocumentacionPresencialCursoModiForm
                    myformulario.Id = myNodo.Id
                    myformulario.Show()

                Case 17, 20
                    ' The student id (this node) and the course id (the parent node) are looked up
                    ' together to get the IdAlumnoCurso record. If no row comes back, no form
                    ' opens.
                    myGestor.Add("@IdAlumno", myNodo.Id)
                    myGestor.Add("@IdCurso", myNodoPadre.Id)
                    myRegistro = SelectRegistro("up_fx_AlumnosCurso_Select", myGestor)

                    If (myRegistro IsNot Nothing) Then
                        Dim myFormularioAlumno = New DocumentacionPresencialAlumnoModiForm
                        ' The form receives the parent's Id and the IdAlumnoCurso value, which
                        ' falls back to 0 when the column is null.
                        myFormularioAlumno.Id = myNodoPadre.Id
                        myFormularioAlumno.IdAlumnoCurso = IsNullOrNothing(myRegistro("IdAlumnoCurso"), 0)
                        myFormularioAlumno.Show()
                    End If
            End Select
        End If
    End Sub

    Private Sub ConsultaArbol_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim myNodo As General.ArbolConsultas.NodoArbol = e.Node
        Dim myNodoPadre As General.ArbolConsultas.NodoArbol = myNodo.Parent
        Dim myRegistro As DataRow
        Dim myGestor As GestorParametros

        Try
            ' The grid handler is detached so that SeleccionaRegistro does not fire
            ' uxgrdAlumnos_Seleccion, which would select the tree node again.
            RemoveHandler uxgrdAlumnos.SelectionChanged, AddressOf uxgrdAlumnos_Seleccion
            If (myNodo.Tipo IsNot Nothing AndAlso (myNodo.Tipo.IdTipo = 17 Or myNodo.Tipo.IdTipo = 20)) Then
                myGestor = New GestorParametros
                myGestor.Add("@IdAlumno", myNodo.Id)
                myGestor.Add("@IdCurso", myNodoPadre.Id)
                myRegistro = SelectRegistro("up_fx_AlumnosCurso_Select", myGestor)
                If myRegistro IsNot Nothing Then
                    SeleccionaRegistro(uxgrdAlumnos, "uxColumnIdAlumnoCurso", IsNullOrNothing(myRegistro("IdAlumnoCurso"), 0))
                End If


                ' Integer division gives half the tab's width. For example, a width of 801 gives
                ' 400.
                uxpnlArchivos.Width = uxTabArbol.Width \ 2
                VerArchivosAlumno(myNodo)
            Else
                ' Any other node clears the grid's current cell and collapses the file panel.
                uxgrdAlumnos.CurrentCell = Nothing
                uxpnlArchivos.Width = 0
            End If
            AddHandler uxgrdAlumnos.SelectionChanged, AddressOf uxgrdAlumnos_Seleccion
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdAlumnos_Seleccion(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The grid's current row supplies the id used to find the matching tree node.
        Dim myRegistro As DataRow = CogeRegistroActual(uxgrdAlumnos)
        Try
            If (myRegistro IsNot Nothing) Then
                ' The tree handler is detached so that selecting a node in code does not run
                ' ConsultaArbol_AfterSelect and reselect the grid row.
                RemoveHandler uxArbolConsulta.AfterSelect, AddressOf ConsultaArbol_AfterSelect
                ' The same id is tried as a type 17 node and then as a type 20 node.
                uxArbolConsulta.SeleccionaNodo(myRegistro(NombreIdRegistro), 17, Nothing)
                uxArbolConsulta.SeleccionaNodo(myRegistro(NombreIdRegistro), 20, Nothing)
                AddHandler uxArbolConsulta.AfterSelect, AddressOf ConsultaArbol_AfterSelect
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

    Private Sub uxTabPanel_Selected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles uxTabPanel.Selected
        ' Switching to the tree tab gives the tree the keyboard focus.
        If e.TabPage Is uxTabArbol Then
            uxArbolConsulta.Select()
        End If
    End Sub

#End Region

    'Visualizar los archivos del alumno especificado en el arbol
    Private Sub VerArchivosAlumno(ByVal myNodo As General.ArbolConsultas.NodoArbol)
        Dim myNodoPadre As General.ArbolConsultas.NodoArbol = myNodo.Parent
        ' Both panel titles use the node's name. The centre title also adds the parent node's
        ' name.
        myPanel_Arriba.Text = "Archivos del " & myNodo.Nombre
        myPanel_Centro.Text = "Archivos del " & myNodo.Nombre & " " & myNodoPadre.Nombre

        'Visualizar boton documentacion Presencial
        myBotonDocumentacion.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("CarpetaAmarilla16"), Image)
        myBotonDocumentacion.Text = "      Picar documentación del alumno"

        'Archivo Alumno
        Dim myRegistro As DataRow = SelectRegistro("up_ArbolConsulta_Tipos_Select", "@IdTipo", myNodo.Tipo.IdTipo)

        If (myRegistro IsNot Nothing) Then
            AcoplarFormularioAControl((myPanel_Arriba), (myFormArchivos_Arriba))
            myFormArchivos_Arriba.PropiedadesDatos.IdTipoPropietario = IsNullOrNothing(myRegistro("IdTipoPropietarioArchivo"), 0)
            myFormArchivos_Arriba.PropiedadesDatos.IdPropietario = myNodo.Id
            myFormArchivos_Arriba.PropiedadesDatos.NombrePropietario = myNodo.Nombre
            myFormArchivos_Arriba.PostInicializacion()
        End If

        'Archivo Alumnocurso
        Dim myGestor As New GestorParametros
        myGestor.Add("@IdAlumno", myNodo.Id)
        myGestor.Add("@IdCurso", myNodoPadre.Id)
        myRegistro = SelectRegistro("up_fx_AlumnosCurso_Select", myGestor)

        If (myRegistro IsNot Nothing) Then
            ' The centre form's owner is the student-course record found for this node and its
            ' parent. Its id falls back to 0 when the column is null.
            AcoplarFormularioAControl((myPanel_Centro), (myFormArchivos_Centro))
            myFormArchivos_Centro.PropiedadesDatos.IdTipoPropietario = BrataFen.ComunFG.Datos.TiposPropietariosArchivos.AlumnosCurso
            myFormArchivos_Centro.PropiedadesDatos.IdPropietario = IsNullOrNothing(myRegistro("IdAlumnoCurso"), 0)
            myFormArchivos_Centro.PropiedadesDatos.NombrePropietario = myNodo.Nombre
            myFormArchivos_Centro.PostInicializacion()
        End If

        ' The panel's child controls are rebuilt on every call. Rows 0 and 1 both take 100
        ' percent, so the two file panels share the space equally.
        uxpnlArchivos.Controls.Clear()
        uxpnlArchivos.Controls.Add(myPanel_Arriba)
        uxpnlArchivos.Controls.Add(myPanel_Centro)
        uxpnlArchivos.Controls.Add(myBotonDocumentacion)
        uxpnlArchivos.RowStyles(0).Height = 100
        uxpnlArchivos.RowStyles(0).SizeType = SizeType.Percent
        uxpnlArchivos.RowStyles(1).Height = 100
        uxpnlArchivos.RowStyles(1).SizeType = SizeType.Percent

        ' Custom styles are applied after every control has been added.
        For Each myControl As Control In uxpnlArchivos.Controls
            AplicaEstilosPersonalizados(myControl)
        Next
    End Sub

    Private Sub VerDocumentacionPresencial(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The button reuses the double-click logic by passing the selected node in a left click
        ' built in code at position 0,0. Nothing happens when no node is selected.
        If uxArbolConsulta.SelectedNode IsNot Nothing Then
            ConsultaArbol_DoubleClick(uxArbolConsulta, New TreeNodeMouseClickEventArgs(uxArbolConsulta.SelectedNode, MouseButtons.Left, 0, 0, 0))
        End If
    End Sub

    Private Delegate Sub ActualizarDatosAlumnoCursoDelegate(ByRef myDataRow As DataRow)

    Private Delegate Sub ActualizarDatosAlumnoCursoSelecionadoDelegate()

    Private Delegate Sub ActualizarDatosAlumnoDelegate()

End Class
