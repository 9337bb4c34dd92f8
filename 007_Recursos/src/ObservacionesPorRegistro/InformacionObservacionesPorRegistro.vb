Imports System.ComponentModel
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.Datos

Namespace ObservacionesPorRegistro

    ''' <summary>
    ''' This is a designer component that adds an edit icon column to a search form's grid and shows
    ''' the notes form in a panel next to the clicked row. It is hidden from the toolbox.
    ''' </summary>
    <ToolboxItem(False)> _
    Public Class InformacionObservacionesPorRegistro
        Inherits ComponentModel.Component

#Region " Gets y sets de propiedades "

        ' Variables para el manejo del grid de observaciones por registro
        Private bModuloObservacionesPorRegistroActivo As Boolean = False
        ''' <summary>
        ''' Events are hooked with AddHandler on the grid present when
        ''' CargarModuloObservacionesPorRegistro runs. Setting a different grid afterwards does not
        ''' move those handlers.
        ''' </summary>
        Protected WithEvents myDataGridViewModuloObservacionesPorRegistro As Windows.Forms.DataGridView
        Private sNombreCampoObservaciones_Grid As String

        Private sNombreParametroId_ProcSelect As String
        Private sNombreCampoObservaciones_ProcSelect As String                              ' Procedimientos almacenados, parametros...
        Private sProcedimientoSelectObservaciones As String

        Private sNombreParametroId_ProcUpdate As String
        Private sNombreParametroObservaciones_ProcUpdate As String                           ' Procedimientos almacenados, parametros...
        Private sProcedimientoUpdateObservaciones As String

        Private WithEvents myObservacionesPorRegistroModiForm As ObservacionesPorRegistroModiForm
        Private myFormularioBusqueda As GalvaraFormBusqueda20
        ''' <summary>
        ''' The panel is Shared, so every instance of this component uses the same panel. Opening or
        ''' closing from one instance affects the others.
        ''' </summary>
        Private Shared myPanel As Windows.Forms.Panel

        ''' <summary>
        ''' Obtiene o establece si en este formulario está activo el módulo de observaciones por registro (ver los campos).
        ''' </summary>
        <Browsable(True)> _
        <DefaultValue(False)> _
        <Category("Varios (módulo de campos especificos)")> _
        <Description("Obtiene o establece si en este formulario está activo el módulo de observaciones por registro (ver los campos).")> _
        Public Property ModuloObservacionesPorRegistroActivo() As Boolean
            Get
                Return bModuloObservacionesPorRegistroActivo
            End Get
            Set(ByVal Value As Boolean)
                bModuloObservacionesPorRegistroActivo = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el griddonde se va a poner el botón para editar las observaciones.
        ''' </summary>
        <Browsable(True)> _
        <Category("Varios (modo selección)")> _
        <Description("Obtiene o establece el griddonde se va a poner el botón para editar las observaciones.")> _
        Public Property GridModuloObservacionesPorRegistro() As Windows.Forms.DataGridView
            Get
                Return myDataGridViewModuloObservacionesPorRegistro
            End Get
            Set(ByVal Value As Windows.Forms.DataGridView)
                myDataGridViewModuloObservacionesPorRegistro = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el NombreCampoObservaciones_Grid del grid principal de este formulario.
        ''' </summary>
        <Browsable(True)> _
        <Category("Varios (módulo de campos especificos)")> _
        <Description("Obtiene o establece el NombreCampoObservaciones_Grid del grid principal de este formulario.")> _
        Public Property NombreCampoObservaciones_Grid() As String
            Get
                Return sNombreCampoObservaciones_Grid
            End Get
            Set(ByVal Value As String)
                sNombreCampoObservaciones_Grid = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el NombreParametroId_ProcSelect del procedimineto select de este módulo.
        ''' </summary>
        <Browsable(True)> _
        <Category("Varios (módulo de campos especificos)")> _
        <Description("Obtiene o establece el NombreParametroId_ProcSelect del procedimineto select de este módulo.")> _
        Public Property NombreParametroId_ProcSelect() As String
            Get
                Return sNombreParametroId_ProcSelect
            End Get
            Set(ByVal Value As String)
                sNombreParametroId_ProcSelect = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el NombreCampoObservaciones_ProcSelect del procedimineto select de este módulo.
        ''' </summary>
        <Browsable(True)> _
        <Category("Varios (módulo de campos especificos)")> _
        <Description("Obtiene o establece el NombreCampoObservaciones_ProcSelect del procedimineto select de este módulo.")> _
        Public Property NombreCampoObservaciones_ProcSelect() As String
            Get
                Return sNombreCampoObservaciones_ProcSelect
            End Get
            Set(ByVal Value As String)
                sNombreCampoObservaciones_ProcSelect = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el ProcedimientoSelectObservaciones principal de este módulo.
        ''' </summary>
        <Browsable(True)> _
        <Category("Varios (módulo de campos especificos)")> _
        <Description("Obtiene o establece el ProcedimientoSelectObservaciones principal de este módulo.")> _
        Public Property ProcedimientoSelectObservaciones() As String
            Get
                Return sProcedimientoSelectObservaciones
            End Get
            Set(ByVal Value As String)
                sProcedimientoSelectObservaciones = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el NombreParametroId_ProcUpdate del procedimiento update de este módulo.
        ''' </summary>
        <Browsable(True)> _
        <Category("Varios (módulo de campos especificos)")> _
        <Description("Obtiene o establece el NombreParametroId_ProcUpdate del procedimiento update de este módulo.")> _
        Public Property NombreParametroId_ProcUpdate() As String
            Get
                Return sNombreParametroId_ProcUpdate
            End Get
            Set(ByVal Value As String)
                sNombreParametroId_ProcUpdate = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el NombreParametroObservaciones_ProcUpdate del procedimiento update de este módulo.
        ''' </summary>
        <Browsable(True)> _
        <Category("Varios (módulo de campos especificos)")> _
        <Description("Obtiene o establece el NombreParametroObservaciones_ProcUpdate del procedimiento update de este módulo.")> _
        Public Property NombreParametroObservaciones_ProcUpdate() As String
            Get
                Return sNombreParametroObservaciones_ProcUpdate
            End Get
            Set(ByVal Value As String)
                sNombreParametroObservaciones_ProcUpdate = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el ProcedimientoUpdateObservaciones principal de este módulo.
        ''' </summary>
        <Browsable(True)> _
        <Category("Varios (módulo de campos especificos)")> _
        <Description("Obtiene o establece el ProcedimientoUpdateObservaciones principal de este módulo.")> _
        Public Property ProcedimientoUpdateObservaciones() As String
            Get
                Return sProcedimientoUpdateObservaciones
            End Get
            Set(ByVal Value As String)
                sProcedimientoUpdateObservaciones = Value
            End Set
        End Property
#End Region

#Region " Activar el módulo de observaciones por registro "

        ''' <summary>
        ''' Activa el módulo de observaciones por registro en el formulario intecoform que se pase como parámetro (ponemos
        ''' un nuevo icono junto a la columna de observaciones)
        ''' </summary>
        ''' <param name="myFormulario"></param>
        Public Sub CargarModuloObservacionesPorRegistro(ByVal myFormulario As GalvaraFormBusqueda20)
            Dim bExisteColumna As Boolean
            Dim COL_MaxLength As Integer

            Try
                bExisteColumna = False

                ' Only the first form passed is kept. Later calls with another form still hook
                ' ResizeEnd and FormClosing on the first one.
                If myFormularioBusqueda Is Nothing Then
                    myFormularioBusqueda = myFormulario
                End If

                'sacamos los indices de las columnas que nos interesan
                If myDataGridViewModuloObservacionesPorRegistro.Columns.Count > 0 Then
                    For i As Integer = 0 To myDataGridViewModuloObservacionesPorRegistro.Columns.Count - 1
                        ' A column with this name that already exists (for example, one added in
                        ' the designer) is kept, and only its header tooltip is set. No second
                        ' column is inserted.
                        If myDataGridViewModuloObservacionesPorRegistro.Columns().Item(i).Name = "uxColumnIconoObservacionPorRegistro" Then
                            myDataGridViewModuloObservacionesPorRegistro.Columns().Item(i).ToolTipText = "Observaciones"
                            bExisteColumna = True
                        End If
                        If myDataGridViewModuloObservacionesPorRegistro.Columns().Item(i).DataPropertyName = myFormulario.InformacionObservacionesPorRegistro.NombreCampoObservaciones_Grid Then
                            ' The icon column goes right after the grid column bound to the
                            ' observations field. The field name is read from the form passed in.
                            ' If no column matches, this stays 0 and the icon lands at index 1. If
                            ' several match, the last one wins.
                            COL_MaxLength = myDataGridViewModuloObservacionesPorRegistro.Columns().Item(i).Index
                        End If
                    Next i
                End If

                If Not bExisteColumna Then
                    Dim ImageColumn As New DataGridViewImageColumn()
                    With ImageColumn
                        ' General
                        .Name = "uxColumnIconoObservacionPorRegistro"
                        .HeaderText = "Edit. Obs."
                        .Width = 30
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        .Resizable = DataGridViewTriState.True
                        .Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("LibroLapiz16"), Image)
                        ' Funcionalidad
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        .ToolTipText = "Editar observaciones"
                    End With

                    myDataGridViewModuloObservacionesPorRegistro.Columns().Insert(COL_MaxLength + 1, ImageColumn)
                End If
                ' Tratamiento del click en la nueva imagen
                AddHandler myDataGridViewModuloObservacionesPorRegistro.CellMouseClick, AddressOf MostrarFormularioObservacionesPorRegistro
                AddHandler myDataGridViewModuloObservacionesPorRegistro.CellToolTipTextNeeded, AddressOf myDataGridViewModuloObservacionesPorRegistro_CellToolTipTextNeeded

                ' The DataGridView changes the current cell on mouse down, and CellMouseClick
                ' fires on mouse up. So clicking an icon in another cell first closes any open
                ' panel here, and then the click handler opens the new one.
                AddHandler myDataGridViewModuloObservacionesPorRegistro.CurrentCellChanged, AddressOf CerrarObservacionesGridCurrentCellChanged
                AddHandler myDataGridViewModuloObservacionesPorRegistro.Sorted, AddressOf CerrarObservacionesGridSorted
                AddHandler myDataGridViewModuloObservacionesPorRegistro.Scroll, AddressOf CerrarObservacionesGridScroll
                ' DataSourceChanged reuses the Sorted handler, because both only need to close the
                ' panel.
                AddHandler myDataGridViewModuloObservacionesPorRegistro.DataSourceChanged, AddressOf CerrarObservacionesGridSorted

                AddHandler myFormularioBusqueda.ResizeEnd, AddressOf CerrarObservacionesGridResizeEnd
                ' FormClosing uses the ResizeEnd handler, so an open panel is closed before the
                ' form goes away.
                AddHandler myFormularioBusqueda.FormClosing, AddressOf CerrarObservacionesGridResizeEnd

            Catch ex As Exception
                LogModulo(ex, Me, True, "CargarModuloObservacionesPorRegistro")
            Finally
            End Try
        End Sub

        Private Sub myDataGridViewModuloObservacionesPorRegistro_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As DataGridViewCellToolTipTextNeededEventArgs)
            Try
                ' Verificamos que se trate de la columna con la imagen
                If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 AndAlso CType(sender, DataGridView).Columns(e.ColumnIndex).Name = "uxColumnIconoObservacionPorRegistro" Then
                    e.ToolTipText = "Editar observaciones"
                End If
            Catch ex As Exception
                LogModulo(ex, Me, True, "myDataGridViewModuloObservacionesPorRegistro_CellToolTipTextNeeded")
            End Try
        End Sub


        ''' <summary>
        ''' Volvemos a poner todas las imagenes en sus respectivas celdas, porque al estar ordenando el grid y eso ... desaparecen ... :-/
        ''' </summary>
        Public Sub CargarIconosGrid()
            Try
                myDataGridViewModuloObservacionesPorRegistro.SuspendLayout()
                For Each myRow As Windows.Forms.DataGridViewRow In myDataGridViewModuloObservacionesPorRegistro.Rows
                    ' This must be called by the caller after a sort or reload, because it is not
                    ' hooked to any event here. It throws (and logs) if the icon column does not
                    ' exist.
                    CType(myRow.Cells().Item("uxColumnIconoObservacionPorRegistro"), DataGridViewImageCell).Value = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("LibroLapiz16"), Image)
                Next
                myDataGridViewModuloObservacionesPorRegistro.ResumeLayout()
            Catch ex As Exception
                LogModulo(ex, Me, True, "CargarIconosGrid")
            End Try
        End Sub

#End Region

#Region " Tratamiento de mostrar/cerrar el formulario "

        ''' <summary>
        ''' Mostraremos un formulario con el campos observaciones focuseado, a modo de textbox auxiliar (siempre que modulo observ. por reg. esté activo).
        ''' </summary>
        Private Sub MostrarFormularioObservacionesPorRegistro(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            Try
                ' Simpre que el grid exista ...
                If ModuloObservacionesPorRegistroActivo AndAlso Not (myDataGridViewModuloObservacionesPorRegistro Is Nothing) AndAlso _
                    Not (myDataGridViewModuloObservacionesPorRegistro.Columns("uxColumnIconoObservacionPorRegistro") Is Nothing) Then
                    ' Verifiamos que se trate de la columna con la imagen
                    If e.ColumnIndex = myDataGridViewModuloObservacionesPorRegistro.Columns("uxColumnIconoObservacionPorRegistro").Index AndAlso e.RowIndex >= 0 Then
                        Dim CurrentDataRow As DataRow = CogeRegistro(myDataGridViewModuloObservacionesPorRegistro.Rows(e.RowIndex))

                        ' The form must exist before ConfigurarPanel, which reads its Width and
                        ' Height to size and place the panel. Because the field is WithEvents,
                        ' this assignment also hooks FinGuardado for the new instance.
                        CerrarFormularioObservacionesPorRegistro()
                        myObservacionesPorRegistroModiForm = New ObservacionesPorRegistroModiForm()
                        ConfigurarPanel(sender, e)

                        ' Drawing of both the panel and the form is suspended while the form is
                        ' docked and configured, and resumed after BringToFront.
                        SuspendDrawing(myPanel)
                        SuspendDrawing(myObservacionesPorRegistroModiForm)

                        ' The id column is named by the search form. A DBNull or non-numeric value
                        ' makes CInt throw, and the panel is not shown (the error is logged).
                        myObservacionesPorRegistroModiForm.Id = CInt(CurrentDataRow.Item(myFormularioBusqueda.NombreIdRegistro))
                        myObservacionesPorRegistroModiForm.InformacionObservacionesPorRegistro = Me
                        myObservacionesPorRegistroModiForm.DataRowActual = CurrentDataRow

                        ' When the form does not allow editing, the panel opens read-only, but the
                        ' notes can still be viewed.
                        If Not myFormularioBusqueda.InformacionObservacionesPorRegistro_PermitirEditarObservaciones() Then
                            myObservacionesPorRegistroModiForm.ModoVer = True
                        End If

                        AcoplarFormularioAControl(myPanel, myObservacionesPorRegistroModiForm)

                        myObservacionesPorRegistroModiForm.BringToFront()

                        ResumeDrawing(myPanel)
                        ResumeDrawing(myObservacionesPorRegistroModiForm)
                    End If
                End If
            Catch ex As Exception
                LogModulo(ex, Me, True, "MostrarFormularioObservacionesPorRegistro")
            End Try
        End Sub

        Private Sub ConfigurarPanel(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            Try
                If myPanel Is Nothing Then myPanel = New Windows.Forms.Panel()
                Dim puntoCelda As Point = myDataGridViewModuloObservacionesPorRegistro.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True).Location
                ' Width and height come from CurrentCell, not the clicked cell. This relies on the
                ' clicked cell already being current, and throws (and is logged) if there is no
                ' current cell.
                Dim anchoCelda As Integer = myDataGridViewModuloObservacionesPorRegistro.CurrentCell.Size.Width
                Dim altoCelda As Integer = myDataGridViewModuloObservacionesPorRegistro.CurrentCell.Size.Height

                ' The panel goes into the grid's parent, so the cell position (relative to the
                ' grid) is shifted by the grid's Location. This value puts the panel's right edge
                ' on the cell's left edge. For example, cell X 400, grid X 10 and form width 250
                ' give 160, so the panel ends at 410.
                Dim distanciaHorizontalIzda As Integer = puntoCelda.X + myDataGridViewModuloObservacionesPorRegistro.Location.X - myObservacionesPorRegistroModiForm.Width
                Dim distanciaVerticalInferior As Integer = myDataGridViewModuloObservacionesPorRegistro.Height - puntoCelda.Y - altoCelda
                Dim distanciaVerticalSuperior As Integer = puntoCelda.Y - myDataGridViewModuloObservacionesPorRegistro.ColumnHeadersHeight
                Dim distanciaHorizontalDerecha As Integer = myDataGridViewModuloObservacionesPorRegistro.Width - puntoCelda.X - anchoCelda
                Dim distanciaVertical As Integer
                Dim bEstoyPintandoParaArriba As Boolean = False

                ' Coloca en posición horizontal el panel a la izquierda de la celda si no cabe a la derecha
                If distanciaHorizontalDerecha < myObservacionesPorRegistroModiForm.Width Then
                    myPanel.Left = distanciaHorizontalIzda
                Else
                    ' This equals cell X + grid X + cell width, so the panel starts at the cell's
                    ' right edge. With the numbers above and a 30 wide cell it gives 440. It is
                    ' used only when the room right of the cell (grid width - cell X - cell width)
                    ' is at least the form width.
                    myPanel.Left = distanciaHorizontalIzda + anchoCelda + myObservacionesPorRegistroModiForm.Width
                End If

                If distanciaVerticalInferior < myObservacionesPorRegistroModiForm.Height Then
                    bEstoyPintandoParaArriba = True
                    distanciaVertical = distanciaVerticalSuperior
                Else
                    distanciaVertical = distanciaVerticalInferior
                End If
                ' The fit test is strict (<), so a form exactly as tall as the space counts as not
                ' fitting.
                If myObservacionesPorRegistroModiForm.Height < distanciaVertical Then
                    If bEstoyPintandoParaArriba Then
                        ' Coloca en posición vertical el panel por encima de celda, siempre que quepa
                        myPanel.Top = puntoCelda.Y + myDataGridViewModuloObservacionesPorRegistro.Location.Y - myObservacionesPorRegistroModiForm.Height
                    Else
                        ' Coloca en posición vertical el panel por debajo de la celda, siempre que quepa
                        myPanel.Top = puntoCelda.Y + myDataGridViewModuloObservacionesPorRegistro.Location.Y + altoCelda
                    End If
                Else
                    ' The form does not fit in the chosen space. Going up, the top becomes grid Y
                    ' + ColumnHeadersHeight (just under the headers), so the panel may cover the
                    ' clicked row. For example, cell Y 300, headers 25 and form height 300 give
                    ' top 25 and bottom 325. Going down, it still starts under the cell and may
                    ' run past the grid.
                    If bEstoyPintandoParaArriba Then
                        myPanel.Top = puntoCelda.Y + myDataGridViewModuloObservacionesPorRegistro.Location.Y - distanciaVertical
                    Else
                        myPanel.Top = puntoCelda.Y + myDataGridViewModuloObservacionesPorRegistro.Location.Y + altoCelda
                    End If
                End If

                myPanel.Width = myObservacionesPorRegistroModiForm.Width
                myPanel.Height = myObservacionesPorRegistroModiForm.Height
                myPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

                ' The panel is added to the grid's parent, not to the grid, so it can extend past
                ' the grid's bounds. BringToFront keeps it drawn over the grid.
                myDataGridViewModuloObservacionesPorRegistro.Parent.Controls.Add(myPanel)
                myPanel.BringToFront()
            Catch ex As Exception
                LogModulo(ex, Me, True, "ConfigurarPanel")
            End Try
        End Sub

#Region " myObservacionesPorRegistroModiForm_FinGuardado "
        ''' <summary>
        ''' Evento que salta cuando se ha guardado de forma satifactoria, y que debemos usar para cambiar el valor de la columna observaciones del grid.
        ''' </summary>
        Private Sub myObservacionesPorRegistroModiForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myObservacionesPorRegistroModiForm.FinGuardado
            Try
                ' The saved text is written into the DataRow captured when the panel opened, under
                ' the column named by NombreCampoObservaciones_Grid. The grid shows it through its
                ' binding.
                myObservacionesPorRegistroModiForm.DataRowActual.Item(NombreCampoObservaciones_Grid) = myObservacionesPorRegistroModiForm.TextoObservacionesModificado
            Catch ex As Exception
                LogModulo(ex, Me, True, "myObservacionesPorRegistroModiForm_FinGuardado")
            End Try
        End Sub
#End Region

        ''' <summary>
        ''' Método de borrar el formulario.
        ''' </summary>
        Public Sub CerrarFormularioObservacionesPorRegistro()
            Try
                ' Scroll and CurrentCellChanged can fire many times in a row. After the first
                ' close, the form is Nothing, so the rest return here.
                If myObservacionesPorRegistroModiForm Is Nothing Then Exit Sub
                If Not IsNullOrNothing(myPanel) Then
                    Dim ex As Exception
                    Try
                        ' Errors while suspending drawing are ignored on purpose, so that the form
                        ' is still undocked, closed and cleared.
                        SuspendDrawing(myPanel)
                    Catch ex
                    End Try

                    DesacoplarFormularioDeControl(myPanel, myObservacionesPorRegistroModiForm)
                End If

                ' The form is closed before its reference is cleared. Setting the WithEvents field
                ' to Nothing also unhooks FinGuardado.
                myObservacionesPorRegistroModiForm.Close()
                myObservacionesPorRegistroModiForm = Nothing

                If Not IsNullOrNothing(myPanel) Then
                    Try
                        ResumeDrawing(myPanel)
                    Catch ex As Exception
                    End Try

                    ' The panel is hidden and disposed, which also removes it from its parent.
                    myPanel.Visible = False
                    myPanel.Dispose()
                End If
                ' Clearing the shared reference makes the next ConfigurarPanel create a new Panel.
                myPanel = Nothing

            Catch ex As Exception
                LogModulo(ex, Me, True, "CerrarFormularioObservacionesPorRegistro")
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' Mecanismo que cerrará los formularios cuando ocurra algún evento en el grid controlado.
        ''' </summary>
        Private Sub CerrarObservacionesGridScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
            CerrarFormularioObservacionesPorRegistro()
        End Sub

        ''' <summary>
        ''' Mecanismo que cerrará los formularios cuando ocurra algún evento en el grid controlado.
        ''' </summary>
        Private Sub CerrarObservacionesGridCurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            CerrarFormularioObservacionesPorRegistro()
        End Sub

        ''' <summary>
        ''' Mecanismo que cerrará los formularios cuando ocurra algún evento en el grid controlado.
        ''' </summary>
        Private Sub CerrarObservacionesGridResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs)
            CerrarFormularioObservacionesPorRegistro()
        End Sub

        ''' <summary>
        ''' Mecanismo que cerrará los formularios cuando ocurra algún evento en el grid controlado.
        ''' </summary>
        Private Sub CerrarObservacionesGridSorted(ByVal sender As Object, ByVal e As System.EventArgs)
            CerrarFormularioObservacionesPorRegistro()
        End Sub

#End Region

    End Class

End Namespace
