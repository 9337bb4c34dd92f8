Imports System.Data.SqlClient
Imports System.Reflection
Imports Recursos
Imports Recursos.Comun

''' <summary>
''' What the tests share: the connection to the program's database through the SqlServer stand-in,
''' the SQL of their own rows, the forms' private members, the message boxes a job opens and the
''' wait for the forms' background work.
''' </summary>
Friend Module Ayudantes

    Friend Const Privado As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>GLOBAL_Conexion with the program's account, user 1 and the program's folder.</summary>
    Friend Sub Conectar()
        Declaraciones.GLOBAL_Conexion = New Conexion.ConexionSQL
        Declaraciones.GLOBAL_Conexion.Usuario = "UsuarioPrograma"
        Declaraciones.GLOBAL_Conexion.Contrasena = "<CONTRASENA_PROGRAMA>"
        Declaraciones.GLOBAL_Conexion.Configurar(If(Environment.GetEnvironmentVariable("FS_SQLSERVER"), "127.0.0.1"), "forcem2001", False)
        Declaraciones.GLOBAL_IdIdentidad = 1
        Declaraciones.GLOBAL_IdUsuario = 1
        Declaraciones.GLOBAL_IdTipoUsuario = 1
        Declaraciones.GLOBAL_Ruta = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        ' As the login sets them: the program's application and where grids keep their layout.
        Declaraciones.GLOBAL_IdAplicacion = 33
        Declaraciones.GLOBAL_NombreProcMenuGridSelect = "up_ConfiguracionGridsNet_Select"
    End Sub

    ''' <summary>SQL text with @p0, @p1... through the stand-in; the first value it returns.</summary>
    Friend Function Sql(texto As String, ParamArray valores() As Object) As Object
        Using conexion As SqlConnection = Declaraciones.GLOBAL_Conexion.CogeConexion(), comando As New SqlCommand(texto, conexion)
            For i As Integer = 0 To valores.Length - 1
                comando.Parameters.AddWithValue("@p" & i, If(valores(i), DBNull.Value))
            Next
            conexion.Open()
            Return comando.ExecuteScalar()
        End Using
    End Function

    Friend Function Insertar(texto As String, ParamArray valores() As Object) As Integer
        Return Convert.ToInt32(Sql(texto & "; SELECT LAST_INSERT_ID()", valores))
    End Function

    Friend Function Miembro(Of T)(objeto As Object, nombre As String) As T
        Return CType(objeto.GetType().GetProperty(nombre, Privado).GetValue(objeto, Nothing), T)
    End Function

    Friend Function Invocar(objeto As Object, metodo As String, ParamArray argumentos() As Object) As Object
        Return objeto.GetType().GetMethod(metodo, Privado).Invoke(objeto, argumentos)
    End Function

    ''' <summary>
    ''' Runs the job and closes each message box it opens (the program's error reports are message
    ''' boxes); returns their texts, so a test fails on an error instead of waiting for a click.
    ''' </summary>
    Friend Function CerrandoMensajes(trabajo As Action) As List(Of String)
        Return AtendiendoMensajes(trabajo, False)
    End Function

    ''' <summary>As CerrandoMensajes, but a question is answered Yes and its text is not returned.</summary>
    Friend Function RespondiendoSi(trabajo As Action) As List(Of String)
        Return AtendiendoMensajes(trabajo, True)
    End Function

    Private Function AtendiendoMensajes(trabajo As Action, responderSi As Boolean) As List(Of String)
        Dim mensajes As New List(Of String)
        Using reloj As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler reloj.Tick, Sub()
                                       For Each abierto As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                           Dim si As Button = abierto.Controls.OfType(Of Button).FirstOrDefault(Function(b) responderSi AndAlso {"Yes", "Sí"}.Contains(b.Text.Replace("&", "")))
                                           If si IsNot Nothing Then
                                               si.PerformClick()
                                           Else
                                               Dim texto = abierto.GetType().GetField("msgbox_text", Privado)
                                               mensajes.Add(abierto.Text & ": " & CStr(If(texto Is Nothing, "", texto.GetValue(abierto))))
                                               abierto.Close()
                                           End If
                                       Next
                                   End Sub
            reloj.Start()
            trabajo()
        End Using
        Return mensajes
    End Function

    ''' <summary>The workbooks the Excel stand-in showed since the moment given, the last one last.</summary>
    Friend Function LibrosMostrados(patron As String, desde As DateTime) As List(Of String)
        Return IO.Directory.GetFiles(StandIn.Excel.Application.CarpetaMostrados, patron).Where(Function(f) IO.File.GetLastWriteTime(f) >= desde).
            OrderBy(Function(f) IO.File.GetLastWriteTime(f)).ToList()
    End Function

    ''' <summary>Types the text into the control as the keyboard does: a WM_CHAR for each character.</summary>
    Friend Sub Teclear(control As Control, texto As String)
        For Each letra As Char In texto
            Invocar(control, "WndProc", Message.Create(control.Handle, &H102, New IntPtr(AscW(letra)), IntPtr.Zero))
        Next
    End Sub

    ''' <summary>Lets the forms' work run until the condition holds, 30 seconds at the most.</summary>
    Friend Sub EsperarHasta(condicion As Func(Of Boolean))
        Dim limite As DateTime = DateTime.Now.AddSeconds(30)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop Until condicion() OrElse DateTime.Now > limite
    End Sub

End Module

''' <summary>A grid that can be right-clicked from the test.</summary>
Friend Class GridPrueba
    Inherits DataGridView

    Public Sub PulsarBotonDerecho(ByVal columna As Integer, Optional ByVal fila As Integer = 0)
        OnCellMouseDown(New DataGridViewCellMouseEventArgs(columna, fila, 1, 1, New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0)))
    End Sub

    ''' <summary>The right button going down on the cell, as Mono hands it to the grid (its own selection included).</summary>
    Public Sub BajarBotonDerecho(ByVal columna As Integer, ByVal fila As Integer)
        Dim celda As Rectangle = GetCellDisplayRectangle(columna, fila, False)
        OnMouseDown(New MouseEventArgs(MouseButtons.Right, 1, celda.X + 2, celda.Y + 2, 0))
    End Sub

    ''' <summary>The left button going down on the row's header, as Mono hands it to the grid.</summary>
    Public Sub PulsarCabeceraFila(ByVal fila As Integer)
        Dim cabecera As Rectangle = GetCellDisplayRectangle(-1, fila, False)
        OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, cabecera.X + 2, cabecera.Y + 2, 0))
    End Sub
End Class
