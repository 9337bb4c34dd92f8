' Context menu for a DataGridView, holding two per-column helper types, the event delegate
' signatures and the export handling. ColumnaGridInfo pairs a grid column with auto-size mode,
' width, display index and visibility values given at construction, while ColumnaValorInfo pairs a
' value with its text and an occurrence counter. The export click and the column check both turn
' myDataSource into a DataTable, taking it directly or copying a DataView through ToTable, and
' stop early when the source is neither type.
Partial Public Class MenuGrid
    Inherits System.Windows.Forms.ContextMenuStrip

#Region "Declaraciones"

    ''' <summary>
    ''' Keeps the column reference apart from the stored values, so the Estado properties hold
    ''' whatever was passed in even if the live column later changes.
    ''' </summary>
    Public Class ColumnaGridInfo

        ''' <summary>
        ''' Although columna is ByRef, the constructor only reads it, so the caller's variable is
        ''' never reassigned here.
        ''' </summary>
        Public Sub New(ByRef columna As DataGridViewColumn, ByVal tipoAutoSizeEstado As DataGridViewAutoSizeColumnMode, ByVal anchoEstado As Integer, ByVal displayIndexEstado As Integer, ByVal visibleEstado As Boolean)
            Me.Columna = columna
            Me.TipoAutoSizeEstado = tipoAutoSizeEstado
            Me.AnchoEstado = anchoEstado
            Me.DisplayIndexEstado = displayIndexEstado
            Me.VisibleEstado = visibleEstado
        End Sub

        Private myColumna As DataGridViewColumn
        Public Property Columna() As DataGridViewColumn
            Get
                Return myColumna
            End Get
            Set(ByVal value As DataGridViewColumn)
                myColumna = value
            End Set
        End Property

        ''' <summary>
        ''' Reads HeaderText on every call, so it follows later header changes, and it fails with a
        ''' null reference if Columna is Nothing.
        ''' </summary>
        Public ReadOnly Property ColumnaNombre() As String
            Get
                Return myColumna.HeaderText
            End Get
        End Property

        ''' <summary>
        ''' Returns the column's Name, which can differ from the header text shown to the user.
        ''' </summary>
        Public ReadOnly Property ColumnaNombreInterno() As String
            Get
                Return myColumna.Name
            End Get
        End Property

        Private iTipoAutoSizeEstado As DataGridViewAutoSizeColumnMode
        Public Property TipoAutoSizeEstado() As DataGridViewAutoSizeColumnMode
            Get
                Return iTipoAutoSizeEstado
            End Get
            Set(ByVal value As DataGridViewAutoSizeColumnMode)
                iTipoAutoSizeEstado = value
            End Set
        End Property


        Private iAnchoEstado As Integer
        Public Property AnchoEstado() As Integer
            Get
                Return iAnchoEstado
            End Get
            Set(ByVal value As Integer)
                iAnchoEstado = value
            End Set
        End Property

        Private iDisplayIndexEstado As Integer
        Public Property DisplayIndexEstado() As Integer
            Get
                Return iDisplayIndexEstado
            End Get
            Set(ByVal value As Integer)
                iDisplayIndexEstado = value
            End Set
        End Property

        Private bVisibleEstado As Boolean
        Public Property VisibleEstado() As Boolean
            Get
                Return bVisibleEstado
            End Get
            Set(ByVal value As Boolean)
                bVisibleEstado = value
            End Set
        End Property


    End Class

    Public Class ColumnaValorInfo

        ''' <summary>
        ''' This overload leaves Repeticiones at its field initializer of 1; neither constructor
        ''' sets TextoMostrar, so it stays Nothing until assigned.
        ''' </summary>
        Public Sub New(ByVal texto As String, ByVal valor As Object)
            sTexto = texto
            myValor = valor
        End Sub

        Public Sub New(ByVal texto As String, ByVal valor As Object, ByVal repeticiones As Integer)
            sTexto = texto
            myValor = valor
            iRepeticiones = repeticiones
        End Sub

        Private myValor As Object
        Public Property Valor() As Object
            Get
                Return myValor
            End Get
            Set(ByVal value As Object)
                myValor = value
            End Set
        End Property

        Private sTexto As String
        Public Property Texto() As String
            Get
                Return sTexto
            End Get
            Set(ByVal value As String)
                sTexto = value
            End Set
        End Property

        Private sTextoMostrar As String
        Public Property TextoMostrar() As String
            Get
                Return sTextoMostrar
            End Get
            Set(ByVal value As String)
                sTextoMostrar = value
            End Set
        End Property

        ''' <summary>
        ''' Starting at 1 counts the first occurrence: a value seen three times gets two
        ''' AumentarRepeticion calls and ends at 3.
        ''' </summary>
        Private iRepeticiones As Integer = 1
        Public Property Repeticiones() As Integer
            Get
                Return iRepeticiones
            End Get
            Set(ByVal value As Integer)
                iRepeticiones = value
            End Set
        End Property


        Public Sub AumentarRepeticion()
            iRepeticiones += 1
        End Sub


    End Class

#End Region

#Region "Eventos"

#Region "Delegados"

    ''' <summary>
    ''' Every delegate here takes the standard (sender, EventArgs) pair and carries no extra data.
    ''' </summary>
    Public Delegate Sub GridChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub FormChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub InsertarElementosBaseChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub ElementosBaseCreadosEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub ElementosBaseEliminadosEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub InsertarElementosOrdenacionChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub ElementosOrdenacionCreadosEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub ElementosOrdenacionEliminadosEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub VistaModificadaEventHandler(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "Exportacion"

    Private Sub ExportacionesGestion_Click(sender As Object, e As System.EventArgs)
        Dim Tabla As DataTable = Nothing
        Dim Vista As DataView = Nothing

        ' The empty check uses the grid's row count, before the data source is inspected or
        ' converted.
        If myDataGridView.Rows.Count = 0 Then
            MsgBox("No hay filas para exportar.", MsgBoxStyle.Information, "Atención")
            Return
        End If

        ' A DataView is copied through ToTable, giving the export only the rows and order the view
        ' exposes; any other source type ends the handler without a message.
        Tabla = TryCast(myDataSource, DataTable)
        If Tabla Is Nothing Then
            Vista = TryCast(myDataSource, DataView)
            If Vista Is Nothing Then Return

            Tabla = Vista.ToTable

        End If

        Dim frm = New ExportacionesUsuarioForm
        ' The export form's origin name prefers the GalvaraFormModi20 DescripcionInicial and
        ' otherwise falls back to the host form's caption.
        Dim myFormModi As Comun.ControlUX.GalvaraFormModi20 = TryCast(myForm, Comun.ControlUX.GalvaraFormModi20)
        If Not myFormModi Is Nothing Then
            frm.NombreFormularioProcedencia = myFormModi.DescripcionInicial
        Else
            frm.NombreFormularioProcedencia = myForm.Text
        End If
        frm.DataGridGeneral = myDataGridView
        frm.DataTableGeneral = Tabla
        ' The export window opens as a non-modal MDI child of the main form, so this handler
        ' returns straight after Show.
        frm.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
        frm.Show()

    End Sub

    ''' <summary>
    ''' Reports whether every field saved for the given user export exists as a column in the
    ''' current data source.
    ''' </summary>
    Private Function VerificarExistenciaColumnasExportacion(ByVal idExportacionUsuario As Integer) As Boolean
        Try

            ' Starting at True means a source that is neither DataTable nor DataView passes the
            ' check.
            Dim Verificar As Boolean = True
            Dim Tabla As DataTable = Nothing
            Dim Vista As DataView = Nothing
            Tabla = TryCast(myDataSource, DataTable)
            If Tabla Is Nothing Then
                Vista = TryCast(myDataSource, DataView)
                If Vista Is Nothing Then
                    Return Verificar
                Else
                    Tabla = Vista.ToTable()
                End If
            End If
            ' Loads the saved field list through the up_ExportacionesUsuario_Campos_Select
            ' procedure, filtered by @IdExportacionUsuario.
            Dim dt As DataTable = Recursos.Comun.Datos.Select("up_ExportacionesUsuario_Campos_Select", "@IdExportacionUsuario", idExportacionUsuario)
            For Each dr As DataRow In dt.Rows
                ' The name lookup yields Nothing for a missing column; the loop does not stop
                ' early, so fields A, B and C against a table with only A and C end as False.
                If Tabla.Columns.Item(dr("CampoNombre").ToString()) Is Nothing Then Verificar = False
            Next
            Return Verificar
        Catch ex As Exception
            ' Any exception is logged and reported as False, so a failed query counts the same as
            ' a missing column.
            Recursos.Comun.ControlErrores.LogModulo(ex, Me)
            Return False
        End Try
    End Function

#End Region

#End Region

End Class
