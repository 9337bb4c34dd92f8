' Lets the user see and edit a latitude and longitude either as signed decimal degrees or as
' degrees, minutes and seconds with a sign combo, keeping both forms in step. Change handlers on
' either side call ConvertirDecimal or ConvertirGrados, which write into the other side's
' controls. The shared bCargando flag is raised while they write, so the change events those
' writes cause do not convert back again. Load fills the decimal boxes from the Latitud and
' Longitud properties and derives the degree fields. A map window can be opened, and the point
' chosen there is pushed into the decimal boxes.
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX

Public Class CalcularCoordenadasForm
    Inherits GalvaraForm


    ''' <summary>
    ''' Holds the value passed in by the caller; after the form closes, the caller reads back either
    ''' that value or, if Modificar was pressed, the edited decimal text.
    ''' </summary>
    Dim sLatitud As String
    Dim sLongitud As String
    ''' <summary>
    ''' Re-entrancy guard: true while a conversion writes controls, so the handlers below skip the
    ''' reverse conversion.
    ''' </summary>
    Dim bCargando As Boolean
    Public Property Latitud() As String
        Get
            Return sLatitud
        End Get
        Set(ByVal Value As String)
            sLatitud = Value
        End Set
    End Property
    Public Property Longitud() As String
        Get
            Return sLongitud
        End Get
        Set(ByVal Value As String)
            sLongitud = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared WithEvents so AsignarPulsado is handled; each press of the map button replaces it
    ''' with the newly returned window.
    ''' </summary>
    Protected WithEvents myLocalizadorForm As LocalizadorForm

    ''' <summary>
    ''' Only numeric text is converted, so an empty box or a lone "-" typed midway leaves the degree
    ''' fields as they were.
    ''' </summary>
    Private Sub uxtxtLatitudDecimal_TextChangedTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtLatitud.TextChangedTextBox
        If IsNumeric(uxtxtLatitud.Valor) Then
            If Not bCargando Then
                ConvertirGrados(0)
            End If
        End If

    End Sub
    Private Sub uxtxtLongitud_TextChangedTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtLongitud.TextChangedTextBox
        If IsNumeric(uxtxtLongitud.Valor) Then
            If Not bCargando Then
                ConvertirGrados(1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Minutes react on Validated rather than on each keystroke, so a minutes edit reaches the
    ''' decimal box only once that control has been validated.
    ''' </summary>
    Private Sub uxtxtLatitudGrados_TextChangedTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbLatitud.SelectedValueChanged, _
            uxtxtSegundosLatitud.TextChangedTextBox, _
             uxtxtMinutosLatitud.Validated, uxtxtGradosLatitud.TextChangedTextBox
        If Not bCargando Then
            ConvertirDecimal(0)
        End If
    End Sub
    Private Sub uxtxtLongitudGrados_TextChangedTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbLongitud.SelectedValueChanged, _
            uxtxtSegundosLongitud.TextChangedTextBox, _
             uxtxtMinutosLongitud.Validated, uxtxtGradosLongitud.TextChangedTextBox
        If Not bCargando Then
            ConvertirDecimal(1)
        End If
    End Sub
    ''' <summary>
    ''' posicion 0 means latitude and any other value means longitude.
    ''' </summary>
    Private Sub ConvertirDecimal(ByVal posicion As Integer)
        Try
            bCargando = True
            ' The combo's value picks the sign: any value above 0 makes the result negative, which
            ' matches the 1 that ConvertirGrados stores for negative input.
            Dim x As Integer = 1
            If posicion = 0 Then 'LATITUD
                If CInt(uxcmbLatitud.Valor) > 0 Then
                    X = -1
                End If
                ' Non-numeric parts count as 0. For example, 42° 13' 44.40" gives 42 + 13/60 +
                ' 44.4/3600 = 42.2290000, or -42.2290000 with the combo at 1.
                uxtxtLatitud.Valor = Format(x * ((CDec(IIf(IsNumeric(uxtxtGradosLatitud.Valor), uxtxtGradosLatitud.Valor, 0))) + (CDec(IIf(IsNumeric(uxtxtMinutosLatitud.Valor), uxtxtMinutosLatitud.Valor, 0)) / 60) + (CDec(IIf(IsNumeric(uxtxtSegundosLatitud.Valor), uxtxtSegundosLatitud.Valor, 0)) / 3600)), "0.0000000")
            Else ' LONGITUD
               If CInt(uxcmbLongitud.Valor) > 0 Then
                    X = -1
                End If
                uxtxtLongitud.Valor = Format(x * ((CDec(IIf(IsNumeric(uxtxtGradosLongitud.Valor), uxtxtGradosLongitud.Valor, 0))) + (CDec(IIf(IsNumeric(uxtxtMinutosLongitud.Valor), uxtxtMinutosLongitud.Valor, 0)) / 60) + (CDec(IIf(IsNumeric(uxtxtSegundosLongitud.Valor), uxtxtSegundosLongitud.Valor, 0)) / 3600)), "0.0000000")
            End If
            bCargando = False
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Splits the decimal value into parts: for -42.229 the combo gets 1, degrees are 42, 0.229 ×
    ''' 60 = 13.74 gives 13 minutes, and 0.74 × 60 = 44.4 gives the seconds text "44.40".
    ''' </summary>
    Private Sub ConvertirGrados(ByVal posicion As Integer)
        Try
            Dim ValorDecimal As Decimal
            Dim ValorNegativo As Object
            bCargando = True
            ValorDecimal = CDec(IIf(posicion = 0, uxtxtLatitud.Valor, uxtxtLongitud.Valor))
            ValorNegativo = IIf(ValorDecimal < 0, 1, 0)
            ControlUX.PonerValor(ValorNegativo, CType(IIf(posicion = 0, uxcmbLatitud, uxcmbLongitud), LabelCombo))
            ' Everything after this works on the absolute value, because the sign is carried only
            ' by the combo.
            ValorDecimal = Math.Abs(ValorDecimal)

            If posicion = 0 Then ' LATITUD
                ControlUX.PonerValor(Fix(ValorDecimal), uxtxtGradosLatitud)
                ValorDecimal = ValorDecimal - Fix(ValorDecimal)
                ValorDecimal = ValorDecimal * 60
                ' Int here and Fix in the longitude branch give the same result, since the value
                ' is no longer negative.
                ControlUX.PonerValor(Int(ValorDecimal), uxtxtMinutosLatitud)

                ValorDecimal = ValorDecimal - Fix(ValorDecimal)
                ValorDecimal = ValorDecimal * 60
                ControlUX.PonerValor(Format(ValorDecimal, "00.00"), uxtxtSegundosLatitud)
            Else ' LONGITUD
                ControlUX.PonerValor(Fix(ValorDecimal), uxtxtGradosLongitud)
                ValorDecimal = ValorDecimal - Fix(ValorDecimal)
                ValorDecimal = ValorDecimal * 60
                ControlUX.PonerValor(Fix(ValorDecimal), uxtxtMinutosLongitud)
                ValorDecimal = ValorDecimal - Fix(ValorDecimal)
                ValorDecimal = ValorDecimal * 60
                ControlUX.PonerValor(Format(ValorDecimal, "00.00"), uxtxtSegundosLongitud)
            End If
            bCargando = False
        Catch ex As Exception
            ' Clears the guard on failure as well, so later edits still convert.
            bCargando = False
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    Private Sub PanelDireccionCoordenadas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ControlUX.CargaIconos(Me, True)
            ' An empty value starts as "0", so both boxes always hold a number before the degree
            ' fields are derived.
            If Datos.IsEmpty(sLatitud) Then
                sLatitud = "0"
            End If
            ' Any "." is turned into "," before the value is shown, so values passed in with a dot
            ' appear with a comma separator.
            ControlUX.PonerValor(Replace(sLatitud, ".", ","), uxtxtLatitud)
            ConvertirGrados(0)

            If Datos.IsEmpty(sLongitud) Then
                sLongitud = "0"
            End If
            ControlUX.PonerValor(Replace(sLongitud, ".", ","), uxtxtLongitud)
            ConvertirGrados(1)

            If MostrarBotonMapaWeb Then
                uxbtnMapaWeb.Visible = True
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without copying the boxes back, so Latitud and Longitud keep what Load left in them.
    ''' </summary>
    Private Sub uxbtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnSalir.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The only path that writes the edited decimal text back to the properties the caller reads.
    ''' </summary>
    Private Sub uxbtnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnModificar.Click
        Try
            sLatitud = uxtxtLatitud.Valor
            sLongitud = uxtxtLongitud.Valor
            Me.Close()
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnMapaWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnMapaWeb.Click
        ' The exact string "0" is the value Load places for empty input; any other text, even
        ' "0,0000000", is sent to the map as coordinates.
        If uxtxtLatitud.Valor = "0" Then
            ' VB string comparison treats Nothing as equal to String.Empty, so a Direccion that
            ' was never set also falls to the fixed coordinates.
            If Direccion <> String.Empty Then
                myLocalizadorForm = ControlUX.MostrarDireccionMapaWeb(Direccion, Me, "", "", "")
            Else
                myLocalizadorForm = ControlUX.MostrarDireccionMapaWeb(Me, "42,229", "-8,72")
            End If
        Else
            myLocalizadorForm = ControlUX.MostrarDireccionMapaWeb(Me, uxtxtLatitud.Valor, uxtxtLongitud.Valor)
        End If
    End Sub

    Public Property MostrarBotonMapaWeb As Boolean
    Public Property Direccion As String

    Private Sub myLocalizadorForm_AsignarPulsado() Handles myLocalizadorForm.AsignarPulsado
        Try
            ' Values from the map are stored with seven decimals and the same separator the form loads values with.
            uxtxtLatitud.Valor = Format(CDec(myLocalizadorForm.Latitud), "0.0000000")
            uxtxtLongitud.Valor = Format(CDec(myLocalizadorForm.Longitud), "0.0000000")
            ' bCargando is not raised here, so if setting Valor raises TextChangedTextBox, the
            ' handlers rebuild the degree fields from the map values.
            If uxtxtLatitud.Valor.Length > 0 Then uxtxtLatitud.Label.Visible = False
            If uxtxtLongitud.Valor.Length > 0 Then uxtxtLongitud.Label.Visible = False
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
End Class
