Imports System.Data.SqlClient
Imports Recursos.Comun.Datos

Namespace Comun
Partial Public Class ControlUX


#Region "Declaraciones"

#End Region

#Region "Método PonerValor para Strict Off"
    ''' <summary>
    ''' Copia el valor en pictureBox, o gestiona el nombre de imagen.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="pictureBox">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef pictureBox As PictureBox)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, pictureBox, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Copia el valor en pictureBoxI, o gestiona el nombre de imagen.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="pictureBoxI">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef pictureBoxI As PictureBoxI)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, pictureBoxI, Nothing)
    End Sub

    ''' <summary>
    ''' Copia el valor en label, o gestiona el nombre de imagen.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="label">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef label As Label)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, label, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Copia el valor en label, o gestiona el nombre de imagen.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="label">El objeto al que asignan la variable</param>
    ''' <param name="formato">Opcional. La cadena de formato, cuando no es texto.</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef label As Label, ByRef formato As String)

        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, label, Nothing, formato, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Copia el valor en form, o gestiona el nombre de imagen.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="form">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef form As Form)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, form, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Copia el valor en form, o gestiona el nombre de imagen.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="form">El objeto al que asignan la variable</param>
    ''' <param name="formato">Opcional. La cadena de formato, cuando no es texto.</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef form As Form, ByRef formato As String)

        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, form, formato, Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Copia el valor en PanelIban
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="panelIban">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef panelIban As PanelIban)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, panelIban)
    End Sub

    ''' <summary>
    ''' Copia el valor en PanelIban, o gestiona el nombre de imagen.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="panelIban">El objeto al que asignan la variable</param>
    ''' <param name="formato">Opcional. La cadena de formato, cuando no es texto.</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef panelIban As PanelIban, ByRef formato As String)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, formato, Nothing, panelIban)
    End Sub


    ''' <summary>
    ''' Shared worker for the Strict On overloads. valor2 is read only for LabelBuscar, delimitador
    ''' only for LabelList, modoSeleccionLista only for LabelCombo, and formato only for LabelText.
    ''' </summary>
    Private Shared Sub PonerValor(ByVal valor As Object, _
                                    ByRef labelText As LabelText, _
                                    ByRef labelCombo As LabelCombo, _
                                    ByRef labelDate As LabelDate, _
                                    ByRef labelList As LabelList, _
                                    ByRef labelNumeric As LabelNumeric, _
                                    ByRef labelBuscar As LabelBuscar, _
                                    ByVal valor2 As Object, _
                                    ByVal delimitador As String, _
                                    ByVal modoSeleccionLista As ModoSeleccionLista, _
                                    ByVal formato As String)
        ' DBNull.Value passes; only Nothing is rejected, before any control is touched. Every
        ' non-Nothing control argument is then filled in turn, so one call could fill several, but
        ' the public overloads pass only one.
        If valor Is Nothing Then
            Throw New System.ArgumentNullException("El argumento no debe ser una referencia nula.")
        End If

        '------------------------------------------------
        ' LABEL TEXT
        '------------------------------------------------
        If labelText IsNot Nothing Then

            Dim galvara As GalvaraForm = Nothing

            ' The checker is detached before the text is set only when all three hold: the text is
            ' longer than 500 characters, the control uses the spell checker, and its GalvaraForm
            ' is found. In every other case galvara stays Nothing, so the reattach below runs
            ' only after a detach.
            If Len(Datos.IsNullOrNothing(valor, "")) > 500 Then

                If labelText.UtilizarCorrectorOrtografico Then
                    galvara = BuscaForm(labelText)
                    If galvara IsNot Nothing Then
                        galvara.EliminarCorrectorOrtografico(labelText)
                    End If
                End If
            End If

            If formato Is Nothing Then
                labelText.TextBox.Text = Datos.CogeTextoSinNulos(valor)
            Else
                ' With formato, valor first goes through Visual Basic Format, so the result
                ' follows the current culture. For example, Format(1234.5, "N2") gives "1,234.50"
                ' under en-US and "1.234,50" under es-ES.
                labelText.TextBox.Text = Datos.CogeTextoSinNulos(Format(valor, formato))
            End If

            If galvara IsNot Nothing Then
                galvara.InicializarCorrectorOrtografico(labelText)
            End If

        End If

        '------------------------------------------------
        ' LABELCOMBO
        '------------------------------------------------
        If labelCombo IsNot Nothing Then

            ' Setting Text selects an item whose display text matches, if there is one.
            ' DBNull.ToString gives an empty string, so Texto mode with DBNull clears the text.
            ' Any mode other than Texto or Valor leaves the combo unchanged.
            Select Case modoSeleccionLista
                Case ModoSeleccionLista.Texto
                    labelCombo.ComboBox.Text = valor.ToString
                Case ModoSeleccionLista.Valor
                    labelCombo.Valor = valor
            End Select
        End If

        '------------------------------------------------
        ' LABELDATE
        '------------------------------------------------
        If labelDate IsNot Nothing Then
            ' DBNull unchecks the picker and leaves its Value as it was. A date outside MinDate
            ' and MaxDate throws when assigned to Value. Because Value is set before Checked, a
            ' rejected argument throws without checking the box.
            If valor Is DBNull.Value Then
                labelDate.DateTimePicker.Checked = False
            Else
                ' IsDate also accepts strings that parse as dates under the current culture, so
                ' the same text can pass on one machine and fail on another.
                If IsDate(valor) Then
                    labelDate.DateTimePicker.Value = CDate(valor)
                Else
                    Throw New System.ArgumentException("El argumento debe tener un valor DBNull o una fecha válida.")
                End If

                labelDate.DateTimePicker.Checked = True
            End If
        End If

        '------------------------------------------------
        ' LABELLIST
        '------------------------------------------------
        If labelList IsNot Nothing Then
            ' An empty or Nothing delimitador selects by the plain value. The public overload
            ' without a delimiter passes ",", so this branch is reached only when a caller passes
            ' an empty one.
            If String.IsNullOrEmpty(delimitador) Then
                SeleccionaListBoxPorId(labelList.ListBox, Datos.CogeTextoSinNulos(valor))
            Else
                SeleccionaListBoxPorId(labelList.ListBox, Datos.CogeTextoSinNulos(valor), delimitador)
            End If
        End If

        '------------------------------------------------
        ' NUMERIC
        '------------------------------------------------
        If labelNumeric IsNot Nothing Then
            ' DBNull shows 0 when the range allows it, otherwise Minimum. For example, with
            ' Minimum 1 and Maximum 100 the control shows 1.
            If valor Is DBNull.Value Then
                If Datos.Between(0, labelNumeric.NumericUpDown.Minimum, labelNumeric.NumericUpDown.Maximum) Then
                    labelNumeric.NumericUpDown.Value = 0
                Else
                    labelNumeric.NumericUpDown.Value = labelNumeric.NumericUpDown.Minimum
                End If
            Else
                ' IsNumeric also accepts numeric strings. The Object is converted to Decimal on
                ' assignment, and a value outside Minimum..Maximum throws
                ' ArgumentOutOfRangeException.
                If IsNumeric(valor) Then
                    labelNumeric.NumericUpDown.Value = valor
                Else
                    Throw New System.ArgumentException("El argumento debe tener un valor DBNull o numérico.")
                End If
            End If
        End If

        '------------------------------------------------
        ' LABELBUSCAR
        '------------------------------------------------
        If labelBuscar IsNot Nothing Then
            ' valor2 holds the name shown, while valor holds the id kept in Valor.
            labelBuscar.TextBox.Text = Datos.CogeTextoSinNulos(valor2)
            labelBuscar.Valor = Datos.IsNullOrNothing(valor, 0)

            ' The label is hidden only when a name was written. An empty name leaves it as it was;
            ' it is not shown again here.
            If labelBuscar.TextBox.Text <> "" Then
                labelBuscar.EsconderEtiqueta()
            End If
        End If

    End Sub
#End Region

#Region "Método PonerValor para Strict On"

#Region "POV.Text"
    ''' <summary>
    ''' Copia el valor en el labelText.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="labelText">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef labelText As LabelText)
        ' Every Strict On overload passes ModoSeleccionLista.Valor except the LabelCombo overload
        ' that takes a mode, and only the combo branch reads it.
        PonerValor(valor, labelText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, ModoSeleccionLista.Valor, Nothing)
    End Sub

    ''' <summary>
    ''' Copia el valor en el labelText.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="labelText">El objeto al que asignan la variable</param>
    ''' <param name="formato">Opcional. La cadena de formato, cuando no es texto.</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef labelText As LabelText, ByVal formato As String)
        PonerValor(valor, labelText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, ModoSeleccionLista.Valor, formato)
    End Sub
#End Region

#Region "POV.Combo"
    ''' <summary>
    ''' Copia el valor en el labelCombo.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="labelCombo">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef labelCombo As LabelCombo)
        PonerValor(valor, Nothing, labelCombo, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, ModoSeleccionLista.Valor, Nothing)
    End Sub


    ''' <summary>
    ''' Copia el valor en el labelCombo cuyo "id" sea igual al valor. Si saliera en text se busca su "nombre".
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="labelCombo">El objeto al que asignan la variable</param>
    ''' <param name="modoSeleccionLista">Si valor se debe utilizar buscar por texto o por valor (id)</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef labelCombo As LabelCombo, ByVal modoSeleccionLista As ModoSeleccionLista)
        PonerValor(valor, Nothing, labelCombo, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, modoSeleccionLista, Nothing)
    End Sub
#End Region

#Region "POV.Date"
    ''' <summary>
    ''' Copia el valor en el labelDate.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="labelDate">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef labelDate As LabelDate)
        PonerValor(valor, Nothing, Nothing, labelDate, Nothing, Nothing, Nothing, Nothing, Nothing, ModoSeleccionLista.Valor, Nothing)
    End Sub
#End Region

#Region "POV.List"
    ''' <summary>
    ''' Copia el valor en el labelList.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="labelList">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef labelList As LabelList)
        ' "," is the default delimiter for list values.
        PonerValor(valor, Nothing, Nothing, Nothing, labelList, Nothing, Nothing, Nothing, ",", ModoSeleccionLista.Valor, Nothing)
    End Sub

    ''' <summary>
    ''' Copia el valor en el labelList.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="labelList">El objeto al que asignan la variable</param>
    ''' <param name="delimitador">El carácter usado como delimitador del contenido del control</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef labelList As LabelList, ByVal delimitador As String)
        PonerValor(valor, Nothing, Nothing, Nothing, labelList, Nothing, Nothing, Nothing, delimitador, ModoSeleccionLista.Valor, Nothing)
    End Sub
#End Region

#Region "POV.Numeric"
    ''' <summary>
    ''' Copia el valor en el labelNumeric.
    ''' </summary>
    ''' <param name="valor">La variable a copiar</param>
    ''' <param name="labelNumeric">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef labelNumeric As LabelNumeric)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, labelNumeric, Nothing, Nothing, Nothing, ModoSeleccionLista.Valor, Nothing)

    End Sub
#End Region

#Region "POV.Buscar"
    ''' <summary>
    ''' Copia el valor en el labelBuscar.
    ''' </summary>
    ''' <param name="valorID">La variable a copiar, que representa el ID</param>
    ''' <param name="valorNombre">La variable a copiar, que representa el NOMBRE</param>
    ''' <param name="labelBuscar">El objeto al que asignan la variable</param>
    ''' <remarks></remarks>
    Public Shared Sub PonerValor(ByVal valorID As Object, ByVal valorNombre As Object, ByRef labelBuscar As LabelBuscar)

        ' The id goes in the first slot and the name in valor2. valorID cannot be Nothing, even
        ' when only a name is known.
        PonerValor(valorID, Nothing, Nothing, Nothing, Nothing, Nothing, labelBuscar, valorNombre, Nothing, ModoSeleccionLista.Valor, Nothing)

    End Sub
#End Region

#End Region

#Region "Activa Modo Ver"

    ''' <summary>
    ''' Deshabilita la edición, pero permite visualizar correctamente los controles.
    ''' </summary>
    ''' <param name="control">El control contenedor a trartar (en la llamada inicial puede ser una form).</param>
    ''' <remarks></remarks>
    Public Shared Sub ActivaModoVer(ByRef control As Control, ByRef botonSalir As Button)

        ' Only direct children are visited. Recursion goes into GroupBox, TabControl and TabPage
        ' only, so buttons inside any other container, such as a Panel, keep their state. Text
        ' boxes and other inputs are not changed here.
        For Each controles As Control In control.Controls
            ' TypeName gives the exact runtime class name, so a class derived from Button or
            ' GroupBox under another name is not matched.
            Select Case TypeName(controles)
                Case "Button"
                    controles.Enabled = False

                Case "GroupBox"
                    ActivaModoVer(controles, Nothing)


                Case "TabControl"
                    ActivaModoVer(controles, Nothing)

                Case "TabPage"
                    ActivaModoVer(controles, Nothing)

            End Select
            ' The exit button is re-enabled after every child, so it ends enabled even when it
            ' sits inside a container disabled by a recursive call. Recursive calls pass Nothing
            ' because this top-level loop restores it. A control with no children leaves the
            ' button untouched.
            If botonSalir IsNot Nothing Then
                botonSalir.Enabled = True
            End If
        Next

    End Sub
#End Region

#Region "CargaCombo"
#Region "Overloads Private Function CargaCombo"
    ''' <summary>
    ''' Every public CargaCombo overload that queries the database ends here. It runs the stored
    ''' procedure, optionally prepends the blank row, and binds the result to comboBox.
    ''' </summary>
    Private Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                         ByVal procedimientoNombre As String, _
                                         ByVal miembroMostrar As String, _
                                         ByVal miembroValor As String, _
                                         ByVal comboEscribe As Boolean, _
                                         ByVal sinAsignar As Boolean, _
                                         ByVal textoSinAsignarIndicado As String, _
                                         ByVal parametros As GestorParametros, _
                                         ByVal parametro1 As String, _
                                         ByVal parametro1Valor As Object, _
                                         ByVal parametro2 As String, _
                                         ByVal parametro2Valor As Object) As DataTable

        Dim sqlCommand As New SqlCommand
        Dim sqlDataAdapter As New SqlDataAdapter
        Dim dataTable As New DataTable

        sqlCommand.CommandType = CommandType.StoredProcedure
        sqlCommand.CommandText = procedimientoNombre

        ' When parametros is given it is the only source of parameters, and parametro1 and
        ' parametro2 are ignored.
        If parametros IsNot Nothing Then
            ' A SqlParameter can belong to only one command's parameter collection, so the
            ' instances held by parametros cannot be added to a second command while this one
            ' still holds them.
            For Each param As SqlParameter In parametros.Values
                sqlCommand.Parameters.Add(param)
            Next
        Else
            ' Realizar estas comprobaciones cada vez que cargue el combo, aunque no es las más eficiente, es más segura.
            If parametro1 IsNot Nothing And parametro1Valor IsNot Nothing Then
                ' A parameter is added only when both its name and its value are not Nothing, so a
                ' Nothing value leaves it out; pass DBNull.Value to send SQL NULL. An empty name
                ' with a non-Nothing value throws instead.
                If parametro1 = String.Empty Then
                    Throw New ArgumentException("Una cadena de longitud cero no es válida como nombre de parámetro.", "sParametro1Nombre")
                Else
                    sqlCommand.Parameters.Add(New SqlParameter(parametro1, parametro1Valor))
                End If
            End If
            If parametro2 IsNot Nothing And parametro2Valor IsNot Nothing Then
                If parametro2 = String.Empty Then
                    Throw New ArgumentException("Una cadena de longitud cero no es válida como nombre de parámetro.", "sParametro2Nombre")
                Else
                    sqlCommand.Parameters.Add(New SqlParameter(parametro2, parametro2Valor))
                End If
            End If
        End If

        sqlCommand.Connection = GLOBAL_Conexion.CogeConexion
        sqlDataAdapter.SelectCommand = sqlCommand
        ' Fill opens the connection if it is closed and closes it again afterwards; an already
        ' open connection is left open. The columns come from the result set, so miembroMostrar
        ' and miembroValor must match its column names.
        Try
            sqlDataAdapter.Fill(dataTable)
        Finally
            ' Releases the parameters so the same instances can be added to a later command.
            sqlCommand.Parameters.Clear()
        End Try

        If sinAsignar Then
            ' The blank row is added after Fill, so it exists only in this table. It always sits
            ' at index 0, with RowState Added while the loaded rows are Unchanged. The returned
            ' table includes it.
            Dim myRow As DataRow = dataTable.NewRow()
            ' An empty or Nothing textoSinAsignarIndicado falls back to the Shared
            ' TextoSinAsignar, which holds whatever was last assigned for the whole application.
            If String.IsNullOrEmpty(textoSinAsignarIndicado) Then
                myRow.Item(miembroMostrar) = TextoSinAsignar
            Else
                myRow.Item(miembroMostrar) = textoSinAsignarIndicado
            End If
            ' The value column must accept DBNull. Selecting the blank entry then gives a
            ' SelectedValue of DBNull.Value rather than Nothing.
            myRow.Item(miembroValor) = DBNull.Value
            dataTable.Rows.InsertAt(myRow, 0)
        End If

        If comboEscribe Then
            ' Removing first keeps a reloaded combo from getting the handler twice. Delegates to
            ' the same Shared method compare equal, and removing one that is not attached does
            ' nothing. The handler is never removed when comboEscribe is False, so a combo once
            ' loaded with type-ahead keeps it on later loads.
            RemoveHandler comboBox.KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf Eventos.ComboEscribe)
            AddHandler comboBox.KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf Eventos.ComboEscribe)
        End If

        ' BeginUpdate stops repainting while the list is rebound, until EndUpdate runs.
        comboBox.BeginUpdate()
        ' DisplayMember and ValueMember are set before DataSource so the binding uses them at
        ' once. Assigning DataSource selects the first item, which with sinAsignar is the blank
        ' row.
        comboBox.DisplayMember = miembroMostrar
        comboBox.ValueMember = miembroValor

        comboBox.DataSource = dataTable

        comboBox.EndUpdate()

        Return dataTable
    End Function
#End Region

#Region "CargaCombo simple y Overloads CargaCombo"
    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String) As DataTable

        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, False, False, String.Empty, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <param name="parametro">Parámetro para el procedimiento</param>
    ''' <param name="parametroValor">Valor del parámetro para el procedimiento</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String, _
                                        ByVal parametro As String, _
                                        ByVal parametroValor As Object) As DataTable
        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, False, False, String.Empty, Nothing, parametro, parametroValor, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <param name="parametro1">Primer parámetro para el procedimiento</param>
    ''' <param name="parametro1Valor">Valor del primer parámetro para el procedimiento</param>
    ''' <param name="parametro2">Segundo parámetro para el procedimiento</param>
    ''' <param name="parametro2Valor">Valor del segundo parámetro para el procedimiento</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String, _
                                        ByVal parametro1 As String, _
                                        ByVal parametro1Valor As Object, _
                                        ByVal parametro2 As String, _
                                        ByVal parametro2Valor As Object) As DataTable
        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, False, False, String.Empty, Nothing, parametro1, parametro1Valor, parametro2, parametro2Valor)
    End Function
#End Region


#Region "+Opciones"
    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <param name="comboEscribe">Si quieres que el combo esté en modo flexible para ir escribiendo</param>
    ''' <param name="sinAsignar">True o False si quieres o no tener el primer registro como vacío</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String, _
                                        ByVal comboEscribe As Boolean, _
                                        ByVal sinAsignar As Boolean) As DataTable
        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, comboEscribe, sinAsignar, String.Empty, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <param name="comboEscribe">Si quieres que el combo esté en modo flexible para ir escribiendo</param>
    ''' <param name="sinAsignar">True o False si quieres o no tener el primer registro como vacío</param>
    ''' <param name="textoSinAsignar">Texto a utilizar para el elemento sin asignar.</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String, _
                                        ByVal comboEscribe As Boolean, _
                                        ByVal sinAsignar As Boolean, _
                                        ByVal textoSinAsignar As String) As DataTable
        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, comboEscribe, sinAsignar, textoSinAsignar, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Function


    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <param name="comboEscribe">Si quieres que el combo esté en modo flexible para ir escribiendo</param>
    ''' <param name="sinAsignar">True o False si quieres o no tener el primer registro como vacío</param>
    ''' <param name="parametro">Parámetro para el procedimiento</param>
    ''' <param name="parametroValor">Valor del parámetro para el procedimiento</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String, _
                                        ByVal comboEscribe As Boolean, _
                                        ByVal sinAsignar As Boolean, _
                                        ByVal parametro As String, _
                                        ByVal parametroValor As Object) As DataTable
        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, comboEscribe, sinAsignar, String.Empty, Nothing, parametro, parametroValor, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <param name="comboEscribe">Si quieres que el combo esté en modo flexible para ir escribiendo</param>
    ''' <param name="sinAsignar">True o False si quieres o no tener el primer registro como vacío</param>
    ''' <param name="textoSinAsignar">Texto a utilizar para el elemento sin asignar.</param>
    ''' <param name="parametro">Parámetro para el procedimiento</param>
    ''' <param name="parametroValor">Valor del parámetro para el procedimiento</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String, _
                                        ByVal comboEscribe As Boolean, _
                                        ByVal sinAsignar As Boolean, _
                                        ByVal textoSinAsignar As String, _
                                        ByVal parametro As String, _
                                        ByVal parametroValor As Object) As DataTable
        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, comboEscribe, sinAsignar, textoSinAsignar, Nothing, parametro, parametroValor, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <param name="comboEscribe">Si quieres que el combo esté en modo flexible para ir escribiendo</param>
    ''' <param name="sinAsignar">True o False si quieres o no tener el primer registro como vacío</param>
    ''' <param name="parametro1">Primer parámetro para el procedimiento</param>
    ''' <param name="parametro1Valor">Valor del primer parámetro para el procedimiento</param>
    ''' <param name="parametro2">Segundo parámetro para el procedimiento</param>
    ''' <param name="parametro2Valor">Valor del segundo parámetro para el procedimiento</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String, _
                                        ByVal comboEscribe As Boolean, _
                                        ByVal sinAsignar As Boolean, _
                                        ByVal parametro1 As String, _
                                        ByVal parametro1Valor As Object, _
                                        ByVal parametro2 As String, _
                                        ByVal parametro2Valor As Object) As DataTable
        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, comboEscribe, sinAsignar, String.Empty, Nothing, parametro1, parametro1Valor, parametro2, parametro2Valor)
    End Function

    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <param name="comboEscribe">Si quieres que el combo esté en modo flexible para ir escribiendo</param>
    ''' <param name="sinAsignar">True o False si quieres o no tener el primer registro como vacío</param>
    ''' <param name="textoSinAsignar">Texto a utilizar para el elemento sin asignar.</param>
    ''' <param name="parametro1">Parámetro para el procedimiento</param>
    ''' <param name="parametro1Valor">Valor del parámetro para el procedimiento</param>
    ''' <param name="parametro2">Segundo parámetro para el procedimiento</param>
    ''' <param name="parametro2Valor">Valor del segundo parámetro para el procedimiento</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String, _
                                        ByVal comboEscribe As Boolean, _
                                        ByVal sinAsignar As Boolean, _
                                        ByVal textoSinAsignar As String, _
                                        ByVal parametro1 As String, _
                                        ByVal parametro1Valor As Object, _
                                        ByVal parametro2 As String, _
                                        ByVal parametro2Valor As Object) As DataTable
        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, comboEscribe, sinAsignar, textoSinAsignar, Nothing, parametro1, parametro1Valor, parametro2, parametro2Valor)
    End Function

    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <param name="comboEscribe">Si quieres que el combo esté en modo flexible para ir escribiendo</param>
    ''' <param name="sinAsignar">True o False si quieres o no tener el primer registro como vacío</param>
    ''' <param name="parametros">Conjunto de parámetros para el procedimiento</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String, _
                                        ByVal comboEscribe As Boolean, _
                                        ByVal sinAsignar As Boolean, _
                                        ByVal parametros As GestorParametros) As DataTable
        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, comboEscribe, sinAsignar, String.Empty, parametros, Nothing, Nothing, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Carga el combo con un select
    ''' </summary>
    ''' <param name="comboBox">Combo que se va a cargar</param>
    ''' <param name="procedimiento">Procedimiento que se va a ejecutar</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <param name="comboEscribe">Si quieres que el combo esté en modo flexible para ir escribiendo</param>
    ''' <param name="sinAsignar">True o False si quieres o no tener el primer registro como vacío</param>
    ''' <param name="textoSinAsignar">Texto a utilizar para el elemento sin asignar.</param>
    ''' <param name="parametros">Conjunto de parámetros para el procedimiento</param>
    ''' <remarks></remarks>
    Public Shared Function CargaCombo(ByRef comboBox As ComboBox, _
                                        ByVal procedimiento As String, _
                                        ByVal miembroMostrar As String, _
                                        ByVal miembroValor As String, _
                                        ByVal comboEscribe As Boolean, _
                                        ByVal sinAsignar As Boolean, _
                                        ByVal textoSinAsignar As String, _
                                        ByVal parametros As GestorParametros) As DataTable
        Return CargaCombo(comboBox, procedimiento, miembroMostrar, miembroValor, comboEscribe, sinAsignar, textoSinAsignar, parametros, Nothing, Nothing, Nothing, Nothing)
    End Function

#End Region

    ''' <summary>
    ''' Recarga el combo con un dataTable.
    ''' </summary>
    ''' <param name="comboBox">Combo ya cargado.</param>
    ''' <param name="dataTable">Tabla de datos con los miembros valor y miembro</param>
    ''' <param name="miembroMostrar">Campo que se va a mostrar</param>
    ''' <param name="miembroValor">Campo que se va a almacenar como valor</param>
    ''' <remarks></remarks>
    Public Shared Sub CargaCombo(ByRef comboBox As ComboBox, ByVal dataTable As DataTable, ByVal miembroMostrar As String, ByVal miembroValor As String)


        ' Rebinds an already loaded combo to a table supplied by the caller, without querying the
        ' database.
        comboBox.BeginUpdate()
        ' DataSource is cleared first because setting ValueMember to a column the current source
        ' lacks throws. With no source bound, the new names are accepted and then resolved when
        ' dataTable is bound.
        comboBox.DataSource = Nothing
        comboBox.DisplayMember = miembroMostrar
        comboBox.ValueMember = miembroValor

        comboBox.DataSource = dataTable
        comboBox.EndUpdate()

    End Sub
    ''' <summary>
    ''' Recarga el combo con un dataTable.
    ''' </summary>
    ''' <param name="comboBox">Combo ya cargado.</param>
    ''' <param name="dataTable">Tabla de datos con los miembros mostrar y valor en las 2 primeras columnas.</param>
    ''' <remarks></remarks>
    Public Shared Sub CargaCombo(ByRef comboBox As ComboBox, ByVal dataTable As DataTable)

        comboBox.BeginUpdate()
        ' Column 1 is shown and column 0 is the value. For example, a table (Id, Nombre) shows
        ' Nombre and stores Id. The table needs at least two columns. As in the overload above,
        ' the old DataSource is cleared before the members change.
        comboBox.DataSource = Nothing
        comboBox.DisplayMember = dataTable.Columns(1).ColumnName
        comboBox.ValueMember = dataTable.Columns(0).ColumnName
        comboBox.DataSource = dataTable
        comboBox.EndUpdate()

    End Sub
#End Region

End Class
End Namespace
