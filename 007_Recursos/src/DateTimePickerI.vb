Imports Recursos.Comun
Imports Recursos.Comun.ControlUX

''' <summary>
''' Hereda de DateTimePicker y añade los siguientes puntos a la funcionalidad existente:
''' - Día inicial que se muestra al cargar el control (hoy, primer día del mes, ...)
''' - Cambiar color de fondo cuando el control obtiene el foco
''' - Un método para borrar el valor del control (vuelve al día inicial)
''' - Mantener datos activo/no activo
''' - Mostrar/ocultar el aviso de mantener datos
''' </summary>
Public Class DateTimePickerI
    Inherits DateTimePicker
    Implements Comun.ControlUX.IControlBorrable
    Implements Comun.ControlUX.IControlMantenerDatos

    ''' <summary>
    ''' Día que se muestra inicialmente. Los valores 0 a 10 son los códigos que lista
    ''' AsignarFechaFiltroForm y que se guardan en la configuración de filtros.
    ''' </summary>
    Public Enum TipoDiaInicial
        Hoy = 0
        PrimerDiaMesActual = 1
        PrimerDiaAnoActual = 2
        UltimoDiaMesActual = 3
        UltimoDiaAnoActual = 4
        Lunes = 5
        UnMesAtras = 6
        UnMesAdelante = 7
        UltimoDiaMesAnterior = 8
        UnAnoAtras = 9
        SinAsignar = 10
        ' Sin día inicial: el control conserva el valor que se le asigne.
        Ninguno = SinAsignar
        None = SinAsignar
        ' Fecha y hora actuales.
        Auto = 11
    End Enum

    Private myDiaInicial As TipoDiaInicial = TipoDiaInicial.SinAsignar
    Private myColorFoco As Color = Color.LightCyan
    Private myColorFondoAnterior As Color = MyBase.BackColor
    Private bCambiarColorEnFoco As Boolean
    Private bIgnorarBorrarValor As Boolean
    Private bIgnorarMantenerDatos As Boolean
    Private bMantenerDatosParaSiguienteRegistro As Boolean = True
    Private myErrorProvider As New ErrorProvider()
    Private bIconoErrorProviderCreado As Boolean

    ''' <summary>
    ''' Obtiene o establece el valor de día que se mostrará inicialmente.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(GetType(TipoDiaInicial), "SinAsignar")> _
    <System.ComponentModel.Description("Obtiene o establece el valor de día que se mostrará inicialmente.")> _
    Public Property DiaInicial() As TipoDiaInicial
        Get
            Return myDiaInicial
        End Get
        Set(ByVal value As TipoDiaInicial)
            myDiaInicial = value
            ' The designer assigns Value after DiaInicial, so the day is applied again when the
            ' control is created; here it is applied once the control exists.
            If Me.Created AndAlso Not Me.DesignMode Then
                RestablecerDiaInicial()
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    Public Property ColorFoco() As Color
        Get
            Return myColorFoco
        End Get
        Set(ByVal value As Color)
            myColorFoco = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se cambiará el color de fondo del control cuando este o" & _
     "btenga el foco.")> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return bCambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            bCambiarColorEnFoco = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se permitirá borrar el valor del control cuando se llama al método BorrarValor.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se permitirá borrar el valor del control cuando se lla" & _
     "ma al método BorrarValor.")> _
    Public Property IgnorarBorrarValor() As Boolean Implements Comun.ControlUX.IControlBorrable.IgnorarBorrarValor
        Get
            Return bIgnorarBorrarValor
        End Get
        Set(ByVal value As Boolean)
            bIgnorarBorrarValor = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se ignorará la funcionalidad de mantener datos para este control.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se ignorará la funcionalidad de mantener datos para es" & _
     "te control.")> _
    Public Property IgnorarMantenerDatos() As Boolean Implements IControlMantenerDatos.IgnorarMantenerDatos
        Get
            Return bIgnorarMantenerDatos
        End Get
        Set(ByVal value As Boolean)
            bIgnorarMantenerDatos = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se mantendrán los datos cuando el formulario de modificación continúa con el siguiente 
    ''' registro.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se mantendrán los datos cuando el formulario de modifi" & _
     "cación continúa con el siguiente registro.")> _
    Public Property MantenerDatosParaSiguienteRegistro() As Boolean Implements Comun.ControlUX.IControlMantenerDatos.MantenerDatosParaSiguienteRegistro
        Get
            Return bMantenerDatosParaSiguienteRegistro
        End Get
        Set(ByVal value As Boolean)
            bMantenerDatosParaSiguienteRegistro = value
        End Set
    End Property

    ''' <summary>
    ''' Pone en el control la fecha que corresponde a DiaInicial. SinAsignar deja el valor actual.
    ''' </summary>
    Public Sub RestablecerDiaInicial()
        Dim hoy As Date = Date.Today
        Dim primerDiaMes As New Date(hoy.Year, hoy.Month, 1)

        Select Case myDiaInicial
            Case TipoDiaInicial.Hoy
                MyBase.Value = hoy
            Case TipoDiaInicial.PrimerDiaMesActual
                MyBase.Value = primerDiaMes
            Case TipoDiaInicial.PrimerDiaAnoActual
                MyBase.Value = New Date(hoy.Year, 1, 1)
            Case TipoDiaInicial.UltimoDiaMesActual
                MyBase.Value = primerDiaMes.AddMonths(1).AddDays(-1)
            Case TipoDiaInicial.UltimoDiaAnoActual
                MyBase.Value = New Date(hoy.Year, 12, 31)
            Case TipoDiaInicial.Lunes
                ' Lunes de la semana actual.
                MyBase.Value = hoy.AddDays(-((CInt(hoy.DayOfWeek) + 6) Mod 7))
            Case TipoDiaInicial.UnMesAtras
                MyBase.Value = hoy.AddMonths(-1)
            Case TipoDiaInicial.UnMesAdelante
                MyBase.Value = hoy.AddMonths(1)
            Case TipoDiaInicial.UltimoDiaMesAnterior
                MyBase.Value = primerDiaMes.AddDays(-1)
            Case TipoDiaInicial.UnAnoAtras
                MyBase.Value = hoy.AddYears(-1)
            Case TipoDiaInicial.Auto
                MyBase.Value = Date.Now
        End Select
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If GLOBAL_TiempoDiseno = False AndAlso Not Me.DesignMode Then
            RestablecerDiaInicial()
        End If
    End Sub

    Private Sub DateTimePickerI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        myColorFondoAnterior = MyBase.BackColor
        If bCambiarColorEnFoco Then
            MyBase.BackColor = myColorFoco
        End If
    End Sub

    Private Sub DateTimePickerI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        If bCambiarColorEnFoco Then
            MyBase.BackColor = myColorFondoAnterior
        End If
    End Sub

    ''' <summary>
    ''' Vuelve al día inicial si IgnorarBorrarValor = False.
    ''' </summary>
    Public Sub BorrarValor() Implements Comun.ControlUX.IControlBorrable.BorrarValor
        If IgnorarBorrarValor = False Then
            RestablecerDiaInicial()
        End If
    End Sub

    ''' <summary>
    ''' Muestra el aviso al lado de control indicando que se mantendrán los datos para el siguiente registro 
    ''' al continuar en el formulario de modificación.
    ''' </summary>
    Public Sub MostrarAvisoMantenerDatos() Implements Comun.ControlUX.IControlMantenerDatos.MostrarAvisoMantenerDatos
        If bIconoErrorProviderCreado = False Then
            myErrorProvider.SetIconAlignment(Me, ErrorIconAlignment.BottomRight)
            myErrorProvider.SetIconPadding(Me, -8)
            myErrorProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
            myErrorProvider.Icon = ControlUX.ConvierteBitmapAIcono(CType(Declaraciones.GLOBAL_ResourceManager.GetObject("PuntoAzulAviso16"), Bitmap))
            bIconoErrorProviderCreado = True
        End If
        myErrorProvider.SetError(Me, ControlUX.CogerRecurso("ToolTipMantenerDato", "Se mantendrá este dato al introducir el" & _
                                                            " siguiente registro", System.Reflection.Assembly.GetExecutingAssembly, _
                                                      "Recursos.RecursosGalvara"))
    End Sub

    ''' <summary>
    ''' Oculta el aviso al lado de control indicando que se mantendrán los datos para el siguiente registro 
    ''' al continuar en el formulario de modificación.
    ''' </summary>
    Public Sub OcultarAvisoMantenerDatos() Implements Comun.ControlUX.IControlMantenerDatos.OcultarAvisoMantenerDatos
        myErrorProvider.SetError(Me, String.Empty)
    End Sub

End Class
