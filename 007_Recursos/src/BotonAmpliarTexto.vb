Imports System.ComponentModel

''' <summary>
''' A button that, on click, opens AmpliarTextoForm as a modal editor for a longer text. The title
''' and text come from this button's Titulo and Texto, or from an associated LabelText when those
''' are empty. Editor settings also come from either the button or the associated control. After the
''' dialog closes, the edited text is copied into the control's Valor. The public properties only
''' store values, and the Click handler reads them.
''' </summary>
<ComponentModel.ToolboxItem(True)> _
Public Class BotonAmpliarTexto
    Inherits Button

    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    '------------------------------------- Properties ------------------------------
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------


#Region " ------------------------------ Propiedades públicas ------------------------------------- "

    ''' <summary>
    ''' This can stay Nothing, and each branch of the click handler checks for that before using it.
    ''' With no associated control, the button uses only its own properties and nothing is written
    ''' back.
    ''' </summary>
    Private myControlAsociado As LabelText
    <Browsable(True), Description("Obtiene o establece el control al que se asocia el botón.")> _
    Public Property ControlAsociado() As LabelText
        Get
            Return myControlAsociado
        End Get
        Set(ByVal value As LabelText)
            myControlAsociado = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows Control.Tag. The default "Ampliar16" exists only in this field. MyBase.Tag is set
    ''' only when the setter runs.
    ''' </summary>
    Private myTag As Object = "Ampliar16"
    <Browsable(True), DefaultValue("Ampliar16"), Description("Datos definidos por el usuario asociados con el objeto.")> _
    Public Overloads Property Tag() As Object
        Get
            ' The getter returns the field, not MyBase.Tag. Code that reads Tag through a Button
            ' or Control reference reaches the hidden base member instead, so it can see a
            ' different value.
            Return myTag
        End Get
        Set(ByVal value As Object)
            MyBase.Tag = value
            myTag = value
        End Set
    End Property

    ''' <summary>
    ''' This defaults to Nothing, so by default the click handler takes the title from the
    ''' associated control's Texto.
    ''' </summary>
    Private sTitulo As String
    <Browsable(True), Description("Obtiene o establece el texto que se muestra en la barra de título del formulario de ampliación de texto. Si no se establece ningún valor, se tomará el valor de la propiedad Texto del control asociado.")> _
    Public Property Titulo() As String
        Get
            Return sTitulo
        End Get
        Set(ByVal value As String)
            sTitulo = value
        End Set
    End Property

    ''' <summary>
    ''' This is read only when the button is clicked, so a value set after Click has started is not
    ''' picked up for that opening.
    ''' </summary>
    Private sTexto As String
    <Browsable(True), Description("Obtiene o establece el texto que se muestra en el control con el objetivo de ser ampliado. En caso de establecerse esta propiedad en tiempo de ejecución, debe hacerse antes del evento Click del botón (por ejemplo, en el MouseDown).")> _
    Public Property Texto() As String
        Get
            Return sTexto
        End Get
        Set(ByVal value As String)
            sTexto = value
        End Set
    End Property

    ''' <summary>
    ''' This is read only when no control is associated; otherwise the associated control's own
    ''' setting is passed instead.
    ''' </summary>
    Private bUtilizarCorrectorOrtografico As Boolean = False
    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el cuadro de texto utilizará el corrector ortográfico.")> _
    Public Property UtilizarCorrectorOrtografico() As Boolean
        Get
            Return bUtilizarCorrectorOrtografico
        End Get
        Set(ByVal value As Boolean)
            bUtilizarCorrectorOrtografico = value
        End Set
    End Property

    ''' <summary>
    ''' This defaults to 0, and the dialog receives it only when no control is associated.
    ''' </summary>
    Private iMaxLength As Integer
    <Browsable(True), DefaultValue(0), Description("Obtiene o establece el número máximo de caracteres que el usuario puede escribir o pegar en el control de cuadro de texto.")> _
    Public Property MaxLength() As Integer
        Get
            Return iMaxLength
        End Get
        Set(ByVal value As Integer)
            iMaxLength = value
        End Set
    End Property

    Private bSoloLectura As Boolean
    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el formulario que se muestre permitirá modificar el texto a visualizar.")> _
    Public Property SoloLectura() As Boolean
        Get
            Return bSoloLectura
        End Get
        Set(ByVal value As Boolean)
            bSoloLectura = value
        End Set
    End Property

#End Region ' ------------------------------ Propiedades públicas ------------------------------------- 


    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    '----------------------------------- Event handlers ----------------------------
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------


#Region " ------------------------------ Manejadores de eventos ----------------------------------- "

    ''' <summary>
    ''' Opens the enlarged text editor as a modal dialog. Titulo and Texto take priority only when
    ''' they are non-empty. Otherwise the associated control's Texto and Valor are used, so an empty
    ''' Texto cannot be passed on purpose.
    ''' </summary>
    Private Sub BotonAmpliarTexto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
        ' A new editor form is created on every click, so no state from an earlier opening carries
        ' over.
        Dim ampliarTextoForm As New AmpliarTextoForm
        ' For example, if Titulo is "" and the associated control's Texto is "Notas", the dialog
        ' title becomes "Notas". If there is no title and no control, the form keeps whatever
        ' caption it sets for itself.
        If Not String.IsNullOrEmpty(sTitulo) Then
            ampliarTextoForm.Text = sTitulo
        ElseIf Not myControlAsociado Is Nothing Then
            ampliarTextoForm.Text = myControlAsociado.Texto
        End If
        ' For example, Texto "Hola" is shown even when the associated control's Valor is "Adiós".
        ' If both sources are missing, the form's Texto keeps its own initial value.
        If Not String.IsNullOrEmpty(sTexto) Then
            ampliarTextoForm.Texto = sTexto
        ElseIf Not myControlAsociado Is Nothing Then
            ampliarTextoForm.Texto = myControlAsociado.Valor
        End If
        ' When a control is associated, its spell-check and MaxLength settings apply, and this
        ' button's own properties are ignored. SoloLectura always comes from the button.
        If Not myControlAsociado Is Nothing Then
            ampliarTextoForm.UtilizarControlOrtografico = myControlAsociado.UtilizarCorrectorOrtografico
            ampliarTextoForm.MaxLength = myControlAsociado.MaxLength
        Else
            ampliarTextoForm.UtilizarControlOrtografico = bUtilizarCorrectorOrtografico
            ampliarTextoForm.MaxLength = iMaxLength
        End If
        ampliarTextoForm.SoloLectura = bSoloLectura
        ' ShowDialog blocks until the editor closes, so the write-back below always reads the text
        ' as the user left it.
        ampliarTextoForm.ShowDialog()
        ' The editor's text is written back to Valor whenever a control is associated, whatever
        ' way the dialog was closed.
        If Not myControlAsociado Is Nothing Then
            myControlAsociado.Valor = ampliarTextoForm.Texto
        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes. That is why its
        ' Texto can still be read above, and why it is disposed explicitly here afterwards.
        ampliarTextoForm.Dispose()
    End Sub

#End Region ' ------------------------------ Manejadores de eventos ----------------------------------- 

End Class
