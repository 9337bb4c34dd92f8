' Lets the user design or edit an ActiveReports layout over data copied from a DataGridView, then
' passes the serialized layout to the base form's save step. The caller must set myDataGrid,
' NombreFormularioProcedencia, IdAgrupado, ModoWebService and GuardadoNuevoMetodo before
' initialization, because PreInicializacion and PostInicializacion read them. When Id is 0 a blank
' report is created; otherwise the stored layout bytes are loaded. In both cases FormateaDatos
' builds the report's data source from the grid. ValidarDatos checks the name and, for new
' reports, its uniqueness, and GuardarDatos writes the layout as XML bytes into the save
' parameters.
Imports Recursos.Comun.Datos

Friend Class InformesGeneradosModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20
#Region " Variables "
    Private _myDataGrid As DataGridView
    Private _NombreFormularioProcedencia As String
    Private _IdAgrupado As Integer
    Private _ModoWebService As Boolean
    Private _GuardadoNuevoMetodo As Boolean = True
    Public Property myDataGrid() As DataGridView
        Get
            Return _myDataGrid
        End Get
        Set(ByVal value As DataGridView)
            _myDataGrid = value
        End Set
    End Property
    Public Property NombreFormularioProcedencia() As String
        Get
            Return _NombreFormularioProcedencia
        End Get
        Set(ByVal value As String)
            _NombreFormularioProcedencia = value
        End Set
    End Property
    Public Property IdAgrupado() As Integer
        Get
            Return _IdAgrupado
        End Get
        Set(ByVal value As Integer)
            _IdAgrupado = value
        End Set
    End Property
    Public Property ModoWebService() As Boolean
        Get
            Return _ModoWebService
        End Get
        Set(ByVal value As Boolean)
            _ModoWebService = value
        End Set
    End Property
    Public Property GuardadoNuevoMetodo() As Boolean
        Get
            Return _GuardadoNuevoMetodo
        End Get
        Set(ByVal value As Boolean)
            _GuardadoNuevoMetodo = value
        End Set
    End Property
#End Region
#Region " Inicializacion "

    ''' <summary>
    ''' Connects the toolbox to the designer and docks five designer tool strips in the top panel;
    ''' the second argument of Join is the panel row, so the last two sit on row 1 and the others on
    ''' row 0.
    ''' </summary>
    Public Overrides Sub PreInicializacion()
        Me.uxDesigner.Toolbox = Me.uxToolbox
        With Me.uxToolStripContainer.TopToolStripPanel
            .Join(Me.uxDesigner.CreateToolStrips(CType(5, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 0)
            .Join(Me.uxDesigner.CreateToolStrips(CType(4, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 0)
            .Join(Me.uxDesigner.CreateToolStrips(CType(3, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 0)
            .Join(Me.uxDesigner.CreateToolStrips(CType(7, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 1)
            .Join(Me.uxDesigner.CreateToolStrips(CType(6, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 1)
        End With
        If ModoWebService Then
            iTipoAccesoDatos = Comun.ControlUX.TipoAccesoDatosFormulario.Personalizado
        End If
        ' The origin controls are shown only when the caller supplied a grouping id above zero or
        ' a non-empty form name.
        Me.uxcmbAgrupadoOrigen.Visible = IdAgrupado > 0
        Me.uxtxtFormularioOrigen.Visible = Not (String.IsNullOrEmpty(NombreFormularioProcedencia))
    End Sub
    ''' <summary>
    ''' Returns an empty table without querying anything, yet PostInicializacion reads
    ''' myDataTable.Rows(0) whenever Id is not 0.
    ''' </summary>
    Public Overrides Function CargarDatos() As DataTable
        Return New DataTable
    End Function

    Public Overrides Sub CargarControles()

    End Sub

    Public Overrides Sub PostInicializacion()

        ' A new report hides the name box in web-service mode, copies the origin values into their
        ' controls and starts a blank layout whose PageHeader1 and Detail1 sections get heights of
        ' 0.5 and 0.25.
        If Id = 0 Then
            Me.uxtxtInformeGenerado.Visible = Not (Me.ModoWebService)
            Me.uxtxtFormularioOrigen.Valor = Me.NombreFormularioProcedencia
            Me.uxcmbAgrupadoOrigen.Valor = Me.IdAgrupado
            Me.uxDesigner.NewReport()
            Me.uxDesigner.Report.Sections("PageHeader1").Height = 0.5F
            Me.uxDesigner.Report.Sections("Detail1").Height = 0.25F
        Else
            Dim arep As New DataDynamics.ActiveReports.ActiveReport
            ' The Informe column holds the XML bytes written by GuardarDatos; they are wrapped in
            ' a memory stream and XML reader so LoadLayout can parse them, and the loaded report
            ' replaces the designer's.
            arep.LoadLayout(New System.Xml.XmlTextReader(New System.IO.MemoryStream(CType(myDataTable.Rows(0).Item("Informe"), Byte()))))
            Me.uxDesigner.Report = arep
        End If
        'Antes el MyDataTable tenía el DataSource Enlace, es preferible utilizar un formato propio que podrá ser modificado en el futuro sin perder la estetica.
        Me.uxDesigner.Report.DataSource = FormateaDatos(Me.myDataGrid)
    End Sub

#End Region

#Region "Funciones propias del formulario"

    Private Sub InformesGeneradosModiForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' In web-service mode the save button is hidden; any failure is logged rather than
            ' raised.
            myToolStripButtonGuardar.Visible = Not (Me.ModoWebService)
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Creates one column per grid column that is visible, has a ValueType and has a
    ''' DataPropertyName, copying that column's cell values by row. Example: three rows with columns
    ''' A (hidden), B and C: B adds rows 0 to 2 and C fills those same rows. A duplicate column name
    ''' makes Columns.Add throw; the exception is logged and the table built so far is returned. A
    ''' grid with no qualifying column yields a table with no columns and no rows.
    ''' </summary>
    Private Function FormateaDatos(ByVal source As DataGridView) As DataTable
        Dim datos As New DataTable
        Dim currentColumn As Integer
        Dim currentRow As Integer
        Dim currentParameter As Integer
        Try
            For currentParameter = 0 To source.Columns.Count - 1
                If source.Columns(currentParameter).Visible AndAlso Not (IsNullOrNothing(source.Columns(currentParameter).ValueType)) AndAlso Not (String.IsNullOrEmpty(source.Columns(currentParameter).DataPropertyName)) Then
                    If Me.GuardadoNuevoMetodo Then
                        datos.Columns.Add(source.Columns(currentParameter).DataPropertyName, source.Columns(currentParameter).ValueType)
                    Else
                        datos.Columns.Add(source.Columns(currentParameter).HeaderText, source.Columns(currentParameter).ValueType)
                    End If

                    ' Index of the column just added, used for every cell of this grid column.
                    currentColumn = datos.Columns.Count - 1
                    For currentRow = 0 To source.Rows.Count - 1
                        ' Rows are appended only while the first qualifying column is copied,
                        ' since only then does currentRow reach datos.Rows.Count.
                        If currentRow = datos.Rows.Count Then
                            datos.Rows.Add(datos.NewRow)
                        End If
                        datos.Rows(currentRow).Item(currentColumn) = source.Rows(currentRow).Cells(currentParameter).Value
                    Next
                End If
            Next
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
        Return datos
    End Function


#End Region

#Region " Validaciones "

    ''' <summary>
    ''' Returns False when the name is empty, or when a new report's name already returns a record
    ''' from up_InformesGenerados_Select. Each failure marks the name box through the error
    ''' provider. Exceptions are logged and also return False.
    ''' </summary>
    Public Overrides Function ValidarDatos() As Boolean
        Try
            'validamos aquí
            ValidarDatos = True
            If String.IsNullOrEmpty(Me.uxtxtInformeGenerado.Valor) Then
                Me.uxErrorProvider.SetError(Me.uxtxtInformeGenerado, "Por favor, introduzca un nombre.")
                Return False
            End If
            If Me.Id = 0 Then
                'Comprobamos que no exista un informe para el mismo agrupado o formulario.
                Dim param As New GestorParametros
                param.Add("@NombreExacto", Me.uxtxtInformeGenerado.Valor)
                ' When a form name is set, uniqueness is checked per form and the grouping id is
                ' ignored; otherwise it is checked per grouping id.
                If String.IsNullOrEmpty(Me.NombreFormularioProcedencia) Then
                    param.Add("@IdAgrupado", Me.IdAgrupado)
                Else
                    param.Add("@FormularioExacto", Me.NombreFormularioProcedencia)
                End If
                If SelectRegistro("up_InformesGenerados_Select", param) IsNot Nothing Then
                    Me.uxErrorProvider.SetError(Me.uxtxtInformeGenerado, "Error, el nombre de informe generado ya existe para este formulario o agrupado.")
                    Return False
                End If
            End If
        Catch ex As Exception
            ValidarDatos = False
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Function

#End Region

#Region "Funciones de propietario del formulario"
    Public Overrides Sub GuardarDatos(ByRef enlaces As Comun.Datos.GestorEnlaces)
        Dim stream As New System.IO.MemoryStream
        Dim writer As New System.Xml.XmlTextWriter(stream, Nothing)
        ' The writer is closed before ToArray so all buffered XML reaches the stream;
        ' MemoryStream.ToArray still works after the stream is closed.
        Me.uxDesigner.Report.SaveLayout(writer)
        writer.Close()
        'Estamos guardando el layout con todos los campos que tenemos.
        enlaces.ParametrosExtra.Add("@Informe", stream.ToArray)
        'Añadido 02/10/2012
        If Me.GuardadoNuevoMetodo Then enlaces.ParametrosExtra.Add("@GuardadoNuevoMetodo", 1)

    End Sub
    Public Overrides Sub GuardarOtrosDatos()

    End Sub
#End Region

    Private Sub uxDesigner_LayoutChanged(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Design.LayoutChangedArgs) Handles uxDesigner.LayoutChanged
        ' Only layout changes whose type is enum value 0 subscribe the one-shot selection handler.
        If e.Type = CType(0, DataDynamics.ActiveReports.Design.LayoutChangeType) Then AddHandler Me.uxDesigner.SelectionChanged, AddressOf uxDesigner_SelectionChanged
    End Sub
    ''' <summary>
    ''' Looks at the last selected item: if it is a TextBox with no Tag, its Text becomes its
    ''' DataField when one is bound, so a field bound to Importe shows Importe. Tag is then set to
    ''' 1, so later runs leave that box's text alone. The handler unsubscribes itself and therefore
    ''' acts only on the first selection change after the layout change.
    ''' </summary>
    Private Sub uxDesigner_SelectionChanged()
        If Me.uxDesigner.Selection.Count > 0 AndAlso _
            Me.uxDesigner.Selection.Item(Me.uxDesigner.Selection.Count - 1).GetType.ToString = "DataDynamics.ActiveReports.TextBox" AndAlso _
            IsNullOrNothing(CType(Me.uxDesigner.Selection.Item(Me.uxDesigner.Selection.Count - 1), DataDynamics.ActiveReports.TextBox).Tag, "").ToString = "" Then
            If DirectCast(Me.uxDesigner.Selection.Item(Me.uxDesigner.Selection.Count - 1), DataDynamics.ActiveReports.TextBox).DataField <> "" Then DirectCast(Me.uxDesigner.Selection.Item(Me.uxDesigner.Selection.Count - 1), DataDynamics.ActiveReports.TextBox).Text = DirectCast(Me.uxDesigner.Selection.Item(Me.uxDesigner.Selection.Count - 1), DataDynamics.ActiveReports.TextBox).DataField
            DirectCast(Me.uxDesigner.Selection.Item(Me.uxDesigner.Selection.Count - 1), DataDynamics.ActiveReports.TextBox).Tag = 1
        End If
        RemoveHandler Me.uxDesigner.SelectionChanged, AddressOf uxDesigner_SelectionChanged
    End Sub
End Class
