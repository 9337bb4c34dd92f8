' Stand-in for Microsoft SQL Server: the TDS 7.4 wire format ([MS-TDS]) as System.Data.SqlClient
' sends and reads it: packets, the request readers and the token writer.
Imports System.Numerics

''' <summary>TDS packets over the client's stream: whole messages in, messages split into packets out.</summary>
Public Class CanalTds
    Private ReadOnly flujo As Stream
    Public TamanoPaquete As Integer = 4096

    Public Sub New(f As Stream)
        flujo = f
    End Sub

    ''' <summary>Reads packets up to the end of one message; Nothing when the client has gone.</summary>
    Public Function Leer(ByRef tipo As Byte, ByRef estado As Byte) As Byte()
        Dim mensaje As New MemoryStream
        Dim cabecera(7) As Byte
        Do
            If Not LeerExacto(cabecera, 8) Then Return Nothing
            tipo = cabecera(0)
            If mensaje.Length = 0 Then estado = cabecera(1)
            Dim largo As Integer = (CInt(cabecera(2)) << 8) Or cabecera(3)
            Dim datos(largo - 9) As Byte
            If Not LeerExacto(datos, largo - 8) Then Return Nothing
            mensaje.Write(datos, 0, largo - 8)
            ' Only the end-of-message bit is looked at; the other status bits the client sets,
            ' such as the request to reset the connection, are ignored, whereas SQL Server acts on
            ' them.
            If (cabecera(1) And 1) = 1 Then Return mensaje.ToArray()
        Loop
    End Function

    Private Function LeerExacto(b As Byte(), n As Integer) As Boolean
        Dim leido As Integer = 0
        While leido < n
            Dim r As Integer = flujo.Read(b, leido, n - leido)
            If r <= 0 Then Return False
            leido += r
        End While
        Return True
    End Function

    ''' <summary>
    ''' A reply goes out only once it is fully built in memory, so the client sees no rows until the
    ''' last one is ready, whereas SQL Server streams results as it produces them.
    ''' </summary>
    Public Sub Enviar(tipo As Byte, datos As Byte())
        Dim maximo As Integer = TamanoPaquete - 8
        Dim pos As Integer = 0
        Dim numero As Byte = 1
        Do
            Dim n As Integer = Math.Min(maximo, datos.Length - pos)
            Dim ultimo As Boolean = (pos + n >= datos.Length)
            Dim paquete(n + 7) As Byte
            paquete(0) = tipo
            paquete(1) = CByte(If(ultimo, 1, 0))
            paquete(2) = CByte((n + 8) >> 8)
            paquete(3) = CByte((n + 8) And &HFF)
            ' Bytes 4 and 5 stay zero, whereas SQL Server puts the session's id there.
            paquete(6) = numero
            Buffer.BlockCopy(datos, pos, paquete, 8, n)
            flujo.Write(paquete, 0, paquete.Length)
            numero = CByte((numero + 1) And &HFF)
            pos += n
            If ultimo Then Exit Do
        Loop
        flujo.Flush()
    End Sub
End Class

''' <summary>A value or column as TDS describes it: the type byte and its sizes.</summary>
Public Class TipoTds
    Public Codigo As Byte
    Public Longitud As Integer
    Public Precision As Byte
    Public Escala As Byte

    Public Sub New(codigo As Byte, Optional longitud As Integer = 0, Optional precision As Byte = 0, Optional escala As Byte = 0)
        Me.Codigo = codigo
        Me.Longitud = longitud
        Me.Precision = precision
        Me.Escala = escala
    End Sub

    Public Const INTN As Byte = &H26, BITN As Byte = &H68, DECIMALN As Byte = &H6A, FLTN As Byte = &H6D
    Public Const DATETIMN As Byte = &H6F, NVARCHAR As Byte = &HE7, BIGVARBINARY As Byte = &HA5

    Public ReadOnly Property EsMax As Boolean
        Get
            Return Longitud = &HFFFF
        End Get
    End Property

    ''' <summary>The type in which a value the client declared with this type is sent back.</summary>
    Public Function ParaRespuesta() As TipoTds
        ' Output values come back only as the few types EscritorTds can write, so a declared type
        ' outside them is converted, whereas SQL Server returns each output parameter in its
        ' declared type.
        Select Case Codigo
            Case &H30 : Return New TipoTds(INTN, 1)
            Case &H34 : Return New TipoTds(INTN, 2)
            Case &H38 : Return New TipoTds(INTN, 4)
            Case &H7F : Return New TipoTds(INTN, 8)
            Case INTN : Return New TipoTds(INTN, Longitud)
            Case &H32, BITN : Return New TipoTds(BITN, 1)
            Case DECIMALN, &H6C, &H6E, &H3C, &H7A : Return New TipoTds(DECIMALN, 17, If(Precision = 0, CByte(19), Precision), If(Precision = 0, CByte(4), Escala))
            Case &H3B : Return New TipoTds(FLTN, 4)
            Case &H3E : Return New TipoTds(FLTN, 8)
            Case FLTN : Return New TipoTds(FLTN, Longitud)
            Case &H3A, &H3D, DATETIMN, &H28, &H2A, &H2B : Return New TipoTds(DATETIMN, 8)
            Case BIGVARBINARY, &HAD, &H22 : Return New TipoTds(BIGVARBINARY, &HFFFF)
            Case Else : Return New TipoTds(NVARCHAR, 8000)
        End Select
    End Function
End Class

''' <summary>One parameter of an RPC request.</summary>
Public Class ParametroRpc
    Public Nombre As String
    Public Salida As Boolean
    Public Tipo As TipoTds
    Public Valor As Object
End Class

''' <summary>One RPC request: procedure name (or the id of a system procedure) and its parameters.</summary>
Public Class LlamadaRpc
    Public Nombre As String
    Public IdProcedimiento As Integer
    Public Parametros As New List(Of ParametroRpc)
End Class

''' <summary>Reads the client's messages (little-endian).</summary>
Public Class LectorTds
    Private ReadOnly b As Byte()
    Public Pos As Integer

    Public Sub New(datos As Byte())
        b = datos
    End Sub

    Public ReadOnly Property Fin As Boolean
        Get
            Return Pos >= b.Length
        End Get
    End Property

    Public Function Byte1() As Byte
        Pos += 1
        Return b(Pos - 1)
    End Function
    Public Function UShort2() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(b, Pos - 2)
    End Function
    Public Function Int4() As Integer
        Pos += 4
        Return BitConverter.ToInt32(b, Pos - 4)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Buffer.BlockCopy(b, Pos, r, 0, n)
        Pos += n
        Return r
    End Function
    Public Function Unicode(caracteres As Integer) As String
        Pos += caracteres * 2
        Return Encoding.Unicode.GetString(b, Pos - caracteres * 2, caracteres * 2)
    End Function

    ''' <summary>Skips the ALL_HEADERS block that starts batches, RPC and transaction requests.</summary>
    Public Sub SaltarCabeceras()
        If b.Length >= 4 Then
            Dim total As Integer = BitConverter.ToInt32(b, 0)
            If total >= 4 AndAlso total <= b.Length Then Pos = total
        End If
    End Sub

    Public Function LeerRpc() As List(Of LlamadaRpc)
        Dim llamadas As New List(Of LlamadaRpc)
        SaltarCabeceras()
        While Not Fin
            Dim llamada As New LlamadaRpc
            Dim largo As Integer = UShort2()
            If largo = &HFFFF Then
                llamada.IdProcedimiento = UShort2()
            Else
                llamada.Nombre = Unicode(largo)
            End If
            UShort2() ' option flags
            While Not Fin AndAlso b(Pos) <> &H80 AndAlso b(Pos) <> &HFF
                Dim p As New ParametroRpc
                p.Nombre = Unicode(Byte1())
                Dim estado As Byte = Byte1()
                p.Salida = (estado And 1) = 1
                p.Tipo = LeerTipo()
                p.Valor = LeerValor(p.Tipo)
                If (estado And 2) = 2 Then p.Valor = DBNull.Value
                llamada.Parametros.Add(p)
            End While
            llamadas.Add(llamada)
            If Not Fin Then Pos += 1
        End While
        Return llamadas
    End Function

    Private Function LeerTipo() As TipoTds
        Dim t As New TipoTds(Byte1())
        Select Case t.Codigo
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                t.Longitud = Byte1()
            Case &H6A, &H6C
                t.Longitud = Byte1()
                t.Precision = Byte1()
                t.Escala = Byte1()
            Case &H29, &H2A, &H2B
                t.Escala = Byte1()
            Case &HA5, &HAD
                t.Longitud = UShort2()
            Case &HA7, &HAF, &HE7, &HEF
                t.Longitud = UShort2()
                ' The five bytes skipped after the length are never used: Texto decodes such text
                ' as code page 1252, whereas SQL Server uses the collation those bytes carry.
                Pos += 5
            Case &H22
                t.Longitud = Int4()
            Case &H23, &H63
                t.Longitud = Int4()
                Pos += 5
            Case &HF1
                If Byte1() = 1 Then
                    Unicode(Byte1()) : Unicode(Byte1()) : Unicode(UShort2())
                End If
                t.Longitud = &HFFFF
        End Select
        Return t
    End Function

    Private Function LeerValor(t As TipoTds) As Object
        Select Case t.Codigo
            Case &H1F : Return DBNull.Value
            Case &H30 : Return CInt(Byte1())
            Case &H32 : Return Byte1() <> 0
            Case &H34 : Return CInt(BitConverter.ToInt16(Bytes(2), 0))
            Case &H38 : Return Int4()
            Case &H7F : Return BitConverter.ToInt64(Bytes(8), 0)
            Case &H3B : Return CDbl(BitConverter.ToSingle(Bytes(4), 0))
            Case &H3E : Return BitConverter.ToDouble(Bytes(8), 0)
            Case &H3C, &H7A, &H3A, &H3D : Return Fijo(t.Codigo, Bytes(If(t.Codigo = &H3C OrElse t.Codigo = &H3D, 8, 4)))
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24, &H6A, &H6C, &H28, &H29, &H2A, &H2B
                Dim n As Integer = Byte1()
                If n = 0 Then Return DBNull.Value
                Dim v As Byte() = Bytes(n)
                Select Case t.Codigo
                    Case &H26
                        Select Case n
                            Case 1 : Return CInt(v(0))
                            Case 2 : Return CInt(BitConverter.ToInt16(v, 0))
                            Case 4 : Return BitConverter.ToInt32(v, 0)
                            Case Else : Return BitConverter.ToInt64(v, 0)
                        End Select
                    Case &H68 : Return v(0) <> 0
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(v, 0)), BitConverter.ToDouble(v, 0))
                    Case &H6E : Return Fijo(If(n = 8, CByte(&H3C), CByte(&H7A)), v)
                    Case &H6F : Return Fijo(If(n = 8, CByte(&H3D), CByte(&H3A)), v)
                    Case &H24 : Return New Guid(v).ToString()
                    Case &H6A, &H6C
                        Dim mantisa As New BigInteger(ConcatenarCero(v, 1))
                        Dim d As Decimal = CDec(mantisa.ToString())
                        For i As Integer = 1 To t.Escala : d /= 10D : Next
                        Return If(v(0) = 0, -d, d)
                    Case &H28 : Return New DateTime(1, 1, 1).AddDays(Entero3(v, 0))
                    Case Else
                        Dim largoHora As Integer = n - If(t.Codigo = &H29, 0, 3) - If(t.Codigo = &H2B, 2, 0)
                        Dim hora As New BigInteger(ConcatenarCero(v.Take(largoHora).ToArray(), 0))
                        Dim ticks As Long = CLng(hora) * CLng(Math.Pow(10, 7 - t.Escala))
                        If t.Codigo = &H29 Then Return New TimeSpan(ticks)
                        Dim f As DateTime = New DateTime(1, 1, 1).AddDays(Entero3(v, largoHora)).AddTicks(ticks)
                        If t.Codigo = &H2B Then f = f.AddMinutes(BitConverter.ToInt16(v, largoHora + 3)).ToLocalTime()
                        Return f
                End Select
            Case &HA5, &HAD, &HA7, &HAF, &HE7, &HEF, &HF1
                Dim datos As Byte()
                If t.EsMax Then
                    datos = LeerPlp()
                Else
                    Dim n As Integer = UShort2()
                    datos = If(n = &HFFFF, Nothing, Bytes(n))
                End If
                Return Texto(t.Codigo, datos)
            Case &H22, &H23, &H63
                Dim n As Integer = Int4()
                Return Texto(t.Codigo, If(n = -1, Nothing, Bytes(n)))
        End Select
        ' Type codes not handled above end here; Rpc reports this as error 50000, whereas SQL
        ' Server accepts types this reader does not know.
        Throw New NotSupportedException("Tipo TDS no admitido: 0x" & t.Codigo.ToString("X2"))
    End Function

    Private Function LeerPlp() As Byte()
        Dim total As Long = BitConverter.ToInt64(Bytes(8), 0)
        If total = -1 Then Return Nothing
        Dim m As New MemoryStream
        Do
            Dim n As Integer = Int4()
            If n = 0 Then Exit Do
            m.Write(b, Pos, n)
            Pos += n
        Loop
        Return m.ToArray()
    End Function

    Private Shared Function Texto(codigo As Byte, datos As Byte()) As Object
        If datos Is Nothing Then Return DBNull.Value
        Select Case codigo
            Case &HE7, &HEF, &H63, &HF1 : Return Encoding.Unicode.GetString(datos)
            Case &HA7, &HAF, &H23 : Return Encoding.GetEncoding(1252).GetString(datos)
            Case Else : Return datos
        End Select
    End Function

    Private Shared Function Fijo(codigo As Byte, v As Byte()) As Object
        Select Case codigo
            Case &H3C : Return CDec((CLng(BitConverter.ToInt32(v, 0)) << 32) Or BitConverter.ToUInt32(v, 4)) / 10000D
            Case &H7A : Return CDec(BitConverter.ToInt32(v, 0)) / 10000D
            Case &H3A : Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(v, 0)).AddMinutes(BitConverter.ToUInt16(v, 2))
            Case Else : Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(v, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(v, 4) * 10 / 3.0))
        End Select
    End Function

    Private Shared Function Entero3(v As Byte(), i As Integer) As Integer
        Return v(i) Or (CInt(v(i + 1)) << 8) Or (CInt(v(i + 2)) << 16)
    End Function

    Private Shared Function ConcatenarCero(v As Byte(), desde As Integer) As Byte()
        Dim r(v.Length - desde) As Byte
        Buffer.BlockCopy(v, desde, r, 0, v.Length - desde)
        Return r
    End Function
End Class

''' <summary>Writes the tokens of a response.</summary>
Public Class EscritorTds
    Public ReadOnly M As New MemoryStream
    Public Shared ReadOnly Intercalacion As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Const DONE As Byte = &HFD, DONEPROC As Byte = &HFE, DONEINPROC As Byte = &HFF
    Public Const MAS As Integer = 1, CONERROR As Integer = 2, CUENTA As Integer = &H10, ATENCION As Integer = &H20

    Public Sub B(v As Integer)
        M.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U2(v As Integer)
        B(v) : B(v >> 8)
    End Sub
    Public Sub I4(v As Integer)
        M.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub I8(v As Long)
        M.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Public Sub Bs(v As Byte())
        M.Write(v, 0, v.Length)
    End Sub
    Public Sub BVarchar(s As String)
        B(s.Length) : Bs(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarchar(s As String)
        U2(s.Length) : Bs(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>Writes a token whose body is preceded by its length (USHORT).</summary>
    Public Sub ConLongitud(token As Byte, cuerpo As Action(Of EscritorTds))
        Dim e As New EscritorTds
        cuerpo(e)
        B(token) : U2(CInt(e.M.Length)) : Bs(e.M.ToArray())
    End Sub

    Public Sub Fin(token As Byte, estado As Integer, Optional filas As Long = 0, Optional comando As Integer = 0)
        B(token) : U2(estado) : U2(comando) : I8(filas)
    End Sub

    Public Sub CambioEntorno(tipo As Integer, nuevo As String, viejo As String)
        ConLongitud(&HE3, Sub(e)
                              e.B(tipo) : e.BVarchar(nuevo) : e.BVarchar(viejo)
                          End Sub)
    End Sub

    Public Sub CambioEntornoBinario(tipo As Integer, nuevo As Byte(), viejo As Byte())
        ConLongitud(&HE3, Sub(e)
                              e.B(tipo) : e.B(nuevo.Length) : e.Bs(nuevo) : e.B(viejo.Length) : e.Bs(viejo)
                          End Sub)
    End Sub

    Public Sub ErrorSql(numero As Integer, estado As Integer, clase As Integer, mensaje As String)
        ConLongitud(&HAA, Sub(e)
                              e.I4(numero) : e.B(estado) : e.B(clase) : e.UsVarchar(mensaje)
                              ' The server name is always "SqlServer", the procedure name empty
                              ' and the line number 1, whereas SQL Server fills in its instance
                              ' name and the failing procedure and line.
                              e.BVarchar("SqlServer") : e.BVarchar("") : e.I4(1)
                          End Sub)
    End Sub

    Public Sub InfoTipo(t As TipoTds)
        B(t.Codigo)
        Select Case t.Codigo
            Case TipoTds.INTN, TipoTds.BITN, TipoTds.FLTN, TipoTds.DATETIMN : B(t.Longitud)
            Case TipoTds.DECIMALN : B(17) : B(t.Precision) : B(t.Escala)
            Case TipoTds.NVARCHAR : U2(t.Longitud) : Bs(Intercalacion)
            Case TipoTds.BIGVARBINARY : U2(t.Longitud)
        End Select
    End Sub

    Public Sub Columnas(cols As List(Of ColumnaTds))
        B(&H81) : U2(cols.Count)
        For Each c In cols
            I4(0) : U2(1 Or 8) ' nullable, updateable unknown
            InfoTipo(c.Tipo)
            BVarchar(c.Nombre)
        Next
    End Sub

    Public Sub Fila(cols As List(Of ColumnaTds), valores As Object())
        B(&HD1)
        For i As Integer = 0 To cols.Count - 1
            Valor(cols(i).Tipo, valores(i))
        Next
    End Sub

    Public Sub ValorDevuelto(ordinal As Integer, nombre As String, t As TipoTds, v As Object)
        B(&HAC) : U2(ordinal) : BVarchar(nombre) : B(1) : I4(0) : U2(1)
        InfoTipo(t)
        Valor(t, v)
    End Sub

    Public Sub Valor(t As TipoTds, v As Object)
        Dim nulo As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case t.Codigo
            Case TipoTds.INTN
                If nulo Then B(0) : Return
                B(t.Longitud)
                Bs(BitConverter.GetBytes(Convert.ToInt64(v)).Take(t.Longitud).ToArray())
            Case TipoTds.BITN
                If nulo Then B(0) : Return
                B(1) : B(If(Convert.ToBoolean(v), 1, 0))
            Case TipoTds.FLTN
                If nulo Then B(0) : Return
                B(t.Longitud)
                If t.Longitud = 4 Then Bs(BitConverter.GetBytes(Convert.ToSingle(v))) Else Bs(BitConverter.GetBytes(Convert.ToDouble(v)))
            Case TipoTds.DATETIMN
                If nulo Then B(0) : Return
                Dim f As DateTime = Convert.ToDateTime(v)
                Dim dias As Integer = (f.Date - New DateTime(1900, 1, 1)).Days
                Dim tics As Long = CLng(Math.Round(f.TimeOfDay.Ticks / 10000D * 0.3D))
                If tics >= 25920000 Then dias += 1 : tics = 0
                B(8) : I4(dias) : I4(CInt(tics))
            Case TipoTds.DECIMALN
                If nulo Then B(0) : Return
                Dim d As Decimal = Math.Round(Convert.ToDecimal(v), t.Escala)
                Dim partes As Integer() = Decimal.GetBits(d)
                Dim escala As Integer = (partes(3) >> 16) And &HFF
                Dim mantisa As New BigInteger(BitConverter.GetBytes(partes(0)).Concat(BitConverter.GetBytes(partes(1))).Concat(BitConverter.GetBytes(partes(2))).Concat({CByte(0)}).ToArray())
                mantisa *= BigInteger.Pow(10, t.Escala - escala)
                Dim magnitud(15) As Byte
                Dim bytes As Byte() = mantisa.ToByteArray()
                Buffer.BlockCopy(bytes, 0, magnitud, 0, Math.Min(16, bytes.Length))
                ' The length is always 17 whatever the precision, whereas SQL Server sends 5, 9,
                ' 13 or 17 bytes depending on the precision.
                B(17) : B(If(d < 0, 0, 1)) : Bs(magnitud)
            Case Else
                Dim datos As Byte() = Nothing
                If Not nulo Then
                    If t.Codigo = TipoTds.BIGVARBINARY Then
                        datos = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.UTF8.GetBytes(Convert.ToString(v)))
                    Else
                        datos = Encoding.Unicode.GetBytes(ATexto(v))
                    End If
                End If
                If t.EsMax Then
                    If datos Is Nothing Then I8(-1) : Return
                    I8(datos.Length)
                    If datos.Length > 0 Then I4(datos.Length) : Bs(datos)
                    I4(0)
                Else
                    If datos Is Nothing Then U2(&HFFFF) : Return
                    U2(datos.Length) : Bs(datos)
                End If
        End Select
    End Sub

    Public Shared Function ATexto(v As Object) As String
        If TypeOf v Is DateTime Then Return DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture)
        If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
    End Function
End Class

Public Class ColumnaTds
    Public Nombre As String
    Public Tipo As TipoTds
End Class
