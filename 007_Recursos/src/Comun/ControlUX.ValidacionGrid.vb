Imports System.Drawing
Imports Recursos.Comun.Datos
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Comun
Partial Public Class ControlUX

#Region "Actualizar Grupos de Registros"
    ''' <summary>
    ''' Actualiza los registros destino con los valores de los registros origen que tienen el mismo identificador
    ''' </summary>
    ''' <param name="arrayListOrigen">ArrayList con los registros fuente</param>
    ''' <param name="arrayListDestino">ArrayList con los registros destino</param>
    ''' <param name="columnaID">Nombre de la columna que identifica los registros</param>
    ''' <remarks></remarks>
    Public Shared Sub ActualizaGrupoRegistros(ByRef arrayListOrigen As ArrayList, ByRef arrayListDestino As ArrayList, ByVal columnaID As String)
        Dim filaOrigen As DataRow
        Dim filaDestino As DataRow

        For Each filaDestino In arrayListDestino
            For Each filaOrigen In arrayListOrigen
                ' IDs are compared as integers, so both values must convert with CInt. A DBNull
                ' value or non-numeric text throws here.
                If CInt(filaDestino.Item(columnaID)) = CInt(filaOrigen.Item(columnaID)) Then
                    ' The whole ItemArray is replaced, so source and target rows need the same
                    ' column layout. If several source rows share an ID, the last one in
                    ' arrayListOrigen wins. Every target row is compared with every source row.
                    filaDestino.ItemArray = filaOrigen.ItemArray
                End If
            Next
        Next
    End Sub
#End Region

#Region "Obtener Lista de Enteros"
    ''' <summary>
    ''' Devuelve la lista separada por el delimitador especificado de los valores contenidos en una columna de un Grid
    ''' </summary>
    ''' <param name="grid">DataGridView con los datos</param>
    ''' <param name="nombreColumna">Nombre de la columna que contiene los datos</param>
    ''' <param name="delimitador">Caracter delimitador que separará los valores</param>
    ''' <returns>String con la columna de valores separados por el delimitador especificado</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreaListaEnteros(ByRef grid As DataGridView, ByVal nombreColumna As String, ByVal delimitador As String, ByVal quitarDelimitadorFinal As Boolean) As String
        Dim sb As New StringBuilder
        Dim listaRegistros As List(Of DataRow) = CogeListaRegistrosSeleccionados(grid)
        Dim filaActual As DataRow
        Dim indice As Integer
        Dim lista As String

        ' A missing row list yields an empty string instead of an exception.
        If listaRegistros Is Nothing Then Return String.Empty
        For Each filaActual In listaRegistros
            ' Every value, the last included, is followed by the delimiter. A DBNull cell adds
            ' only the delimiter, because its ToString is empty.
            sb.Append(filaActual.Item(nombreColumna).ToString & delimitador)
        Next

        lista = sb.ToString
        If quitarDelimitadorFinal Then
            ' With no rows the builder is empty and there is no trailing delimiter to remove.
            If sb.Length <> 0 Then
                indice = lista.LastIndexOf(delimitador)
                ' Removes one character at the position where the last delimiter begins. For
                ' example, "1,2,3," becomes "1,2,3".
                lista = lista.Remove(indice, 1)
            End If
        End If

        Return lista
    End Function

    ''' <summary>
    ''' Crea una lista separada por el delimitador especificado de los valores contenidos en una columna de un Grid
    ''' </summary>
    ''' <param name="grid">Datagrid que contiene los datos</param>
    ''' <param name="nombreColumna">Nombre de la columna que tiene la lista de valores</param>
    ''' <param name="delimitador">Caracter que se usará como delimitador</param>
    ''' <param name="quitarDelimitadorFinal">Para quitar el delimitador final</param>
    ''' <param name="formaSeleccion">Indica la forma de seleccionar los registros de los que se obtendrá la lista, todos o la selección actual</param>
    ''' <returns>Lista separada según el delimitador de los valores contenidas en una columna</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreaListaEnteros(ByRef grid As DataGridView, ByVal nombreColumna As String, ByVal delimitador As String, ByVal quitarDelimitadorFinal As Boolean, ByVal formaSeleccion As FormaSeleccion) As String
        Dim sb As New StringBuilder
        Dim listaRegistros As List(Of DataRow)
        Dim filaActual As DataRow
        Dim indice As Integer
        Dim lista As String

        Select Case formaSeleccion
            Case ControlUX.FormaSeleccion.Seleccion
                listaRegistros = CogeListaRegistrosSeleccionados(grid)

            Case ControlUX.FormaSeleccion.Todos
                listaRegistros = CogeListaRegistros(grid)

            ' Any other selection mode produces no row list, so the result is an empty string.
            Case Else
                listaRegistros = Nothing
        End Select

        If listaRegistros Is Nothing Then Return String.Empty
        For Each filaActual In listaRegistros
            ' Same layout as the other overload: each value is followed by the delimiter.
            sb.Append(filaActual.Item(nombreColumna).ToString & delimitador)
        Next

        lista = sb.ToString
        If quitarDelimitadorFinal Then
            If sb.Length <> 0 Then
                indice = lista.LastIndexOf(delimitador)
                ' Removes one character where the last delimiter starts, e.g. "4;7;" becomes
                ' "4;7".
                lista = lista.Remove(indice, 1)
            End If
        End If

        Return lista
    End Function

    ''' <summary>
    ''' Devuelve la lista separada por comas de los valores contenidos en una columna de un Grid
    ''' </summary>
    ''' <param name="grid">DataGridView con los datos</param>
    ''' <param name="columna">Nombre de la columna que contiene los datos</param>
    ''' <returns>String con la columna de valores separados por coma</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreaListaEnteros(ByRef grid As DataGridView, ByVal columna As String, ByVal delimitador As String) As String
        ' The trailing delimiter is removed by default.
        Return CreaListaEnteros(grid, columna, delimitador, True)
    End Function

    ''' <summary>
    ''' Crea una lista de enteros con los valores visibles del grid separados por el delimitador especificado
    ''' </summary>
    ''' <param name="grid">Datagridview que contiene los datos</param>
    ''' <param name="columna">Nombre de la columna que tiene los valores a incluir en la lista</param>
    ''' <param name="delimitador">Caracter que se usará para separar los valores</param>
    ''' <param name="quitarDelimitadorFinal">Indica si se elimina el delimitador final o no</param>
    ''' <returns>La lista del entero con los valores en una columna del grid</returns>
    ''' <remarks></remarks>
    Public Shared Function CreaListaEnterosVisibles(ByRef grid As DataGridView, ByVal columna As String, ByVal delimitador As String, ByVal quitarDelimitadorFinal As Boolean) As String
        Dim sb As New StringBuilder
        Dim listaRegistros As List(Of DataRow) = CogeListaRegistros(grid)
        Dim filaActual As DataRow
        Dim indice As Integer
        Dim lista As String

        If listaRegistros Is Nothing Then Return String.Empty
        For Each filaActual In listaRegistros
            ' Values come from all rows that CogeListaRegistros returns, not only the selected
            ' ones.
            sb.Append(filaActual.Item(columna).ToString & delimitador)
        Next

        lista = sb.ToString
        If quitarDelimitadorFinal Then
            If sb.Length <> 0 Then
                indice = lista.LastIndexOf(delimitador)
                ' Removes one character where the last delimiter starts, e.g. "4|7|" becomes
                ' "4|7".
                lista = lista.Remove(indice, 1)
            End If
        End If
        Return lista
    End Function

    ''' <summary>
    ''' Crea una lista de enteros con los valores visibles del grid separados por el delimitador especificado
    ''' </summary>
    ''' <param name="grid">Datagridview que contiene los datos</param>
    ''' <param name="nombreColumna">Nombre de la columna que tiene los valores a incluir en la lista</param>
    ''' <param name="delimitador">Caracter que se usará para separar los valores</param>
    ''' <returns>La lista del entero con los valores en una columna del grid</returns>
    ''' <remarks>Se completa la llamada a la función que busca los registros visibles</remarks>
    Public Shared Function CreaListaEnterosVisibles(ByRef grid As DataGridView, ByVal nombreColumna As String, ByVal delimitador As String) As String
        ' The trailing delimiter is removed by default.
        Return CreaListaEnterosVisibles(grid, nombreColumna, delimitador, True)
    End Function
#End Region

#Region "Validación de datos DataGridView"
    ''' <summary>
    ''' Realiza la validación de datos de todas las filas del grid y resalta las celdas con datos incorrectos
    ''' </summary>
    ''' <param name="columna">Columna a comprobar</param>
    ''' <param name="datoRequerido">Especifica que el dato es requerido para validar el campo</param>
    ''' <param name="regExpError">Expresión regular que se usará para la validación</param>
    ''' <returns>Resultado que indica si la validacion del grid es correcta o no</returns>
    ''' <remarks></remarks>
    Overloads Public Shared Function ValidacionGrid(ByVal columna As DataGridViewColumn, _
                                                    ByVal datoRequerido As Boolean, _
                                                    ByVal regExpError As String) As ResultadoValidacionGrid
        ' No suggestion pattern is passed, so the colour argument is never applied.
        Return ValidacionGrid(columna, datoRequerido, regExpError, String.Empty, String.Empty, Nothing)
    End Function

    Overloads Public Shared Function ValidacionGrid(ByVal columna As DataGridViewColumn, _
                                                   ByVal datoRequerido As Boolean, _
                                                   ByVal regExpError As String, _
                                                   ByVal mensajeError As String) As ResultadoValidacionGrid
        Return ValidacionGrid(columna, datoRequerido, regExpError, mensajeError, String.Empty, Nothing)
    End Function

    ''' <summary>
    ''' Realiza la validación de datos de todas las filas del grid y resalta las celdas con datos sospechosos
    ''' </summary>
    ''' <param name="columna">Columna a comprobar</param>
    ''' <param name="datoRequerido">Especifica que el dato es requerido para validar el campo</param>
    ''' <param name="regExpSugerencia">Expresión regular que se usará para buscar valores sospechosos</param>
    ''' <param name="colorSugerencia">Color de relleno para las celdas con datos sospechosos</param>
    ''' <returns>Resultado que indica si la validacion del grid es correcta o no</returns>
    ''' <remarks></remarks>
    Overloads Public Shared Function ValidacionGrid(ByVal columna As DataGridViewColumn, _
                                                   ByVal datoRequerido As Boolean, _
                                                   ByVal regExpSugerencia As String, _
                                                   ByVal colorSugerencia As Color) As ResultadoValidacionGrid
        ' Only the suggestion check is configured. The message falls back to the default text.
        Return ValidacionGrid(columna, datoRequerido, String.Empty, String.Empty, regExpSugerencia, colorSugerencia)
    End Function

    ''' <summary>
    ''' Realiza la validación de datos de todas las filas del grid y resalta las celdas con datos incorrectos o sospechosos
    ''' </summary>
    ''' <param name="columna">Columna a comprobar</param>
    ''' <param name="datoRequerido">Especifica que el dato es requerido para validar el campo</param>
    ''' <param name="regExpError">Expresión regular que se usará para la validación</param>
    ''' <param name="mensajeError">Mensaje que se mostrará en la celda al terminar la comprobación si no se ha podido validar el dato</param>
    ''' <param name="regExpSugerencia">Expresión regular que se usará para buscar valores sospechosos</param>
    ''' <param name="colorSugerencia">Color de relleno para las celdas con datos sospechosos</param>
    ''' <returns>Resultado que indica si la validacion del grid es correcta o no</returns>
    ''' <remarks></remarks>
    Overloads Public Shared Function ValidacionGrid(ByVal columna As DataGridViewColumn, _
                                                   ByVal datoRequerido As Boolean, _
                                                   ByVal regExpError As String, _
                                                   ByVal mensajeError As String, _
                                                   ByVal regExpSugerencia As String, _
                                                   ByVal colorSugerencia As Color) As ResultadoValidacionGrid
        Dim errores As Boolean
        Dim sugerencias As Boolean
        Dim grid As DataGridView = columna.DataGridView
        Dim fila As DataGridViewRow

        ' An empty or missing message is replaced by a default text, so a marked cell always shows
        ' something.
        If String.IsNullOrEmpty(mensajeError) Then
            mensajeError = "Valor incorrecto"
        End If

        For Each fila In grid.Rows
            If Not fila.IsNewRow Then
                ' DBNull and the empty string both count as a missing value. Hidden rows are
                ' checked too, because grid.Rows includes them.
                If fila.Cells(columna.Index).Value Is Nothing OrElse fila.Cells(columna.Index).Value Is DBNull.Value OrElse CStr(fila.Cells(columna.Index).Value).Length = 0 Then
                    If datoRequerido Then
                        fila.Cells(columna.Index).ErrorText = mensajeError
                        errores = True
                    Else
                        fila.Cells(columna.Index).ErrorText = String.Empty
                    End If
                Else
                    ' The pattern is matched against the trimmed text, so spaces around the value
                    ' do not affect the match.
                    If Not Regex.IsMatch(CStr(fila.Cells(columna.Index).Value).Trim, regExpError) Then
                        ' A value failing the error pattern gets the message, and its back colour
                        ' is not touched.
                        fila.Cells(columna.Index).ErrorText = mensajeError
                        errores = True
                    Else
                        fila.Cells(columna.Index).ErrorText = String.Empty

                        ' Suggestions are checked only for values that passed the error pattern.
                        ' When no suggestion pattern is given, the back colour is left as it is.
                        If Not String.IsNullOrEmpty(regExpSugerencia) Then
                            If Not Regex.IsMatch(CStr(fila.Cells(columna.Index).Value).Trim, regExpSugerencia) Then
                                fila.Cells(columna.Index).Style.BackColor = colorSugerencia
                                sugerencias = True
                            Else
                                ' Resets to the row's default colour, so a corrected value loses
                                ' an earlier highlight.
                                fila.Cells(columna.Index).Style.BackColor = fila.DefaultCellStyle.BackColor
                            End If
                        End If

                    End If
                End If
            End If
        Next
        ' An error outranks a suggestion in the returned result.
        If errores Then
            Return ResultadoValidacionGrid.Error
        ElseIf sugerencias Then
            Return ResultadoValidacionGrid.Sugerencia
        Else
            Return ResultadoValidacionGrid.Correcto
        End If
    End Function
#End Region

#Region "Validación de Datos DataGrid"
    ''' <summary>
    ''' Realiza la validación de datos en las columnas especificadas (fechas/numéricas)
    ''' Valida el Rango de datos de las columnas
    ''' </summary>
    ''' <param name="columnaDesde">Columna inferior del rango</param>
    ''' <param name="columnaHasta">Columna superior del rango</param>
    ''' <param name="tipoDato">Tipo de datos de las columnas a validar</param>
    ''' <returns>Resultado de la validación realizada en el grid</returns>
    Overloads Public Shared Function ValidacionGrid(ByVal columnaDesde As DataGridViewColumn, ByVal columnaHasta As DataGridViewColumn, ByVal tipoDato As TipoDatoValidacionGrid) As ResultadoValidacionGrid

        ' With no bounds given, the bound checks are skipped and only the row-by-row checks run.
        Return ValidacionGrid(columnaDesde, columnaHasta, tipoDato, String.Empty, String.Empty, String.Empty)
    End Function

    ''' <summary>
    ''' Realiza la validación de datos en las columnas especificadas (fechas/numéricas)
    ''' Valida el Rango de datos de las columnas
    ''' </summary>
    ''' <param name="columnaDesde">Columna inferior del rango</param>
    ''' <param name="columnaHasta">Columna superior del rango</param>
    ''' <param name="tipoDato">Tipo de datos de las columnas a validar</param>
    ''' <param name="mensajeError">Mensaje a mostrar en la validación de los datos</param>
    ''' <returns>Resultado de la validación realizada en el grid</returns>
    Overloads Public Shared Function ValidacionGrid(ByVal columnaDesde As DataGridViewColumn, ByVal columnaHasta As DataGridViewColumn, ByVal tipoDato As TipoDatoValidacionGrid, ByVal mensajeError As String) As ResultadoValidacionGrid

        Return ValidacionGrid(columnaDesde, columnaHasta, tipoDato, mensajeError, String.Empty, String.Empty)
    End Function

    ''' <summary>
    ''' Realiza la validación de datos en las columnas especificadas (fechas/numéricas)
    ''' Valida el Rango de datos de las columnas
    ''' </summary>
    ''' <param name="columnaDesde">Columna inferior del rango</param>
    ''' <param name="columnaHasta">Columna superior del rango</param>
    ''' <param name="tipoDato">Tipo de datos de las columnas a validar</param>
    ''' <param name="mensajeError">Mensaje a mostrar en la validación de los datos</param>
    ''' <param name="valorMinimo">Valor mínimo aceptado en el rango de las columnas</param>
    ''' <param name="valorMaximo">Valor máximo aceptado en el rango de las columnas</param>
    ''' <returns>Resultado de la validación realizada en el grid</returns>
    Overloads Public Shared Function ValidacionGrid(ByVal columnaDesde As DataGridViewColumn, _
                                                    ByVal columnaHasta As DataGridViewColumn, _
                                                    ByVal tipoDato As TipoDatoValidacionGrid, _
                                                    ByVal mensajeError As String, _
                                                    ByVal valorMinimo As String, _
                                                    ByVal valorMaximo As String) As ResultadoValidacionGrid
        Dim errores As Boolean
        Dim numeroDesdeSiguiente, numeroHastaActual, numeroDesdeActual As Double
        Dim fechaDesdeSiguiente, fechaDesdeActual, fechaHastaActual As Date
        Dim filaActual, filaSiguiente As DataGridViewRow

        ' Both columns must be in one grid because the sort and the row indexes apply to a single
        ' grid.
        If columnaDesde.DataGridView IsNot columnaHasta.DataGridView Then
            Throw New Exception("Las columnas no pertenecen al mismo objeto DataGridView")
        End If

        Dim grid As DataGridView = columnaDesde.DataGridView
        ' Sorting ascending by the start column lets the bound checks look only at the first and
        ' last data rows, and lets each row be compared with the one after it. The sort also
        ' reorders the grid the user sees.
        grid.Sort(columnaDesde, System.ComponentModel.ListSortDirection.Ascending)

        If String.IsNullOrEmpty(mensajeError) Then
            mensajeError = "Valor incorrecto"
        End If

        ' Se hace una pre-validación de los valores máximo y mínimo
        Select Case tipoDato
            Case TipoDatoValidacionGrid.Numerico
                ' A bound that is given must match the chosen data type. A mismatch throws before
                ' any cell is marked.
                If Not String.IsNullOrEmpty(valorMinimo) And Not IsNumeric(valorMinimo) Then
                    Throw New ArgumentException("El tipo de datos especificado por el parámetro ""TipoDato"" (numérico) no coincide con el del parámetro ""valorMinimo"".")
                End If
                If Not String.IsNullOrEmpty(valorMaximo) And Not IsNumeric(valorMaximo) Then
                    Throw New ArgumentException("El tipo de datos especificado por el parámetro ""TipoDato"" (numérico) no coincide con el del parámetro ""valorMaximo"".")
                End If

                ' Validación del valor mínimo de todas las filas de la columna
                If Not String.IsNullOrEmpty(valorMinimo) AndAlso IsNumeric(valorMinimo) AndAlso _
                        grid.RowCount > 0 AndAlso Not grid.Rows(0).IsNewRow AndAlso _
                        IsNumeric(grid.Rows(0).Cells(columnaDesde.Index).Value) AndAlso _
                        CDbl(grid.Rows(0).Cells(columnaDesde.Index).Value) < CDbl(valorMinimo) Then
                    ' After the ascending sort, row 0 holds the smallest start value, so one
                    ' comparison covers the whole column. For example, with valorMinimo 10, sorted
                    ' starts 12 and 15 pass, while 8 and 15 fail.
                    errores = True
                End If
                ' Validación del valor máximo de todas las filas de la columna
                If Not String.IsNullOrEmpty(valorMaximo) AndAlso IsNumeric(valorMaximo) AndAlso _
                        grid.RowCount - CInt(IIf(grid.AllowUserToAddRows, 2, 1)) >= 0 AndAlso Not grid.Rows(grid.RowCount - CInt(IIf(grid.AllowUserToAddRows, 2, 1))).IsNewRow AndAlso _
                        IsNumeric(grid.Rows(grid.RowCount - CInt(IIf(grid.AllowUserToAddRows, 2, 1))).Cells(columnaHasta.Index).Value) AndAlso _
                        CDbl(grid.Rows(grid.RowCount - CInt(IIf(grid.AllowUserToAddRows, 2, 1))).Cells(columnaHasta.Index).Value) > CDbl(valorMaximo) Then
                    ' The last data row is at RowCount - 2 when the grid shows the new-row
                    ' placeholder, and at RowCount - 1 otherwise. For example, 5 rows with
                    ' AllowUserToAddRows gives index 3. That row's end value, the largest of a
                    ' valid sorted range list, must not exceed valorMaximo.
                    errores = True
                End If
            Case TipoDatoValidacionGrid.Fecha
                ' As with numbers, a date bound that is given but cannot be read as a date throws
                ' before any cell is marked.
                If Not String.IsNullOrEmpty(valorMinimo) And Not IsDate(valorMinimo) Then
                    Throw New ArgumentException("El tipo de datos especificado por el parámetro ""TipoDato"" (fecha) no coincide con el del parámetro ""valorMinimo"".")
                End If
                If Not String.IsNullOrEmpty(valorMaximo) And Not IsDate(valorMaximo) Then
                    Throw New ArgumentException("El tipo de datos especificado por el parámetro ""TipoDato"" (fecha) no coincide con el del parámetro ""valorMaximo"".")
                End If

                ' Validación del valor mínimo de todas las filas de la columna
                If Not String.IsNullOrEmpty(valorMinimo) AndAlso IsDate(valorMinimo) AndAlso _
                        grid.RowCount > 0 AndAlso Not grid.Rows(0).IsNewRow AndAlso _
                        IsDate(grid.Rows(0).Cells(columnaDesde.Index).Value) AndAlso _
                        DateDiff(DateInterval.Day, CDate(grid.Rows(0).Cells(columnaDesde.Index).Value), CDate(valorMinimo)) > 0 Then
                    ' Fails when the earliest start date is at least one whole day before
                    ' valorMinimo.
                    errores = True
                End If

                ' Validación del valor máximo de todas las filas de la columna
                If Not String.IsNullOrEmpty(valorMaximo) AndAlso IsDate(valorMaximo) AndAlso _
                        grid.RowCount - CInt(IIf(grid.AllowUserToAddRows, 2, 1)) >= 0 AndAlso Not grid.Rows(grid.RowCount - CInt(IIf(grid.AllowUserToAddRows, 2, 1))).IsNewRow AndAlso _
                        IsDate(grid.Rows(grid.RowCount - CInt(IIf(grid.AllowUserToAddRows, 2, 1))).Cells(columnaHasta.Index).Value) AndAlso _
                        DateDiff(DateInterval.Day, CDate(grid.Rows(grid.RowCount - CInt(IIf(grid.AllowUserToAddRows, 2, 1))).Cells(columnaHasta.Index).Value), CDate(valorMaximo)) < 0 Then
                    ' Fails when the last row's end date is at least one whole day after
                    ' valorMaximo.
                    errores = True
                End If
        End Select

        ' Comprobación de los rangos sobre todas las filas
        For Each filaActual In grid.Rows
            ' Cleared on every row so that a row with no following data row is never compared with
            ' the neighbour found on the previous pass.
            filaSiguiente = Nothing
            If Not filaActual.IsNewRow Then
                ' Once any error is known, including one from the bound checks above, every
                ' remaining row gets the message on both columns. The per-row checks then stop
                ' running.
                If errores = True Then
                    filaActual.Cells(columnaDesde.Index).ErrorText = mensajeError
                    filaActual.Cells(columnaHasta.Index).ErrorText = mensajeError
                Else
                    ' After the sort, the following row by index holds the next range. The new-row
                    ' placeholder is never treated as a neighbour.
                    If filaActual.Index + 1 < grid.Rows.Count AndAlso Not grid.Rows(filaActual.Index + 1).IsNewRow Then
                        filaSiguiente = grid.Rows(filaActual.Index + 1)
                    End If
                    Select Case tipoDato
                        Case TipoDatoValidacionGrid.Numerico
                            If IsNumeric(filaActual.Cells(columnaDesde.Index).Value) Then
                                numeroDesdeActual = CDbl(filaActual.Cells(columnaDesde.Index).Value)
                                filaActual.Cells(columnaDesde.Index).ErrorText = String.Empty
                            Else
                                filaActual.Cells(columnaDesde.Index).ErrorText = mensajeError
                                errores = True
                            End If

                            If IsNumeric(filaActual.Cells(columnaHasta.Index).Value) Then
                                numeroHastaActual = CDbl(filaActual.Cells(columnaHasta.Index).Value)
                                filaActual.Cells(columnaHasta.Index).ErrorText = String.Empty
                            Else
                                filaActual.Cells(columnaHasta.Index).ErrorText = mensajeError
                                errores = True
                            End If

                            If filaSiguiente IsNot Nothing Then
                                If IsNumeric(filaSiguiente.Cells(columnaDesde.Index).Value) Then
                                    ' Holds the next row's start value, which the gap check
                                    ' further down compares with this row's end.
                                    numeroDesdeSiguiente = CDbl(filaSiguiente.Cells(columnaDesde.Index).Value)
                                    filaSiguiente.Cells(columnaDesde.Index).ErrorText = String.Empty
                                Else
                                    filaSiguiente.Cells(columnaDesde.Index).ErrorText = mensajeError
                                    errores = True
                                End If
                            End If
                            ' Equal bounds are accepted, so a range of 3-3 passes.
                            If numeroDesdeActual <= numeroHastaActual Then
                                filaActual.Cells(columnaDesde.Index).ErrorText = String.Empty
                                filaActual.Cells(columnaHasta.Index).ErrorText = String.Empty
                            Else
                                filaActual.Cells(columnaDesde.Index).ErrorText = mensajeError
                                filaActual.Cells(columnaHasta.Index).ErrorText = mensajeError
                                errores = True
                            End If
                            If filaSiguiente IsNot Nothing Then
                                ' Ranges may neither touch nor overlap: the next row's start must
                                ' be strictly greater than this row's end. So 1-5 followed by 6-9
                                ' passes, but 1-5 followed by 5-9 fails. A failure here sets the
                                ' result but writes no cell text.
                                If numeroHastaActual < numeroDesdeSiguiente Then
                                    filaActual.Cells(columnaHasta.Index).ErrorText = String.Empty
                                    filaSiguiente.Cells(columnaDesde.Index).ErrorText = String.Empty
                                Else
                                    errores = True
                                End If
                            End If
                        Case TipoDatoValidacionGrid.Fecha
                            If IsDate(filaActual.Cells(columnaDesde.Index).Value) Then
                                fechaDesdeActual = CDate(filaActual.Cells(columnaDesde.Index).Value)
                                filaActual.Cells(columnaDesde.Index).ErrorText = String.Empty
                            Else
                                filaActual.Cells(columnaDesde.Index).ErrorText = mensajeError
                                errores = True
                            End If

                            If IsDate(filaActual.Cells(columnaHasta.Index).Value) Then
                                fechaHastaActual = CDate(filaActual.Cells(columnaHasta.Index).Value)
                                filaActual.Cells(columnaHasta.Index).ErrorText = String.Empty
                            Else
                                filaActual.Cells(columnaHasta.Index).ErrorText = mensajeError
                                errores = True
                            End If

                            If filaSiguiente IsNot Nothing Then
                                If IsDate(filaSiguiente.Cells(columnaDesde.Index).Value) Then
                                    fechaDesdeSiguiente = CDate(filaSiguiente.Cells(columnaDesde.Index).Value)
                                    filaSiguiente.Cells(columnaDesde.Index).ErrorText = String.Empty
                                Else
                                    filaSiguiente.Cells(columnaDesde.Index).ErrorText = mensajeError
                                    errores = True
                                End If
                            End If
                            ' A range may start and end on the same day.
                            If DateDiff(DateInterval.Day, fechaDesdeActual, fechaHastaActual) >= 0 Then
                                filaActual.Cells(columnaDesde.Index).ErrorText = String.Empty
                                filaActual.Cells(columnaHasta.Index).ErrorText = String.Empty
                            Else
                                filaActual.Cells(columnaDesde.Index).ErrorText = mensajeError
                                filaActual.Cells(columnaHasta.Index).ErrorText = mensajeError
                                errores = True
                            End If
                            If filaSiguiente IsNot Nothing Then
                                ' The next range must start at least one whole day after this one
                                ' ends. An end on day 10 with the next start on day 11 passes; a
                                ' next start on day 10 fails.
                                If DateDiff(DateInterval.Day, fechaHastaActual, fechaDesdeSiguiente) > 0 Then
                                    filaActual.Cells(columnaHasta.Index).ErrorText = String.Empty
                                    filaSiguiente.Cells(columnaDesde.Index).ErrorText = String.Empty
                                Else
                                    errores = True
                                End If
                            End If
                    End Select
                End If
            End If
        Next

        If errores Then
            Return ResultadoValidacionGrid.Error
        Else
            Return ResultadoValidacionGrid.Correcto
        End If
    End Function

    ''' <summary>
    ''' Realiza la validación de datos en la columna especificada. 
    ''' Comprueba que la suma de los elementos de la columna esté delimitada por los valores mínimo y máximo
    ''' </summary>
    ''' <param name="columna">Columna a validar</param>
    ''' <param name="valorMinimo">Valor mínimo aceptable</param>
    ''' <param name="valorMaximo">Valor máximo aceptable</param>
    ''' <returns>Resultado de la validación realizada en el grid</returns>
    ''' <remarks>Se llama a la función con los parámetros por defecto</remarks>
    Overloads Public Shared Function ValidacionGrid(ByVal columna As DataGridViewColumn, ByVal valorMinimo As Double, ByVal valorMaximo As Double) As ResultadoValidacionGrid
        ' datoRequerido defaults to True, so any non-numeric cell is an error.
        Return ValidacionGrid(columna, valorMinimo, valorMaximo, True, String.Empty)
    End Function

    ''' <summary>
    ''' Realiza la validación de datos en la columna especificada. 
    ''' Comprueba que la suma de los elementos de la columna esté delimitada por los valores mínimo y máximo
    ''' </summary>
    ''' <param name="columna">Columna a validar</param>
    ''' <param name="valorMinimo">Valor mínimo aceptable</param>
    ''' <param name="valorMaximo">Valor máximo aceptable</param>
    ''' <param name="datoRequerido">Especifica que el dato es requerido para validar el campo</param>
    ''' <returns>Resultado de la validación realizada en el grid</returns>
    ''' <remarks>Se llama a la función con los parámetros por defecto</remarks>
    Overloads Public Shared Function ValidacionGrid(ByVal columna As DataGridViewColumn, ByVal valorMinimo As Double, ByVal valorMaximo As Double, ByVal datoRequerido As Boolean) As ResultadoValidacionGrid
        ' Forwards with the default message.
        Return ValidacionGrid(columna, valorMinimo, valorMaximo, datoRequerido, String.Empty)
    End Function

    ''' <summary>
    ''' Realiza la validación de datos en la columna especificada. 
    ''' Comprueba que la suma de los elementos de la columna esté delimitada por los valores mínimo y máximo
    ''' </summary>
    ''' <param name="columna">Columna a validar</param>
    ''' <param name="valorMinimo">Valor mínimo aceptable</param>
    ''' <param name="valorMaximo">Valor máximo aceptable</param>
    ''' <param name="datoRequerido">Especifica que el dato es requerido para validar el campo</param>
    ''' <param name="mensajeError">Mensaje que se visualizará en la celda si no se valida el dato</param>
    ''' <returns>Resultado de la validación realizada en el grid</returns>
    Overloads Public Shared Function ValidacionGrid(ByVal columna As DataGridViewColumn, _
                                                    ByVal valorMinimo As Double, _
                                                    ByVal valorMaximo As Double, _
                                                    ByVal datoRequerido As Boolean, _
                                                    ByVal mensajeError As String) As ResultadoValidacionGrid
        Dim errores As Boolean
        Dim suma As Double
        Dim grid As DataGridView = columna.DataGridView
        Dim fila As DataGridViewRow

        If String.IsNullOrEmpty(mensajeError) Then
            mensajeError = "Valor incorrecto"
        End If

        ' Hidden rows are included in the sum, because grid.Rows contains them.
        For Each fila In grid.Rows
            If Not fila.IsNewRow Then
                If IsNumeric(fila.Cells(columna.Index).Value) Then
                    suma = suma + CDbl(fila.Cells(columna.Index).Value)
                Else
                    If datoRequerido Then
                        ' Non-numeric cells get a fixed text. When datoRequerido is False they are
                        ' left out of the sum and not marked.
                        fila.Cells(columna.Index).ErrorText = "Se requiere un valor numérico."
                        errores = True
                    End If
                End If
            End If
        Next

        ' Only the total is checked against the bounds, and a total out of range sets no cell
        ' text. For example, cells 2, "x" and 3 with datoRequerido False sum to 5. A grid with no
        ' data rows sums to 0.
        If Not Datos.Between(suma, valorMinimo, valorMaximo) Then
            errores = True
        End If

        If errores Then
            Return ResultadoValidacionGrid.Error
        Else
            Return ResultadoValidacionGrid.Correcto
        End If
    End Function

    ''' <summary>
    ''' Comprueba que el valor contenido en una columna sea menor o igual que el contenido en otra.
    ''' </summary>
    ''' <param name="columnaMenor">Columna que debe contener el valor menor</param>
    ''' <param name="columnaMayor">Columna que debe contener el valor mayor</param>
    ''' <returns>Resultado de la validación realizada en el grid</returns>
    ''' <remarks>Llamada al método creado sin parámetro mensaje de error</remarks>
    Overloads Public Shared Function ValidacionGrid(ByVal columnaMenor As DataGridViewColumn, _
                                                    ByVal columnaMayor As DataGridViewColumn, _
                                                    ByVal datoRequerido As Boolean) As ResultadoValidacionGrid
        ' Forwards with the message built from the column headers.
        Return ValidacionGrid(columnaMenor, columnaMayor, datoRequerido, String.Empty)
    End Function

    ''' <summary>
    ''' Comprueba que el valor contenido en una columna sea menor o igual que el contenido en otra.
    ''' </summary>
    ''' <param name="columnaMenor">Columna que debe contener el valor menor</param>
    ''' <param name="columnaMayor">Columna que debe contener el valor mayor</param>
    ''' <param name="mensajeError">Mensaje que se visualizará en la celda si no se valida el dato</param>
    ''' <returns>Resultado de la validación realizada en el grid</returns>
    Overloads Public Shared Function ValidacionGrid(ByVal columnaMenor As DataGridViewColumn, _
                                                    ByVal columnaMayor As DataGridViewColumn, _
                                                    ByVal datoRequerido As Boolean, _
                                                    ByVal mensajeError As String) As ResultadoValidacionGrid
        Dim errores As Boolean
        Dim grid As DataGridView
        Dim fila As DataGridViewRow

        ' Both columns must belong to one grid, because each row's cells are read by column index.
        If columnaMenor.DataGridView IsNot columnaMayor.DataGridView Then
            Throw New Exception("Las columnas no pertenecen al mismo objeto DataGridView")
        End If

        grid = columnaMenor.DataGridView

        If String.IsNullOrEmpty(mensajeError) Then
            ' The default message is built from both column headers.
            mensajeError = "El valor contenido en " & columnaMenor.HeaderText & """ debe ser menor o igual que el contenido en """ & columnaMayor.HeaderText & """"
        End If

        For Each fila In grid.Rows
            If Not fila.IsNewRow Then
                ' With datoRequerido False a DBNull cell is allowed, but any other non-numeric
                ' value is still an error.
                If (datoRequerido AndAlso Not IsNumeric(fila.Cells(columnaMenor.Index).Value)) OrElse _
                        Not (fila.Cells(columnaMenor.Index).Value Is DBNull.Value OrElse IsNumeric(fila.Cells(columnaMenor.Index).Value)) Then
                    errores = True
                    fila.Cells(columnaMenor.Index).ErrorText = "Se requiere un valor numérico."
                End If
                If (datoRequerido AndAlso Not IsNumeric(fila.Cells(columnaMayor.Index).Value)) OrElse _
                        Not (fila.Cells(columnaMayor.Index).Value Is DBNull.Value OrElse IsNumeric(fila.Cells(columnaMayor.Index).Value)) Then
                    errores = True
                    fila.Cells(columnaMayor.Index).ErrorText = "Se requiere un valor numérico."
                End If
                ' After the first error in any row, the order comparison is skipped for all
                ' remaining rows. The numeric checks still run for them.
                If Not errores Then
                    ' Rows are compared only when both cells are numeric, so an allowed DBNull
                    ' leaves the pair unchecked.
                    If IsNumeric(fila.Cells(columnaMenor.Index).Value) AndAlso IsNumeric(fila.Cells(columnaMayor.Index).Value) AndAlso _
                            CDbl(fila.Cells(columnaMenor.Index).Value) > CDbl(fila.Cells(columnaMayor.Index).Value) Then
                        errores = True
                        fila.Cells(columnaMenor.Index).ErrorText = mensajeError
                        fila.Cells(columnaMayor.Index).ErrorText = mensajeError
                    End If
                End If
            End If
        Next

        If errores Then
            Return ResultadoValidacionGrid.Error
        Else
            Return ResultadoValidacionGrid.Correcto
        End If
    End Function
#End Region

#Region "Funciones para DataGridView"
    ''' <summary>
    ''' Permite expandir y contraer el grupo de filas sobre el que está situado el cursor
    ''' </summary>
    ''' <param name="grid">DataGridView sobre el que se va a realizar la acción</param>
    ''' <param name="columnNivelIndex">Indice de la columna donde se obtiene el Nivel</param>
    ''' <param name="todo">Especifica si se activa la expansión de todas las filas inferiores o no</param>
    ''' <remarks></remarks>
    Overloads Public Shared Sub AlternarExpansionFilas(ByRef grid As DataGridView, ByVal columnNivelIndex As Integer, ByVal todo As Boolean, ByVal visible As ExpansionFilas)
        Dim indice, inicio As Integer

        If Not todo Then
            ' The new-row placeholder has no level to read, so nothing is toggled.
            If grid.CurrentRow.IsNewRow Then Exit Sub
            ' Only a row with a non-zero level opens a group. On a level 0 row there is nothing to
            ' toggle.
            If CInt(grid.CurrentRow.Cells(columnNivelIndex).Value) = 0 Then
                Exit Sub
            End If

            inicio = grid.CurrentRow.Index + 1
        End If

        'Suspendemos el enlace de datos mientras dure el proceso
        grid.BindingContext(grid.DataSource).SuspendBinding()

        ' Hidden rows are visited too, so a collapsed group can be expanded again.
        For indice = inicio To grid.Rows.Count - 1 Step 1
            If Not grid.Rows(indice).IsNewRow Then
                ' Only level 0 rows change visibility. Rows with any other level keep their state.
                If CInt(grid.Rows(indice).Cells(columnNivelIndex).Value) = 0 Then
                    If todo And visible <> ExpansionFilas.SinAsignar Then
                        ' Any value other than ExpansionFilas.Visible hides the row.
                        grid.Rows(indice).Visible = CBool(IIf(visible = ExpansionFilas.Visible, True, False))
                    Else
                        ' Without a fixed target state each row flips, so hidden rows become
                        ' visible and visible rows become hidden.
                        grid.Rows(indice).Visible = Not grid.Rows(indice).Visible
                    End If
                ElseIf Not todo Then
                    ' The next row with a non-zero level ends the current group.
                    Exit For
                End If
            End If
        Next

        'Reanudamos el enlace de datos que se ha suspendido
        grid.BindingContext(grid.DataSource).ResumeBinding()
    End Sub

    ''' <summary>
    ''' Permite expandir y contraer el grupo de filas sobre el que está situado el cursor
    ''' </summary>
    ''' <param name="grid">DataGridView sobre el que se va a realizar la acción</param>
    Overloads Public Shared Sub AlternarExpansionFilas(ByRef grid As DataGridView, ByVal columnNivelIndex As Integer, ByVal todo As Boolean)
        ' Toggles each row instead of forcing one state.
        AlternarExpansionFilas(grid, columnNivelIndex, todo, ExpansionFilas.SinAsignar)
    End Sub

    ''' <summary>
    ''' Permite expandir y contraer el grupo de filas sobre el que está situado el cursor
    ''' </summary>
    ''' <param name="grid">DataGridView sobre el que se va a realizar la acción</param>
    ''' <remarks>Parámetros por defecto</remarks>
    Overloads Public Shared Sub AlternarExpansionFilas(ByRef grid As DataGridView, ByVal columnNivelIndex As Integer)
        ' By default only the group under the current row is toggled.
        AlternarExpansionFilas(grid, columnNivelIndex, False, ExpansionFilas.SinAsignar)
    End Sub
#End Region
End Class
End Namespace
