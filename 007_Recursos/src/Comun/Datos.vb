Option Explicit On
Imports System.Collections.ObjectModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Comun
''' <summary>
''' Capa de acceso a datos: ejecuta procedimientos almacenados sobre GLOBAL_Conexion y reúne las
''' utilidades sobre valores, DataTables y validaciones que usan todas las partes.
''' </summary>
''' <remarks>
''' Each call opens its own connection from GLOBAL_Conexion.CogeConexion(), so the calls can run
''' on several threads at once (ThreadConsulta).
''' </remarks>
Public Module Datos

#Region "Procedimientos almacenados"

    Public Function [Select](ByVal procedimiento As String) As DataTable
        Return CargaTabla(GLOBAL_Conexion, procedimiento, New GestorParametros)
    End Function

    Public Function [Select](ByVal procedimiento As String, ByVal parametros As GestorParametros) As DataTable
        Return CargaTabla(GLOBAL_Conexion, procedimiento, parametros)
    End Function

    Public Function [Select](ByVal procedimiento As String, ByVal nombre As String, ByVal valor As Object) As DataTable
        Return CargaTabla(GLOBAL_Conexion, procedimiento, CreaParametros(nombre, valor))
    End Function

    Public Function [Select](ByVal procedimiento As String, ByVal nombre1 As String, ByVal valor1 As Object, ByVal nombre2 As String, ByVal valor2 As Object) As DataTable
        Return CargaTabla(GLOBAL_Conexion, procedimiento, CreaParametros(nombre1, valor1, nombre2, valor2))
    End Function

    Public Function [Select](ByVal conexion As Conexion.ConexionSQL, ByVal procedimiento As String, ByVal nombre As String, ByVal valor As Object) As DataTable
        Return CargaTabla(conexion, procedimiento, CreaParametros(nombre, valor))
    End Function

    ''' <summary>
    ''' Primer registro devuelto por el procedimiento, o Nothing si no devuelve ninguno.
    ''' </summary>
    Public Function SelectRegistro(ByVal procedimiento As String) As DataRow
        Return PrimerRegistro([Select](procedimiento))
    End Function

    Public Function SelectRegistro(ByVal procedimiento As String, ByVal parametros As GestorParametros) As DataRow
        Return PrimerRegistro([Select](procedimiento, parametros))
    End Function

    Public Function SelectRegistro(ByVal procedimiento As String, ByVal nombre As String, ByVal valor As Object) As DataRow
        Return PrimerRegistro([Select](procedimiento, nombre, valor))
    End Function

    Public Function SelectRegistro(ByVal procedimiento As String, ByVal nombre1 As String, ByVal valor1 As Object, ByVal nombre2 As String, ByVal valor2 As Object) As DataRow
        Return PrimerRegistro([Select](procedimiento, nombre1, valor1, nombre2, valor2))
    End Function

    ''' <summary>
    ''' Todas las tablas que devuelve el procedimiento, en su orden.
    ''' </summary>
    Public Function SelectDataSet(ByVal procedimiento As String, ByVal parametros As GestorParametros) As DataSet
        Dim ds As New DataSet
        Using cn As SqlConnection = GLOBAL_Conexion.CogeConexion(), cmd As SqlCommand = CreaComando(cn, procedimiento, parametros)
            Try
                Using adaptador As New SqlDataAdapter(cmd)
                    adaptador.Fill(ds)
                End Using
            Finally
                cmd.Parameters.Clear()
            End Try
        End Using
        Return ds
    End Function

    Public Function SelectDataSet(ByVal procedimiento As String, ByVal nombre As String, ByVal valor As Object) As DataSet
        Return SelectDataSet(procedimiento, CreaParametros(nombre, valor))
    End Function

    Public Sub Execute(ByVal procedimiento As String, ByVal parametros As GestorParametros)
        Execute(GLOBAL_Conexion, procedimiento, parametros)
    End Sub

    Public Sub Execute(ByVal procedimiento As String, ByVal nombre As String, ByVal valor As Object)
        Execute(GLOBAL_Conexion, procedimiento, CreaParametros(nombre, valor))
    End Sub

    Public Sub Execute(ByVal procedimiento As String, ByVal nombre1 As String, ByVal valor1 As Object, ByVal nombre2 As String, ByVal valor2 As Object)
        Execute(GLOBAL_Conexion, procedimiento, CreaParametros(nombre1, valor1, nombre2, valor2))
    End Sub

    ''' <summary>
    ''' The output and input/output parameters are the caller's own SqlParameter objects, so their
    ''' Value holds what the procedure returned once this returns.
    ''' </summary>
    Public Sub Execute(ByVal conexion As Conexion.ConexionSQL, ByVal procedimiento As String, ByVal parametros As GestorParametros)
        Using cn As SqlConnection = conexion.CogeConexion(), cmd As SqlCommand = CreaComando(cn, procedimiento, parametros)
            Try
                cn.Open()
                cmd.ExecuteNonQuery()
            Finally
                cmd.Parameters.Clear()
            End Try
        End Using
    End Sub

    Private Function CargaTabla(ByVal conexion As Conexion.ConexionSQL, ByVal procedimiento As String, ByVal parametros As GestorParametros) As DataTable
        Dim tabla As New DataTable
        Using cn As SqlConnection = conexion.CogeConexion(), cmd As SqlCommand = CreaComando(cn, procedimiento, parametros)
            Try
                Using adaptador As New SqlDataAdapter(cmd)
                    adaptador.Fill(tabla)
                End Using
            Finally
                ' A SqlParameter belongs to one command at a time: this frees them for the next call.
                cmd.Parameters.Clear()
            End Try
        End Using
        Return tabla
    End Function

    Private Function CreaComando(ByVal cn As SqlConnection, ByVal procedimiento As String, ByVal parametros As GestorParametros) As SqlCommand
        Dim cmd As New SqlCommand(procedimiento, cn)
        cmd.CommandType = CommandType.StoredProcedure
        If Conexion.TiempoEspera > 0 Then cmd.CommandTimeout = Conexion.TiempoEspera
        If parametros IsNot Nothing Then
            For Each parametro As SqlParameter In parametros.Values
                cmd.Parameters.Add(parametro)
            Next
        End If
        Return cmd
    End Function

    Private Function CreaParametros(ByVal ParamArray nombresValores() As Object) As GestorParametros
        Dim parametros As New GestorParametros
        For i As Integer = 0 To nombresValores.Length - 2 Step 2
            parametros.Add(CStr(nombresValores(i)), nombresValores(i + 1))
        Next
        Return parametros
    End Function

    Private Function PrimerRegistro(ByVal tabla As DataTable) As DataRow
        If tabla Is Nothing OrElse tabla.Rows.Count = 0 Then Return Nothing
        Return tabla.Rows(0)
    End Function

    Private Function NombreParametro(ByVal nombre As String) As String
        If nombre Is Nothing OrElse nombre.StartsWith("@") Then Return nombre
        Return "@" & nombre
    End Function

#End Region

#Region "Valores"

    Public Function IsNull(ByVal valor As Object, ByVal valorPorDefecto As Object) As Object
        If TypeOf valor Is DBNull Then Return valorPorDefecto
        Return valor
    End Function

    Public Function IsNull(ByVal fila As DataRow, ByVal campo As String, ByVal valorPorDefecto As Object) As Object
        Return IsNull(fila(campo), valorPorDefecto)
    End Function

    ''' <summary>
    ''' Same as Microsoft.VisualBasic's IsNothing, which this module hides where it is imported.
    ''' </summary>
    Public Function IsNothing(ByVal valor As Object) As Boolean
        Return valor Is Nothing
    End Function

    Public Function IsNothing(ByVal valor As Object, ByVal valorPorDefecto As Object) As Object
        If valor Is Nothing Then Return valorPorDefecto
        Return valor
    End Function

    Public Function IsNullOrNothing(ByVal valor As Object) As Boolean
        Return valor Is Nothing OrElse TypeOf valor Is DBNull
    End Function

    Public Function IsNullOrNothing(ByVal valor As Object, ByVal valorPorDefecto As Object) As Object
        If IsNullOrNothing(valor) Then Return valorPorDefecto
        Return valor
    End Function

    ''' <summary>
    ''' Valor del campo de la fila; valorPorDefecto si no hay fila, no existe la columna o es nulo.
    ''' </summary>
    Public Function IsNullOrNothing(ByVal fila As DataRow, ByVal campo As String, ByVal valorPorDefecto As Object) As Object
        If fila Is Nothing OrElse Not fila.Table.Columns.Contains(campo) Then Return valorPorDefecto
        Return IsNullOrNothing(fila(campo), valorPorDefecto)
    End Function

    Public Function IsNullOrNothingOrEmpty(ByVal valor As Object) As Boolean
        Return IsNullOrNothing(valor) OrElse valor.ToString() = String.Empty
    End Function

    Public Function IsNullOrNothingOrEmpty(ByVal valor As Object, ByVal valorPorDefecto As Object) As Object
        If IsNullOrNothingOrEmpty(valor) Then Return valorPorDefecto
        Return valor
    End Function

    Public Function IsEmpty(ByVal valor As Object) As Boolean
        Return valor Is Nothing OrElse (TypeOf valor Is String AndAlso CStr(valor) = String.Empty)
    End Function

    Public Function IsEmpty(ByVal valor As Object, ByVal valorPorDefecto As Object) As Object
        If IsEmpty(valor) Then Return valorPorDefecto
        Return valor
    End Function

    Public Function CogeTextoSinNulos(ByVal valor As Object) As String
        If IsNullOrNothing(valor) Then Return String.Empty
        Return valor.ToString()
    End Function

    Public Function Between(ByVal valor As Object, ByVal minimo As Object, ByVal maximo As Object) As Boolean
        Return valor >= minimo AndAlso valor <= maximo
    End Function

    Public Function [In](ByVal valor As Object, ByVal ParamArray valores() As Object) As Boolean
        For Each v As Object In valores
            If valor = v Then Return True
        Next
        Return False
    End Function

#End Region

#Region "DataTables"

    ''' <summary>
    ''' Primera fila cuyo campo es igual al valor, o Nothing.
    ''' </summary>
    Public Function CompruebaValorRegistro(ByVal tabla As DataTable, ByVal campo As String, ByVal valor As Object) As DataRow
        For Each fila As DataRow In tabla.Rows
            If fila.RowState <> DataRowState.Deleted AndAlso ValoresIguales(fila(campo), valor) Then Return fila
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Todas las filas cuyo campo es igual al valor.
    ''' </summary>
    Public Function CompruebaValorRegistros(ByVal tabla As DataTable, ByVal campo As String, ByVal valor As Object) As List(Of DataRow)
        Dim filas As New List(Of DataRow)
        For Each fila As DataRow In tabla.Rows
            If fila.RowState <> DataRowState.Deleted AndAlso ValoresIguales(fila(campo), valor) Then filas.Add(fila)
        Next
        Return filas
    End Function

    ''' <summary>
    ''' Pone el valor en el campo de todas las filas.
    ''' </summary>
    Public Sub ActualizaValorRegistro(ByVal tabla As DataTable, ByVal campo As String, ByVal valor As Object)
        For Each fila As DataRow In tabla.Rows
            If fila.RowState <> DataRowState.Deleted Then fila(campo) = valor
        Next
    End Sub

    ''' <summary>
    ''' Valores no nulos del campo unidos por el separador, p. ej. "3,5,8".
    ''' </summary>
    Public Function CogeCadenaValores(ByVal tabla As DataTable, ByVal campo As String, ByVal separador As Char) As String
        Dim valores As New List(Of String)
        For Each fila As DataRow In tabla.Rows
            If fila.RowState <> DataRowState.Deleted AndAlso Not IsNullOrNothing(fila(campo)) Then valores.Add(fila(campo).ToString())
        Next
        Return String.Join(separador, valores)
    End Function

    Public Function CogeCadenaValores(ByVal lista As IEnumerable(Of Integer), ByVal separador As Char) As String
        Return String.Join(separador, lista)
    End Function

    Public Function CreaListaValores(ByVal tabla As DataTable, ByVal campo As String, ByVal separador As Char) As String
        Return CogeCadenaValores(tabla, campo, separador)
    End Function

    ''' <summary>
    ''' Valores como array JSON de textos, p. ej. ["3","O'Brien"]: los que un procedimiento lee como
    ''' valores, nunca como SQL (@Valores de up_in_Consultas_EjecucionConsulta).
    ''' </summary>
    Public Function CogeValoresJson(ByVal valores As List(Of String)) As String
        Using flujo As New IO.MemoryStream
            Dim serializador As New Runtime.Serialization.Json.DataContractJsonSerializer(GetType(List(Of String)))
            serializador.WriteObject(flujo, valores)
            Return Text.Encoding.UTF8.GetString(flujo.ToArray())
        End Using
    End Function

    ''' <summary>
    ''' Quita de la tabla las filas cuyo campo cumple la comparación con valores: IgualA, uno de
    ''' los valores separados por comas; Distinto, ninguno de ellos; Exacta, la cadena entera.
    ''' </summary>
    Public Sub EliminaRegistrosDataTable(ByVal tabla As DataTable, ByVal campo As String, ByVal valores As String, ByVal comparacion As RegExp.TipoComparacion)
        For i As Integer = tabla.Rows.Count - 1 To 0 Step -1
            If Coincide(CogeTextoSinNulos(tabla.Rows(i)(campo)), valores, comparacion) Then tabla.Rows.RemoveAt(i)
        Next
    End Sub

    ''' <summary>
    ''' Quita las columnas cuyo nombre cumple la expresión regular.
    ''' </summary>
    Public Sub EliminaColumnasDataTable(ByVal tabla As DataTable, ByVal patron As String)
        For i As Integer = tabla.Columns.Count - 1 To 0 Step -1
            If Regex.IsMatch(tabla.Columns(i).ColumnName, patron) Then tabla.Columns.RemoveAt(i)
        Next
    End Sub

    ''' <summary>
    ''' Quita las columnas cuyo nombre cumple la comparación con nombres (ver EliminaRegistrosDataTable).
    ''' </summary>
    Public Sub EliminaColumnasDataTable(ByVal tabla As DataTable, ByVal nombres As String, ByVal comparacion As RegExp.TipoComparacion)
        For i As Integer = tabla.Columns.Count - 1 To 0 Step -1
            If Coincide(tabla.Columns(i).ColumnName, nombres, comparacion) Then tabla.Columns.RemoveAt(i)
        Next
    End Sub

    Private Function Coincide(ByVal valor As String, ByVal valores As String, ByVal comparacion As RegExp.TipoComparacion) As Boolean
        If comparacion = RegExp.TipoComparacion.Exacta Then Return valor = valores
        Dim enLista As Boolean = False
        For Each v As String In valores.Split(","c)
            If v.Trim() = valor Then enLista = True
        Next
        Return If(comparacion = RegExp.TipoComparacion.Distinto, Not enLista, enLista)
    End Function

    ''' <summary>
    ''' Text is compared as text (callers pass ids through CStr); other values with VB's = .
    ''' </summary>
    Private Function ValoresIguales(ByVal valor1 As Object, ByVal valor2 As Object) As Boolean
        If IsNullOrNothing(valor1) OrElse IsNullOrNothing(valor2) Then Return IsNullOrNothing(valor1) AndAlso IsNullOrNothing(valor2)
        If TypeOf valor1 Is String OrElse TypeOf valor2 Is String Then Return valor1.ToString() = valor2.ToString()
        Try
            Return CBool(valor1 = valor2)
        Catch ex As InvalidCastException
            Return valor1.Equals(valor2)
        End Try
    End Function

#End Region

#Region "Archivos"

    Public Function ConvertirArchivoEnBinario(ByVal ruta As String) As Byte()
        Return File.ReadAllBytes(ruta)
    End Function

    Public Sub ConvertirBinarioEnArchivo(ByVal ruta As String, ByVal datos As Byte())
        File.WriteAllBytes(ruta, datos)
    End Sub

#End Region

#Region "Teclado"

    ''' <summary>
    ''' Para KeyPress: True (tecla rechazada) si con el carácter el texto deja de ser un entero
    ''' entre valorMinimo y valorMaximo. Las teclas de control pasan siempre.
    ''' </summary>
    Public Function FiltraSoloNumeros(ByVal textBox As TextBox, ByVal caracter As Char, Optional ByVal valorMaximo As Integer = Integer.MaxValue, Optional ByVal valorMinimo As Integer = Integer.MinValue) As Boolean
        Return FiltraNumero(textBox, caracter, 0, valorMaximo, valorMinimo)
    End Function

    ''' <summary>
    ''' Como FiltraSoloNumeros, admitiendo un separador decimal (coma o punto) y hasta decimales cifras tras él.
    ''' </summary>
    Public Function FiltraSoloNumerosDecimales(ByVal textBox As TextBox, ByVal caracter As Char, ByVal decimales As Integer, Optional ByVal valorMaximo As Integer = Integer.MaxValue, Optional ByVal valorMinimo As Integer = Integer.MinValue) As Boolean
        Return FiltraNumero(textBox, caracter, decimales, valorMaximo, valorMinimo)
    End Function

    Private Function FiltraNumero(ByVal textBox As TextBox, ByVal caracter As Char, ByVal decimales As Integer, ByVal valorMaximo As Integer, ByVal valorMinimo As Integer) As Boolean
        If Char.IsControl(caracter) Then Return False
        If textBox Is Nothing Then Return Not Char.IsDigit(caracter)

        Dim texto As String = textBox.Text.Remove(textBox.SelectionStart, textBox.SelectionLength).Insert(textBox.SelectionStart, caracter)
        Dim patron As String = "^" & If(valorMinimo < 0, "-?", "") & "[0-9]*" & If(decimales > 0, "([,.][0-9]{0," & decimales & "})?", "") & "$"
        If Not Regex.IsMatch(texto, patron) Then Return True

        ' While typing, only the side the number grows towards is checked: "1" must stay
        ' possible on the way to "15" when the minimum is 10.
        Dim valor As Decimal
        If Decimal.TryParse(texto.Replace(",", ".").TrimEnd("."c), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, valor) Then
            Return (valor > 0 AndAlso valor > valorMaximo) OrElse (valor < 0 AndAlso valor < valorMinimo)
        End If
        Return False
    End Function

#End Region

#Region "Clases"

    ''' <summary>
    ''' Parámetros de un procedimiento almacenado por nombre.
    ''' </summary>
    Public Class GestorParametros
        Inherits Dictionary(Of String, SqlParameter)
        Implements IDisposable

        Public Shadows Function Add(ByVal nombre As String, ByVal valor As Object) As SqlParameter
            ' A parameter taken from another manager (the filters' Parametros.Clonar) is added as it is.
            If TypeOf valor Is SqlParameter Then
                MyBase.Add(nombre, CType(valor, SqlParameter))
                Return CType(valor, SqlParameter)
            End If
            Dim parametro As New SqlParameter
            parametro.ParameterName = NombreParametro(nombre)
            parametro.Value = If(valor, DBNull.Value)
            MyBase.Add(nombre, parametro)
            Return parametro
        End Function

        Public Shadows Function Add(ByVal nombre As String, ByVal valor As Object, ByVal direccion As ParameterDirection) As SqlParameter
            Dim parametro As SqlParameter = Add(nombre, valor)
            parametro.Direction = direccion
            Return parametro
        End Function

        Public Shadows Function Add(ByVal nombre As String, ByVal valor As Object, ByVal tipo As SqlDbType) As SqlParameter
            Dim parametro As SqlParameter = Add(nombre, valor)
            parametro.SqlDbType = tipo
            Return parametro
        End Function

        Public Shadows Function Add(ByVal nombre As String, ByVal valor As Object, ByVal tipo As SqlDbType, ByVal tamano As Integer) As SqlParameter
            Dim parametro As SqlParameter = Add(nombre, valor, tipo)
            parametro.Size = tamano
            Return parametro
        End Function

        Public Shadows Function Add(ByVal nombre As String, ByVal valor As Object, ByVal tipo As SqlDbType, ByVal tamano As Integer, ByVal direccion As ParameterDirection) As SqlParameter
            Dim parametro As SqlParameter = Add(nombre, valor, tipo, tamano)
            parametro.Direction = direccion
            Return parametro
        End Function

        ''' <summary>
        ''' Copia con parámetros nuevos, para usarla en otro comando.
        ''' </summary>
        Public Function Clonar() As GestorParametros
            Dim copia As New GestorParametros
            For Each par As KeyValuePair(Of String, SqlParameter) In Me
                copia.Item(par.Key) = CType(CType(par.Value, ICloneable).Clone(), SqlParameter)
            Next
            Return copia
        End Function

        ''' <summary>
        ''' Para el registro de consultas, p. ej. "@IdCurso=5, @Nombre='x', @Fecha=NULL".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim texto As New StringBuilder
            For Each parametro As SqlParameter In Values
                If texto.Length > 0 Then texto.Append(", ")
                texto.Append(parametro.ParameterName).Append("=")
                If IsNullOrNothing(parametro.Value) Then
                    texto.Append("NULL")
                ElseIf TypeOf parametro.Value Is String OrElse TypeOf parametro.Value Is Date Then
                    texto.Append("'").Append(parametro.Value.ToString()).Append("'")
                Else
                    texto.Append(parametro.Value.ToString())
                End If
            Next
            Return texto.ToString()
        End Function

        ''' <summary>
        ''' Lets callers scope a manager with Using; the parameters are dropped at the end.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Clear()
        End Sub

    End Class

    ''' <summary>
    ''' Une un campo de la tabla con un parámetro de los procedimientos de guardado.
    ''' </summary>
    Public Class Enlace
        Public Property NombreCampo As String
        Public Property NombreParametro As String
        ''' <summary>Campo clave: se pasa como entrada/salida y se devuelve a la fila.</summary>
        Public Property EsId As Boolean
        Public Property TipoDato As SqlDbType?
        ''' <summary>Valor que RellenarPrimerRegistro escribe en la fila (Nothing: no se escribe).</summary>
        Public Property Valor As Object

        Public Sub New(ByVal campo As String, ByVal parametro As String, ByVal esId As Boolean, ByVal tipoDato As SqlDbType?)
            Me.NombreCampo = campo
            Me.NombreParametro = parametro
            Me.EsId = esId
            Me.TipoDato = tipoDato
        End Sub

        Public Function Clonar() As Enlace
            Return CType(Me.MemberwiseClone(), Enlace)
        End Function
    End Class

    ''' <summary>
    ''' Guarda las filas de DataSource (DataTable o DataRow) según su RowState con los
    ''' procedimientos de inserción, modificación y borrado, pasando cada campo enlazado a su
    ''' parámetro más ParametrosExtra.
    ''' </summary>
    Public Class GestorEnlaces
        Inherits Dictionary(Of String, Enlace)
        Implements IDisposable

        Public Property DataSource As Object
        Public Property ProcedimientoInsert As String
        Public Property ProcedimientoUpdate As String
        Public Property ProcedimientoDelete As String
        ''' <summary>Escribe antes el Valor de cada enlace en la primera fila (que se crea si falta).</summary>
        Public Property RellenarPrimerRegistro As Boolean
        Public ReadOnly Property ParametrosExtra As New GestorParametros

        Public Sub New()
        End Sub

        Public Sub New(ByVal tabla As DataTable)
            Me.DataSource = tabla
        End Sub

        Public Shadows Function Add(ByVal campo As String, ByVal parametro As String) As Enlace
            Return Add(New Enlace(campo, parametro, False, Nothing))
        End Function

        Public Shadows Function Add(ByVal campo As String, ByVal parametro As String, ByVal esId As Boolean) As Enlace
            Return Add(New Enlace(campo, parametro, esId, Nothing))
        End Function

        Public Shadows Function Add(ByVal campo As String, ByVal parametro As String, ByVal tipoDato As SqlDbType) As Enlace
            Return Add(New Enlace(campo, parametro, False, tipoDato))
        End Function

        ''' <summary>
        ''' A parameter is passed once: a second link to it replaces the first.
        ''' </summary>
        Public Shadows Function Add(ByVal enlace As Enlace) As Enlace
            Me.Item(enlace.NombreParametro) = enlace
            Return enlace
        End Function

        Public Sub Actualiza()
            Dim filas As New List(Of DataRow)
            Dim tabla As DataTable = TryCast(DataSource, DataTable)

            If TypeOf DataSource Is DataRow Then
                filas.Add(CType(DataSource, DataRow))
            ElseIf tabla IsNot Nothing Then
                If RellenarPrimerRegistro AndAlso tabla.Rows.Count = 0 Then tabla.Rows.Add(tabla.NewRow())
                For Each fila As DataRow In tabla.Rows
                    filas.Add(fila)
                Next
            End If

            If RellenarPrimerRegistro AndAlso filas.Count > 0 AndAlso filas(0).RowState <> DataRowState.Deleted Then
                For Each enlace As Enlace In Values
                    If enlace.Valor IsNot Nothing Then
                        If Not filas(0).Table.Columns.Contains(enlace.NombreCampo) Then filas(0).Table.Columns.Add(enlace.NombreCampo, GetType(Object))
                        filas(0)(enlace.NombreCampo) = enlace.Valor
                    End If
                Next
            End If

            For Each fila As DataRow In filas
                Select Case fila.RowState
                    Case DataRowState.Added
                        GuardaFila(fila, ProcedimientoInsert, DataRowVersion.Current)
                    Case DataRowState.Modified
                        GuardaFila(fila, ProcedimientoUpdate, DataRowVersion.Current)
                    Case DataRowState.Deleted
                        GuardaFila(fila, ProcedimientoDelete, DataRowVersion.Original)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' A deleted row passes only its Id and ParametrosExtra. A new record goes with Id 0, as the
        ''' callers do for their own output Ids.
        ''' </summary>
        Private Sub GuardaFila(ByVal fila As DataRow, ByVal procedimiento As String, ByVal version As DataRowVersion)
            If String.IsNullOrEmpty(procedimiento) Then Exit Sub

            Dim parametros As GestorParametros = ParametrosExtra.Clonar()
            Dim enlaceId As Enlace = Nothing
            Dim parametroId As SqlParameter = Nothing

            For Each enlace As Enlace In Values
                If version = DataRowVersion.Original AndAlso Not enlace.EsId Then Continue For
                Dim valor As Object = fila(enlace.NombreCampo, version)
                parametros.Remove(enlace.NombreParametro)
                If enlace.EsId Then
                    enlaceId = enlace
                    parametroId = parametros.Add(enlace.NombreParametro, IsNullOrNothing(valor, 0), ParameterDirection.InputOutput)
                ElseIf enlace.TipoDato.HasValue Then
                    parametros.Add(enlace.NombreParametro, valor, enlace.TipoDato.Value)
                Else
                    parametros.Add(enlace.NombreParametro, valor)
                End If
            Next

            Execute(procedimiento, parametros)

            If version <> DataRowVersion.Original AndAlso parametroId IsNot Nothing AndAlso Not IsNullOrNothing(parametroId.Value) Then
                fila(enlaceId.NombreCampo) = parametroId.Value
            End If
            fila.AcceptChanges()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Clear()
            ParametrosExtra.Clear()
            DataSource = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Parámetros del procedimiento Select de un control; el diseñador los añade con Add.
    ''' </summary>
    Public Class MultiDataParametrosSelect
        Implements ICollection

        Public ReadOnly Property Parametros As New GestorParametros

        Public Sub Add(ByVal parametro As SqlParameter)
            Parametros.Item(parametro.ParameterName) = parametro
        End Sub

        Public ReadOnly Property Count As Integer Implements ICollection.Count
            Get
                Return Parametros.Count
            End Get
        End Property

        Public ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
            Get
                Return Me
            End Get
        End Property

        Public Sub CopyTo(ByVal array As Array, ByVal index As Integer) Implements ICollection.CopyTo
            CType(Parametros.Values, ICollection).CopyTo(array, index)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Parametros.Values.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Parámetro de guardado de un control: sale de la columna NombreColumna o, si lo tiene, de ValorPorDefecto.
    ''' </summary>
    Public Class ParametroGuardar
        Public Property NombreColumna As String
        Public Property NombreParametro As String
        Public Property ValorPorDefecto As String
        Public Property TipoDato As SqlDbType = SqlDbType.VarChar
    End Class

    Public Class MultiDataParametrosGuardar
        Inherits Collection(Of ParametroGuardar)
    End Class

    ''' <summary>
    ''' Validaciones con expresiones regulares y de documentos (DNI, NIE, CIF, IBAN).
    ''' </summary>
    Public Class RegExp

        Public Enum TipoDocumentoIdentificacion
            ''' <summary>Sólo las 8 cifras.</summary>
            DNI
            ''' <summary>X, Y o Z y 7 cifras.</summary>
            NIE
            ''' <summary>Letra de sociedad, 7 cifras y carácter de control, sin comprobarlo.</summary>
            CIF
            DNIConLetra
            NIEConLetra
            ''' <summary>CIF con su carácter de control comprobado, sea letra o cifra.</summary>
            CIFConLetraODigito
        End Enum

        Public Enum TipoComparacion
            IgualA
            Distinto
            Exacta
        End Enum

        Public Enum ResultadoValidacionIban
            Correcto
            CadenaVacia
            DemasiadoCorto
            DemasiadoCortoParaEsePais
            DemasiadoLargoParaEsePais
            DigitoControlIncorrecto
        End Enum

        Private Const LetrasDNI As String = "TRWAGMYFPDXBNJZSQVHLCKE"

        ' IBAN length per country (ISO 13616 registry).
        Private Const LongitudesIban As String = "AD24 AE23 AL28 AT20 AZ28 BA20 BE16 BG22 BH22 BR29 BY28 CH21 CR22 CY28 CZ24 DE22 DK18 DO28 EE20 EG29 ES24 FI18 FO18 FR27 GB22 GE22 GI23 GL18 GR27 GT28 HR21 HU28 IE22 IL23 IQ23 IS26 IT27 JO30 KW30 KZ20 LB28 LC32 LI21 LT20 LU20 LV21 MC27 MD24 ME22 MK19 MR27 MT31 MU30 NL18 NO15 PK24 PL28 PS29 PT25 QA29 RO24 RS22 SA24 SC31 SE24 SI19 SK24 SM27 ST25 SV28 TL23 TN24 TR26 UA29 VA22 VG24 XK20"

        Public Shared Function ValidarExpresion(ByVal texto As String, ByVal patron As String) As Boolean
            Return Regex.IsMatch(If(texto, String.Empty), patron)
        End Function

        Public Shared Function ValidarDocumentoIdentificacion(ByVal documento As String, ByVal tipo As TipoDocumentoIdentificacion) As Boolean
            Select Case tipo
                Case TipoDocumentoIdentificacion.DNI
                    Return ValidarExpresion(documento, "^[0-9]{8}$")
                Case TipoDocumentoIdentificacion.NIE
                    Return ValidarExpresion(documento, "^[XYZxyz][0-9]{7}$")
                Case TipoDocumentoIdentificacion.CIF
                    Return ValidarExpresion(documento, "^[ABCDEFGHJNPQRSUVWabcdefghjnpqrsuvw][0-9]{7}[0-9A-Ja-j]$")
                Case TipoDocumentoIdentificacion.DNIConLetra
                    Return ValidarDNIConLetra(documento)
                Case TipoDocumentoIdentificacion.NIEConLetra
                    Return ValidarNIEConLetra(documento)
                Case TipoDocumentoIdentificacion.CIFConLetraODigito
                    Return ValidarCIF(documento)
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 8 cifras y la letra que les corresponde (resto de dividir entre 23).
        ''' </summary>
        Public Shared Function ValidarDNIConLetra(ByVal dni As String) As Boolean
            If Not ValidarExpresion(dni, "^[0-9]{8}[A-Za-z]$") Then Return False
            Return Char.ToUpperInvariant(dni(8)) = LetrasDNI(CInt(dni.Substring(0, 8)) Mod 23)
        End Function

        ''' <summary>
        ''' X, Y o Z (que valen 0, 1 y 2), 7 cifras y la letra como en el DNI.
        ''' </summary>
        Public Shared Function ValidarNIEConLetra(ByVal nie As String) As Boolean
            If Not ValidarExpresion(nie, "^[XYZxyz][0-9]{7}[A-Za-z]$") Then Return False
            Return ValidarDNIConLetra("XYZ".IndexOf(Char.ToUpperInvariant(nie(0))).ToString() & nie.Substring(1))
        End Function

        Private Shared Function ValidarCIF(ByVal cif As String) As Boolean
            If Not ValidarDocumentoIdentificacion(cif, TipoDocumentoIdentificacion.CIF) Then Return False
            Dim suma As Integer = 0
            For i As Integer = 1 To 7
                Dim cifra As Integer = AscW(cif(i)) - 48
                If i Mod 2 = 0 Then
                    suma += cifra
                Else
                    suma += (cifra * 2) \ 10 + (cifra * 2) Mod 10
                End If
            Next
            Dim control As Integer = (10 - suma Mod 10) Mod 10
            Dim caracter As Char = Char.ToUpperInvariant(cif(8))
            Return caracter = ChrW(48 + control) OrElse caracter = "JABCDEFGHI"(control)
        End Function

        ''' <summary>
        ''' Longitud del país y dígitos de control (módulo 97). Se ignoran los espacios.
        ''' </summary>
        Public Shared Function ValidarIban(ByVal iban As String) As ResultadoValidacionIban
            Dim codigo As String = If(iban, String.Empty).Replace(" ", String.Empty).ToUpperInvariant()

            If codigo = String.Empty Then Return ResultadoValidacionIban.CadenaVacia
            ' The shortest IBAN (Norway) has 15 characters.
            If codigo.Length < 15 Then Return ResultadoValidacionIban.DemasiadoCorto

            Dim m As Match = Regex.Match(LongitudesIban, "\b" & Regex.Escape(codigo.Substring(0, 2)) & "([0-9]{2})\b")
            If m.Success Then
                If codigo.Length < CInt(m.Groups(1).Value) Then Return ResultadoValidacionIban.DemasiadoCortoParaEsePais
                If codigo.Length > CInt(m.Groups(1).Value) Then Return ResultadoValidacionIban.DemasiadoLargoParaEsePais
            End If

            If Not ValidarExpresion(codigo, "^[A-Z]{2}[0-9]{2}[A-Z0-9]+$") Then Return ResultadoValidacionIban.DigitoControlIncorrecto

            ' The first four characters go to the end, letters count as 10 to 35, and the number
            ' must leave remainder 1 when divided by 97.
            Dim resto As Integer = 0
            For Each caracter As Char In codigo.Substring(4) & codigo.Substring(0, 4)
                If Char.IsDigit(caracter) Then
                    resto = (resto * 10 + (AscW(caracter) - 48)) Mod 97
                Else
                    resto = (resto * 100 + (AscW(caracter) - 55)) Mod 97
                End If
            Next
            If resto <> 1 Then Return ResultadoValidacionIban.DigitoControlIncorrecto
            Return ResultadoValidacionIban.Correcto
        End Function

    End Class

#End Region

End Module
End Namespace
