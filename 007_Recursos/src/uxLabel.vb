''' <summary>
''' Pairs a caption label with one linked control and lays the two out side by side or stacked.
''' Orientacion moves and resizes the linked control, placing it below label1 or at the LeftFiltro
''' offset on the top row. LeftFiltro stores that offset and repositions the control only in
''' horizontal mode. TextEnlazado reads and writes the linked control's Text. Subclasses set the
''' linked control through the protected ControlEnlazado property, which must happen before the
''' layout members have anything to move.
''' </summary>
<Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
<System.ComponentModel.ToolboxItem(False)> _
Public Class uxLabel
    Inherits System.Windows.Forms.UserControl
    Public Sub New()

        ' Add any initialization after the InitializeComponent() call.

        InitializeComponent()
    End Sub
    <Obsolete("Esta enumeración se mantiene por razones de compatibilidad. Está obsoleta.")> _
    Public Enum Oporientacion
        Horizontal = 0
        Vertical = 1
    End Enum

    Private mycontrolenlazado As Control
    Private mytext As String

    <System.ComponentModel.Description("Muestas o asigna el texto del label."), System.ComponentModel.Category("Apariencia"), System.ComponentModel.Browsable(True)> _
    Public Property Label() As String
        Get
            ' Returns the stored copy, not label1.Text, so text written straight to label1 is not
            ' seen here.
            Return mytext
        End Get
        Set(ByVal value As String)
            mytext = value
            label1.Text = value
        End Set
    End Property

    Private myleftfiltro As Integer = 70 'lo he diseñado así porque sera lo más habitua
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Protected Property ControlEnlazado() As Control
        Get
            Return mycontrolenlazado
        End Get
        Set(ByVal value As Control)
            mycontrolenlazado = value
        End Set
    End Property

    Private miorientazion As uxLabel.Oporientacion = uxLabel.Oporientacion.Horizontal
    Public Property Orientacion() As Oporientacion
        Get
            Return miorientazion
        End Get
        Set(ByVal value As Oporientacion)
            ' With no linked control the setter does nothing, not even recording the new
            ' orientation.
            If Not IsNothing(mycontrolenlazado) Then
                Dim mipoint As Point
                ' Anchoring only left and top while moving keeps the Me.Height change below from
                ' stretching the control; its height is also saved and restored.
                mycontrolenlazado.Anchor = (AnchorStyles.Left Or AnchorStyles.Top)
                If miorientazion <> value Then
                    If value = uxLabel.Oporientacion.Vertical Then
                        ' Vertical example: label1 at (0,0) with Height 13 puts the control at
                        ' (0,15) at full width, and the user control grows to 15 plus the
                        ' control's height.
                        mipoint.X = label1.Location.X
                        mipoint.Y = label1.Location.Y + label1.Height + 2

                    End If

                    If value = uxLabel.Oporientacion.Horizontal Then
                        mipoint.X = LeftFiltro
                        mipoint.Y = 0

                    End If
                    mycontrolenlazado.Location = mipoint
                    Dim miheigth As Integer = mycontrolenlazado.Height
                    mycontrolenlazado.Width = Me.Width - mycontrolenlazado.Location.X
                    Me.Height = mycontrolenlazado.Location.Y + mycontrolenlazado.Height
                    mycontrolenlazado.Height = miheigth
                End If
                miorientazion = value
                ' Re-anchored on all four sides so the control follows later resizes of the user
                ' control.
                mycontrolenlazado.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top)
            End If
        End Set
    End Property

    Public Property LeftFiltro() As Integer
        Get
            Return myleftfiltro
        End Get

        Set(ByVal value As Integer)

            If miorientazion = Oporientacion.Horizontal Then
                Me.SuspendLayout()

                If Not IsNothing(mycontrolenlazado) Then
                    Dim m As Control = mycontrolenlazado
                    m.Width = m.Width - value + m.Left
                    m.Left = value
                End If

                Me.ResumeLayout()
            End If
            ' Stored whatever the orientation and whether or not a control is linked, so a later
            ' switch to horizontal places the control at this offset.
            myleftfiltro = value
        End Set
    End Property


    Public Overridable Property TextEnlazado() As String
        Get
            If Not IsNothing(mycontrolenlazado) Then
                Dim m As Control = mycontrolenlazado
                Return m.Text
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If Not IsNothing(mycontrolenlazado) Then
                Dim m As Control = mycontrolenlazado
                m.Text = value
            End If
        End Set
    End Property
End Class
