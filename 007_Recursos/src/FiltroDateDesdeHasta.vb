Imports System.Windows.Forms

''' <summary>
''' Control de filtrado que genera una clausula de filtrado. Se uxpckFiltroDesde y uxpckFiltroHasta, 
''' según los valores establecidos por el usuario. Se interpreta como el control BETWEEN.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class FiltroDateDesdeHasta
    Inherits Recursos.FiltroBase

#Region " Declaraciones "

    ''' <summary>
    ''' Define el valor mínimo del filtro
    ''' </summary>
    Public Const ValorMinimoFecha As String = "01/01/1900"
    ''' <summary>
    ''' Define el valor máximo del filtro
    ''' </summary>
    Public Const ValorMaximoFecha As String = "06/06/2079"

#Region " Eventos "

    ''' <summary>
    ''' Se produce cuando cambia el valor del control DateTimePicker (desde) .
    ''' </summary>
    ''' <param name="sender">Objeto que ha producido el evento.</param>
    ''' <param name="e">Argumentos del evento.</param>
    Public Event ValueDesdeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Se produce cuando cambia el valor del control DateTimePicker (hasta).
    ''' </summary>
    ''' <param name="sender">Objeto que ha producido el evento.</param>
    ''' <param name="e">Argumentos del evento.</param>
    Public Event ValueHastaChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

#End Region

#Region " Componentes "

    ''' <summary>
    ''' Left unset, this is Nothing, and reading Parametros then throws.
    ''' </summary>
    Private sNombreParametroDesde As String
    ''' <summary>
    ''' Same rule as sNombreParametroDesde: Parametros throws while this is Nothing or empty.
    ''' </summary>
    Private sNombreParametroHasta As String

#End Region

#End Region

#Region " Propiedades de sólo lectura "

    ''' <summary>
    ''' Obtiene el control DateTimePicker del filtro (desde).
    ''' </summary>
    <System.ComponentModel.Description("Obtiene el control DateTimePicker del filtro (desde).")> _
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property DateTimePickerDesde() As DateTimePickerI
        Get
            ' This exposes the live picker, so callers can change its state directly.
            Return Me.uxpckFiltroDesde
        End Get
    End Property
    ''' <summary>
    ''' Obtiene el control DateTimePicker del filtro (hasta).
    ''' </summary>
    <System.ComponentModel.Description("Obtiene el control DateTimePicker del filtro (hasta).")> _
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property DateTimePickerHasta() As DateTimePickerI
        Get
            Return Me.uxpckFiltroHasta
        End Get
    End Property
    ''' <summary>
    ''' Obtiene el control label del filtro (hasta).
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control label del filtro (hasta).")> _
    Public ReadOnly Property LabelHasta() As System.Windows.Forms.Label
        Get
            Return Me.uxlblFiltro
        End Get
    End Property

#End Region

#Region " Propiedades "

    ''' <summary>
    ''' Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Description("Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD.")> _
    Public Overrides ReadOnly Property Parametros() As Comun.Datos.GestorParametros
        Get
            ' VB's = treats a Nothing string as equal to String.Empty, so a parameter name that
            ' was never assigned also throws. The check runs before GenerarParametros is read, so
            ' it throws even when no parameters would be generated.
            If sNombreParametroDesde = String.Empty Then
                Throw New Exception("La propiedad sNombreParametroDesde no puede ser una cadena vacía.")
            ElseIf sNombreParametroHasta = String.Empty Then
                Throw New Exception("La propiedad sNombreParametroHasta no puede ser una cadena vacía.")
            End If
            Dim _Parametros As New Comun.Datos.GestorParametros
            If Me.GenerarParametros Then
                If Me.uxchkFiltro.Checked Then
                    ' If both pickers are unchecked, none of these branches runs and an empty
                    ' GestorParametros is returned. Both names are only added together, so the
                    ' result always holds either zero or two entries.
                    If uxpckFiltroDesde.Checked AndAlso uxpckFiltroHasta.Checked Then
                        ' The picked dates are sent as Date values, while the fixed limits are
                        ' literal strings. Both kinds of value can reach the same parameter, so
                        ' whatever reads them must accept both forms.
                        _Parametros.Add(sNombreParametroDesde, uxpckFiltroDesde.Value)
                        _Parametros.Add(sNombreParametroHasta, uxpckFiltroHasta.Value)
                    ElseIf uxpckFiltroDesde.Checked AndAlso uxpckFiltroHasta.Checked = False Then
                        _Parametros.Add(sNombreParametroDesde, uxpckFiltroDesde.Value)
                        _Parametros.Add(sNombreParametroHasta, ValorMaximoFecha)
                    ElseIf uxpckFiltroDesde.Checked = False AndAlso uxpckFiltroHasta.Checked Then
                        _Parametros.Add(sNombreParametroDesde, ValorMinimoFecha)
                        _Parametros.Add(sNombreParametroHasta, uxpckFiltroHasta.Value)
                    End If
                End If
            End If
            Return _Parametros
        End Get
    End Property

    ''' <summary>
    ''' Obtiene la cadena descriptiva de filtrado asociada este filtro.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene la cadena descriptiva de filtrado asociada este filtro.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    Public Overrides ReadOnly Property CadenaFiltrado() As String
        Get
            Dim _Cadena As String = String.Empty
            If Me.GenerarCadenaFiltrado Then
                If Me.uxchkFiltro.Checked Then
                    ' With both ends checked, the description is built from the check box and both
                    ' pickers. With only one end, the text is assembled here instead.
                    If uxpckFiltroDesde.Checked AndAlso uxpckFiltroHasta.Checked Then
                        Comun.ControlUX.CreaCadenaFiltro(_Cadena, Me.uxchkFiltro, Me.uxpckFiltroDesde, Me.uxpckFiltroHasta)
                    ElseIf uxpckFiltroDesde.Checked AndAlso uxpckFiltroHasta.Checked = False Then
                        ' The missing hasta end is described with the literal ValorMaximoFecha,
                        ' matching the value sent in Parametros. The text ends in a comma.
                        Comun.ControlUX.CreaCadenaFiltro(_Cadena, " " & Me.CheckBox.Text & " " & Recursos.Comun.ControlUX.CogerRecurso("ControlUX_TextoDesde", "desde", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara") & " '" & uxpckFiltroDesde.Text & "' " & Recursos.Comun.ControlUX.CogerRecurso("ControlUX_TextoHasta", "hasta", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara") & " '" & FiltroDateDesdeHasta.ValorMaximoFecha & "',")
                    ElseIf uxpckFiltroDesde.Checked = False AndAlso uxpckFiltroHasta.Checked Then
                        ' The missing desde end is described with the literal ValorMinimoFecha,
                        ' matching Parametros.
                        Comun.ControlUX.CreaCadenaFiltro(_Cadena, " " & Me.CheckBox.Text & " " & Recursos.Comun.ControlUX.CogerRecurso("ControlUX_TextoDesde", "desde", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara") & " '" & FiltroDateDesdeHasta.ValorMinimoFecha & "' " & Recursos.Comun.ControlUX.CogerRecurso("ControlUX_TextoHasta", "hasta", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara") & " '" & uxpckFiltroHasta.Text & "',")
                    End If
                End If
            End If
            ' This is empty when GenerarCadenaFiltrado is off, the filter is unchecked, or both
            ' pickers are unchecked.
            Return _Cadena
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece el valor del DateTimePicker (desde).
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene o establece el valor del DateTimePicker (desde).")> _
    Public Property ValorDesde() As Date
        Get
            ' Reads through the base DateTimePicker member. Any Value member that DateTimePickerI
            ' declares with Shadows is bypassed here.
            Return DirectCast(uxpckFiltroDesde, System.Windows.Forms.DateTimePicker).Value
        End Get
        Set(ByVal value As Date)
            DirectCast(uxpckFiltroDesde, System.Windows.Forms.DateTimePicker).Value = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene el valor del DateTimePicker con el tipo Nullable(Of Date) (desde).
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el valor del DateTimePicker con el tipo Nullable(Of Date) (desde).")> _
    Public ReadOnly Property ValorNullableOfDateDesde() As Nullable(Of Date)
        Get
            Dim valorChecked As Boolean
            Dim valorDate As Date
            Dim _valor As Nullable(Of Date) = Nothing

            ' Control state must be read on the thread that owns the picker. From any other
            ' thread, each value is fetched through Invoke with one of the Coge* helpers.
            If DirectCast(uxpckFiltroDesde, System.Windows.Forms.DateTimePicker).InvokeRequired Then
                ' Invoke returns Object, and the assignment converts it implicitly to Boolean or
                ' Date. This compiles only with Option Strict off.
                valorChecked = uxpckFiltroDesde.Invoke(New Comun.Threads.TareaBasicaRetorno(AddressOf CogeFiltroDesdeChecked))
                valorDate = uxpckFiltroDesde.Invoke(New Comun.Threads.TareaBasicaRetorno(AddressOf CogeFiltroDesdeValor))
            Else
                valorChecked = uxpckFiltroDesde.Checked
                valorDate = uxpckFiltroDesde.Value
            End If

            ' A value counts only when both the filter check box and the picker's own check box
            ' are on. Otherwise the result depends on DevolverNulos.
            If uxchkFiltro.Checked AndAlso valorChecked Then
                _valor = valorDate
            Else
                If me.DevolverNulos Then
                    _valor = Nothing
                Else
                    ' CDate parses the constant with the current culture, so the date produced
                    ' depends on the regional settings.
                    _valor = CDate(FiltroDateDesdeHasta.ValorMinimoFecha)
                End If
            End If

            Return _valor
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece el valor del DateTimePicker (hasta).
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene o establece el valor del DateTimePicker (hasta).")> _
    Public Property ValorHasta() As Date
        Get
            ' Reads the base DateTimePicker Value, like ValorDesde.
            Return DirectCast(uxpckFiltroHasta, System.Windows.Forms.DateTimePicker).Value
        End Get
        Set(ByVal value As Date)
            DirectCast(uxpckFiltroHasta, System.Windows.Forms.DateTimePicker).Value = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene el valor del DateTimePicker con el tipo Nullable(Of Date) (hasta).
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el valor del DateTimePicker con el tipo Nullable(Of Date) (hasta).")> _
    Public ReadOnly Property ValorNullableOfDateHasta() As Nullable(Of Date)
        Get
            Dim valorChecked As Boolean
            Dim valorDate As Date
            Dim _valor As Nullable(Of Date) = Nothing

            ' Same thread handling as ValorNullableOfDateDesde: read through Invoke when called
            ' off the picker's owning thread.
            If DirectCast(uxpckFiltroHasta, System.Windows.Forms.DateTimePicker).InvokeRequired Then
                valorChecked = uxpckFiltroHasta.Invoke(New Comun.Threads.TareaBasicaRetorno(AddressOf CogeFiltroHastaChecked))
                valorDate = uxpckFiltroHasta.Invoke(New Comun.Threads.TareaBasicaRetorno(AddressOf CogeFiltroHastaValor))
            Else
                valorChecked = uxpckFiltroHasta.Checked
                valorDate = uxpckFiltroHasta.Value
            End If

            If uxchkFiltro.Checked AndAlso valorChecked Then
                _valor = valorDate
            Else
                ' The fallback here mirrors the desde property: Nothing, or the date
                ' parsed from ValorMaximoFecha.
                If Me.DevolverNulos Then
                    _valor = Nothing
                Else
                    _valor = CDate(FiltroDateDesdeHasta.ValorMaximoFecha)
                End If
            End If

            Return _valor
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del parámetro que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD. Esta propiedad no tiene relevancia en este control.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Description("Obtiene o establece el nombre del parámetro que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD. Esta propiedad no tiene relevancia en este control.")> _
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property NombreParametro() As String
        Get
            ' The getter always returns Nothing. The range uses NombreParametroDesde and
            ' NombreParametroHasta instead.
            Return Nothing
        End Get
        Set(ByVal value As String)
            ' Esta propiedad no se usará
            value = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el nombre del parámetro que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD en la fecha desde.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el nombre del parámetro que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD en la fecha desde.")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property NombreParametroDesde() As String
        Get
            Return sNombreParametroDesde
        End Get
        Set(ByVal value As String)
            sNombreParametroDesde = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el nombre del parámetro que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD en la fecha hasta.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el nombre del parámetro que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD en la fecha hasta.")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property NombreParametroHasta() As String
        Get
            Return sNombreParametroHasta
        End Get
        Set(ByVal value As String)
            sNombreParametroHasta = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el formato de fecha y hora que se muestra en el control.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el formato de fecha y hora que se muestra en el control.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker desde)")> _
    Public Property FormatDesde() As System.Windows.Forms.DateTimePickerFormat
        Get
            Return Me.uxpckFiltroDesde.Format
        End Get
        Set(ByVal value As System.Windows.Forms.DateTimePickerFormat)
            Me.uxpckFiltroDesde.Format = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece un valor que indica si se muestra una casilla de verificación a la izquierda de la fecha seleccionada.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece un valor que indica si se muestra una casilla de verificación a la izquierda de la fecha seleccionada.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker desde)")> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property ShowCheckBoxDesde() As Boolean
        Get
            Return Me.uxpckFiltroDesde.ShowCheckBox
        End Get
        Set(ByVal value As Boolean)
            Me.uxpckFiltroDesde.ShowCheckBox = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece un valor que indica si la propiedad System.Windows.Forms.DateTimePicker.Value se ha establecido
    ''' con un valor de fecha y hora válido, y si el valor mostrado se puede actualizar.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece un valor que indica si la propiedad System.Windows.Forms.DateTimePicker.Value se ha establecido con un valor de fecha y hora válido, y si el valor mostrado se puede actualizar.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker desde)")> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property DateCheckedDesde() As Boolean
        Get
            Return Me.uxpckFiltroDesde.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.uxpckFiltroDesde.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el valor de día que se mostrará inicialmente.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el valor de día que se mostrará inicialmente.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker desde)")> _
    Public Property DiaInicialDesde() As Recursos.DateTimePickerI.TipoDiaInicial
        Get
            Return Me.uxpckFiltroDesde.DiaInicial
        End Get
        Set(ByVal value As Recursos.DateTimePickerI.TipoDiaInicial)
            Me.uxpckFiltroDesde.DiaInicial = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el color del fondo del control cuando este obtiene el foco.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker desde)")> _
    Public Property ColorFocoDesde() As Drawing.Color
        Get
            Return Me.uxpckFiltroDesde.ColorFoco
        End Get
        Set(ByVal value As Drawing.Color)
            Me.uxpckFiltroDesde.ColorFoco = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker desde)")> _
    Public Property CambiarColorEnFocoDesde() As Boolean
        Get
            Return Me.uxpckFiltroDesde.CambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            Me.uxpckFiltroDesde.CambiarColorEnFoco = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el formato de fecha y hora que se muestra en el control.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el formato de fecha y hora que se muestra en el control.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker hasta)")> _
    Public Property FormatHasta() As System.Windows.Forms.DateTimePickerFormat
        Get
            Return Me.uxpckFiltroHasta.Format
        End Get
        Set(ByVal value As System.Windows.Forms.DateTimePickerFormat)
            Me.uxpckFiltroHasta.Format = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece un valor que indica si se muestra una casilla de verificación a la izquierda de la fecha seleccionada.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece un valor que indica si se muestra una casilla de verificación a la izquierda de la fecha seleccionada.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker hasta)")> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property ShowCheckBoxHasta() As Boolean
        Get
            Return Me.uxpckFiltroHasta.ShowCheckBox
        End Get
        Set(ByVal value As Boolean)
            Me.uxpckFiltroHasta.ShowCheckBox = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece un valor que indica si la propiedad System.Windows.Forms.DateTimePicker.Value se ha establecido
    ''' con un valor de fecha y hora válido, y si el valor mostrado se puede actualizar.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece un valor que indica si la propiedad System.Windows.Forms.DateTimePicker.Value se ha establecido con un valor de fecha y hora válido, y si el valor mostrado se puede actualizar.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker hasta)")> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property DateCheckedHasta() As Boolean
        Get
            Return Me.uxpckFiltroHasta.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.uxpckFiltroHasta.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el valor de día que se mostrará inicialmente.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el valor de día que se mostrará inicialmente.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker hasta)")> _
    Public Property DiaInicialHasta() As Recursos.DateTimePickerI.TipoDiaInicial
        Get
            Return Me.uxpckFiltroHasta.DiaInicial
        End Get
        Set(ByVal value As Recursos.DateTimePickerI.TipoDiaInicial)
            Me.uxpckFiltroHasta.DiaInicial = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el color del fondo del control cuando este obtiene el foco.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker hasta)")> _
    Public Property ColorFocoHasta() As Drawing.Color
        Get
            Return Me.uxpckFiltroHasta.ColorFoco
        End Get
        Set(ByVal value As Drawing.Color)
            Me.uxpckFiltroHasta.ColorFoco = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    <System.ComponentModel.Category("Varios (DateTimePicker hasta)")> _
    Public Property CambiarColorEnFocoHasta() As Boolean
        Get
            Return Me.uxpckFiltroHasta.CambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            Me.uxpckFiltroHasta.CambiarColorEnFoco = value
        End Set
    End Property

#End Region

#Region " Funciones "

    ''' <summary>
    ''' Overrides the base hook with no action.
    ''' </summary>
    Protected Overrides Sub Cargar()

    End Sub

    Private Sub uxchkFiltro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFiltro.CheckedChanged
        ' Both pickers and the label start hidden in the designer. The check box is passed to
        ' CargaFiltro together with all three on every change of its state.
        Comun.ControlUX.CargaFiltro(Me.uxchkFiltro, Me.uxpckFiltroDesde, Me.uxpckFiltroHasta, Me.uxlblFiltro)
    End Sub
    Private Sub uxchkFiltroDesde_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpckFiltroDesde.ValueChanged
        ' The sender passed on is the inner picker, not this control. Handlers that need the
        ' filter itself must not rely on sender.
        RaiseEvent ValueDesdeChanged(sender, e)
    End Sub
    Private Sub uxchkFiltroHasta_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpckFiltroHasta.ValueChanged
        ' As with ValueDesdeChanged, the sender is the inner picker.
        RaiseEvent ValueHastaChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Called through Invoke from ValorNullableOfDateDesde, so it runs on the picker's owning
    ''' thread.
    ''' </summary>
    Private Function CogeFiltroDesdeChecked() As Boolean
        Return DirectCast(uxpckFiltroDesde, System.Windows.Forms.DateTimePicker).Checked
    End Function
    Private Function CogeFiltroDesdeValor() As Date
        Return DirectCast(uxpckFiltroDesde, System.Windows.Forms.DateTimePicker).Value
    End Function

    ''' <summary>
    ''' Called through Invoke from ValorNullableOfDateHasta for the same reason.
    ''' </summary>
    Private Function CogeFiltroHastaChecked() As Boolean
        Return DirectCast(uxpckFiltroHasta, System.Windows.Forms.DateTimePicker).Checked
    End Function
    Private Function CogeFiltroHastaValor() As Date
        Return DirectCast(uxpckFiltroHasta, System.Windows.Forms.DateTimePicker).Value
    End Function

    Private Sub uxpckFiltroHasta_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles uxpckFiltroHasta.KeyDown
        ' Errors are logged and not rethrown, so a failure in the dialog does not leave the key
        ' event unhandled.
        Try
            If e.KeyCode = Keys.F5 Then
                ' F5 opens a modal dialog that starts from the picker's current DiaInicial.
                Dim AsignarFechaFiltroForm As New AsignarFechaFiltroForm()
                AsignarFechaFiltroForm.TipoDiaInicial = uxpckFiltroHasta.DiaInicial
                AsignarFechaFiltroForm.ShowDialog()

                ' A TipoDia of -1 leaves DiaInicial unchanged. Any other value replaces it.
                If AsignarFechaFiltroForm.TipoDia <> -1 Then
                    uxpckFiltroHasta.DiaInicial = AsignarFechaFiltroForm.TipoDia
                End If
                AsignarFechaFiltroForm.Dispose()
            End If
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex)
        End Try
    End Sub

    Private Sub uxpckFiltroDesde_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles uxpckFiltroDesde.KeyDown
        Try
            If e.KeyCode = Keys.F5 Then
                ' Same as the hasta handler: F5 lets the user choose the desde picker's
                ' DiaInicial, and -1 keeps the current one.
                Dim AsignarFechaFiltroForm As New AsignarFechaFiltroForm()
                AsignarFechaFiltroForm.TipoDiaInicial = uxpckFiltroDesde.DiaInicial
                AsignarFechaFiltroForm.ShowDialog()

                If AsignarFechaFiltroForm.TipoDia <> -1 Then
                    uxpckFiltroDesde.DiaInicial = AsignarFechaFiltroForm.TipoDia
                End If
                AsignarFechaFiltroForm.Dispose()
            End If
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex)
        End Try
    End Sub

#End Region

End Class
