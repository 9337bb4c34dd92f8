' Lets the user filter by month or by quarter. A check box turns the filter on, a two-entry
' drop-down picks the mode, and a multi-select list shows the twelve months or the four quarters.
' Load builds both lookup tables and the drop-down entries. Checking the box selects the month
' mode and fills the list. Each mode change rebinds the list and copies the month or quarter name
' into sNombreParametro. CadenaFiltrado and Parametros read the list's selection, so they give
' output only while the box is checked and the list holds items.
Imports System.ComponentModel
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX


Public Class FiltroMesTrimestre
    Inherits Recursos.FiltroCombo

#Region "Atributos"

    ''' <summary>
    ''' Created by the first mode selection and reused after that. It stays Nothing until the box is
    ''' first checked, unless a caller assigns a list through ListBox.
    ''' </summary>
    Private myListBox As ListBoxI
    Private myDataTableMeses As DataTable
    Private myDataTableTrimestres As DataTable
    ''' <summary>
    ''' Applied as the list height in both modes, not only for months. The list is first built 56
    ''' high and then resized to this value when it is bound.
    ''' </summary>
    Private iAltoListBoxMes As Integer = 56

    Private sNombreParametroMes As String
    Private sNombreParametroTrimestre As String

#End Region

#Region "Propiedades"

    ''' <summary>
    ''' Quarter to preselect whenever the quarter rows are bound; 0 means no preselection. It is
    ''' read only when the list is rebound, so a later change shows only on the next mode selection.
    ''' </summary>
    Public Property Trimestre As Integer = 0

    Public Property Mes As Integer = 0

    <Category("Varios (FiltroMesTrimestre)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece el nombre del parámetro para el mes que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD.")> _
    Public Property NombreParametroMes() As String
        Get
            Return sNombreParametroMes
        End Get
        Set(ByVal value As String)
            sNombreParametroMes = value
        End Set
    End Property

    <Category("Varios (FiltroMesTrimestre)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece el nombre del parámetro para el trimestre que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD.")> _
    Public Property NombreParametroTrimestre() As String
        Get
            Return sNombreParametroTrimestre
        End Get
        Set(ByVal value As String)
            sNombreParametroTrimestre = value
        End Set
    End Property

    <Category("Varios (FiltroMesTrimestre)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece la altura del listbox cuando se carguen los meses.")> _
    Public Property AltoListBoxMes() As Integer
        Get
            Return iAltoListBoxMes
        End Get
        Set(ByVal value As Integer)
            iAltoListBoxMes = value
        End Set
    End Property

    <Browsable(False)> _
    <Description("Obtiene la cadena descriptiva de filtrado asociada este filtro.")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides ReadOnly Property CadenaFiltrado() As String
        Get
            Dim sCadenaFiltrado As String = String.Empty

            If GenerarCadenaFiltrado Then
                ' The list exists only after the box has been checked. AndAlso stops before
                ' myListBox is touched while the box is unchecked.
                If uxchkFiltro.Checked AndAlso myListBox.Items.Count <> 0 Then
                    CreaCadenaFiltro(sCadenaFiltrado, uxchkFiltro, myListBox)
                End If
            End If

            Return sCadenaFiltrado
        End Get
    End Property

    <Browsable(False)> _
    <Description("Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD.")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides ReadOnly Property Parametros() As GestorParametros
        Get
            ' This check runs before GenerarParametros is tested, so an empty active name throws
            ' even when no parameters are wanted. The active name is whichever of the two names
            ' the current mode last copied in.
            If sNombreParametro = String.Empty Then
                Throw New Exception("La propiedad NombreParametroMes y NombreParametroTrimestre no pueden ser una cadena vacía.")
            End If

            Dim cu As New GestorParametros

            If GenerarParametros Then
                If uxchkFiltro.Checked AndAlso myListBox.Items.Count <> 0 Then
                    ' The list is built as MultiSimple, so the comma branch is the usual one:
                    ' months 1 and 3 selected give one parameter holding the list from
                    ' CreaListaEnteros. The single-value branch applies only to a list
                    ' reconfigured or replaced through ListBox.
                    If myListBox.SelectionMode = SelectionMode.One Then
                        cu.Add(sNombreParametro, myListBox.SelectedValue)
                    Else
                        cu.Add(sNombreParametro, CreaListaEnteros(myListBox, ","))
                    End If
                End If
            End If

            Return cu
        End Get
    End Property

    ''' <summary>
    ''' A list assigned here before the first mode selection skips the lazy creation. That list is
    ''' then neither positioned under the control nor added to any container by this class.
    ''' </summary>
    Public Property ListBox() As ListBoxI
        Get
            Return myListBox
        End Get
        Set(ByVal value As ListBoxI)
            myListBox = value
        End Set
    End Property

#End Region

#Region "Eventos"

    Private Sub FiltroMesTrimestre_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        myDataTableMeses = New DataTable
        myDataTableTrimestres = New DataTable

        CheckBox.Checked = False
        ComboBox.SelectedIndex = -1

        'Generamos los items del ComboBox.
        ComboBox.Items.Add("Mes")
        ComboBox.Items.Add("Trimestre")

        'Establecemos que no se pueda escribir en el ComboBox.
        ComboBox.DropDownStyle = ComboBoxStyle.DropDownList

        'Generamos el texto para el CheckBox.
        Texto = "Mes/Trimestre"

        ' Month is the starting mode, so its name is active from load. NombreParametroMes must be
        ' set before Load for it to be picked up here.
        sNombreParametro = sNombreParametroMes

        'Establecemos al evento DropDown que oculte el ListBox.
        AddHandler ComboBox.DropDown, AddressOf Me.DesplegarListaCombo

        ' These columns get no type, so the ids are stored as strings, and ValueMember returns
        ' those strings as the selected values.
        myDataTableMeses.Columns.Add("IdMes")
        myDataTableMeses.Columns.Add("Mes")

        myDataTableMeses.Rows.Add("1", "Enero")
        myDataTableMeses.Rows.Add("2", "Febrero")
        myDataTableMeses.Rows.Add("3", "Marzo")
        myDataTableMeses.Rows.Add("4", "Abril")
        myDataTableMeses.Rows.Add("5", "Mayo")
        myDataTableMeses.Rows.Add("6", "Junio")
        myDataTableMeses.Rows.Add("7", "Julio")
        myDataTableMeses.Rows.Add("8", "Agosto")
        myDataTableMeses.Rows.Add("9", "Septiembre")
        myDataTableMeses.Rows.Add("10", "Octubre")
        myDataTableMeses.Rows.Add("11", "Noviembre")
        myDataTableMeses.Rows.Add("12", "Diciembre")

        myDataTableTrimestres.Columns.Add("IdTrimestre")
        myDataTableTrimestres.Columns.Add("Trimestre")

        myDataTableTrimestres.Rows.Add("1", "1º Trimestre")
        myDataTableTrimestres.Rows.Add("2", "2º Trimestre")
        myDataTableTrimestres.Rows.Add("3", "3º Trimestre")
        myDataTableTrimestres.Rows.Add("4", "4º Trimestre")
    End Sub

    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.CheckedChanged
        If uxchkFiltro.Checked Then
            ComboBox.Visible = True

            ' Selecting index 0 and then calling the handler directly makes sure the list is
            ' built, bound and shown on every check, even when index 0 was already selected and no
            ' change event would fire.
            If ComboBox.Items.Count > 0 Then
                ComboBox.SelectedIndex = 0
                ComboBox_SelectedIndexChanged(Nothing, Nothing)
            End If
        Else
            If Not myListBox Is Nothing Then
                myListBox.Visible = False
            End If

            ComboBox.Visible = False
        End If
    End Sub

    Private Sub ComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SelectedIndexChanged
        ' During Load the index is -1 before any entries exist, so nothing is bound until a mode
        ' is chosen.
        If ComboBox.SelectedIndex = -1 Then
            Exit Sub
        End If

        If myListBox Is Nothing Then
            myListBox = New ListBoxI
            myListBox.FormattingEnabled = True
            myListBox.Size = New System.Drawing.Size(ComboBox.Size.Width, 56)
            myListBox.SelectionMode = SelectionMode.MultiSimple
            myListBox.Anchor = Anchor

            Dim cr As Control = Me

            Dim x, y As Integer
            ' Inside a GroupBox, the list is added to that GroupBox just below this control. It is
            ' offset by the control's own position plus the left edge of the inner panel.
            If TypeOf cr.Parent Is GroupBox Then
                x = Left + uxpnlControles.Left
                y = Height + Top
            Else
                cr = ComboBox
                x = ComboBox.Left
                y = Me.Height

                ' Otherwise the offsets of the ancestors are summed until a Form is reached, and
                ' the list is added to that Form. Example: ComboBox.Left 10 and control height 21,
                ' with ancestor A at (4, 2) and ancestor B at (100, 50) sitting directly on the
                ' Form, give x = 114 and y = 73. This walk needs a Form ancestor.
                Do Until TypeOf cr.Parent Is Form
                    x += cr.Parent.Left
                    y += cr.Parent.Top

                    cr = cr.Parent

                    ' A ToolStripContainer at the top of its parent adds a fixed 23 to y.
                    If TypeOf cr Is ToolStripContainer AndAlso cr.Top = 0 Then
                        y += 23
                    End If
                Loop
            End If

            cr.Parent.Controls.Add(myListBox)
            myListBox.Location = New Point(x, y)
            myListBox.BringToFront()
            myListBox.Visible = False
        End If

        If ComboBox.SelectedIndex = 0 Then
            myListBox.DataSource = myDataTableMeses
            myListBox.DisplayMember = "Mes"
            myListBox.ValueMember = "IdMes"
            myListBox.Size = New System.Drawing.Size(ComboBox.Size.Width, iAltoListBoxMes)
            sNombreParametro = sNombreParametroMes

            ' Mes is applied after binding so that PonerValor works on the month rows. A value of
            ' 0 leaves the selection as the binding left it.
            If Mes <> 0 Then
                Comun.ControlUX.PonerValor(Mes, myListBox)
            End If
        ElseIf ComboBox.SelectedIndex = 1 Then
            myListBox.DataSource = myDataTableTrimestres
            myListBox.DisplayMember = "Trimestre"
            myListBox.ValueMember = "IdTrimestre"
            myListBox.Size = New System.Drawing.Size(ComboBox.Size.Width, iAltoListBoxMes)
            sNombreParametro = sNombreParametroTrimestre

            If Trimestre <> 0 Then
                Comun.ControlUX.PonerValor(Trimestre, myListBox)
            End If
        End If

        myListBox.Visible = True
    End Sub

    ''' <summary>
    ''' Hooked in Load to the drop-down's DropDown event, so the list does not cover the open
    ''' drop-down. The handler below shows the list again.
    ''' </summary>
    Private Sub DesplegarListaCombo(ByVal sender As Object, ByVal e As EventArgs)
        If Not myListBox Is Nothing Then
            myListBox.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs both when the drop-down closes and when it loses focus, showing again the list that
    ''' DesplegarListaCombo hid.
    ''' </summary>
    Private Sub uxcmbFiltro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbFiltro.DropDownClosed, uxcmbFiltro.LostFocus
        If Not myListBox Is Nothing Then
            myListBox.Visible = True
        End If
    End Sub

#End Region

End Class
