' Shows a label whose text is drawn rotated 90 degrees clockwise. Setting Text or Font remeasures
' the text and swaps the measured width and height to size the control. OnPaint rotates the
' drawing surface and uses that cached measurement to place the text. AutoSize is hidden and
' forced off so the base label cannot resize the control back to horizontal dimensions.
Imports System.ComponentModel

Public Class LabelVertical
    Inherits Label

    Private mySize As Size

    <Description("Obtiene o establece el texto."), Browsable(True)> _
    <Category("Apariencia")> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            CalcularTamano()
        End Set
    End Property

    <Category("Apariencia")> _
    <Description("Obtiene o establece el tipo de fuente del texto."), Browsable(True)> _
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
            CalcularTamano()
        End Set
    End Property

    <Browsable(False)> Public Shadows ReadOnly Property AutoSize() As Boolean
        Get
            ' Reading the property also switches the base AutoSize off again.
            MyBase.AutoSize = False
            Return False
        End Get
    End Property

    Public Sub New()
        MyBase.AutoSize = False
        CalcularTamano()
    End Sub

    Private Sub CalcularTamano()
        ' The measurement is kept in mySize because OnPaint needs its height as the drawing
        ' offset.
        mySize = TextRenderer.MeasureText(MyBase.Text, MyBase.Font)
        ' The axes are swapped: text measuring 60 by 15 pixels gives a control 15 wide and 60
        ' tall.
        Me.Width = mySize.Height
        Me.Height = mySize.Width
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Using br As New SolidBrush(Me.ForeColor)
            ' After a 90-degree turn the x axis runs down and the y axis runs left, so a negative
            ' y of the text height moves the text into the visible client area.
            e.Graphics.RotateTransform(90)
            e.Graphics.DrawString(MyBase.Text, MyBase.Font, br, 0, -mySize.Height)
        End Using
    End Sub
End Class
