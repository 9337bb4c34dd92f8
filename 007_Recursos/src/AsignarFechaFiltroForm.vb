''' <summary>
''' A dialog that lets the user pick one relative-date code from a fixed list and hands the choice
''' back through TipoDia. On load it builds a two-column table of codes and labels, binds it to the
''' list box, and preselects TipoDiaInicial when the caller has set it. The caller sets
''' TipoDiaInicial before showing the form and reads TipoDia after it closes. Añadir copies the
''' selected row's code into TipoDia and closes; Salir closes and leaves TipoDia at -1. Exceptions
''' in each handler are logged and not rethrown.
''' </summary>
Public Class AsignarFechaFiltroForm
    Inherits Comun.ControlUX.GalvaraForm

    Private Sub AsingarTipoFechaFiltroForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oTabla As New DataTable
        Dim oFila As DataRow
        Try

            Comun.ControlUX.CargaIconos(Me)

            ' Both columns are added without a type, so they hold strings, and the codes below are
            ' stored as text such as "10".
            oTabla.Columns.Add("Valor")
            oTabla.Columns.Add("Nombre")

            ' The codes are not a contiguous range: 5 is not offered, and "Sin asignar" uses 10,
            ' which keeps it distinct from the -1 default of both properties.
            oFila = oTabla.NewRow
            oFila.Item("Valor") = 10
            oFila.Item("Nombre") = ("Sin asignar")
            oTabla.Rows.Add(oFila)

            oFila = oTabla.NewRow
            oFila.Item("Valor") = 0
            oFila.Item("Nombre") = ("Hoy")
            oTabla.Rows.Add(oFila)

            oFila = oTabla.NewRow
            oFila.Item("Valor") = 1
            oFila.Item("Nombre") = ("Primer día del mes")
            oTabla.Rows.Add(oFila)

            oFila = oTabla.NewRow
            oFila.Item("Valor") = 2
            oFila.Item("Nombre") = ("Primer día del año")
            oTabla.Rows.Add(oFila)

            oFila = oTabla.NewRow
            oFila.Item("Valor") = 3
            oFila.Item("Nombre") = ("Último día del mes")
            oTabla.Rows.Add(oFila)

            oFila = oTabla.NewRow
            oFila.Item("Valor") = 4
            oFila.Item("Nombre") = ("Último día del año")
            oTabla.Rows.Add(oFila)

            oFila = oTabla.NewRow
            oFila.Item("Valor") = 6
            oFila.Item("Nombre") = ("Un mes atrás")
            oTabla.Rows.Add(oFila)

            oFila = oTabla.NewRow
            oFila.Item("Valor") = 7
            oFila.Item("Nombre") = ("Un mes adelante")
            oTabla.Rows.Add(oFila)

            oFila = oTabla.NewRow
            oFila.Item("Valor") = 8
            oFila.Item("Nombre") = ("Último día del mes anterior")
            oTabla.Rows.Add(oFila)

            oFila = oTabla.NewRow
            oFila.Item("Valor") = 9
            oFila.Item("Nombre") = ("Un año atrás")
            oTabla.Rows.Add(oFila)

            ' The column names passed here must match the ones added above.
            Comun.ControlUX.CargaListBox(uxlstFecha, oTabla, "Nombre", "Valor")

            ' A value of -1 leaves the list without a preselection; any other value, including 10,
            ' is passed on for selection.
            If TipoDiaInicial <> -1 Then
                Comun.ControlUX.PonerValor(TipoDiaInicial, uxlstFecha)
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' This stays -1 if the user closes with Salir or if reading the selection fails, so the caller
    ''' can tell a cancel apart from a chosen code.
    ''' </summary>
    Private _TipoDia As Integer = -1
    Public Property TipoDia() As Integer
        Get
            Return _TipoDia
        End Get
        Set(ByVal Value As Integer)
            _TipoDia = Value
        End Set
    End Property

    Private _TipoDiaInicial As Integer = -1
    Public Property TipoDiaInicial() As Integer
        Get
            Return _TipoDiaInicial
        End Get
        Set(ByVal Value As Integer)
            _TipoDiaInicial = Value
        End Set
    End Property

    Private Sub uxbtnAnadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnAnadir.Click
        Dim oFila As DataRow
        Try

            oFila = Comun.ControlUX.CogeRegistroActual(uxlstFecha)
            ' CInt turns the stored text back into a number, for example "6" becomes 6.
            Me.TipoDia = CInt(oFila.Item("Valor"))

            ' The form closes only after TipoDia is set; if reading the row throws, the error is
            ' logged and the form stays open.
            Me.Close()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnSalir.Click
        Try
            Me.Close()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
End Class
