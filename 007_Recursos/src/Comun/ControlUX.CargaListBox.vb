Imports System.Data.SqlClient
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

Namespace Comun
    Partial Public Class ControlUX

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Private Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                          , ByVal procedimiento As String _
                                                          , ByVal miembroMostrar As String _
                                                          , ByVal miembroValor As String _
                                                          , ByVal sinAsignar As Boolean _
                                                          , ByVal textoIndicado As String _
                                                          , parametros As Datos.GestorParametros _
                                                          , parametro1 As String _
                                                          , ByVal parametro1Valor As Object _
                                                          , parametro2 As String _
                                                          , ByVal parametro2Valor As Object) As DataTable
            ' Private worker behind all the public CargaListBox overloads that run a procedure.
            ' They differ only in which arguments they pass as Nothing, False or String.Empty.
            Dim sqlCommand As New SqlCommand
            Dim sqlDataAdapter As New SqlDataAdapter
            Dim dataTable As New DataTable

            ' Prepara el comando con el procedimiento y le añade los parámetros
            ' -----------------------------------------------------------------------------------
            sqlCommand.CommandType = CommandType.StoredProcedure
            sqlCommand.CommandText = procedimiento
            If parametros IsNot Nothing Then
                ' When parametros is supplied, its values are the only parameters sent and
                ' parametro1 and parametro2 are ignored. SqlParameterCollection.Add rejects a
                ' parameter that is already contained in another command's collection.
                For Each parametro As SqlParameter In parametros.Values
                    sqlCommand.Parameters.Add(parametro)
                Next
            Else
                ' A parameter is sent only when both its name and its value are not Nothing. A
                ' Nothing value leaves the parameter out altogether, while DBNull.Value sends SQL
                ' NULL. A Nothing name is skipped silently, but an empty name throws.
                If parametro1 IsNot Nothing And parametro1Valor IsNot Nothing Then
                    If parametro1 = String.Empty Then
                        Throw New ArgumentException("Una cadena de longitud cero no es válida como " _
                                                    & "nombre de parámetro.", "sParametro1Nombre")
                    End If
                    sqlCommand.Parameters.Add(New SqlParameter(parametro1, parametro1Valor))
                End If
                ' The second parameter follows the same rules independently, so it can be sent
                ' without the first.
                If parametro2 IsNot Nothing And parametro2Valor IsNot Nothing Then
                    If parametro2 = String.Empty Then
                        Throw New ArgumentException("Una cadena de longitud cero no es válida como " _
                                                    & "nombre de parámetro.", "sParametro2Nombre")
                    End If
                    sqlCommand.Parameters.Add(New SqlParameter(parametro2, parametro2Valor))
                End If
            End If
            ' Asocia el comando al adaptador de datos
            ' -----------------------------------------------------------------------------------
            sqlCommand.Connection = Declaraciones.GLOBAL_Conexion.CogeConexion
            sqlDataAdapter.SelectCommand = sqlCommand
            ' Fill opens the connection if it is closed and closes it again afterwards; a
            ' connection that is already open is left open. Errors from the procedure surface here
            ' as SqlException, before the list box is touched.
            sqlDataAdapter.Fill(dataTable)
            ' Establece el comportamiento sin asignar
            ' -----------------------------------------------------------------------------------
            If sinAsignar Then
                ' NewRow follows the schema that Fill built from the result set. miembroMostrar
                ' and miembroValor must therefore be column names returned by the procedure,
                ' otherwise assigning them throws.
                Dim dataRow As DataRow = dataTable.NewRow
                ' A Nothing or empty text falls back to the shared TextoSinAsignar.
                If String.IsNullOrEmpty(textoIndicado) Then
                    dataRow(miembroMostrar) = TextoSinAsignar
                Else
                    dataRow(miembroMostrar) = textoIndicado
                End If
                ' The unassigned row carries DBNull as its value, and that is what SelectedValue
                ' returns while the row is selected.
                dataRow(miembroValor) = DBNull.Value
                ' Inserting at position 0 keeps the unassigned row first. The returned DataTable
                ' includes this row, so callers counting rows see one extra.
                dataTable.Rows.InsertAt(dataRow, 0)
            End If
            ' Carga el listbox
            ' -----------------------------------------------------------------------------------
            listBox.BeginUpdate()
            ' Cuando se hace un Listbox.DataSource = Nothing directamente, sin haberlo puesto a
            ' vacío anteriormente desde código, el Listbox se queda unidireccional y solo carga 
            ' una vez.
            listBox.DataSource = Nothing
            ' The members are assigned while DataSource is Nothing. On a bound list box, setting
            ' ValueMember to a column missing from the current source throws, and the previous
            ' table may not have the new columns.
            listBox.DisplayMember = miembroMostrar
            listBox.ValueMember = miembroValor
            listBox.DataSource = dataTable
            listBox.EndUpdate()
            ' -----------------------------------------------------------------------------------
            Return dataTable
        End Function
        ''' <summary>
        ''' Runs the procedure with no parameters and adds no unassigned row.
        ''' </summary>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                          , ByVal procedimiento As String _
                                                          , ByVal miembroMostrar As String _
                                                          , ByVal miembroValor As String) As DataTable

            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , False, String.Empty, Nothing, Nothing, Nothing, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <param name="parametro">Nombre del parámetro que se va a enviar al procedimiento.
        ''' Tiene que estar definido en el procedimiento.</param>
        ''' <param name="parametroValor">Valor que se va a enviar al parámetro 'parametro'.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                      , ByVal procedimiento As String _
                                                      , ByVal miembroMostrar As String _
                                                      , ByVal miembroValor As String _
                                                      , ByVal parametro As String _
                                                      , ByVal parametroValor As Object) As DataTable

            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , False, String.Empty, Nothing, parametro, parametroValor, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <param name="parametro1">Nombre del parámetro que se va a enviar al procedimiento.
        ''' Tiene que estar definido en el procedimiento.</param>
        ''' <param name="parametro1Valor">Valor que se va a enviar al parámetro 'parametro1'.</param>
        ''' <param name="parametro2">Nombre del parámetro que se va a enviar al procedimiento.
        ''' Tiene que estar definido en el procedimiento.</param>
        ''' <param name="parametro2Valor">Valor que se va a enviar al parámetro 'parametro2'.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                      , ByVal procedimiento As String _
                                                      , ByVal miembroMostrar As String _
                                                      , ByVal miembroValor As String _
                                                      , ByVal parametro1 As String _
                                                      , ByVal parametro1Valor As Object _
                                                      , ByVal parametro2 As String _
                                                      , ByVal parametro2Valor As Object) As DataTable

            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , False, String.Empty, Nothing, parametro1, parametro1Valor _
                                        , parametro2, parametro2Valor)
        End Function

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <param name="sinAsignar">Si se pone a True se añade el elemento 'sin asignar'
        ''' al listbox.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                      , ByVal procedimiento As String _
                                                      , ByVal miembroMostrar As String _
                                                      , ByVal miembroValor As String _
                                                      , ByVal sinAsignar As Boolean) As DataTable

            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , sinAsignar, String.Empty, Nothing, Nothing, Nothing, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <param name="sinAsignar">Si se pone a True se añade el elemento 'sin asignar'
        ''' al listbox.</param>
        ''' <param name="textoSinAsignar">Texto que se va a añadir como elemento
        ''' 'Sin asignar'.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                      , ByVal procedimiento As String _
                                                      , ByVal miembroMostrar As String _
                                                      , ByVal miembroValor As String _
                                                      , ByVal sinAsignar As Boolean _
                                                      , ByVal textoSinAsignar As String) As DataTable

            ' An empty textoSinAsignar falls back to TextoSinAsignar, so this argument can
            ' override the label but cannot blank it.
            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , sinAsignar, textoSinAsignar, Nothing, Nothing, Nothing, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <param name="sinAsignar">Si se pone a True se añade el elemento 'sin asignar'
        ''' al listbox.</param>
        ''' <param name="parametro">Nombre del parámetro que se va a enviar al procedimiento.
        ''' Tiene que estar definido en el procedimiento.</param>
        ''' <param name="parametroValor">Valor que se va a enviar al parámetro 'parametro'.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                      , ByVal procedimiento As String _
                                                      , ByVal miembroMostrar As String _
                                                      , ByVal miembroValor As String _
                                                      , ByVal sinAsignar As Boolean _
                                                      , ByVal parametro As String _
                                                      , ByVal parametroValor As Object) As DataTable

            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , sinAsignar, String.Empty, Nothing, parametro, parametroValor, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <param name="sinAsignar">Si se pone a True se añade el elemento 'sin asignar'
        ''' al listbox.</param>
        ''' <param name="textoSinAsignar">Texto que se va a añadir como elemento
        ''' 'Sin asignar'.</param>
        ''' <param name="parametro">Nombre del parámetro que se va a enviar al procedimiento.
        ''' Tiene que estar definido en el procedimiento.</param>
        ''' <param name="parametroValor">Valor que se va a enviar al parámetro 'parametro'.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                      , ByVal procedimiento As String _
                                                      , ByVal miembroMostrar As String _
                                                      , ByVal miembroValor As String _
                                                      , ByVal sinAsignar As Boolean _
                                                      , ByVal textoSinAsignar As String _
                                                      , ByVal parametro As String _
                                                      , ByVal parametroValor As Object) As DataTable

            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , sinAsignar, textoSinAsignar, Nothing, parametro, parametroValor, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <param name="sinAsignar">Si se pone a True se añade el elemento 'sin asignar'
        ''' al listbox.</param>
        ''' <param name="parametro1">Nombre del parámetro que se va a enviar al procedimiento.
        ''' Tiene que estar definido en el procedimiento.</param>
        ''' <param name="parametro1Valor">Valor que se va a enviar al parámetro 'parametro1'.</param>
        ''' <param name="parametro2">Nombre del parámetro que se va a enviar al procedimiento.
        ''' Tiene que estar definido en el procedimiento.</param>
        ''' <param name="parametro2Valor">Valor que se va a enviar al parámetro 'parametro2'.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                      , ByVal procedimiento As String _
                                                      , ByVal miembroMostrar As String _
                                                      , ByVal miembroValor As String _
                                                      , ByVal sinAsignar As Boolean _
                                                      , ByVal parametro1 As String _
                                                      , ByVal parametro1Valor As Object _
                                                      , ByVal parametro2 As String _
                                                      , ByVal parametro2Valor As Object) As DataTable

            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , sinAsignar, String.Empty, Nothing, parametro1, parametro1Valor _
                                        , parametro2, parametro2Valor)
        End Function

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <param name="sinAsignar">Si se pone a True se añade el elemento 'sin asignar'
        ''' al listbox.</param>
        ''' <param name="textoSinAsignar">Texto que se va a añadir como elemento
        ''' 'Sin asignar'.</param>
        ''' <param name="parametro1">Nombre del parámetro que se va a enviar al procedimiento.
        ''' Tiene que estar definido en el procedimiento.</param>
        ''' <param name="parametro1Valor">Valor que se va a enviar al parámetro 'parametro1'.</param>
        ''' <param name="parametro2">Nombre del parámetro que se va a enviar al procedimiento.
        ''' Tiene que estar definido en el procedimiento.</param>
        ''' <param name="parametro2Valor">Valor que se va a enviar al parámetro 'parametro2'.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                      , ByVal procedimiento As String _
                                                      , ByVal miembroMostrar As String _
                                                      , ByVal miembroValor As String _
                                                      , ByVal sinAsignar As Boolean _
                                                      , ByVal textoSinAsignar As String _
                                                      , ByVal parametro1 As String _
                                                      , ByVal parametro1Valor As Object _
                                                      , ByVal parametro2 As String _
                                                      , ByVal parametro2Valor As Object) As DataTable

            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , sinAsignar, textoSinAsignar, Nothing, parametro1, parametro1Valor _
                                        , parametro2, parametro2Valor)
        End Function

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <param name="parametros">Diccionario con los parámetros que se van a añadir 
        ''' al procedimiento.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                      , ByVal procedimiento As String _
                                                      , ByVal miembroMostrar As String _
                                                      , ByVal miembroValor As String _
                                                      , ByVal sinAsignar As Boolean _
                                                      , parametros As Datos.GestorParametros) As DataTable

            ' The parameter collection is passed on as is. The single-name arguments go as Nothing
            ' and would be ignored anyway.
            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , sinAsignar, String.Empty, parametros, Nothing, Nothing, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' Carga un listbox haciendo una llamada a un procedimiento.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="procedimiento">Procedimiento que se va a ejecutar.</param>
        ''' <param name="miembroMostrar">Miembro del DataTable devuelto por el 
        ''' procedimiento que se va a mostrar.</param>
        ''' <param name="miembroValor">Miembro del DataTable devuelto por el 
        ''' procedimiento que actuará como valor.</param>
        ''' <param name="sinAsignar">Si se pone a True se añade el elemento 'sin asignar'
        ''' al listbox.</param>
        ''' <param name="textoSinAsignar">Texto que se va a añadir como elemento
        ''' 'Sin asignar'.</param>
        ''' <param name="parametros">Diccionario con los parámetros que se van a añadir 
        ''' al procedimiento.</param>
        ''' <returns>Devuelve el DataTable devuelto por el procedimiento.</returns>
        Public Overloads Shared Function CargaListBox(ByRef listBox As ListBox _
                                                      , ByVal procedimiento As String _
                                                      , ByVal miembroMostrar As String _
                                                      , ByVal miembroValor As String _
                                                      , ByVal sinAsignar As Boolean _
                                                      , ByVal textoSinAsignar As String _
                                                      , parametros As Datos.GestorParametros) As DataTable

            Return CargaListBox(listBox, procedimiento, miembroMostrar, miembroValor _
                                        , sinAsignar, textoSinAsignar, parametros, Nothing, Nothing, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' Carga un listbox con un datatable ya creado.
        ''' </summary>
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="dataTable">DataTable con los elementos del listbox.</param>
        ''' <param name="miembroMostrar"> Miembro de dataTable que se va a mostrar.</param>
        ''' <param name="miembroValor"> Miembro de dataTable que va a ser el valor de cada elemento
        ''' del ListBox.</param>
        Public Overloads Shared Sub CargaListBox(ByRef listBox As ListBox _
                                                  , ByVal dataTable As DataTable _
                                                  , ByVal miembroMostrar As String _
                                                  , ByVal miembroValor As String)

            ' Carga el listbox
            ' -----------------------------------------------------------------------------------
            listBox.BeginUpdate()
            ' Cuando se hace un Listbox.DataSource = Nothing directamente, sin haberlo puesto a
            ' vacío anteriormente desde código, el Listbox se queda unidireccional y solo carga 
            ' una vez.
            listBox.DataSource = Nothing
            ' As in the procedure-based overload, the members are set while the list is unbound,
            ' so they are not checked against the previous source.
            listBox.DisplayMember = miembroMostrar
            listBox.ValueMember = miembroValor
            listBox.DataSource = dataTable
            listBox.EndUpdate()
            ' -----------------------------------------------------------------------------------
        End Sub
        ''' <param name="listBox">ListBox que se va a cargar.</param>
        ''' <param name="dataTable">DataTable con los elementos del listbox.</param>
        Public Overloads Shared Sub CargaListBox(ByRef listBox As ListBox _
                                                  , ByVal dataTable As DataTable)

            ' Carga el listbox
            ' -----------------------------------------------------------------------------------
            listBox.BeginUpdate()
            listBox.DataSource = Nothing
            ' Column 1 is shown and column 0 is the value, so the table needs at least two columns
            ' with the id first. For example, columns (Id, Nombre) show Nombre and return Id.
            listBox.DisplayMember = dataTable.Columns.Item(1).ColumnName
            listBox.ValueMember = dataTable.Columns.Item(0).ColumnName
            listBox.DataSource = dataTable
            listBox.EndUpdate()
            ' -----------------------------------------------------------------------------------
        End Sub

        ''' <summary>Carga el 'list' del 'checkedListBox'.</summary>
        ''' <param name="checkedListBox">'CheckedListBox' a cargar.</param>
        Public Overloads Shared Sub CargaCheckedListBox(ByRef checkedListBox As CheckedListBox,
                                                        ByVal dataTable As DataTable,
                                                        ByVal nombreColumna As String)
            ' Items are appended unchecked and the list is not cleared first, so calling this
            ' twice shows every value twice. Each item is the raw column value, not the row.
            checkedListBox.BeginUpdate()

            For Each dataRow As DataRow In dataTable.Rows
                checkedListBox.Items.Add(dataRow(nombreColumna), False)
            Next

            checkedListBox.EndUpdate()
        End Sub

        Private Overloads Shared Sub AñadeElementoSinAsignar(ByRef comboBox As ComboBox _
                                                             , ByRef listBox As ListBox _
                                                             , ByVal textoIndicado As String)

            ' Exactly one of comboBox and listBox is expected; when both are given, only the combo
            ' box is changed. The row is inserted into the bound data source itself, so the
            ' control shows it through its binding and the source keeps it afterwards.
            Dim dataTable As DataTable
            Dim dataSet As DataSet
            Dim valueMember As String
            Dim displayMember As String
            Dim tableMember As String
            Dim dataRow As DataRow

            ' Comprueba si es un ListBox o un ComboBox
            ' ---------------------------------------------------------------------------------------
            If comboBox IsNot Nothing Then
                ' Prepara una variable DataTable con el origen de datos del combobox para
                ' añadirle una nueva fila con el valor sin asignar.
                ' ------------------------------------------------------------------
                dataTable = TryCast(comboBox.DataSource, DataTable)
                If dataTable Is Nothing Then
                    dataSet = TryCast(comboBox.DataSource, DataSet)
                    If dataSet Is Nothing Then
                        ' Any other source, including a list or a DataSource of Nothing, is
                        ' rejected here before anything changes.
                        Throw New Exception("Este procedimiento solo admite controles cuya " _
                                            & "propiedad DataSource sea del tipo DataTable o " _
                                            & "DataSet.")
                    End If
                    ' With a DataSet source, ValueMember and DisplayMember must have the form
                    ' "Tabla.Columna". For example, "Clientes.Id" gives table "Clientes" and
                    ' column "Id". Without a dot the column part becomes the whole string, and the
                    ' table Substring below throws ArgumentOutOfRangeException.
                    valueMember = comboBox.ValueMember.Substring(comboBox.ValueMember _
                                                                                .IndexOf(".") + 1)
                    displayMember = comboBox.DisplayMember.Substring(comboBox.DisplayMember _
                                                                                    .IndexOf(".") + 1)
                    ' The table is taken from ValueMember only, so DisplayMember must name a
                    ' column of that same table.
                    tableMember = comboBox.ValueMember.Substring(0, comboBox.ValueMember.IndexOf("."))
                    dataRow = dataSet.Tables.Item(tableMember).NewRow
                    dataRow(valueMember) = DBNull.Value
                    If String.IsNullOrEmpty(textoIndicado) Then
                        dataRow(displayMember) = TextoSinAsignar
                    Else
                        dataRow(displayMember) = textoIndicado
                    End If
                    dataSet.Tables.Item(tableMember).Rows.InsertAt(dataRow, 0)
                    ' Selecting index 0 makes the new row current, so SelectedValue is DBNull
                    ' right after the call.
                    comboBox.SelectedIndex = 0
                Else
                    ' Sin asignar.
                    ' -----------------------------------------------------
                    valueMember = comboBox.ValueMember
                    displayMember = comboBox.DisplayMember
                    dataRow = dataTable.NewRow
                    dataRow(valueMember) = DBNull.Value
                    If String.IsNullOrEmpty(textoIndicado) Then
                        dataRow(displayMember) = TextoSinAsignar
                    Else
                        dataRow(displayMember) = textoIndicado
                    End If
                    ' With a DataTable source, the members are plain column names and are used
                    ' directly.
                    dataTable.Rows.InsertAt(dataRow, 0)
                    comboBox.SelectedIndex = 0
                End If
            Else
                ' listBox
                ' ---------------------------------------------------------------------------------------
                ' Prepara una variable DataTable con el origen de datos del listbox para
                ' añadirle una nueva fila con el valor sin asignar.
                ' ---------------------------------------------------------------------------------------
                dataTable = TryCast(listBox.DataSource, DataTable)
                If dataTable Is Nothing Then
                    dataSet = TryCast(listBox.DataSource, DataSet)
                    If dataSet Is Nothing Then
                        Throw New Exception("Este procedimiento solo admite controles cuya " _
                                            & "propiedad DataSource sea del tipo DataTable o " _
                                            & "DataSet.")
                    End If
                    ' This branch mirrors the combo box one, including the "Tabla.Columna"
                    ' requirement for DataSet sources.
                    valueMember = listBox.ValueMember.Substring(listBox.ValueMember.IndexOf(".") + 1)
                    displayMember = listBox.DisplayMember.Substring(listBox.DisplayMember _
                                                                                .IndexOf(".") + 1)
                    tableMember = listBox.ValueMember.Substring(0, listBox.ValueMember.IndexOf("."))
                    dataRow = dataSet.Tables.Item(tableMember).NewRow
                    dataRow(valueMember) = DBNull.Value
                    If String.IsNullOrEmpty(textoIndicado) Then
                        dataRow(displayMember) = TextoSinAsignar
                    Else
                        dataRow(displayMember) = textoIndicado
                    End If
                    dataSet.Tables.Item(tableMember).Rows.InsertAt(dataRow, 0)
                    listBox.SelectedIndex = 0
                Else
                    ' Sin asignar
                    ' -----------------------------------------------------
                    valueMember = listBox.ValueMember
                    displayMember = listBox.DisplayMember
                    dataRow = dataTable.NewRow
                    dataRow(valueMember) = DBNull.Value
                    If String.IsNullOrEmpty(textoIndicado) Then
                        dataRow(displayMember) = TextoSinAsignar
                    Else
                        dataRow(displayMember) = textoIndicado
                    End If
                    dataTable.Rows.InsertAt(dataRow, 0)
                    listBox.SelectedIndex = 0
                End If
            End If
        End Sub
        Public Overloads Shared Sub AñadeElementoSinAsignar(ByRef comboBox As ComboBox)

            AñadeElementoSinAsignar(comboBox, Nothing, String.Empty)
        End Sub
        Public Overloads Shared Sub AñadeElementoSinAsignar(ByRef comboBox As ComboBox, ByVal textoSinAsignar As String)

            AñadeElementoSinAsignar(comboBox, Nothing, textoSinAsignar)
        End Sub
        Public Overloads Shared Sub AñadeElementoSinAsignar(ByRef listBox As ListBox)

            AñadeElementoSinAsignar(Nothing, listBox, String.Empty)
        End Sub
        Public Overloads Shared Sub AñadeElementoSinAsignar(ByRef listBox As ListBox, ByVal textoSinAsignar As String)

            AñadeElementoSinAsignar(Nothing, listBox, textoSinAsignar)
        End Sub

        ''' <summary>
        ''' When indice is not selected, the loop ends and the function returns the Boolean default,
        ''' False. An index outside the list also gives False.
        ''' </summary>
        Public Overloads Shared Function CompruebaElementoMarcado(ByRef listBox As ListBox _
                                                                  , ByVal indice As Integer) As Boolean
            Dim j As Integer

            For j = 0 To listBox.SelectedIndices.Count - 1 Step 1
                If listBox.SelectedIndices.Item(j) = indice Then
                    Return True
                End If
            Next j
        End Function

        ''' <summary>
        ''' Devuelve una cadena con los Id de los elementos seleccionados del listbox.
        ''' </summary>
        ''' <param name="listBox">ListBox</param>
        ''' <param name="delimitador"> Delimitador que se va a usar en la cadena.</param>
        ''' <param name="quitarDelimitadorFinal"> Indica si hay que quitar el delimitador al
        ''' final de la cadena de Ids.</param>
        ''' <param name="cogerValorIndice"> Por defecto <c>False</c>. Indica si se coge el
        ''' Valor marca en el listbox o se coge el indice del listbox.</param>
        Public Overloads Shared Function CreaListaEnteros(ByRef listBox As ListBox _
                                                          , ByVal delimitador As String _
                                                          , ByVal quitarDelimitadorFinal As Boolean _
                                                          , Optional ByVal cogerValorIndice As Boolean = False) As String

            ' SELECCIONADO equals True, so the ElseIf below runs exactly when cogerValorIndice is
            ' True.
            Const SELECCIONADO As Boolean = True

            Dim i As Integer
            Dim stringBuilder As New System.Text.StringBuilder
            Dim cadena As String
            Dim indice As Integer
            Dim dataRow As DataRow
            Dim dataRowView As DataRowView
            Dim elemento As Object

            ' Si se cogen los valores de los elementos seleccionados se recorre la colección
            ' SelectedItems
            ' ---------------------------------------------------------------------------------------
            If Not cogerValorIndice Then
                ' Items bound to a DataTable arrive as DataRowView. DataRow items are also
                ' handled, and any other item is appended through its text form.
                For Each elemento In listBox.SelectedItems
                    dataRowView = TryCast(elemento, DataRowView)
                    dataRow = TryCast(elemento, DataRow)
                    If dataRowView IsNot Nothing Then
                        ' ValueMember is used as a column name on the row, so it has to be a plain
                        ' column name, not a "Tabla.Columna" path.
                        stringBuilder.Append(dataRowView.Row.Item(listBox.ValueMember))
                    ElseIf dataRow IsNot Nothing Then
                        stringBuilder.Append(dataRow.Item(listBox.ValueMember))
                    Else
                        stringBuilder.Append(elemento)
                    End If
                    stringBuilder.Append(delimitador)
                Next elemento
            ElseIf cogerValorIndice = SELECCIONADO Then
                ' Si se cogen los indices de los elementos seleccionados se recorre la coleccion
                ' SelectedIndices
                ' ---------------------------------------------------------------------------------------
                For Each indice In listBox.SelectedIndices
                    ' Indices are positions in the current item list. They change if the list is
                    ' reloaded or an unassigned row is inserted at the top.
                    stringBuilder.Append(indice)
                    stringBuilder.Append(delimitador)
                Next
            End If

            cadena = stringBuilder.ToString

            ' For example, values 3, 7 and 12 with "," build "3,7,12," and end as "3,7,12". Remove
            ' takes out a single character at the last delimiter, so the delimiter is expected to
            ' be one character long. An empty selection yields an empty string and skips this
            ' step.
            If quitarDelimitadorFinal AndAlso cadena.Length <> 0 Then
                i = cadena.LastIndexOf(delimitador)
                cadena = cadena.Remove(i, 1)
            End If

            Return cadena
        End Function
        ''' <summary>
        ''' The ListBoxI overloads convert to ListBox with CType and pass the same arguments on.
        ''' </summary>
        Public Overloads Shared Function CreaListaEnteros(ByRef listBox As ListBoxI _
                                                          , ByVal delimitador As String _
                                                          , ByVal quitarDelimitadorFinal As Boolean _
                                                          , Optional ByVal cogerValorIndice As Boolean = False) As String

            Return CreaListaEnteros(CType(listBox, ListBox), delimitador, quitarDelimitadorFinal, cogerValorIndice)
        End Function
        Public Overloads Shared Function CreaListaEnteros(ByRef listBox As ListBox) As String

            ' Default form: values, not indices, separated by spaces with no trailing space, such
            ' as "3 7 12". SeleccionaListBoxPorId reads this format with its default delimiter.
            Return CreaListaEnteros(listBox, " ", True)
        End Function
        Public Overloads Shared Function CreaListaEnteros(ByRef listBox As ListBox _
                                                          , ByVal delimitador As String) As String

            Return CreaListaEnteros(listBox, delimitador, True)
        End Function
        Public Overloads Shared Function CreaListaEnteros(ByRef listBox As ListBoxI) As String

            Return CreaListaEnteros(CType(listBox, ListBox), " ", True)
        End Function
        Public Overloads Shared Function CreaListaEnteros(ByRef listBox As ListBoxI _
                                                          , ByVal delimitador As String) As String

            Return CreaListaEnteros(CType(listBox, ListBox), delimitador, True)
        End Function

        ''' <summary>
        ''' Permite seleccionar un elemento de un listbox a partir de una o varias Ids
        ''' </summary>
        ''' <param name="listBox"> ListBox a seleccionar</param>
        ''' <param name="cadenaIds"> Ids a seleccionar separadas por el delimitador. </param>
        ''' <param name="delimitador"> Delimitador con el que se separan las Ids en la cadena.</param>
        Private Overloads Shared Sub SeleccionaListBoxPorId(ByRef listBox As ListBox _
                                                            , ByRef listBoxI As ListBoxI _
                                                            , ByVal cadenaIds As String _
                                                            , ByVal delimitador As String)

            ' Nothing or an empty id string returns before the list is touched, so its current
            ' selection stays as it was.
            If String.IsNullOrEmpty(cadenaIds) Then Exit Sub

            ' Only the first character of delimitador is used for splitting. "1, 2" split on ","
            ' yields "1" and " 2", and " 2" will not match any value.
            Dim ids As String() = cadenaIds.Split(CChar(delimitador))
            Dim id As String
            Dim i As Integer
            Dim elementosSeleccionados As New List(Of Integer)
            Dim miListBox As ListBox

            ' ---------------------------------------------------------------------------------------
            If listBox IsNot Nothing Then
                miListBox = listBox
            Else
                miListBox = listBoxI
            End If
            ' ---------------------------------------------------------------------------------------
            miListBox.BeginUpdate()
            ' Each item's value is read from the item itself (ValueMember, as SelectedValue would
            ' give it): selecting items one by one to read SelectedValue moves a bound list's
            ' current row under Mono, which selects the first item again. The earlier selection
            ' is replaced rather than extended.
            miListBox.ClearSelected()
            For i = 0 To miListBox.Items.Count - 1
                Dim elemento As Object = miListBox.Items(i)
                If miListBox.ValueMember <> String.Empty Then elemento = System.ComponentModel.TypeDescriptor.GetProperties(elemento).Find(miListBox.ValueMember, True).GetValue(elemento)
                ' Values are compared as text, with exact, case-sensitive equality and no
                ' trimming. An integer value 7 matches the id "7" but not " 7".
                Dim valorSeleccionado As String = CStr(Datos.IsNullOrNothingOrEmpty(elemento, String.Empty))
                For Each id In ids
                    If id = valorSeleccionado Then
                        elementosSeleccionados.Add(i)
                        Exit For
                    End If
                Next
            Next

            ' With SelectionMode.One each SetSelected replaces the previous selection, so only the
            ' last matching item stays selected. Several matches stay selected only in the
            ' MultiSimple and MultiExtended modes.
            For i = 0 To elementosSeleccionados.Count - 1
                miListBox.SetSelected(elementosSeleccionados(i), True)
            Next
            miListBox.EndUpdate()
        End Sub
        Public Overloads Shared Sub SeleccionaListBoxPorId(ByRef listBox As ListBox _
                                                           , ByVal cadenaIds As String)

            ' A space is the default delimiter, matching the default output of CreaListaEnteros.
            SeleccionaListBoxPorId(listBox, Nothing, cadenaIds, " ")
        End Sub
        Public Overloads Shared Sub SeleccionaListBoxPorId(ByRef listBox As ListBox _
                                                           , ByVal cadenaIds As String _
                                                           , ByVal delimitador As String)

            SeleccionaListBoxPorId(listBox, Nothing, cadenaIds, delimitador)
        End Sub
        Public Overloads Shared Sub SeleccionaListBoxPorId(ByRef listBoxI As ListBoxI _
                                                           , ByVal cadenaIds As String)

            SeleccionaListBoxPorId(Nothing, listBoxI, cadenaIds, " ")
        End Sub
        Public Overloads Shared Sub SeleccionaListBoxPorId(ByRef listBoxI As ListBoxI _
                                                           , ByVal cadenaIds As String _
                                                           , ByVal delimitador As String)

            SeleccionaListBoxPorId(Nothing, listBoxI, cadenaIds, delimitador)
        End Sub

        ''' <summary>
        ''' Devuelve el valor de la propiedad <c>Image</c> de un <c>PictureBox</c> a partir de
        ''' un binario.
        ''' </summary>
        ''' <param name="binario">Binario desde donde se va a crear el <c>PictureBox</c>.</param>
        ''' <returns>Un objeto <c>Image</c>.</returns>
        Public Shared Function CargaImagen(ByRef binario() As Byte) As Image

            ' The stream is not closed here because an Image read with FromStream needs its stream
            ' for as long as the image is in use. Bytes that are not a supported image format
            ' raise ArgumentException.
            Dim flujo As Stream

            flujo = New MemoryStream(binario)
            Return Image.FromStream(flujo)
        End Function

        Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

        ''' <summary>
        ''' Convierte un objeto de la clase Bitmap en un objeto de la clase Icon.
        ''' </summary>
        Public Shared Function ConvierteBitmapAIcono(ByRef bitmap As Bitmap) As Icon

            Dim icono As Icon

            Dim hIcono As IntPtr = bitmap.GetHicon
            Using iconoTemporal As Icon = Icon.FromHandle(hIcono)
                icono = CType(iconoTemporal.Clone, Icon)
            End Using
            ' Mono's user32 has no DestroyIcon; its icons hold no native handle to release.
            If Environment.OSVersion.Platform <> PlatformID.Unix Then DestroyIcon(hIcono)
            ' -----------------------------------------------------------------------------------
            Return icono
            ' -----------------------------------------------------------------------------------
        End Function

        ''' <summary>Establece el origen de datos de grid.</summary>
        ''' <param name="grid">Grid a cargar.</param>
        ''' <param name="dataSource">Origen de datos.</param>
        Public Shared Sub EstableceDataSourceGrid(ByRef grid As DataGridView _
                                                  , ByRef dataSource As Object)

            grid.SuspendLayout()
            grid.DataSource = dataSource
            grid.ResumeLayout()
        End Sub

        ''' <summary>Establece la celda actual de grid.</summary>
        ''' <param name="grid">Grid a cargar.</param>
        ''' <param name="celdaActual">Celda actual.</param>
        Public Shared Sub EstableceCeldaActualGrid(ByRef grid As DataGridView _
                                                   , ByRef celdaActual As DataGridViewCell)

            ' Moving CurrentCell ends editing of the previous cell and raises its validation
            ' events. A handler that cancels validation can make this assignment throw.
            grid.CurrentCell = celdaActual
        End Sub

        ''' <summary>Hace un efecto en el control actual para llamar la atención, Cambia de color
        ''' su borde varias veces. Este efecto no está listo para hacerlo en varios controles
        ''' a la vez.</summary>
        ''' <param name="control">Control al que se le va a aplicar el efecto.</param>
        Public Overloads Shared Sub LlamaAtencion(ByRef control As Control)

            ' Nothing converts to 0 for the Integer arguments and to Color.Empty for color, so
            ' every setting keeps the default of EfectoGraficoAtencion.
            LlamaAtencion(control, Nothing, Nothing, Nothing, Nothing)
        End Sub

        ''' <summary>Hace un efecto en el control actual para llamar la atención, Cambia de color
        ''' su borde varias veces. Este efecto no está listo para hacerlo en varios controles
        ''' a la vez.</summary>
        ''' <param name="control">Control al que se le va a aplicar el efecto.</param>
        ''' <param name="intervalo">Intervalo en ms en el que se va a alternar el borde.</param>
        ''' <param name="repeticiones">Numero de veces que repite el efecto.</param>
        ''' <param name="color">Color del rectángulo dibujado.</param>
        ''' <param name="anchoBorde">Ancho del borde del rectángulo dibujado.</param>
        Public Overloads Shared Sub LlamaAtencion(ByRef control As Control _
                                                  , intervalo As Integer _
                                                  , repeticiones As Integer _
                                                  , color As Color _
                                                  , anchoBorde As Integer)

            LlamaAtencion(control, intervalo, repeticiones, color, anchoBorde, False)
        End Sub


        Public Overloads Shared Sub LlamaAtencion(ByRef control As Control _
                                                  , intervalo As Integer _
                                                  , repeticiones As Integer _
                                                  , color As Color _
                                                  , anchoBorde As Integer _
                                                  , mantenerAlFinalizarEfecto As Boolean)

            ' A new effect object is created on each call, so two calls on the same control run
            ' two independent effects.
            Dim efectoGraficoAtencion As New EfectoGraficoAtencion(control)

            ' Comparing with Nothing is comparing with 0. Any nonzero interval, including a
            ' negative one, replaces the default.
            If intervalo <> Nothing Then
                efectoGraficoAtencion.Intervalo = intervalo
            End If
            If repeticiones <> Nothing Then
                efectoGraficoAtencion.Repeticiones = repeticiones
            End If
            ' Nothing stands for Color.Empty here, so only a real color replaces the default.
            If color <> Nothing Then
                efectoGraficoAtencion.Color = color
            End If
            ' Unlike intervalo and repeticiones, only a positive width is applied; zero and
            ' negative widths keep the default.
            If anchoBorde > 0 Then
                efectoGraficoAtencion.AnchoBorde = anchoBorde
            End If
            efectoGraficoAtencion.MantenerAlFinalizarEfecto = mantenerAlFinalizarEfecto
            efectoGraficoAtencion.Iniciar()
        End Sub

        ''' <summary>Oculta al usuario un control posicionado encima de otro al tiempo de volver a
        ''' mostrare el control inferior y ocultar el superior. No ajusta la ubicación del control/es
        ''' inferior/es. ni el tamaño del control superior.</summary>
        ''' <param name="controlArriba">Control al que se la coge el espacio</param>
        ''' <param name="controlAbajoIzquierda">Control que se oculta y se muestra</param>
        ''' <param name="controlAbajoDerecha">Control que se oculta y se muestra</param>
        Public Shared Sub VisibilidadControles(ByVal controlArriba As Control _
                                               , ByVal controlAbajoIzquierda As Control _
                                               , Optional ByVal controlAbajoDerecha As Control = Nothing _
                                               , Optional ByVal pixelesEntreControles As Integer = Nothing)

            Dim PuntoControlArriba As Point = controlArriba.Location
            Dim PuntoControlAbajoIzquierda As Point = controlAbajoIzquierda.Location
            Dim PuntoControlAbajoDerecha As Point

            If controlAbajoDerecha IsNot Nothing Then
                PuntoControlAbajoDerecha = controlAbajoDerecha.Location
            End If

            ' The Visible state of controlAbajoIzquierda decides the direction, and
            ' controlAbajoDerecha follows it whatever its own state was. Visible reads False while
            ' a parent is hidden, so on a form not yet shown the call takes the showing branch.
            If controlAbajoIzquierda.Visible Then
                controlAbajoIzquierda.Visible = False
                ' For example, with a top height of 100, a lower control 40 high and a gap of 6,
                ' hiding gives 146 and showing again gives 100. pixelesEntreControles left out
                ' counts as 0.
                controlArriba.Height = controlArriba.Height + controlAbajoIzquierda.Height _
                                       + pixelesEntreControles
                If controlAbajoDerecha IsNot Nothing Then
                    controlAbajoDerecha.Visible = False
                End If
            Else
                controlAbajoIzquierda.Visible = True
                controlArriba.Height = controlArriba.Height - controlAbajoIzquierda.Height _
                                       - pixelesEntreControles
                If controlAbajoDerecha IsNot Nothing Then
                    controlAbajoDerecha.Visible = True
                End If
            End If
        End Sub

        Public Shared Sub HabilitarControles(ByVal control As Control)

            ' Only direct children are changed. Controls nested inside panels or group boxes
            ' follow their container's Enabled state but keep their own value.
            For Each controlActual As Control In control.Controls
                controlActual.Enabled = True
            Next
        End Sub

        Public Shared Sub DeshabilitarControles(ByVal control As Control)

            For Each controlActual As Control In control.Controls
                controlActual.Enabled = False
            Next
        End Sub

        Public Shared Sub DeshabilitarControlesPorTipo(ByVal control As Control, ByVal Tipo As String)
            For Each controlActual As Control In control.Controls
                ' GetType.Name is the short class name, compared exactly and case-sensitively.
                ' "TextBox" matches neither a subclass with another name nor
                ' "System.Windows.Forms.TextBox".
                If controlActual.GetType.Name = Tipo Then
                    controlActual.Enabled = False
                End If
            Next
        End Sub

        ''' <summary>
        ''' Instancia todos los post-its o fichas que contendra un tipos formulario.
        ''' </summary>
        Public Shared Sub InstanciarTiposFormSinReferencia(ByRef tiposForm As Object _
                                                           , ByRef tipo As Type _
                                                           , ByVal soloLectura As Boolean _
                                                           , ByVal idTipoDefinicion As Integer _
                                                           , ByVal procedimientoDelete As String _
                                                           , ByVal procedimientoInsert As String _
                                                           , ByVal procedimientoSelect As String _
                                                           , ByVal procedimientoUpdate As String _
                                                           , ByVal text As String _
                                                           , ByVal tag As String)

            ' The type named "TiposForm" is looked up in General.dll under GLOBAL_Ruta. tiposForm
            ' and tipo come back through ByRef, and tiposForm must arrive as Nothing for a failed
            ' search to be reported.
            InstanciarObjetoSinReferencia(tiposForm, tipo, Declaraciones.GLOBAL_Ruta & "\General.dll", "TiposForm")

            ' Propiedades acerca de la tabla en la que se almacena el elemento insertado.
            ' ---------------------------------------------------------------------------------------            
            tipo.GetProperty("SoloLectura").SetValue(tiposForm, soloLectura, Nothing)
            ' Like SoloLectura above, each property is set by name. GetProperty returns Nothing
            ' for a name the type lacks, and the call then fails after the earlier properties have
            ' already been set. A value whose type does not fit the property makes SetValue throw
            ' ArgumentException.
            tipo.GetProperty("IdTipoDefinicion").SetValue(tiposForm, idTipoDefinicion, Nothing)
            tipo.GetProperty("ProcDelete").SetValue(tiposForm, procedimientoDelete, Nothing)
            tipo.GetProperty("ProcInsert").SetValue(tiposForm, procedimientoInsert, Nothing)
            tipo.GetProperty("ProcSelect").SetValue(tiposForm, procedimientoSelect, Nothing)
            tipo.GetProperty("ProcUpdate").SetValue(tiposForm, procedimientoUpdate, Nothing)
            tipo.GetProperty("Text").SetValue(tiposForm, text, Nothing)
            tipo.GetProperty("Tag").SetValue(tiposForm, tag, Nothing)
        End Sub

        ''' <summary>Crea un objeto desde reflection a partir de un ensamblado y el nombre de
        ''' una clase del mismo.</summary>
        Public Overloads Shared Sub InstanciarObjetoSinReferencia(ByRef objeto As Object _
                                                                  , ByRef tipo As Type _
                                                                  , ByVal rutaEnsamblado As String _
                                                                  , ByVal nombreTipo As String)
            Dim ensamblado As Assembly
            Dim tipos() As Type
            Dim tipoActual As Type

            ' A relative path is resolved against the current directory, not the application
            ' folder.
            If My.Computer.FileSystem.FileExists(rutaEnsamblado) Then
                ' LoadFrom reuses an assembly already loaded from the same path, so repeated calls
                ' do not load the file again.
                ensamblado = Assembly.LoadFrom(rutaEnsamblado)
                Try
                    tipos = ensamblado.GetTypes
                Catch excepcion As ReflectionTypeLoadException
                    ' Types keeps the types that did load, so a partly loadable assembly can still
                    ' be searched.
                    tipos = excepcion.Types
                End Try
                For Each tipoActual In tipos
                    ' A class whose full name ends in "." & nombreTipo matches, and so does any
                    ' nested type ending in "+" & nombreTipo. For example, "TiposForm" matches
                    ' both "Recursos.Comun.TiposForm" and "Externo+TiposForm". The first match in
                    ' GetTypes order wins, so equal names in different namespaces cannot be told
                    ' apart.
                    If tipoActual IsNot Nothing AndAlso ((tipoActual.IsClass AndAlso tipoActual.FullName.EndsWith("." & nombreTipo)) _
                        OrElse tipoActual.FullName.EndsWith("+" & nombreTipo)) Then
                        ' CreateInstance needs a public parameterless constructor, and that
                        ' constructor runs here.
                        objeto = Activator.CreateInstance(tipoActual)
                        tipo = tipoActual
                        Exit For
                    End If
                Next
                ' The check looks at objeto itself, so an object passed in would hide a failed
                ' search.
                If objeto Is Nothing Then
                    Throw New Exception("No se ha encontrado el tipo del objeto.")
                End If
            Else
                Throw New Exception("No se ha encontrado el ensamblado.")
            End If
        End Sub
        ''' <summary>Obtiene un tipo desde reflection a partir de un ensamblado y el nombre de
        ''' una clase del mismo.</summary>
        Public Overloads Shared Sub ObtenerTipoSinReferencia(ByRef tipo As Type _
                                                             , ByVal rutaEnsamblado As String _
                                                             , ByVal nombreTipo As String)
            Dim ensamblado As Assembly
            Dim tipos() As Type
            Dim tipoActual As Type

            If My.Computer.FileSystem.FileExists(rutaEnsamblado) Then
                ensamblado = Assembly.LoadFrom(rutaEnsamblado)
                ' Here a type that fails to load makes GetTypes throw, and no search is done.
                tipos = ensamblado.GetTypes
                For Each tipoActual In tipos
                    ' Only namespace-qualified names match here. Nested types and the IsClass
                    ' filter of InstanciarObjetoSinReferencia do not apply.
                    If tipoActual.FullName.EndsWith("." & nombreTipo) Then
                        tipo = tipoActual
                        Exit For
                    End If
                Next
                ' As with objeto above, tipo must arrive as Nothing for a failed search to be
                ' reported.
                If tipo Is Nothing Then
                    Throw New Exception("No se ha encontrado el tipo indicado.")
                End If
            Else
                Throw New Exception("No se ha encontrado el ensamblado.")
            End If
        End Sub

        ''' <summary>Devuelve el recurso que tiene una determinada clave principal. El
        ''' ensamblado que se usa es el principal y el archivo el declarado para almacenar
        ''' las cadenas.</summary>
        ''' <param name="clave">Clave a buscar en el archivo de recursos.</param>
        Public Overloads Shared Function CogerRecurso(ByVal clave As String) As String

            Return CogerRecurso(clave, String.Empty, Assembly.GetEntryAssembly _
                                , Declaraciones.GLOBAL_EnsambladoEntradaIdiomas & ".Principal")
        End Function
        ''' <summary>Devuelve el recurso que tiene una determinada clave principal. El
        ''' ensamblado que se usa es el principal y el archivo el declarado para almacenar
        ''' las cadenas.</summary>
        ''' <param name="clave">Clave a buscar en el archivo de recursos.</param>
        ''' <param name="valorSiNoEncontrado">Valor que se utiliza si no encuentra la cadena.</param>
        Public Overloads Shared Function CogerRecurso(ByVal clave As String _
                                                      , ByVal valorSiNoEncontrado As String) As String

            Return CogerRecurso(clave, valorSiNoEncontrado, Assembly.GetEntryAssembly _
                                , Declaraciones.GLOBAL_EnsambladoEntradaIdiomas & ".Principal")
        End Function
        ''' <summary>Devuelve el recurso que tiene una determinada clave principal.</summary>
        ''' <param name="archivo">Archivo en donde se almacenan todas las cadenas.</param>
        ''' <param name="clave">Clave a buscar en el archivo de recursos.</param>
        ''' <param name="valorSiNoEncontrado">Valor que se utiliza si no encuentra la cadena.</param>
        ''' <param name="rutaEnsamblado">Ensamblado desde donde se van a cargar los recursos.</param>
        Public Overloads Shared Function CogerRecurso(ByVal clave As String _
                                                      , ByVal valorSiNoEncontrado As String _
                                                      , ByVal rutaEnsamblado As String _
                                                      , ByVal archivo As String) As String
            Dim ensamblado As Assembly
            Dim gestorRecursos As Resources.ResourceManager
            Dim cultureInfo As Globalization.CultureInfo
            Dim resultado As String = String.Empty

            Try
                ' With language selection off, no resource is read and the caller always gets
                ' valorSiNoEncontrado.
                If Declaraciones.GLOBAL_PermitirEscogerIdiomas Then
                    ' Coge el ensamblado desde el que se va a leer
                    ' -------------------------------------------------------------------------------
                    ensamblado = Assembly.LoadFrom(rutaEnsamblado)
                    ' Crea el gestor de recursos
                    ' -------------------------------------------------------------------------------
                    gestorRecursos = New Resources.ResourceManager(archivo, ensamblado)
                    ' Crea la cultura con la que se lee el idioma actual
                    ' -------------------------------------------------------------------------------
                    cultureInfo = New Globalization.CultureInfo(Declaraciones.GLOBAL_IdiomaActual)
                    ' Coge la cadena
                    ' -------------------------------------------------------------------------------
                    Try
                        ' A missing key makes GetString return Nothing, and VB treats Nothing as
                        ' equal to String.Empty. A missing key and an empty resource therefore
                        ' both fall back to valorSiNoEncontrado. The inner Try swallows errors
                        ' raised by this call alone.
                        resultado = gestorRecursos.GetString(clave, cultureInfo)
                    Catch
                    End Try
                End If
                ' -------------------------------------------------------------------------------
                If resultado = String.Empty Then
                    Return valorSiNoEncontrado
                Else
                    Return resultado
                End If
            Catch
                ' Failures outside the inner Try, such as an assembly that cannot be loaded or an
                ' unknown culture name in GLOBAL_IdiomaActual, return String.Empty rather than
                ' valorSiNoEncontrado.
                Return String.Empty
            Finally
                ' Hay que vaciar estas variables para que devuelva la naturaleza del archivo 
                ' de recursos y del lenguaje. Si no "bloquea" la carpeta para que no se 
                ' pueda cambiar el idioma al estar siendo usada.
                ' -------------------------------------------------------------------------------
                ensamblado = Nothing
                gestorRecursos = Nothing
            End Try
        End Function

    End Class
End Namespace
