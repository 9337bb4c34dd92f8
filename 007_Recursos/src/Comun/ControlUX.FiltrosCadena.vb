Imports System.Data.SqlClient
Imports Recursos.Comun.Datos
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing
Imports System.Text

Namespace Comun

    Partial Public Class ControlUX

#Region "Métodos públicos"

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un comboBox donde en el SelectedIndexChanged del CheckBox se carga dicho combo
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del combo</param>
        ''' <param name="comboBox">ComboBox en el cual se carga los datos</param>
        ''' <param name="objeto">Objeto de la clase en la que estoy en el momento de hacer la carga. Se utiliza para pasar cosas a la llamada del delegado.
        ''' El objeto siempre debe ser pasado a la llamada del Delegado para poder acceder a él sin tener que pasarlo por parámetro
        ''' </param>
        ''' <param name="comboBoxODelegate">Método que manda el usuario al controlador de filtros a Ejecutar
        ''' Dentro de la función que crea cargará los datos en el comboBox</param>
        ''' <param name="comboEscribe">Indica si se puede escribir o no en el comboBox once que se filtre</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef comboBox As ComboBox, _
                                           ByVal objeto As Object, _
                                           ByRef comboBoxODelegate As CargaDatosComboBoxODelegate, _
                                           ByVal comboEscribe As Boolean) As DataTable

            ' Forwards to the 14-argument overload. Unused slots get Nothing, and the object is
            ' passed on for the delegate.
            Return CargaFiltro(checkBox, Nothing, comboBox, Nothing, Nothing, Nothing, Nothing, Nothing, _
                               comboEscribe, Nothing, comboBoxODelegate, Nothing, Nothing, objeto)

        End Function

        ''' <summary>
        ''' Sobrecarga de método que gestiona la carga de filtros para un comboBox donde en el SelectedIndexChanged del CheckBox se carga dicho combo
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del combo</param>
        ''' <param name="comboBox">ComboBox en el cual se carga los datos</param>
        ''' <param name="comboBoxDelegate">Método que manda el usuario al controlador de filtros a Ejecutar
        ''' Dentro de la función que crea cargará los datos en el comboBox</param>
        ''' <param name="comboEscribe">Indica si se puede escribir o no en el comboBox once que se filtre</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef comboBox As ComboBox, _
                                           ByRef comboBoxDelegate As CargaDatosComboBoxDelegate, _
                                           ByVal comboEscribe As Boolean) As DataTable

            ' Same forwarding as above but with the object-less combo delegate; no object is
            ' passed.
            Return CargaFiltro(checkBox, Nothing, comboBox, Nothing, Nothing, Nothing, Nothing, Nothing, _
                               comboEscribe, comboBoxDelegate, Nothing, Nothing, Nothing, Nothing)

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un listBox donde en el SelectedIndexChanged del CheckBox se carga dicho Listbox
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del Listbox</param>
        ''' <param name="listBox">ListBox en el cual se carga los datos</param>
        ''' <param name="listBoxDelegate">Método que manda el usuario al controlador de filtros a Ejecutar
        ''' Dentro de la función que crea cargará los datos en el Listbox</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef listBox As ListBox, _
                                           ByRef listBoxDelegate As CargaDatosListBoxDelegate) As DataTable

            ' List overloads never allow typing, so comboEscribe is False.
            Return CargaFiltro(checkBox, Nothing, Nothing, listBox, Nothing, Nothing, Nothing, Nothing, _
                               False, Nothing, Nothing, listBoxDelegate, Nothing, Nothing)

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un listBox donde en el SelectedIndexChanged del CheckBox se carga dicho Listbox
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del Listbox</param>
        ''' <param name="listBox">ListBox en el cual se carga los datos</param>
        ''' <param name="objeto">
        ''' Objeto de la clase en la que estoy en el momento de hacer la carga. Se utiliza para pasar cosas a la llamada del delegado.
        ''' El objeto siempre debe ser pasado a la llamada del Delegado para poder acceder a él sin tener que pasarlo por parámetro
        ''' </param>
        ''' <param name="listBoxODelegate">Método que manda el usuario al controlador de filtros a Ejecutar
        ''' Dentro de la función que crea cargará los datos en el Listbox</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef listBox As ListBox, _
                                           ByRef objeto As Object, _
                                           ByRef listBoxODelegate As CargaDatosListBoxODelegate) As DataTable

            Return CargaFiltro(checkBox, Nothing, Nothing, listBox, Nothing, Nothing, Nothing, Nothing, _
                               False, Nothing, Nothing, Nothing, listBoxODelegate, objeto)

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un listBox donde en el SelectedIndexChanged del CheckBox se carga dicho Listbox
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del Listbox</param>
        ''' <param name="listBox">ListBox en el cual se carga los datos</param>
        ''' <param name="objeto">Objeto de la clase en la que estoy en el momento de hacer la carga. Se utiliza para pasar cosas a la llamada del delegado.
        ''' El objeto siempre debe ser pasado a la llamada del Delegado para poder acceder a él sin tener que pasarlo por parámetro
        ''' </param>
        ''' <param name="listBoxODelegate">Método que manda el usuario al controlador de filtros a Ejecutar
        ''' Dentro de la función que crea cargará los datos en el Listbox</param>
        ''' <param name="comboEscribe">Indica si se puede escribir o no en el comboBox once que se filtre</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef listBox As ListBox, _
                                           ByRef objeto As Object, _
                                           ByRef listBoxODelegate As CargaDatosListBoxODelegate, _
                                           ByVal comboEscribe As Boolean) As DataTable

            Return CargaFiltro(checkBox, Nothing, Nothing, listBox, Nothing, Nothing, Nothing, Nothing, _
                               comboEscribe, Nothing, Nothing, Nothing, listBoxODelegate, objeto)

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un rango de dateTimePicker donde en el SelectedIndexChanged del CheckBox se cargan dichos controles
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del dateTimePicker</param>
        ''' <param name="dateTimePickerDesde">dateTimePicker1</param>
        ''' <param name="dateTimePickerHasta">dateTimePicker1</param>
        ''' <param name="label">Texto del label que se carga en la cadena de filtro que es el mismo que tiene el checkbox</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef dateTimePickerDesde As DateTimePicker, _
                                           ByRef dateTimePickerHasta As DateTimePicker, _
                                           ByRef label As Label) As DataTable

            ' The label goes into the slot after the two pickers; no delegate is used for date
            ' ranges.
            Return CargaFiltro(checkBox, Nothing, Nothing, Nothing, dateTimePickerDesde, dateTimePickerHasta, label, Nothing, _
                               False, Nothing, Nothing, Nothing, Nothing, Nothing)

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un dateTimePicker donde en el SelectedIndexChanged del CheckBox se carga dicho control
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del dateTimePicker</param>
        ''' <param name="dateTimePickerIgual"> dateTimePicker1</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef dateTimePickerIgual As DateTimePicker) As DataTable

            ' A single date goes in the "desde" picker slot with no "hasta" picker.
            Return CargaFiltro(checkBox, Nothing, Nothing, Nothing, dateTimePickerIgual, Nothing, Nothing, Nothing, _
                               False, Nothing, Nothing, Nothing, Nothing, Nothing)

        End Function

#End Region

#Region "Métodos privados"

        ''' <summary>
        ''' Método privado que gestiona la carga de filtros
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del combo</param>
        ''' <param name="comboBox">ComboBox en el cual se carga los datos</param>
        ''' <param name="listBox">ListBox en el cual se carga los datos</param>
        ''' <param name="procedimiento">Nombre del procedimiento</param>
        ''' <param name="miembroMostrar">Miembro que aparecera en el combo/listbox para el usuario</param>
        ''' <param name="miembroValor">Miembro que se tomara como valor en el combo/listbox</param>
        ''' <param name="parametros">Parámetros en caso de existir del procedimiento que recarga los datos</param>
        ''' <param name="comboEscribe">Indica si se puede escribir o no en el comboBox una vez que se filtre</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado</returns>
        ''' <remarks></remarks>
        Private Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                            ByRef comboBox As ComboBox, _
                                            ByRef listBox As ListBox, _
                                            ByVal procedimiento As String, _
                                            ByVal miembroMostrar As String, _
                                            ByVal miembroValor As String, _
                                            ByRef parametros As GestorParametros, _
                                            ByVal comboEscribe As Boolean) As DataTable

            Dim dtCarga As DataTable = Nothing

            ' The combo takes priority. If both a combo and a list are passed, only the combo is
            ' handled. If neither is passed, the result is Nothing.
            If Not comboBox Is Nothing Then

                ' Visibility always follows the check, whether or not the data was already loaded.
                comboBox.Visible = checkBox.Checked

                ' si no tiene ya cargados los datos comenzamos
                If comboBox.Items.Count = 0 Then

                    If Not parametros Is Nothing Then
                        ' Parameters are passed only when present. Otherwise the procedure runs
                        ' with none.
                        dtCarga = Datos.Select(procedimiento, parametros)
                    Else
                        dtCarga = Datos.Select(procedimiento)
                    End If

                    ' DisplayMember and ValueMember are set before DataSource. The list then binds
                    ' with the right columns already in place.
                    comboBox.DisplayMember = miembroMostrar
                    comboBox.ValueMember = miembroValor
                    comboBox.DataSource = dtCarga

                    If comboEscribe Then
                        ' Attached only in the load branch; removed first, so a combo left empty
                        ' and toggled again keeps one handler.
                        RemoveHandler comboBox.KeyPress, AddressOf Eventos.ComboEscribe
                        AddHandler comboBox.KeyPress, AddressOf Eventos.ComboEscribe
                    End If

                End If

                ' Focus runs even when the check is off and the combo was just hidden.
                comboBox.Focus()

                Return dtCarga

            ElseIf Not listBox Is Nothing Then

                listBox.Visible = checkBox.Checked

                ' si no tiene ya cargados los datos comenzamos
                If listBox.Items.Count = 0 Then

                    If Not parametros Is Nothing Then
                        dtCarga = Datos.Select(procedimiento, parametros)
                    Else
                        dtCarga = Datos.Select(procedimiento)
                    End If

                    listBox.DisplayMember = miembroMostrar
                    listBox.ValueMember = miembroValor

                    listBox.DataSource = dtCarga

                End If

                listBox.Focus()

                Return dtCarga

            End If

            Return Nothing

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros en un listBox donde en el SelectedIndexChanged del CheckBox se carga dicho Listbox
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del Listbox</param>
        ''' <param name="listBox">ListBox en el cual se carga los datos</param>
        ''' <param name="procedimiento">Nombre del procedimiento</param>
        ''' <param name="miembroMostrar">Miembro que aparecera en el listbox para el usuario</param>
        ''' <param name="miembroValor">Miembro que se tomara como valor en el listbox</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef listBox As ListBox, _
                                           ByVal procedimiento As String, _
                                           ByVal miembroMostrar As String, _
                                           ByVal miembroValor As String) As DataTable

            ' Runs without procedure parameters and without typing in the list.
            Return CargaFiltro(checkBox, Nothing, listBox, procedimiento, miembroMostrar, miembroValor, Nothing, False)

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un combobox donde en el SelectedIndexChanged del CheckBox se carga dicho combo
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del combo</param>
        ''' <param name="comboBox">ComboBox en el cual se carga los datos</param>
        ''' <param name="procedimiento">Nombre del procedimiento</param>
        ''' <param name="miembroMostrar">Miembro que aparecera en el combo/listbox para el usuario</param>
        ''' <param name="miembroValor">Miembro que se tomara como valor en el combo/listbox</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef comboBox As ComboBox, _
                                           ByVal procedimiento As String, _
                                           ByVal miembroMostrar As String, _
                                           ByVal miembroValor As String) As DataTable

            ' Runs without procedure parameters, and typing in the combo stays off.
            Return CargaFiltro(checkBox, comboBox, Nothing, procedimiento, miembroMostrar, miembroValor, Nothing, False)

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un combobox donde en el SelectedIndexChanged del CheckBox se carga dicho combo
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del combo</param>
        ''' <param name="comboBox">ComboBox en el cual se carga los datos</param>
        ''' <param name="procedimiento">Nombre del procedimiento</param>
        ''' <param name="miembroMostrar">Miembro que aparecera en el combo/listbox para el usuario</param>
        ''' <param name="miembroValor">Miembro que se tomara como valor en el combo/listbox</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef comboBox As ComboBox, _
                                           ByVal procedimiento As String, _
                                           ByVal miembroMostrar As String, _
                                           ByVal miembroValor As String, _
                                           ByVal comboEscribe As Boolean) As DataTable

            Return CargaFiltro(checkBox, comboBox, Nothing, procedimiento, miembroMostrar, miembroValor, Nothing, comboEscribe)

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un listBox donde en el SelectedIndexChanged del CheckBox se carga dicho Listbox
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del Listbox</param>
        ''' <param name="listBox">ListBox en el cual se carga los datos</param>
        ''' <param name="procedimiento">Nombre del procedimiento</param>
        ''' <param name="miembroMostrar">Miembro que se tomara como mostrado al usuario en el listbox/combobox</param>
        ''' <param name="miembroValor">Miembro que se tomara como valor en el listbox/combobox</param>
        ''' <param name="parametros">Parámetros en caso de existir del procedimiento que recarga los datos</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef listBox As ListBox, _
                                           ByVal procedimiento As String, _
                                           ByVal miembroMostrar As String, _
                                           ByVal miembroValor As String, _
                                           ByRef parametros As GestorParametros) As DataTable

            ' Like the list overload above but with parameters for the procedure.
            Return CargaFiltro(checkBox, Nothing, listBox, procedimiento, miembroMostrar, miembroValor, parametros, False)

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un combobox donde en el SelectedIndexChanged del CheckBox se carga dicho combo
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del combo</param>
        ''' <param name="comboBox">ComboBox en el cual se carga los datos</param>
        ''' <param name="procedimiento">Nombre del procedimiento</param>
        ''' <param name="miembroMostrar">Miembro que se tomara como mostrado al usuario en el combo/listbox</param>
        ''' <param name="miembroValor">Miembro que se tomara como valor en el combo/listbox</param>
        ''' <param name="parametros">Parámetros en caso de existir del procedimiento que recarga los datos</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef comboBox As ComboBox, _
                                           ByVal procedimiento As String, _
                                           ByVal miembroMostrar As String, _
                                           ByVal miembroValor As String, _
                                           ByRef parametros As GestorParametros) As DataTable

            Return CargaFiltro(checkBox, comboBox, Nothing, procedimiento, miembroMostrar, miembroValor, parametros, False)

        End Function

        ''' <summary>
        ''' Método que gestiona la carga de filtros para un combobox donde en el SelectedIndexChanged del CheckBox se carga dicho combo
        ''' </summary>
        ''' <param name="checkBox">Check para la carga de datos del combo</param>
        ''' <param name="comboBox">ComboBox en el cual se carga los datos</param>
        ''' <param name="procedimiento">Nombre del procedimiento</param>
        ''' <param name="miembroMostrar">Miembro que se tomara como mostrado al usuario en el combo/listbox</param>
        ''' <param name="miembroValor">Miembro que se tomara como valor en el combo/listbox</param>
        ''' <param name="parametros">Parámetros en caso de existir del procedimiento que recarga los datos</param>
        ''' <param name="comboEscribe">Indica si se puede escribir o no en el comboBox una vez que se filtre</param>
        ''' <returns>DataTable con los datos del filtrado --En Nothing si no se ha filtrado
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                           ByRef comboBox As ComboBox, _
                                           ByVal procedimiento As String, _
                                           ByVal miembroMostrar As String, _
                                           ByVal miembroValor As String, _
                                           ByRef parametros As GestorParametros, _
                                           ByVal comboEscribe As Boolean) As DataTable

            ' Full combo version; every other combo overload with a procedure name passes through
            ' the same private method.
            Return CargaFiltro(checkBox, comboBox, Nothing, procedimiento, miembroMostrar, miembroValor, parametros, comboEscribe)

        End Function

#End Region

#Region "Visibilidad y coherencia de filtros"

        ''' <summary>
        ''' Muestra u oculta el control de filtros desplazando y redimensionando los controles que tiene debajo
        ''' </summary>
        ''' <param name="controlFiltros">Control que contiene los filtros</param>
        ''' <param name="control">Control situado bajo los filtros</param>
        ''' <param name="control2">Segundo control situado bajo los filtros (opcional)</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibilidadFiltros(ByVal controlFiltros As Control, _
                                             ByVal control As Control, _
                                             Optional ByVal control2 As Control = Nothing)

            Dim puntoControl, puntoControl2 As Point
            Dim puntoFiltros As Point = controlFiltros.Location

            puntoControl = control.Location

            If control2 IsNot Nothing Then
                puntoControl2 = control2.Location
            End If

            ' Toggles on the current visibility, so it assumes the control sits below the filters
            ' with a 6-pixel gap. For example, with filters at Y=10 and height 100, a control at
            ' Y=116 and height 300 moves to Y=10 with height 406 when hidden. When shown again it
            ' returns to Y=116 and height 300.
            If controlFiltros.Visible Then

                controlFiltros.Visible = False
                control.Top = puntoFiltros.Y
                control.Height = control.Height + controlFiltros.Height + 6

                If control2 IsNot Nothing Then
                    control2.Top = puntoFiltros.Y
                    control2.Height = control2.Height + controlFiltros.Height + 6
                End If

            Else

                ' Shrinks first, then moves down by filter height plus 6 from the control's
                ' current Y. This is the exact reverse of the hide branch only if nothing moved
                ' the control in between.
                control.Height = control.Height - controlFiltros.Height - 6
                puntoControl.Y = puntoControl.Y + controlFiltros.Height + 6
                control.Top = puntoControl.Y

                If control2 IsNot Nothing Then
                    control2.Height = control2.Height - controlFiltros.Height - 6
                    puntoControl2.Y = puntoControl2.Y + controlFiltros.Height + 6
                    control2.Top = puntoControl2.Y
                End If

                controlFiltros.Visible = True

            End If

        End Sub

        ''' <summary>
        ''' Muestra u oculta el tabControl de filtros y el botón de búsqueda, ajustando el grid
        ''' </summary>
        ''' <param name="tabControlFiltros">TabControl que contiene los filtros</param>
        ''' <param name="grid">Grid de resultados</param>
        ''' <param name="botonBuscar">Botón de búsqueda</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibilidadFiltros(ByRef tabControlFiltros As TabControl, _
                                             ByRef grid As DataGridView, _
                                             ByRef botonBuscar As Button)

            Dim puntoGrid As Point
            Dim puntoFiltros As Point = tabControlFiltros.Location

            puntoGrid = grid.Location

            If tabControlFiltros.Visible Then

                tabControlFiltros.Visible = False
                botonBuscar.Visible = False
                ' Takes the whole location of the tab control, so the grid also moves to its X.
                ' The show branch keeps the grid's current X and only shifts Y.
                grid.Location = puntoFiltros
                grid.Height = grid.Height + tabControlFiltros.Height + 6

            Else

                ' Reverse of hiding, for example grid height 406 at Y=10 with tabs 100 high gives
                ' height 300 at Y=116.
                grid.Height = grid.Height - tabControlFiltros.Height - 6
                puntoGrid.Y = puntoGrid.Y + tabControlFiltros.Height + 6
                grid.Location = puntoGrid
                tabControlFiltros.Visible = True
                botonBuscar.Visible = True

            End If

        End Sub

        ''' <summary>
        ''' Muestra u oculta la leyenda ajustando la altura del grid
        ''' </summary>
        ''' <param name="groupBoxLeyenda">GroupBox de la leyenda</param>
        ''' <param name="grid">Grid de resultados</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibilidadLeyenda(ByRef groupBoxLeyenda As GroupBox, _
                                             ByRef grid As DataGridView)

            ' Only the grid height changes, by the legend height plus a 6-pixel gap; the grid is
            ' not moved. Repeated calls must alternate with the legend's visibility for the height
            ' to stay consistent.
            If groupBoxLeyenda.Visible Then
                groupBoxLeyenda.Visible = False
                grid.Height = grid.Height + groupBoxLeyenda.Height + 6
            Else
                grid.Height = grid.Height - groupBoxLeyenda.Height - 6
                groupBoxLeyenda.Visible = True
            End If

        End Sub

        ''' <summary>
        ''' Cambia el color del grid según haya algún filtro marcado en el groupBox
        ''' </summary>
        ''' <param name="groupBoxFiltros">GroupBox que contiene los filtros</param>
        ''' <param name="grid">Grid de resultados</param>
        ''' <param name="colorActualizado">Color cuando no hay filtros marcados</param>
        ''' <param name="colorDesactualizado">Color cuando hay algún filtro marcado</param>
        ''' <remarks></remarks>
        Public Shared Sub CompruebaCoherencia(ByRef groupBoxFiltros As GroupBox, _
                                              ByRef grid As DataGridView, _
                                              ByVal colorActualizado As Color, _
                                              ByVal colorDesactualizado As Color)

            Dim hayFiltro As Boolean = False

            ' Only direct children of the group box are inspected. TypeName must equal "CheckBox"
            ' exactly, so subclasses and checks nested inside panels are not counted.
            For Each objeto As Object In groupBoxFiltros.Controls
                If TypeName(objeto) = "CheckBox" Then
                    Dim check As CheckBox = CType(objeto, CheckBox)
                    If check.Checked Then
                        hayFiltro = True
                        Exit For
                    End If
                End If
            Next

            ' Any checked filter means the grid no longer matches the filters, so it takes the
            ' "desactualizado" color. With none checked it takes the "actualizado" color.
            If hayFiltro Then
                grid.GridColor = colorDesactualizado
            Else
                grid.GridColor = colorActualizado
            End If

        End Sub

        ''' <summary>
        ''' Cambia el color del grid según haya algún filtro marcado en las pestañas del tabControl
        ''' </summary>
        ''' <param name="tabControlFiltros">TabControl que contiene los filtros</param>
        ''' <param name="grid">Grid de resultados</param>
        ''' <param name="colorActualizado">Color cuando no hay filtros marcados</param>
        ''' <param name="colorDesactualizado">Color cuando hay algún filtro marcado</param>
        ''' <remarks></remarks>
        Public Shared Sub CompruebaCoherencia(ByRef tabControlFiltros As TabControl, _
                                              ByRef grid As DataGridView, _
                                              ByVal colorActualizado As Color, _
                                              ByVal colorDesactualizado As Color)

            Dim hayFiltro As Boolean = False

            For i As Integer = 0 To tabControlFiltros.TabPages.Count - 1
                For Each objeto As Object In tabControlFiltros.TabPages(i).Controls
                    If TypeName(objeto) = "CheckBox" Then
                        Dim check As CheckBox = CType(objeto, CheckBox)
                        If check.Checked Then
                            hayFiltro = True
                            ' Exit For leaves only the inner loop. The outer loop still visits the
                            ' remaining pages, but hayFiltro stays True. As above, only direct
                            ' children of each page whose type name is exactly "CheckBox" count.
                            Exit For
                        End If
                    End If
                Next
            Next

            If hayFiltro Then
                grid.GridColor = colorDesactualizado
            Else
                grid.GridColor = colorActualizado
            End If

        End Sub

        ''' <summary>
        ''' Cambia el color del grid según haya algún filtro marcado, con los colores del estilo de la aplicación
        ''' </summary>
        ''' <param name="groupBoxFiltros">GroupBox que contiene los filtros</param>
        ''' <param name="grid">Grid de resultados</param>
        ''' <remarks></remarks>
        Public Shared Sub CompruebaCoherencia(ByRef groupBoxFiltros As GroupBox, _
                                              ByRef grid As DataGridView)

            CompruebaCoherencia(groupBoxFiltros, grid, EstiloPersonalizadoAplicacion.ColorGridDataGridView, EstiloPersonalizadoAplicacion.ColorGridDesactualizadoDataGridView)

        End Sub

        ''' <summary>
        ''' Cambia el color del grid según haya algún filtro marcado, con los colores del estilo de la aplicación
        ''' </summary>
        ''' <param name="tabControlFiltros">TabControl que contiene los filtros</param>
        ''' <param name="grid">Grid de resultados</param>
        ''' <remarks></remarks>
        Public Shared Sub CompruebaCoherencia(ByRef tabControlFiltros As TabControl, _
                                              ByRef grid As DataGridView)

            CompruebaCoherencia(tabControlFiltros, grid, EstiloPersonalizadoAplicacion.ColorGridDataGridView, EstiloPersonalizadoAplicacion.ColorGridDesactualizadoDataGridView)

        End Sub

#End Region

#Region "Cadena de filtro"

        ''' <summary>
        ''' Inicializa la cadena de filtro
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <remarks></remarks>
        Public Shared Sub InicializaCadenaFiltro(ByRef cadena As String)

            ' Every summary has to start here. FinalizaCadenaFiltro's length check counts on this
            ' 10-character prefix.
            cadena = "Filtrando:"

        End Sub

        ''' <summary>
        ''' Añade a la cadena de filtro el texto de un textBox
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <param name="checkBox">Check del filtro</param>
        ''' <param name="textBox">TextBox con el valor</param>
        ''' <param name="tipo">Tipo de comparación</param>
        ''' <remarks></remarks>
        Public Shared Sub CreaCadenaFiltro(ByRef cadena As String, _
                                           ByRef checkBox As CheckBox, _
                                           ByRef textBox As TextBox)
            CreaCadenaFiltro(cadena, checkBox, textBox, CadenaArgs.Contiene)
        End Sub

        Public Shared Sub CreaCadenaFiltro(ByRef cadena As String, _
                                           ByRef checkBox As CheckBox, _
                                           ByRef textBox As TextBox, _
                                           ByVal tipo As CadenaArgs)

            Dim sb As New StringBuilder(cadena)
            Dim textoTipo As String = String.Empty

            ' Any other CadenaArgs value leaves textoTipo empty. That produces a double space
            ' between the check text and the quoted value.
            Select Case tipo
                Case CadenaArgs.Contiene
                    textoTipo = CogerRecurso("ControlUX_TextoContiene", "que contiene", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
                Case CadenaArgs.Igual
                    textoTipo = CogerRecurso("ControlUX_TextoIgual", "igual a", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
                Case CadenaArgs.Empieza
                    textoTipo = CogerRecurso("ControlUX_TextoEmpieza", "que empieza por", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End Select

            ' For example, this produces " Nombre que contiene 'ab',". Each overload appends a
            ' leading space and a trailing comma so consecutive filters join into one list.
            sb.Append(" ")
            sb.Append(checkBox.Text)
            sb.Append(" ")
            sb.Append(textoTipo)
            sb.Append(" '")
            sb.Append(textBox.Text)
            sb.Append("',")

            cadena = sb.ToString()

        End Sub

        ''' <summary>
        ''' Añade a la cadena de filtro el valor de un comboBox
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <param name="checkBox">Check del filtro</param>
        ''' <param name="comboBox">ComboBox con el valor</param>
        ''' <remarks></remarks>
        Public Shared Sub CreaCadenaFiltro(ByRef cadena As String, _
                                           ByRef checkBox As CheckBox, _
                                           ByRef comboBox As ComboBox)

            Dim sb As New StringBuilder(cadena)

            sb.Append(" ")
            sb.Append(checkBox.Text)
            sb.Append(" ")
            sb.Append(CogerRecurso("ControlUX_TextoIgual", "igual a", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"))
            sb.Append(" '")
            ' Only spaces are trimmed from the combo text, not tabs or other whitespace.
            sb.Append(comboBox.Text.Trim(" "c))
            sb.Append("',")

            cadena = sb.ToString()

        End Sub

        ''' <summary>
        ''' Añade a la cadena de filtro el valor de un comboBox con el texto de un label
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <param name="label">Label con el nombre del filtro</param>
        ''' <param name="comboBox">ComboBox con el valor</param>
        ''' <remarks></remarks>
        Public Shared Sub CreaCadenaFiltro(ByRef cadena As String, _
                                           ByRef label As Label, _
                                           ByRef comboBox As ComboBox)

            Dim sb As New StringBuilder(cadena)

            sb.Append(" ")
            sb.Append(label.Text)
            sb.Append(" ")
            sb.Append(CogerRecurso("ControlUX_TextoIgual", "igual a", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"))
            sb.Append(" '")
            sb.Append(comboBox.Text.Trim(" "c))
            sb.Append("',")

            cadena = sb.ToString()

        End Sub

        ''' <summary>
        ''' Añade a la cadena de filtro los elementos seleccionados de un listBox
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <param name="checkBox">Check del filtro</param>
        ''' <param name="listBox">ListBox con los valores</param>
        ''' <remarks></remarks>
        Public Shared Sub CreaCadenaFiltro(ByRef cadena As String, _
                                           ByRef checkBox As CheckBox, _
                                           ByRef listBox As ListBox)

            Dim sb As New StringBuilder(cadena)

            sb.Append(" ")
            sb.Append(checkBox.Text)
            sb.Append(" ")
            sb.Append(CogerRecurso("ControlUX_TextoIgual", "igual a", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"))

            For i As Integer = 0 To listBox.SelectedItems.Count - 1
                sb.Append(" '")
                ' Each selected item has to be a DataRowView, which is what binding to a DataTable
                ' produces, as CargaFiltro does. DisplayMember has to name one of its columns,
                ' otherwise the cast or the column lookup fails. For example, two selections give
                ' " Estado igual a 'A', 'B',".
                sb.Append(CType(listBox.SelectedItems(i), DataRowView).Row(listBox.DisplayMember))
                sb.Append("',")
            Next

            ' With nothing selected, an empty value and a comma are still added. This keeps the
            ' comma that FinalizaCadenaFiltro removes.
            If listBox.SelectedItems.Count = 0 Then
                sb.Append(" '',")
            End If

            cadena = sb.ToString()

        End Sub

        ''' <summary>
        ''' Añade a la cadena de filtro la fecha de un dateTimePicker
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <param name="checkBox">Check del filtro</param>
        ''' <param name="dateTimePicker">DateTimePicker con la fecha</param>
        ''' <remarks></remarks>
        Public Shared Sub CreaCadenaFiltro(ByRef cadena As String, _
                                           ByRef checkBox As CheckBox, _
                                           ByRef dateTimePicker As DateTimePicker)

            Dim sb As New StringBuilder(cadena)
            ' String.Replace is ordinal and case-sensitive and removes every occurrence. It strips
            ' a space plus the "de" text first, then a space plus the "desde" text. It also
            ' matches those letters at the start of longer words.
            Dim textoCheck As String = checkBox.Text.Replace(" " & CogerRecurso("ControlUX_TextoDe", "de", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), String.Empty)

            textoCheck = textoCheck.Replace(" " & CogerRecurso("ControlUX_TextoDesde", "desde", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), String.Empty)

            sb.Append(" ")
            sb.Append(textoCheck)
            sb.Append(" " & CogerRecurso("ControlUX_TextoIgual", "igual a", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara") & " '")
            ' An unchecked picker is written as the literal "valor nulo", not as its date text.
            ' IIf evaluates both branches, and both are plain reads here.
            sb.Append(IIf(dateTimePicker.Checked, dateTimePicker.Text, "valor nulo"))
            ' The separator here is "' ," with a space before the comma, unlike the other
            ' overloads.
            sb.Append("' ,")

            cadena = sb.ToString()

        End Sub

        ''' <summary>
        ''' Añade a la cadena de filtro el rango de fechas de dos dateTimePicker
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <param name="checkBox">Check del filtro</param>
        ''' <param name="dateTimePicker1">DateTimePicker con la fecha de inicio</param>
        ''' <param name="dateTimePicker2">DateTimePicker con la fecha final</param>
        ''' <remarks></remarks>
        Public Shared Sub CreaCadenaFiltro(ByRef cadena As String, _
                                           ByRef checkBox As CheckBox, _
                                           ByRef dateTimePicker1 As DateTimePicker, _
                                           ByRef dateTimePicker2 As DateTimePicker)

            Dim sb As New StringBuilder(cadena)
            Dim textoCheck As String = checkBox.Text.Replace(" " & CogerRecurso("ControlUX_TextoDe", "de", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), String.Empty)

            textoCheck = textoCheck.Replace(" " & CogerRecurso("ControlUX_TextoDesde", "desde", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), String.Empty)

            sb.Append(" ")
            sb.Append(textoCheck)
            sb.Append(" " & CogerRecurso("ControlUX_TextoDesde", "desde", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara") & " '")
            sb.Append(dateTimePicker1.Text)
            sb.Append("' " & CogerRecurso("ControlUX_TextoHasta", "hasta", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara") & " '")
            sb.Append(dateTimePicker2.Text)
            sb.Append("',")

            cadena = sb.ToString()

        End Sub

        ''' <summary>
        ''' Añade a la cadena de filtro el valor de un numericUpDown
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <param name="checkBox">Check del filtro</param>
        ''' <param name="numericUpDown">NumericUpDown con el valor</param>
        ''' <param name="tipo">Tipo de comparación</param>
        ''' <remarks></remarks>
        Public Shared Sub CreaCadenaFiltro(ByRef cadena As String, _
                                           ByRef checkBox As CheckBox, _
                                           ByRef numericUpDown As NumericUpDown, _
                                           ByVal tipo As CadenaArgs)

            Dim sb As New StringBuilder(cadena)
            Dim textoTipo As String = String.Empty

            Select Case tipo
                Case CadenaArgs.Contiene
                    textoTipo = CogerRecurso("ControlUX_TextoContiene", "que contiene", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
                Case CadenaArgs.Igual
                    textoTipo = CogerRecurso("ControlUX_TextoIgual", "igual a", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
                Case CadenaArgs.Empieza
                    textoTipo = CogerRecurso("ControlUX_TextoEmpieza", "que empieza por", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End Select

            sb.Append(" ")
            sb.Append(checkBox.Text)
            sb.Append(" ")
            sb.Append(textoTipo)
            sb.Append(" '")
            ' Writes Value, a Decimal, using the current culture's number format. The range
            ' overload below writes each control's Text instead.
            sb.Append(numericUpDown.Value)
            sb.Append("',")

            cadena = sb.ToString()

        End Sub

        ''' <summary>
        ''' Añade a la cadena de filtro el rango de valores de dos numericUpDown
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <param name="checkBox">Check del filtro</param>
        ''' <param name="numericUpDown1">NumericUpDown con el valor inicial</param>
        ''' <param name="numericUpDown2">NumericUpDown con el valor final</param>
        ''' <remarks></remarks>
        Public Shared Sub CreaCadenaFiltro(ByRef cadena As String, _
                                           ByRef checkBox As CheckBox, _
                                           ByRef numericUpDown1 As NumericUpDown, _
                                           ByRef numericUpDown2 As NumericUpDown)

            Dim sb As New StringBuilder(cadena)
            Dim textoCheck As String = checkBox.Text.Replace(" " & CogerRecurso("ControlUX_TextoDe", "de", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), String.Empty)

            textoCheck = textoCheck.Replace(" " & CogerRecurso("ControlUX_TextoDesde", "desde", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), String.Empty)

            sb.Append(" ")
            sb.Append(textoCheck)
            sb.Append(" " & CogerRecurso("ControlUX_TextoDesde", "desde", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara") & " '")
            ' Text is written, so the value appears as the control shows it, with its decimal
            ' places and thousands separator.
            sb.Append(numericUpDown1.Text)
            sb.Append("' " & CogerRecurso("ControlUX_TextoHasta", "hasta", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara") & " '")
            sb.Append(numericUpDown2.Text)
            sb.Append("',")

            cadena = sb.ToString()

        End Sub

        ''' <summary>
        ''' Añade a la cadena de filtro un texto personalizado
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <param name="cadenaPersonalizada">Texto a añadir</param>
        ''' <remarks></remarks>
        Public Shared Sub CreaCadenaFiltro(ByRef cadena As String, _
                                           ByRef cadenaPersonalizada As String)

            ' Adds the text as is, with a leading space and a trailing comma, so
            ' FinalizaCadenaFiltro can strip the last comma.
            Dim sb As New StringBuilder(cadena)

            sb.Append(" ")
            sb.Append(cadenaPersonalizada)
            sb.Append(",")

            cadena = sb.ToString()

        End Sub

        ''' <summary>
        ''' Finaliza la cadena de filtro quitando la última coma o indicando que no hay filtro
        ''' </summary>
        ''' <param name="cadena">Cadena de filtro</param>
        ''' <remarks></remarks>
        Public Shared Sub FinalizaCadenaFiltro(ByRef cadena As String)

            ' "Filtrando:" from InicializaCadenaFiltro is 10 characters. Anything under 15 counts
            ' as no filter, including a custom text of only one or two characters such as
            ' "Filtrando: x,".
            If cadena.Length < 15 Then
                cadena = CogerRecurso("ControlUX_TextoSinFiltro", "Sin filtro", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            Else
                ' Drops everything from the last comma onward, which is the separator every
                ' CreaCadenaFiltro overload appends. For example, "Filtrando: Estado igual a 'A',
                ' Zona igual a 'B'," becomes "Filtrando: Estado igual a 'A', Zona igual a 'B'".
                ' After a single-date filter the space before its "' ," stays at the end.
                Dim posicion As Integer = cadena.LastIndexOf(",")
                cadena = cadena.Remove(posicion, cadena.Length - posicion)
            End If

        End Sub

#End Region

#Region "Gestión de registros"

        ''' <summary>
        ''' Sube una posición el registro actual del grid intercambiando su orden con el anterior
        ''' </summary>
        ''' <param name="grid">Grid de datos</param>
        ''' <param name="columnaOrdenacion">Columna de ordenación</param>
        ''' <param name="direccion">Dirección de ordenación</param>
        ''' <remarks></remarks>
        Public Shared Sub SubirRegistro(ByRef grid As DataGridView, _
                                        ByVal columnaOrdenacion As String, _
                                        ByVal direccion As ListSortDirection)

            Dim registroActual, registroAnterior As DataRow
            Dim columna As String = String.Empty

            registroActual = CogeRegistroActual(grid)

            If registroActual IsNot Nothing Then

                registroAnterior = CogeRegistroAnterior(grid)

                If registroAnterior IsNot Nothing Then

                    ' Sorts by the order column first when the grid has no sort yet, so the
                    ' previous and next rows are read from a view in that order.
                    If grid.SortedColumn Is Nothing Then
                        grid.Sort(grid.Columns(columnaOrdenacion), direccion)
                    End If

                    columna = grid.Columns(columnaOrdenacion).DataPropertyName
                    ' Swaps the order values of the two rows. If the current row
                    ' has 5 and the previous one has 4, the previous row becomes 5 and the current
                    ' one 4. CInt throws if the column holds DBNull or a value that can't convert
                    ' to an integer.
                    Dim valorAnterior As Object = registroAnterior(columna)
                    registroAnterior(columna) = CInt(registroActual(columna))
                    registroActual(columna) = valorAnterior

                    ' Sorting again after changing both values makes the two rows show in their
                    ' new positions. It also leaves the grid sorted by the order column in the
                    ' given direction.
                    grid.Sort(grid.Columns(columnaOrdenacion), direccion)

                End If

            End If

        End Sub

        ''' <summary>
        ''' Baja una posición el registro actual del grid intercambiando su orden con el siguiente
        ''' </summary>
        ''' <param name="grid">Grid de datos</param>
        ''' <param name="columnaOrdenacion">Columna de ordenación</param>
        ''' <param name="direccion">Dirección de ordenación</param>
        ''' <remarks></remarks>
        Public Shared Sub BajarRegistro(ByRef grid As DataGridView, _
                                        ByVal columnaOrdenacion As String, _
                                        ByVal direccion As ListSortDirection)

            Dim registroActual, registroSiguiente As DataRow
            Dim columna As String = String.Empty

            registroActual = CogeRegistroActual(grid)

            If registroActual IsNot Nothing Then

                registroSiguiente = CogeRegistroSiguiente(grid)

                If registroSiguiente IsNot Nothing Then

                    If grid.SortedColumn Is Nothing Then
                        grid.Sort(grid.Columns(columnaOrdenacion), direccion)
                    End If

                    columna = grid.Columns(columnaOrdenacion).DataPropertyName
                    ' Mirror of the move up. If the current row has 5 and the next one has 6, the
                    ' next row becomes 5 and the current one 6. The two values are swapped as
                    ' they are.
                    Dim valorSiguiente As Object = registroSiguiente(columna)
                    registroSiguiente(columna) = CInt(registroActual(columna))
                    registroActual(columna) = valorSiguiente

                    grid.Sort(grid.Columns(columnaOrdenacion), direccion)

                End If

            End If

        End Sub

        ''' <summary>
        ''' Elimina el registro actual del grid
        ''' </summary>
        ''' <param name="grid">Grid de datos</param>
        ''' <remarks></remarks>
        Public Shared Sub EliminarRegistro(ByRef grid As DataGridView)

            ' Does nothing when there is no current row.
            Dim registroActual As DataRow = CogeRegistroActual(grid)

            If registroActual IsNot Nothing Then
                ' Delete on a row that was added and never accepted removes it at once. Any other
                ' row is only marked Deleted until AcceptChanges, so its deletion can still reach
                ' the database through an update. Either way the row leaves the bound grid.
                registroActual.Delete()
            End If

        End Sub

#End Region

    End Class

End Namespace
