''' <summary>
''' Provides a text entry with a search button and a dropdown suggestion list. When Buscador is on
''' and the text reaches Caracteres characters, the control raises DesplegaBusca so a handler can
''' fill ListaDataTable, then binds that table to a ListBox that floats on the containing form under
''' the text. Picking from the list by click or Enter copies the row's id and display text back and
''' raises TagChanged. The button instead opens the linked FormGrid as a selection dialog and copies
''' back its chosen id and name. bNoTextChanged keeps that write-back from starting a new search.
''' </summary>
<System.Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
Public Class uxLabelBusca
    Inherits Recursos.uxLabel

    Public Event ClickBoton(ByVal sender As Object, ByVal e As EventArgs)
    Public Event DesplegaBusca(ByVal sender As Object, ByVal e As EventArgs)
    ' Para los controles enlazados con formularios
    Public Event TextoLostFocus(ByVal sender As Object, ByVal e As EventArgs)
    Public Event TagChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ChangeId(ByVal sender As Object, ByVal e As EventArgs)
    Private myListaDataTable As DataTable
    ''' <summary>
    ''' Together with iCaracteres this gates the dropdown, and setting it through Buscador also
    ''' unlocks lbtexto when true and locks it when false.
    ''' </summary>
    Private bBuscador As Boolean = False
    ''' <summary>
    ''' Minimum text length, default 3, at which the list is filled and shown, and below which it is
    ''' hidden.
    ''' </summary>
    Private iCaracteres As Integer = 3
    ''' <summary>
    ''' Shared by Idelemento and IdSeleccionado and overwritten by both the list pick and the linked
    ''' form's result.
    ''' </summary>
    Private iIdSeleccionado As Integer = 0
    Private iAncho As Integer
    ''' <summary>
    ''' Height in pixels given to the dropdown each time it is shown.
    ''' </summary>
    Private iAnchoListbox As Integer = 100

    ''' <summary>
    ''' While true, TextChanged exits at once, so text written from code does not rebind or reopen
    ''' the list.
    ''' </summary>
    Private bNoTextChanged As Boolean = False
    ''' <summary>
    ''' Created in code and not placed inside this control; it is added to the containing form when
    ''' shown, so it can extend past this control's bounds over other controls.
    ''' </summary>
    Private ListBox1 As New ListBox
    Private myFormularioEnlazado As FormGrid
    Property ListaDataTable() As DataTable
        Get
            Return myListaDataTable
        End Get
        Set(ByVal Value As DataTable)
            myListaDataTable = Value
        End Set
    End Property
    Property Buscador() As Boolean
        Get
            Return bBuscador
        End Get
        Set(ByVal Value As Boolean)
            bBuscador = Value
            If Value = True Then
                lbtexto.Bloqueado = False
            Else
                lbtexto.Bloqueado = True
            End If
        End Set
    End Property
    Property Caracteres() As Integer
        Get
            Return iCaracteres
        End Get
        Set(ByVal Value As Integer)
            iCaracteres = Value
        End Set
    End Property
    ''' <summary>
    ''' Sets the same id as IdSeleccionado but never raises TagChanged.
    ''' </summary>
    Property Idelemento() As Integer
        Get
            Idelemento = iIdSeleccionado
        End Get
        Set(ByVal Value As Integer)
            iIdSeleccionado = Value
        End Set
    End Property
    Property Formularioenlazado() As FormGrid
        Get
            Return myFormularioEnlazado
        End Get
        Set(ByVal Value As FormGrid)
            myFormularioEnlazado = Value
        End Set
    End Property
    Property IdSeleccionado() As Integer
        Get
            Return iIdSeleccionado
        End Get
        Set(ByVal Value As Integer)
            ' TagChanged is raised only on a real change; setting the current id again is silent.
            If Not iIdSeleccionado = Value Then
                iIdSeleccionado = Value
                RaiseEvent TagChanged(Nothing, Nothing)
            End If
        End Set
    End Property
    Property LabelTexto() As String
        Get
            Return lbtexto.Text
        End Get
        Set(ByVal Value As String)
            lbtexto.Text = Value
        End Set
    End Property

    Private Sub cmdbuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbuscar.Click
        Dim iOldId As Integer
        ' Raised before the null check, so handlers run even with no linked form and can assign
        ' Formularioenlazado before it is tested.
        RaiseEvent ClickBoton(sender, e)
        If Not (IsNothing(myFormularioEnlazado)) Then
            iOldId = iIdSeleccionado
            myFormularioEnlazado.ModoSeleccion = True
            myFormularioEnlazado.ShowDialog()
            ' Only Asignado = 1 copies the result; any other value leaves id and text untouched.
            If myFormularioEnlazado.Asignado = 1 Then
                iIdSeleccionado = myFormularioEnlazado.IdRegistroSeleccionado
                ' ChangeId fires only when the id differs from before the dialog, while TagChanged
                ' below fires after every accepted pick, even one with the same id.
                If Not iIdSeleccionado = iOldId Then
                    RaiseEvent ChangeId(sender, e)
                End If
                bNoTextChanged = True
                Me.lbtexto.Text = myFormularioEnlazado.NombreRegistroSeleccionado
                bNoTextChanged = False
                RaiseEvent TagChanged(sender, e)

            End If
        End If

    End Sub

    Private Sub uxlabelbusca_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The button's Tag is used as the resource key for its image.
        cmdbuscar.Image = Declaraciones.GLOBAL_ResourceManager.GetObject(cmdbuscar.Tag)
    End Sub

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' ListBox1 is built in code rather than declared WithEvents, so its handlers must be
        ' attached by hand.
        AddHandler ListBox1.Click, New System.EventHandler(AddressOf Me.ListBox1_Click)
        AddHandler ListBox1.KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf Me.ListBox1_KeyPress)

        ControlEnlazado = lbtexto
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub lbtexto_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lbtexto.KeyDown
        ' Up and Down move the highlight while the text keeps focus, clamped at the first and last
        ' item; SuppressKeyPress keeps the key from acting on lbtexto.
        If e.KeyCode = Keys.Down And ListBox1.Visible Then
            If ListBox1.Items.Count - 1 > ListBox1.SelectedIndex Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex + 1
            End If
            e.SuppressKeyPress = True
        End If

        If e.KeyCode = Keys.Up And ListBox1.Visible Then
            If ListBox1.SelectedIndex > 0 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex - 1
            End If
            e.SuppressKeyPress = True
        End If

    End Sub
    ''' <summary>
    ''' Enter, while the list is shown, hides it and picks the highlighted item, if any.
    ''' </summary>
    Private Sub lbtexto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lbtexto.KeyPress
        If e.KeyChar = Chr(13) And ListBox1.Visible Then
            ListBox1_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub lbtexto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbtexto.LostFocus
        RaiseEvent TextoLostFocus(sender, e)
    End Sub
    Private Sub lbtexto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbtexto.TextChanged
        Dim bEncontrado As Integer = 0
        If bNoTextChanged Then Exit Sub
        Dim iPosIz, iPosIz2, iPosTop, iPosTop2 As Integer
        If Len(lbtexto.Text) >= iCaracteres And bBuscador Then
            RaiseEvent DesplegaBusca(sender, e)
            ' The table needs at least two columns, 0 for the id and 1 for the shown text; if it
            ' is Nothing or empty, the list keeps its previous data source.
            If Not IsNothing(myListaDataTable) Then
                If myListaDataTable.Columns.Count > 0 Then
                    ListBox1.DisplayMember = myListaDataTable.Columns(1).ColumnName
                    ListBox1.ValueMember = myListaDataTable.Columns(0).ColumnName
                    ListBox1.DataSource = myListaDataTable
                End If
            End If
            ' Position and size are set only when the list goes from hidden to shown; further
            ' typing just rebinds.
            If ListBox1.Visible = False Then
                ListBox1.SuspendLayout()
                Dim oFrm As Control
                oFrm = Me.FindForm
                ' On the first pass the cast succeeds and only the parent's offset is added when
                ' the parent is not the form; the catch path adds the current control's offset and
                ' moves one level up before trying again.
                Do While bEncontrado = 0
                    Try
                        Dim Frm As Form
                        Frm = CType(oFrm, Form)
                        bEncontrado = 1
                        If Not Me.Parent Is oFrm Then
                            iPosIz = iPosIz + Me.Parent.Left
                            iPosTop = iPosTop + Me.Parent.Top
                        End If

                    Catch ex As Exception
                        bEncontrado = 0
                        iPosIz = iPosIz + oFrm.Left
                        iPosTop = iPosTop + oFrm.Top
                        oFrm = oFrm.Parent
                    End Try
                Loop
                oFrm.Controls.Add(ListBox1)
                ' These add the parent's Left/Top to this control's, so they match form
                ' coordinates only when the parent is the form or a container placed directly on it.
                ' Parent at (10, 50), this control at (5, 20), lbtexto.Left 60 and Height 21 give
                ' Left 75, Top 91.
                ListBox1.Left = iPosIz + Me.Left + lbtexto.Left
                ListBox1.Top = iPosTop + Me.Top + Me.Height
                ListBox1.Height = iAnchoListbox
                ' Width runs from lbtexto's left edge to this control's right edge, e.g. Width 200
                ' and lbtexto.Left 60 give 140.
                ListBox1.Width = Me.Width - lbtexto.Left
                ListBox1.Visible = True
                ' Brought to the front so it draws above sibling controls on the form.
                ListBox1.BringToFront()
                ListBox1.ResumeLayout()
            End If

        End If
        ' Shortening the text below the threshold hides the list without clearing the selected id.
        If Len(Me.lbtexto.Text) < iCaracteres And bBuscador Then
            ListBox1.Visible = False
        End If
    End Sub

    Private Sub uxfiltrobusca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ListBox1.Visible = False
    End Sub

    Private Sub ListBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ListBox1.Visible = False
        ' With nothing highlighted (-1), the list is only hidden.
        If Not ListBox1.SelectedIndex = -1 Then
            Dim dtTable As DataTable
            ' Tag gets the raw value-column object and the id its Integer conversion; the text
            ' comes from column 1 of the bound table, the same column the list displays.
            Me.Tag = ListBox1.SelectedValue()
            iIdSeleccionado = CType(ListBox1.SelectedValue, Integer)
            dtTable = CType(ListBox1.DataSource, DataTable)
            Me.lbtexto.Text = dtTable.Rows(ListBox1.SelectedIndex).Item(1).ToString
            ' The text assignment above runs TextChanged without bNoTextChanged, which can rebind
            ' and reshow the list when the text is long enough, so it is hidden again here.
            ListBox1.Visible = False
            RaiseEvent TagChanged(sender, e)
        End If
    End Sub
    Private Sub ListBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter pressed while the list itself has focus picks the same way as a click.
        If e.KeyChar = Chr(13) Then
            ListBox1_Click(Nothing, Nothing)
        End If
    End Sub

End Class
