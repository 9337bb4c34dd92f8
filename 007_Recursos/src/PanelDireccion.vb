Namespace Comun

    ''' <summary>
    ''' Bloque de dirección (país, provincia, población, código postal, dirección y coordenadas).
    ''' ControlUX.MostrarDireccionMapaWeb busca la dirección en el mapa y devuelve las coordenadas
    ''' a sus cajas de latitud y longitud; ControlUX.TraduccionControles.vb traduce sus etiquetas.
    ''' </summary>
    Public Class PanelDireccion
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' The captions are set here, before any translation is applied to these labels.
        ''' </summary>
        Private uxlblPais As New Label With {.Text = "País"}
        Private uxcmbPais As New ComboBox
        Private uxlblProvincia As New Label With {.Text = "Provincia"}
        Private uxcmbProvincia As New ComboBox
        Private uxlblPoblacion As New Label With {.Text = "Población"}
        Private uxtxtPoblacion As New TextBox
        Private uxlblCodigoPostal As New Label With {.Text = "Código postal"}
        Private uxtxtCodigoPostal As New TextBox
        Private uxlblDireccion As New Label With {.Text = "Dirección"}
        Private uxtxtDireccion As New TextBox
        Private uxlblLatitud As New Label With {.Text = "Latitud"}
        Private uxtxtLatitud As New TextBox
        Private uxlblLongitud As New Label With {.Text = "Longitud"}
        Private uxtxtLongitud As New TextBox

        Public Sub New()
            MyBase.New()
            ' The array must alternate label and control, because ColocarFilas treats even
            ' positions as labels and odd positions as their controls.
            ColocarFilas(Me, New Control() {uxlblPais, uxcmbPais, uxlblProvincia, uxcmbProvincia, uxlblPoblacion, uxtxtPoblacion, _
                                            uxlblCodigoPostal, uxtxtCodigoPostal, uxlblDireccion, uxtxtDireccion, _
                                            uxlblLatitud, uxtxtLatitud, uxlblLongitud, uxtxtLongitud})
        End Sub

        ''' <summary>
        ''' Coloca cada pareja etiqueta / control en una fila.
        ''' </summary>
        Friend Shared Sub ColocarFilas(ByVal panel As UserControl, ByVal controles As Control())
            ' Walks the array two by two, one row per pair; an odd length makes the last label's
            ' partner index fall outside the array.
            For i As Integer = 0 To controles.Length - 1 Step 2
                ' Row r = i \ 2 sits at 26·r. Each label is 3 pixels lower than its control so the
                ' texts line up; the third pair (i = 4) puts the label at 58 and the control at
                ' 55.
                controles(i).SetBounds(3, 6 + (i \ 2) * 26, 90, 20)
                ' Controls start at x 96, just past the 90-pixel labels at x 3.
                controles(i + 1).SetBounds(96, 3 + (i \ 2) * 26, 200, 20)
                ' Right anchoring makes the inputs widen with the panel, while the labels keep
                ' their size.
                controles(i + 1).Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                panel.Controls.Add(controles(i))
                panel.Controls.Add(controles(i + 1))
            Next
            ' The height fits the rows exactly: seven pairs give 185, and PanelDireccion2's six
            ' pairs give 159. The width of 300 covers 96 + 200 plus a margin.
            panel.Size = New Size(300, 3 + (controles.Length \ 2) * 26)
        End Sub

        ''' <summary>
        ''' Each accessor returns the same control instance that the panel holds, so callers read,
        ''' fill and restyle the live control.
        ''' </summary>
        Public ReadOnly Property LabelPais() As Label
            Get
                Return uxlblPais
            End Get
        End Property
        Public ReadOnly Property ComboBoxPais() As ComboBox
            Get
                Return uxcmbPais
            End Get
        End Property
        Public ReadOnly Property LabelProvincia() As Label
            Get
                Return uxlblProvincia
            End Get
        End Property
        Public ReadOnly Property ComboBoxProvincia() As ComboBox
            Get
                Return uxcmbProvincia
            End Get
        End Property
        Public ReadOnly Property LabelPoblacion() As Label
            Get
                Return uxlblPoblacion
            End Get
        End Property
        Public ReadOnly Property TextBoxPoblacion() As TextBox
            Get
                Return uxtxtPoblacion
            End Get
        End Property
        Public ReadOnly Property LabelCodigoPostal() As Label
            Get
                Return uxlblCodigoPostal
            End Get
        End Property
        Public ReadOnly Property LabelDireccion() As Label
            Get
                Return uxlblDireccion
            End Get
        End Property
        Public ReadOnly Property TextBoxDireccion() As TextBox
            Get
                Return uxtxtDireccion
            End Get
        End Property
        Public ReadOnly Property LabelLatitud() As Label
            Get
                Return uxlblLatitud
            End Get
        End Property
        Public ReadOnly Property TextBoxLatitud() As TextBox
            Get
                Return uxtxtLatitud
            End Get
        End Property
        Public ReadOnly Property LabelLongitud() As Label
            Get
                Return uxlblLongitud
            End Get
        End Property
        Public ReadOnly Property TextBoxLongitud() As TextBox
            Get
                Return uxtxtLongitud
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Bloque de dirección con la población en un combo.
    ''' </summary>
    Public Class PanelDireccion2
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Same layout without the postal code row; the population is a ComboBox instead of a
        ''' TextBox.
        ''' </summary>
        Private uxlblPais As New Label With {.Text = "País"}
        Private uxcmbPais As New ComboBox
        Private uxlblProvincia As New Label With {.Text = "Provincia"}
        Private uxcmbProvincia As New ComboBox
        Private uxlblPoblacion As New Label With {.Text = "Población"}
        Private uxcmbPoblacion As New ComboBox
        Private uxlblDireccion As New Label With {.Text = "Dirección"}
        Private uxtxtDireccion As New TextBox
        Private uxlblLatitud As New Label With {.Text = "Latitud"}
        Private uxtxtLatitud As New TextBox
        Private uxlblLongitud As New Label With {.Text = "Longitud"}
        Private uxtxtLongitud As New TextBox

        Public Sub New()
            MyBase.New()
            ' Reuses PanelDireccion's row layout, so both panels share spacing and column
            ' positions.
            PanelDireccion.ColocarFilas(Me, New Control() {uxlblPais, uxcmbPais, uxlblProvincia, uxcmbProvincia, uxlblPoblacion, uxcmbPoblacion, _
                                                           uxlblDireccion, uxtxtDireccion, uxlblLatitud, uxtxtLatitud, uxlblLongitud, uxtxtLongitud})
        End Sub

        ''' <summary>
        ''' As in PanelDireccion, the accessors hand out the live controls themselves.
        ''' </summary>
        Public ReadOnly Property ComboBoxPais() As ComboBox
            Get
                Return uxcmbPais
            End Get
        End Property
        Public ReadOnly Property ComboBoxProvincia() As ComboBox
            Get
                Return uxcmbProvincia
            End Get
        End Property
        Public ReadOnly Property ComboBoxPoblacion() As ComboBox
            Get
                Return uxcmbPoblacion
            End Get
        End Property
        Public ReadOnly Property TextBoxDireccion() As TextBox
            Get
                Return uxtxtDireccion
            End Get
        End Property
        Public ReadOnly Property LabelLatitud() As Label
            Get
                Return uxlblLatitud
            End Get
        End Property
        Public ReadOnly Property TextBoxLatitud() As TextBox
            Get
                Return uxtxtLatitud
            End Get
        End Property
        Public ReadOnly Property LabelLongitud() As Label
            Get
                Return uxlblLongitud
            End Get
        End Property
        Public ReadOnly Property TextBoxLongitud() As TextBox
            Get
                Return uxtxtLongitud
            End Get
        End Property

    End Class

End Namespace
