' Extends the check-box filter with a lookup that sets a selected record id in one of two ways: a
' button that opens a linked FormGrid in selection mode, or, when Buscador is on, typing into
' lbtexto, which drops a ListBox bound to ListaDataTable below the text once enough characters are
' typed. Both paths store the id in iIdSeleccionado, put the record's name in lbtexto, and raise
' TagChanged. Any user edit of the text clears the id again, so a value only stands once it has
' been picked. bNoTextChanged must surround programmatic text writes so they don't reopen the list
' or wipe the id. Valor reads the id only while the filter is ticked.
<Global.System.Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> Partial Public Class uxFiltroBusca
    Inherits uxFiltro

    Private myFormularioEnlazado As FormGrid
    Private bBuscador As Boolean = False
    Private iCaracteres As Integer = 3

    Private iIdSeleccionado As Integer = 0
    Private myListaDataTable As System.Data.DataTable
    Private iAncho As Integer
    Private iAnchoListbox As Integer = 100

    Public Event TagChanged(ByVal sender As Object, ByVal e As System.EventArgs) 'Devuelve cambios en el tag
    Public Event ClickBoton(ByVal sender As Object, ByVal e As System.EventArgs) 'Se ha pulsado el boton de busqueda
    Public Event DesplegaBusca(ByVal sender As Object, ByVal e As System.EventArgs) 'Se despliega la lista de busqueda

    ''' <summary>
    ''' Must be set around programmatic writes to lbtexto.Text; otherwise lbtexto_TextChanged would
    ''' run and reset iIdSeleccionado to 0.
    ''' </summary>
    Private bNoTextChanged As Boolean = False  'Se usa para no ejecutar la carga de datos del datatable al poner el texto cuando se cambia de valor

    ''' <summary>
    ''' Created here but only added to a form's Controls the first time it is shown, so that it can
    ''' draw outside this control's bounds.
    ''' </summary>
    Private myListBox As New System.Windows.Forms.ListBox

    Public Sub New()
        InitializeComponent()
        ' The button and text box become the linked controls, so the base check box shows and
        ' hides them.
        ControlesEnlazados.Add(cmdbuscar)
        ControlesEnlazados.Add(lbtexto)
        myListBox.Visible = False
        AddHandler myListBox.Click, New EventHandler(AddressOf ListBox1_Click)
        AddHandler myListBox.KeyPress, New KeyPressEventHandler(AddressOf ListBox1_KeyPress)
    End Sub

    Public Property ListaDataTable() As System.Data.DataTable
        Get
            Return myListaDataTable
        End Get
        Set(ByVal Value As System.Data.DataTable)
            myListaDataTable = Value
        End Set
    End Property

    Public Property Buscador() As Boolean
        Get
            Return bBuscador
        End Get
        Set(ByVal Value As Boolean)
            bBuscador = Value
            If Value Then
                ' Bloqueado is kept as the inverse of Buscador.
                Me.lbtexto.Bloqueado = False
            Else
                Me.lbtexto.Bloqueado = True
            End If
        End Set
    End Property

    Public Property Caracteres() As Integer
        Get
            Return iCaracteres
        End Get
        Set(ByVal Value As Integer)
            iCaracteres = Value
        End Set
    End Property

    Public Property FormularioEnlazado() As FormGrid
        Get
            Return myFormularioEnlazado
        End Get
        Set(ByVal Value As FormGrid)
            myFormularioEnlazado = Value
        End Set
    End Property

    Public Property IdSeleccionado() As Integer
        Get
            Return iIdSeleccionado
        End Get
        Set(ByVal Value As Integer)
            iIdSeleccionado = Value
            RaiseEvent TagChanged(Nothing, Nothing)
        End Set
    End Property

    Public Property LabelTexto() As String
        Get
            Return Me.lbtexto.Text
        End Get
        Set(ByVal Value As String)
            Me.lbtexto.Text = Value
        End Set
    End Property

    Public Property Texto() As String
        Get
            Return Me.lbtexto.Text
        End Get
        Set(ByVal Value As String)
            Me.lbtexto.Text = Value
        End Set
    End Property

    Public Property LeftFiltro() As Integer
        Get
            Return Me.lbtexto.Left
        End Get
        Set(ByVal Value As Integer)
            Me.SuspendLayout()
            ' Keeps the right edge fixed while moving the left one: with Left 50, Width 200 and
            ' Value 80, Width becomes 170 and the right edge stays at 250.
            lbtexto.Width = lbtexto.Width - Value + lbtexto.Left
            lbtexto.Left = Value
            Me.ResumeLayout()
        End Set
    End Property

    Public ReadOnly Property Valor() As System.Nullable(Of Integer)
        Get
            ' Ticked returns the id (0 if nothing is picked); unticked returns Nothing when
            ' Devuelvenulo is set, otherwise 0.
            If Me.chk.Checked Then
                Return Me.iIdSeleccionado
            ElseIf myDevuelvenulo Then
                Return Nothing
            Else
                Return 0
            End If
        End Get
    End Property

    Private Sub cmdbuscar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdbuscar.Click
        ' Raised before the null check, so a handler can still assign FormularioEnlazado for this
        ' click.
        RaiseEvent ClickBoton(sender, e)
        If Not IsNothing(myFormularioEnlazado) Then
            myFormularioEnlazado.ModoSeleccion = True
            myFormularioEnlazado.ShowDialog()
            ' With Devuelvenulo on, closing the dialog without a record (id 0) clears the id and
            ' leaves the text unchanged.
            If myDevuelvenulo And myFormularioEnlazado.IdRegistroSeleccionado = 0 Then
                iIdSeleccionado = 0
                RaiseEvent TagChanged(sender, e)
            Else
                iIdSeleccionado = myFormularioEnlazado.IdRegistroSeleccionado
                bNoTextChanged = True
                Me.lbtexto.Text = myFormularioEnlazado.NombreRegistroSeleccionado
                bNoTextChanged = False
                RaiseEvent TagChanged(sender, e)
            End If
            ' The form reference is cleared after each use, so it must be assigned again before
            ' the next button click opens a dialog.
            myFormularioEnlazado = Nothing
        End If
    End Sub

    Private Sub uxfiltrobusca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.CheckedChanged


        ' Only unticking in non-search mode clears the selection; in search mode the typed text
        ' and id survive unticking.
        If Me.Checked = False And Me.bBuscador = False Then
            Me.iIdSeleccionado = 0
            Me.lbtexto.Text = String.Empty
        End If


    End Sub


    Private Sub uxfiltrobusca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The button's Tag holds the resource key for its image.
        cmdbuscar.Image = Declaraciones.GLOBAL_ResourceManager.GetObject(cmdbuscar.Tag)
    End Sub

    'Implementamos la busqueda por el datatable

    Private Sub lbtexto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lbtexto.KeyDown
        ' Down moves the list selection one row while the list is open and not on its last item;
        ' SuppressKeyPress keeps the key from reaching the text box.
        If e.KeyCode = Keys.Down And Me.myListBox.Visible And Me.myListBox.Items.Count - 1 > Me.myListBox.SelectedIndex Then
            myListBox.SelectedIndex = Me.myListBox.SelectedIndex + 1
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.Up And Me.myListBox.Visible And Me.myListBox.SelectedIndex > 0 Then
            myListBox.SelectedIndex = Me.myListBox.SelectedIndex - 1
            e.SuppressKeyPress = True
        End If
        ' Enter commits the current list row; ListBox1_Click ignores it when no row is selected.
        If e.KeyCode = Keys.Enter Then
            ListBox1_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub lbtexto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lbtexto.KeyPress


    End Sub

    Private Sub lbtexto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbtexto.LostFocus
        ' Clicking in the list moves focus there, so the list stays open in that case and closes
        ' on any other loss of focus.
        If Not Me.myListBox.Focused Then
            Me.myListBox.Visible = False
        End If
    End Sub

    Private Sub lbtexto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbtexto.TextChanged
        Dim cuadro As System.Windows.Forms.Control
        Dim Df As Integer = 0
        Dim x, y As Integer

        If Me.bNoTextChanged Then
            Exit Sub
        End If

        If Not Me.Buscador Then
            Exit Sub
        End If

        ' Requiring focus means text set from code while the box is unfocused never opens the
        ' list.
        If Len(Me.lbtexto.Text) >= Me.iCaracteres And bBuscador And Me.lbtexto.Focused Then
            ' Raised before binding, so a handler can fill ListaDataTable for the current text.
            RaiseEvent DesplegaBusca(sender, e)
            If Not IsNothing(Me.myListaDataTable) AndAlso Me.myListaDataTable.Columns.Count > 0 Then

                ' Column 0 of the table is the value stored as the id and column 1 is the text
                ' shown and written back to lbtexto.
                Me.myListBox.DisplayMember = Me.myListaDataTable.Columns(1).ColumnName
                Me.myListBox.ValueMember = Me.myListaDataTable.Columns(0).ColumnName
                Me.myListBox.DataSource = Me.myListaDataTable

            End If
            If Not Me.myListBox.Visible Then
                Me.myListBox.SuspendLayout()
                cuadro = Me.FindForm
                Dim fr As Form
                ' Walks up from the form, adding Left and Top of each ancestor that fails the Form
                ' conversion; once one converts, the parent's offset is added and the list is
                ' placed on that container.
                Do While Df = 0
                    Try
                        fr = cuadro
                        Df = 1
                        x = x + Me.Parent.Left
                        y = y + Me.Parent.Top

                    Catch ex As Exception
                        Df = 0
                        x = x + cuadro.Left
                        y = y + cuadro.Top
                        cuadro = cuadro.Parent
                    End Try
                Loop
                cuadro.Controls.Add(Me.myListBox)

                ' Example: parent offset (10, 20), Me.Left 5, lbtexto.Left 60, Me.Top 30, Height
                ' 25 give a list at Left 75, Top 75, just under this control.
                Me.myListBox.Left = x + Me.Left + Me.lbtexto.Left
                Me.myListBox.Top = y + Me.Top + Me.Height

                Me.myListBox.Height = Me.iAnchoListbox

                ' The list spans from the text box's left edge to this control's right edge; its
                ' height is fixed by iAnchoListbox.
                Me.myListBox.Width = Me.Width - Me.lbtexto.Left
                Me.myListBox.Visible = True
                Me.myListBox.BringToFront()
                Me.myListBox.ResumeLayout()
            End If
        End If

        If Len(Me.lbtexto.Text) < Me.iCaracteres And bBuscador Then
            Me.myListBox.Visible = False
        End If


        ' Any text change that gets this far invalidates the previous pick, so Valor yields 0
        ' until a row or dialog supplies a new id.
        iIdSeleccionado = 0


    End Sub

    Private Sub uxfiltrobusca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        Me.myListBox.Visible = False

    End Sub

    Private Sub ListBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.myListBox.Visible = False
        If Me.myListBox.SelectedIndex <> -1 Then
            ' Tag receives the row's value from column 0, the same value stored as the id below.
            Me.Tag = Me.myListBox.SelectedValue
            Dim datatable As System.Data.DataTable
            datatable = Me.myListBox.DataSource

            ' Setting the text runs lbtexto_TextChanged, which zeroes the id and may reopen the
            ' list, so the id is assigned afterwards and the list hidden again.
            Me.lbtexto.Text = datatable.Rows.Item(Me.myListBox.SelectedIndex).Item(1).ToString
            Me.iIdSeleccionado = Me.myListBox.SelectedValue
            Me.myListBox.Visible = False
            RaiseEvent TagChanged(sender, e)

        End If


    End Sub

    Private Sub ListBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Chr(13) is Enter, so pressing it in the list commits the highlighted row just like a
        ' click.
        If e.KeyChar = Chr(13) Then
            ListBox1_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        ' Ticking in search mode puts focus on the text box so typing starts a search at once;
        ' unticking closes any open list.
        If Me.chk.Checked And Me.bBuscador Then
            Me.lbtexto.Focus()
        End If
        If Not Me.chk.Checked And Me.myListBox.Visible Then
            Me.myListBox.Visible = False
        End If
    End Sub

End Class
