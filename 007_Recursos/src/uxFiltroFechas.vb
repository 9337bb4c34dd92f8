''' <summary>
''' Offers a from-to date filter: two pickers start at today's date, are kept in order so the first
''' never passes the second, and are read through Valor and Valor2 while the inherited check box is
''' ticked. Unticked, both properties return Nothing when myDevuelvenulo is set and a fixed
''' placeholder date otherwise. IncDiafinal makes Valor2 one day later than the second picker.
''' </summary>
<Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
Public Class uxFiltroFechas
    Inherits Recursos.uxFiltro
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Dim mlfecha As Date = Now()

        ' Add any initialization after the InitializeComponent() call.
        ControlesEnlazados.Add(DateTimepicker1)
        ControlesEnlazados.Add(DateTimepicker2)
        ControlesEnlazados.Add(Label1)


        ' .Date drops the time part, so both ends start at midnight of the current day.
        DateTimepicker1.Value = mlfecha.Date
        DateTimepicker2.Value = mlfecha.Date
    End Sub
    Public ReadOnly Property Valor() As DateTime?
        Get
            If chk.Checked Then
                Return DateTimepicker1.Value
            Else
                If myDevuelvenulo Then
                    Return Nothing
                Else
                    Return "01/01/1900"
                End If

            End If
        End Get
    End Property

    Public ReadOnly Property Valor2() As DateTime?
        Get
            If chk.Checked Then
                If Not myIncDiafinal Then
                    Return DateTimepicker2.Value
                Else
                    ' Adds one day, so an end picker showing day 31 of a month yields day 1 of the
                    ' next; a "less than" test against Valor2 then covers the whole final day.
                    Return DateAdd(DateInterval.Day, 1, DateTimepicker2.Value)
                End If

            Else
                If myDevuelvenulo Then
                    Return Nothing
                Else
                    Return "01/01/1900"
                End If

            End If
        End Get
    End Property

    Private myIncDiafinal As Boolean = False
    'para presentar el control se pasa a valor2 un dia mas deque el control valor:
    Public Property IncDiafinal() As Boolean
        Get
            Return myIncDiafinal
        End Get
        Set(ByVal value As Boolean)
            myIncDiafinal = value
        End Set
    End Property

    Private bVisibilidad As Boolean = True

    Public Property DatePicker1() As DateTimePickerI
        Get
            Return DateTimepicker1
        End Get
        Set(ByVal value As DateTimePickerI)
            DateTimepicker1 = value
        End Set
    End Property
    Public Property DatePicker2() As DateTimePickerI
        Get
            Return DateTimepicker2
        End Get
        Set(ByVal value As DateTimePickerI)
            DateTimepicker2 = value
        End Set
    End Property

    Private Sub chk_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        ' Hands the check box, both pickers and the label to ControlUX.CargaFiltro on every tick
        ' change.
        Recursos.Comun.ControlUX.CargaFiltro(chk, DateTimepicker1, DateTimepicker2, Label1)
    End Sub


    'verifica que el datepicker1 no tenga una fecha mayor que el datepicker2
    Private Sub DateTimepicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimepicker1.ValueChanged
        ' The assignment raises DateTimepicker2_ValueChanged, whose test then finds the dates
        ' equal, so the two handlers don't bounce. Example: moving the start to the 10th while the
        ' end is on the 5th leaves both on the 10th.
        If DateTimepicker1.Value > DateTimepicker2.Value Then
            DateTimepicker2.Value = DateTimepicker1.Value
        End If
    End Sub

    'verifica que el datepicker2 no tenga una fecha menor que el datepicker1
    Private Sub DateTimepicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimepicker2.ValueChanged
        If DateTimepicker2.Value < DateTimepicker1.Value Then
            DateTimepicker1.Value = DateTimepicker2.Value

        End If
    End Sub


    Private Sub uxfiltrofechas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        DatePicker1.DiaInicial = DateTimePickerI.TipoDiaInicial.PrimerDiaMesActual
        DatePicker2.DiaInicial = DateTimePickerI.TipoDiaInicial.Hoy
    End Sub
End Class
