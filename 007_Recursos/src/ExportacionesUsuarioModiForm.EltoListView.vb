' Extends the export-editing form with a list-view item type and two click handlers that open
' report windows over the results grid. The item type pairs a displayed field name with a database
' column name and a date flag. Both handlers apply the same checks: an empty grid or an unsaved
' record (Id of zero) shows a message instead of opening anything. Otherwise they hand the current
' Id and the grid to the new form and show it as a child of the main MDI window.
Partial Public Class ExportacionesUsuarioModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

    Private Class EltoListView
        Inherits System.Windows.Forms.ListViewItem
        ''' <summary>
        ''' Holds the database column name; it is kept alongside the item and is never displayed.
        ''' </summary>
        Private _NombreCampoBD As String
        Private _EsFecha As Boolean

        ''' <summary>
        ''' The setter writes the value to both Name and Text, so the item's key matches its visible
        ''' label; the getter reads Text back.
        ''' </summary>
        Public Property NombreCampo() As String
            Get
                Return Text
            End Get
            Set(ByVal Value As String)
                Name = Value
                Text = Value
            End Set
        End Property

        Public Property NombreCampoBD() As String
            Get
                Return Me._NombreCampoBD
            End Get
            Set(ByVal Value As String)
                Me._NombreCampoBD = Value
            End Set
        End Property

        Public Property EsFecha() As Boolean
            Get
                Return Me._EsFecha
            End Get
            Set(ByVal Value As Boolean)
                Me._EsFecha = Value
            End Set
        End Property

        ''' <summary>
        ''' valorEsFecha defaults to False, so callers can omit it for fields that are not dates.
        ''' </summary>
        Public Sub New(ByVal valorNombreCampo As String, ByVal valorNombreCampoBD As String, Optional ByVal valorEsFecha As Boolean = False)
            NombreCampo = valorNombreCampo
            NombreCampoBD = valorNombreCampoBD
            EsFecha = valorEsFecha
        End Sub
    End Class

    Private Sub InformeGeneradoGestion_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If uxgrdResultados.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
        ElseIf Me.Id = 0 Then
            MsgBox("Atención: guarde primero el agrupado.", MsgBoxStyle.Information, "Atención")
        Else
            With New InformesGeneradosForm
                .IdAgrupado = Me.Id
                .DataGridGeneral = uxgrdResultados
                .MdiParent = GLOBAL_FormularioPrincipalInstancia
                .Show()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Uses the same checks as the previous handler but opens the editing form, which receives the
    ''' grid through myDataGrid.
    ''' </summary>
    Private Sub NuevoInformeGenerado_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If uxgrdResultados.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
        ElseIf Me.Id = 0 Then
            MsgBox("Atención: guarde primero el agrupado.", MsgBoxStyle.Information, "Atención")
        Else
            With New InformesGeneradosModiForm
                .IdAgrupado = Me.Id
                .myDataGrid = uxgrdResultados
                .MdiParent = GLOBAL_FormularioPrincipalInstancia
                .Show()
            End With
        End If
    End Sub

    Public Delegate Sub CargaGraficoEventHandler()
End Class
