' Stand-in for Microsoft SQL Server: one client connection. The login is checked by MariaDB itself
' (the SQL login is a MariaDB account); batches, RPC calls and transactions run on that account's
' own MariaDB connection.
Imports System.Data
Imports System.Globalization
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports MySqlConnector

Public Class Sesion
    Private ReadOnly cliente As TcpClient
    Private canal As CanalTds
    Private conexion As MySqlConnection
    Private transaccion As MySqlTransaction
    Private idTransaccion As Long
    Private Shared ReadOnly Espanol As New CultureInfo("es-ES")

    Public Sub New(c As TcpClient)
        cliente = c
    End Sub

    Public Sub Atender()
        Try
            canal = New CanalTds(cliente.GetStream())
            Do
                Dim tipo, estado As Byte
                Dim datos As Byte() = canal.Leer(tipo, estado)
                If datos Is Nothing Then Exit Do
                Select Case tipo
                    Case &H12 : Prelogin()
                    Case &H10 : If Not Login(datos) Then Exit Do
                    Case &H1 : Lote(datos)
                    Case &H3 : Rpc(datos)
                    Case &HE : GestorTransacciones(datos)
                    ' Messages are read one at a time, so this one is seen only after the previous
                    ' request has run to the end and sent its reply; nothing is cancelled, whereas
                    ' SQL Server stops the running batch when it gets an attention.
                    Case &H6
                        Dim e As New EscritorTds
                        e.Fin(EscritorTds.DONE, EscritorTds.ATENCION)
                        canal.Enviar(4, e.M.ToArray())
                End Select
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
        Finally
            If conexion IsNot Nothing Then conexion.Dispose()
            cliente.Close()
        End Try
    End Sub

    Private Sub Prelogin()
        ' VERSION 11.0, ENCRYPTION not supported, INSTOPT, THREADID, MARS off.
        Dim opciones As Byte()() = {New Byte() {11, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim e As New EscritorTds
        Dim desplazamiento As Integer = opciones.Length * 5 + 1
        For i As Integer = 0 To opciones.Length - 1
            e.B(i) : e.B(desplazamiento >> 8) : e.B(desplazamiento) : e.B(0) : e.B(opciones(i).Length)
            desplazamiento += opciones(i).Length
        Next
        e.B(&HFF)
        For Each o In opciones : e.Bs(o) : Next
        canal.Enviar(4, e.M.ToArray())
    End Sub

    Private Function Login(datos As Byte()) As Boolean
        Dim tamano As Integer = BitConverter.ToInt32(datos, 8)
        Dim campo = Function(desplazamiento As Integer) As String
                        Dim inicio As Integer = BitConverter.ToUInt16(datos, desplazamiento)
                        Dim largo As Integer = BitConverter.ToUInt16(datos, desplazamiento + 2)
                        Return Encoding.Unicode.GetString(datos, inicio, largo * 2)
                    End Function
        Dim usuario As String = campo(40)
        Dim baseDatos As String = campo(68)
        Dim inicioClave As Integer = BitConverter.ToUInt16(datos, 44)
        Dim clave(BitConverter.ToUInt16(datos, 46) * 2 - 1) As Byte
        For i As Integer = 0 To clave.Length - 1
            Dim c As Integer = datos(inicioClave + i) Xor &HA5
            clave(i) = CByte(((c And &HF) << 4) Or (c >> 4))
        Next
        Dim e As New EscritorTds
        Try
            Dim cadena As New MySqlConnectionStringBuilder With {
                .Server = ServidorMariaDB, .Port = CUInt(PuertoMariaDB), .UserID = usuario,
                .Password = Encoding.Unicode.GetString(clave), .Database = baseDatos,
                .AllowUserVariables = True, .ConvertZeroDateTime = True, .DefaultCommandTimeout = 0,
                .CharacterSet = "utf8mb4", .SslMode = MySqlSslMode.None}
            conexion = New MySqlConnection(cadena.ConnectionString)
            conexion.Open()
        Catch ex As MySqlException
            If ex.Number = 1049 Then
                e.ErrorSql(4060, 1, 11, "Cannot open database """ & baseDatos & """ requested by the login. The login failed.")
            End If
            e.ErrorSql(18456, 1, 14, "Login failed for user '" & usuario & "'.")
            e.Fin(EscritorTds.DONE, EscritorTds.CONERROR)
            canal.Enviar(4, e.M.ToArray())
            Return False
        End Try
        If tamano >= 512 AndAlso tamano <= 32767 Then canal.TamanoPaquete = tamano
        e.CambioEntorno(1, baseDatos, "master")
        e.CambioEntornoBinario(7, EscritorTds.Intercalacion, New Byte() {})
        e.CambioEntorno(4, canal.TamanoPaquete.ToString(), "4096")
        e.ConLongitud(&HAD, Sub(x)
                                x.B(1) : x.Bs({&H74, 0, 0, 4}) : x.BVarchar("Microsoft SQL Server") : x.Bs({11, 0, 0, 0})
                            End Sub)
        e.Fin(EscritorTds.DONE, 0)
        canal.Enviar(4, e.M.ToArray())
        Return True
    End Function

    ''' <summary>A SQL batch: the text goes to MariaDB as it is.</summary>
    Private Sub Lote(datos As Byte())
        Dim l As New LectorTds(datos)
        l.SaltarCabeceras()
        Dim texto As String = Encoding.Unicode.GetString(datos, l.Pos, datos.Length - l.Pos)
        Dim e As New EscritorTds
        ' Only a batch that is nothing but USE is handled here; anything else, T-SQL syntax
        ' included, reaches MariaDB unchanged, so statements MariaDB cannot parse fail where SQL
        ' Server would run them.
        Dim uso As Match = Regex.Match(texto, "^\s*use\s+\[?([^\]\s;]+)\]?\s*;?\s*$", RegexOptions.IgnoreCase)
        Try
            If uso.Success Then
                Dim anterior As String = conexion.Database
                conexion.ChangeDatabase(uso.Groups(1).Value)
                e.CambioEntorno(1, uso.Groups(1).Value, anterior)
            Else
                Ejecutar(Comando(texto), e, EscritorTds.DONE)
            End If
            e.Fin(EscritorTds.DONE, 0)
        Catch ex As Exception When Not TypeOf ex Is IOException
            ErrorMariaDB(e, ex)
            e.Fin(EscritorTds.DONE, EscritorTds.CONERROR)
        End Try
        canal.Enviar(4, e.M.ToArray())
    End Sub

    Private Function Comando(texto As String) As MySqlCommand
        Dim c As New MySqlCommand(texto, conexion, transaccion)
        c.CommandTimeout = 0
        Return c
    End Function

    ''' <summary>Runs a command and writes each result set as its own result, then the rows changed.</summary>
    Private Sub Ejecutar(c As MySqlCommand, e As EscritorTds, token As Byte)
        Using r As MySqlDataReader = c.ExecuteReader()
            Do
                If r.FieldCount > 0 Then
                    Dim cols As List(Of ColumnaTds) = ColumnasDe(r)
                    Dim filas As New List(Of Object())
                    While r.Read()
                        Dim valores(r.FieldCount - 1) As Object
                        For i As Integer = 0 To r.FieldCount - 1
                            valores(i) = If(r.IsDBNull(i), DBNull.Value, r.GetValue(i))
                            If cols(i).Tipo.Codigo = TipoTds.NVARCHAR AndAlso Not cols(i).Tipo.EsMax AndAlso
                               Not TypeOf valores(i) Is DBNull AndAlso EscritorTds.ATexto(valores(i)).Length > 4000 Then cols(i).Tipo.Longitud = &HFFFF
                        Next
                        filas.Add(valores)
                    End While
                    e.Columnas(cols)
                    For Each f In filas : e.Fila(cols, f) : Next
                    e.Fin(token, EscritorTds.MAS Or EscritorTds.CUENTA, filas.Count, &HC1)
                End If
            Loop While r.NextResult()
            ' A statement that changes no rows gets no count token at all, whereas SQL Server,
            ' with NOCOUNT off, reports a count of zero.
            If r.RecordsAffected > 0 Then e.Fin(token, EscritorTds.MAS Or EscritorTds.CUENTA, r.RecordsAffected, &HC3)
        End Using
    End Sub

    Private Shared Function ColumnasDe(r As MySqlDataReader) As List(Of ColumnaTds)
        Dim cols As New List(Of ColumnaTds)
        Dim esquema As DataTable = r.GetSchemaTable()
        For i As Integer = 0 To r.FieldCount - 1
            Dim tipo As Type = r.GetFieldType(i)
            Dim t As TipoTds
            If tipo Is GetType(Integer) OrElse tipo Is GetType(UShort) Then
                t = New TipoTds(TipoTds.INTN, 4)
            ElseIf tipo Is GetType(Long) OrElse tipo Is GetType(UInteger) OrElse tipo Is GetType(ULong) Then
                t = New TipoTds(TipoTds.INTN, 8)
            ElseIf tipo Is GetType(Short) OrElse tipo Is GetType(SByte) Then
                t = New TipoTds(TipoTds.INTN, 2)
            ElseIf tipo Is GetType(Byte) Then
                t = New TipoTds(TipoTds.INTN, 1)
            ElseIf tipo Is GetType(Boolean) Then
                t = New TipoTds(TipoTds.BITN, 1)
            ElseIf tipo Is GetType(Decimal) Then
                ' MariaDB goes up to DECIMAL(65,30), SQL Server to decimal(38) and .NET to 28 decimals:
                ' the integer digits are kept, the decimals cut to what is left.
                Dim precision As Integer = Math.Max(1, CInt(If(IsDBNull(esquema.Rows(i)("NumericPrecision")), 38, esquema.Rows(i)("NumericPrecision"))))
                Dim escala As Integer = CInt(If(IsDBNull(esquema.Rows(i)("NumericScale")), 0, esquema.Rows(i)("NumericScale")))
                Dim enteros As Integer = Math.Max(0, precision - escala)
                escala = Math.Max(0, Math.Min(Math.Min(escala, 28), 38 - enteros))
                precision = Math.Min(38, enteros + escala)
                t = New TipoTds(TipoTds.DECIMALN, 17, CByte(Math.Max(1, precision)), CByte(escala))
            ElseIf tipo Is GetType(Double) Then
                t = New TipoTds(TipoTds.FLTN, 8)
            ElseIf tipo Is GetType(Single) Then
                t = New TipoTds(TipoTds.FLTN, 4)
            ElseIf tipo Is GetType(DateTime) Then
                t = New TipoTds(TipoTds.DATETIMN, 8)
            ElseIf tipo Is GetType(Byte()) Then
                t = New TipoTds(TipoTds.BIGVARBINARY, &HFFFF)
            Else
                ' Every type not matched above, TimeSpan among them, is sent as nvarchar text,
                ' whereas SQL Server describes such a column with its own type.
                Dim tamano As Integer = CInt(If(IsDBNull(esquema.Rows(i)("ColumnSize")), Integer.MaxValue, esquema.Rows(i)("ColumnSize")))
                t = New TipoTds(TipoTds.NVARCHAR, If(tamano > 4000, &HFFFF, 8000))
            End If
            cols.Add(New ColumnaTds With {.Nombre = r.GetName(i), .Tipo = t})
        Next
        Return cols
    End Function

    ''' <summary>A MariaDB error keeps its number; any other failure of a call is number 50000.</summary>
    Private Shared Sub ErrorMariaDB(e As EscritorTds, ex As Exception)
        ' Severity is always 16 and state always 1, whereas SQL Server sends each error's own
        ' class and state; a MariaDB number passes through unchanged, so it need not match SQL
        ' Server's number for the same fault.
        e.ErrorSql(If(TypeOf ex Is MySqlException, DirectCast(ex, MySqlException).Number, 50000), 1, 16, ex.Message)
    End Sub

    ''' <summary>RPC requests: sp_executesql, or a stored procedure called by name.</summary>
    Private Sub Rpc(datos As Byte())
        Dim e As New EscritorTds
        Dim llamadas As List(Of LlamadaRpc)
        Try
            llamadas = New LectorTds(datos).LeerRpc()
        Catch ex As Exception
            ErrorMariaDB(e, ex)
            e.Fin(EscritorTds.DONEPROC, EscritorTds.CONERROR)
            canal.Enviar(4, e.M.ToArray())
            Return
        End Try
        For n As Integer = 0 To llamadas.Count - 1
            Dim llamada As LlamadaRpc = llamadas(n)
            Dim mas As Integer = If(n < llamadas.Count - 1, EscritorTds.MAS, 0)
            Try
                Dim nombre As String = If(llamada.Nombre, "").Trim()
                If llamada.IdProcedimiento = 10 OrElse nombre.ToLowerInvariant().EndsWith("sp_executesql") Then
                    Dim c As MySqlCommand = Comando(Convert.ToString(llamada.Parametros(0).Valor))
                    ' The declarations string is skipped, so each value is bound with the type it
                    ' arrived in, whereas SQL Server converts it to the declared type.
                    For Each p In llamada.Parametros.Skip(2)
                        c.Parameters.AddWithValue("@" & NombreLimpio(p.Nombre), ValorMariaDB(p.Valor))
                    Next
                    Ejecutar(c, e, EscritorTds.DONEINPROC)
                    ' No RETURNVALUE tokens follow, so OUTPUT parameters of sp_executesql get no
                    ' value back, whereas SQL Server returns them.
                    e.B(&H79) : e.I4(0)
                Else
                    Procedimiento(nombre, llamada.Parametros, e)
                End If
                e.Fin(EscritorTds.DONEPROC, mas)
            Catch ex As Exception When Not TypeOf ex Is IOException
                ErrorMariaDB(e, ex)
                e.Fin(EscritorTds.DONEPROC, mas Or EscritorTds.CONERROR)
            End Try
        Next
        canal.Enviar(4, e.M.ToArray())
    End Sub

    Private Shared Function NombreLimpio(nombre As String) As String
        Return nombre.Trim().TrimStart("@"c).Trim()
    End Function

    Private Shared Function ValorMariaDB(v As Object) As Object
        If v Is Nothing Then Return DBNull.Value
        Return v
    End Function

    ''' <summary>
    ''' CALL proc(...) with the parameters matched by name to the procedure's own (@A is p_A), the
    ''' ones left out as NULL; OUT and INOUT parameters go through user variables and come back as
    ''' RETURNVALUE tokens.
    ''' </summary>
    Private Sub Procedimiento(nombreCompleto As String, parametros As List(Of ParametroRpc), e As EscritorTds)
        Dim partes As String() = nombreCompleto.Split("."c)
        Dim nombre As String = partes(partes.Length - 1).Trim().Trim("["c, "]"c).Trim()
        If nombre.Length > 64 Then
            ' MariaDB names stop at 64 characters: the database keeps 55 of them, "_" and 8 hex digits of MD5.
            Using md5 = Security.Cryptography.MD5.Create()
                Dim huella As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes(nombre.ToLowerInvariant()))
                nombre = nombre.Substring(0, 55) & "_" & BitConverter.ToString(huella, 0, 4).Replace("-", "").ToLowerInvariant()
            End Using
        End If

        Dim propios As New List(Of String())
        Using c As MySqlCommand = Comando("SELECT PARAMETER_NAME, PARAMETER_MODE, DATA_TYPE FROM information_schema.PARAMETERS " &
                                          "WHERE SPECIFIC_SCHEMA = DATABASE() AND SPECIFIC_NAME = @nombre AND ROUTINE_TYPE = 'PROCEDURE' AND ORDINAL_POSITION > 0 ORDER BY ORDINAL_POSITION")
            c.Parameters.AddWithValue("@nombre", nombre)
            Using r = c.ExecuteReader()
                While r.Read()
                    propios.Add(New String() {r.GetString(0), r.GetString(1), r.GetString(2)})
                End While
            End Using
        End Using

        Dim llamada As MySqlCommand = Comando("")
        Dim previo As New StringBuilder
        Dim argumentos As New List(Of String)
        Dim salidas As New List(Of KeyValuePair(Of ParametroRpc, String))
        Dim estadoDevuelto As String = Nothing
        For i As Integer = 0 To propios.Count - 1
            Dim propio As String = propios(i)(0)
            ' Only named parameters can match: one sent by position has an empty name and binds
            ' nothing, and a name the procedure lacks is dropped silently, whereas SQL Server
            ' binds by position and rejects unknown names.
            Dim p As ParametroRpc = If(parametros.FirstOrDefault(Function(x) String.Equals("p_" & NombreLimpio(x.Nombre), propio, StringComparison.OrdinalIgnoreCase)),
                                       parametros.FirstOrDefault(Function(x) String.Equals(NombreLimpio(x.Nombre), propio, StringComparison.OrdinalIgnoreCase)))
            Dim valor As Object = If(p Is Nothing, DBNull.Value, ValorMariaDB(p.Valor))
            If TypeOf valor Is String AndAlso {"date", "datetime", "timestamp"}.Contains(propios(i)(2).ToLowerInvariant()) Then
                Dim fecha As DateTime
                ' Date strings are tried in Spanish day-first order, then invariant, whatever the
                ' session's language; SQL Server follows its DATEFORMAT and language settings.
                If DateTime.TryParse(DirectCast(valor, String), Espanol, DateTimeStyles.None, fecha) OrElse
                   DateTime.TryParse(DirectCast(valor, String), CultureInfo.InvariantCulture, DateTimeStyles.None, fecha) Then valor = fecha
                If "".Equals(valor) Then valor = New DateTime(1900, 1, 1) ' as SQL Server reads an empty date
            End If
            llamada.Parameters.AddWithValue("@__a" & i, valor)
            If propios(i)(1) = "IN" Then
                argumentos.Add("@__a" & i)
            Else
                previo.Append("SET @__o" & i & " = " & If(propios(i)(1) = "INOUT", "@__a" & i, "NULL") & "; ")
                argumentos.Add("@__o" & i)
                If p IsNot Nothing AndAlso p.Salida Then salidas.Add(New KeyValuePair(Of ParametroRpc, String)(p, "@__o" & i))
                If String.Equals(propio, "p_RETURN_VALUE", StringComparison.OrdinalIgnoreCase) Then estadoDevuelto = "@__o" & i
            End If
        Next
        llamada.CommandText = previo.ToString() & "CALL `" & nombre.Replace("`", "``") & "`(" & String.Join(", ", argumentos) & ")"
        Ejecutar(llamada, e, EscritorTds.DONEINPROC)

        Dim valores As New List(Of Object)
        Dim consulta As New List(Of String)(salidas.Select(Function(s) s.Value))
        If estadoDevuelto IsNot Nothing Then consulta.Add(estadoDevuelto)
        If consulta.Count > 0 Then
            Using c As MySqlCommand = Comando("SELECT " & String.Join(", ", consulta))
                Using r = c.ExecuteReader()
                    r.Read()
                    For i As Integer = 0 To r.FieldCount - 1 : valores.Add(r.GetValue(i)) : Next
                End Using
            End Using
        End If
        Dim estado As Integer = 0
        If estadoDevuelto IsNot Nothing AndAlso Not IsDBNull(valores(valores.Count - 1)) Then estado = Convert.ToInt32(valores(valores.Count - 1))
        e.B(&H79) : e.I4(estado)
        For i As Integer = 0 To salidas.Count - 1
            Dim p As ParametroRpc = salidas(i).Key
            Dim t As TipoTds = p.Tipo.ParaRespuesta()
            Dim v As Object = valores(i)
            If Not IsDBNull(v) Then
                Select Case t.Codigo
                    Case TipoTds.DATETIMN
                        If TypeOf v Is String Then v = DateTime.Parse(DirectCast(v, String), CultureInfo.InvariantCulture)
                    Case TipoTds.INTN : v = Convert.ToInt64(v, CultureInfo.InvariantCulture)
                    Case TipoTds.DECIMALN : v = Convert.ToDecimal(v, CultureInfo.InvariantCulture)
                    Case TipoTds.FLTN : v = Convert.ToDouble(v, CultureInfo.InvariantCulture)
                    Case TipoTds.BITN : v = Convert.ToInt64(v, CultureInfo.InvariantCulture) <> 0
                    Case TipoTds.NVARCHAR : If EscritorTds.ATexto(v).Length > 4000 Then t.Longitud = &HFFFF
                End Select
            End If
            e.ValorDevuelto(parametros.IndexOf(p), p.Nombre, t, v)
        Next
    End Sub

    ''' <summary>Transaction manager requests: begin, commit, rollback and save points.</summary>
    Private Sub GestorTransacciones(datos As Byte())
        Dim l As New LectorTds(datos)
        l.SaltarCabeceras()
        Dim tipo As Integer = l.UShort2()
        Dim e As New EscritorTds
        Try
            ' Request types other than the ones below get a bare DONE and change nothing.
            Select Case tipo
                Case 5 ' begin
                    transaccion = conexion.BeginTransaction()
                    idTransaccion += 1
                    e.CambioEntornoBinario(8, BitConverter.GetBytes(idTransaccion), New Byte() {})
                Case 7, 8 ' commit, rollback
                    Dim punto As String = l.Unicode(l.Byte1())
                    If tipo = 8 AndAlso punto <> "" Then
                        Comando("ROLLBACK TO SAVEPOINT `" & punto & "`").ExecuteNonQuery()
                    Else
                        ' A commit or rollback with no open transaction succeeds quietly here,
                        ' whereas SQL Server answers it with an error.
                        If transaccion IsNot Nothing Then
                            If tipo = 7 Then transaccion.Commit() Else transaccion.Rollback()
                        End If
                        transaccion = Nothing
                        e.CambioEntornoBinario(If(tipo = 7, 9, 10), New Byte() {}, BitConverter.GetBytes(idTransaccion))
                    End If
                Case 9 ' save
                    Comando("SAVEPOINT `" & l.Unicode(l.Byte1()) & "`").ExecuteNonQuery()
            End Select
            e.Fin(EscritorTds.DONE, 0)
        Catch ex As MySqlException
            ErrorMariaDB(e, ex)
            e.Fin(EscritorTds.DONE, EscritorTds.CONERROR)
        End Try
        canal.Enviar(4, e.M.ToArray())
    End Sub

End Class
