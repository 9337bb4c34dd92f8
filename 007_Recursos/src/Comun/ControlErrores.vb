' Reports exceptions by optionally showing them to the user and then recording them through the
' stored procedure up_ControlErrores_Insert. Three full routines do the work: one for a form
' object, one for a form name string and LogModulo for any other caller, identified by its type
' name; every other overload only fills in mostrar as True and an empty extra message. Display
' happens first and is modal, so the record is written only after the user closes the message.
' Failures while saving are swallowed, so the database step never raises a new error.
Option Explicit On

Namespace Comun
Public Class ControlErrores


    ''' <summary>
    ''' Método que registra y/o muestra el error producido en un formulario.
    ''' </summary>
    ''' <param name="excepcion">Excepción producida</param>
    ''' <param name="formulario">Formulario desde el que se produce el error</param>
    ''' <param name="mostrar">Muestra el error producido en un MsgBox</param>
    ''' <remarks>
    ''' Lunes, 07 de noviembre de 2011
    ''' </remarks>
    Public Overloads Shared Sub Log(ByRef excepcion As Exception, ByRef formulario As System.Windows.Forms.Form, ByVal mostrar As Boolean, ByVal mensajeAdicional As String)

        ' Collects the stored procedure's parameters; @IdError is added as an output parameter
        ' with a placeholder of 0.
        Dim gParametros As New Datos.GestorParametros()

        ' Restores the default cursor on the form; any failure here is ignored so display and
        ' logging still happen.
        Try
            formulario.Cursor = Cursors.Default
        Catch
            'No hago nada
        End Try

        'Mostramos el error producido
        If mostrar Then
            ' The custom window's text leaves out mensajeAdicional, which the MsgBox branch
            ' appends; the extra message is still stored in @DescError.
            If GLOBAL_VentanaControlErroresPersonalizada Then
                Dim frmControlError As New ControlErroresVisualizadorForm
                frmControlError.Detalles = "Atención, se ha producido un error: " & vbCrLf & vbCrLf & excepcion.Source & " --> " & excepcion.Message & " "
                frmControlError.ShowDialog()
            Else
                MsgBox("Atención, se ha producido un error: " & vbCrLf & vbCrLf & excepcion.Source & " --> " & excepcion.Message & " " & mensajeAdicional, MsgBoxStyle.Exclamation, "Control de errores")
            End If
        End If

        'Almacena el error en el servidor
        gParametros.Add("@IdError", 0, ParameterDirection.Output)
        ' User and program come from globals set elsewhere; the form is identified only by its
        ' Name.
        gParametros.Add("@UsuarioActual", GLOBAL_IdIdentidad)
        gParametros.Add("@NomPrograma", GLOBAL_NombreAplicacion)
        gParametros.Add("@NomFormulario", formulario.Name)

        ' DescError layout, e.g. Source App, Message Fallo, extra text Guardar gives EX: App
        ' Fallo; MA: Guardar, and with an inner exception from Db saying Timeout gives EX: App
        ' Fallo; IEX: Db Timeout; MA: Guardar.
        If excepcion.InnerException Is Nothing Then
            gParametros.Add("@DescError", "EX: " & excepcion.Source & " " & excepcion.Message & "; MA: " & mensajeAdicional)
        Else
            gParametros.Add("@DescError", "EX: " & excepcion.Source & " " & excepcion.Message & "; " & "IEX: " & excepcion.InnerException.Source & " " & excepcion.InnerException.Message & "; MA: " & mensajeAdicional)
        End If

        ' Records the name of the method that threw, taken from the exception's TargetSite.
        gParametros.Add("@NomProcedimiento", excepcion.TargetSite.Name)

        Try
            ' Saving is skipped when no global connection exists yet, and any error from Execute
            ' is discarded, since there is nowhere left to report it.
            If GLOBAL_Conexion IsNot Nothing Then
                Datos.Execute("up_ControlErrores_Insert", gParametros)
            End If
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' Same as the form version but takes the form name as text: no cursor reset, and the plain
    ''' MsgBox is always used even when the custom window is enabled.
    ''' </summary>
    Public Overloads Shared Sub Log(ByRef excepcion As Exception, ByRef formulario As String, ByVal mostrar As Boolean, ByVal mensajeAdicional As String)

        Dim gParametros As New Datos.GestorParametros()

        If mostrar Then
            MsgBox("Atención, se ha producido un error: " & vbCrLf & vbCrLf & excepcion.Source & " --> " & excepcion.Message & " " & mensajeAdicional, MsgBoxStyle.Exclamation, "Control de errores")
        End If

        'Almacena el error en el servidor
        gParametros.Add("@IdError", 0, ParameterDirection.Output)
        gParametros.Add("@UsuarioActual", GLOBAL_IdIdentidad)
        gParametros.Add("@NomPrograma", GLOBAL_NombreAplicacion)
        gParametros.Add("@NomFormulario", formulario)

        If excepcion.InnerException Is Nothing Then
            gParametros.Add("@DescError", "EX: " & excepcion.Source & " " & excepcion.Message & "; MA: " & mensajeAdicional)
        Else
            gParametros.Add("@DescError", "EX: " & excepcion.Source & " " & excepcion.Message & "; " & "IEX: " & excepcion.InnerException.Source & " " & excepcion.InnerException.Message & "; MA: " & mensajeAdicional)
        End If

        gParametros.Add("@NomProcedimiento", excepcion.TargetSite.Name)

        Try
            If GLOBAL_Conexion IsNot Nothing Then
                Datos.Execute("up_ControlErrores_Insert", gParametros)
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Convenience overloads: each forwards the exception and form, using True for mostrar when it
    ''' is omitted and an empty extra message.
    ''' </summary>
    Public Overloads Shared Sub Log(ByVal excepcion As Exception, ByRef formulario As ControlUX.GalvaraForm)
        Log(excepcion, formulario, True, String.Empty)
    End Sub
    Public Overloads Shared Sub Log(ByVal excepcion As Exception, ByRef formulario As System.Windows.Forms.Form, ByVal mostrar As Boolean)
        Log(excepcion, formulario, mostrar, String.Empty)
    End Sub
    Public Overloads Shared Sub Log(ByVal excepcion As Exception, ByRef formulario As ControlUX.GalvaraForm, ByVal mostrar As Boolean)
        Log(excepcion, formulario, mostrar, String.Empty)
    End Sub
    Public Overloads Shared Sub Log(ByVal excepcion As Exception, ByRef formulario As ControlUX.GalvaraFormBusqueda)
        Log(excepcion, formulario, True, String.Empty)
    End Sub
    Public Overloads Shared Sub Log(ByVal excepcion As Exception, ByRef formulario As ControlUX.GalvaraFormBusqueda, ByVal mostrar As Boolean)
        Log(excepcion, formulario, mostrar, String.Empty)
    End Sub
    Public Overloads Shared Sub Log(ByVal excepcion As Exception, ByRef formulario As ControlUX.GalvaraFormModi)
        Log(excepcion, formulario, True, String.Empty)
    End Sub
    Public Overloads Shared Sub Log(ByVal excepcion As Exception, ByRef formulario As ControlUX.GalvaraFormModi, ByVal mostrar As Boolean)
        Log(excepcion, formulario, mostrar, String.Empty)
    End Sub
    Public Overloads Shared Sub Log(ByVal excepcion As Exception, ByRef formulario As System.Windows.Forms.Form)
        Log(excepcion, formulario, True, String.Empty)
    End Sub

    Public Overloads Shared Sub LogModulo(ByVal excepcion As Exception, ByRef objeto As Object, ByVal mostrar As Boolean, ByVal mensajeAdicional As String)

        Dim gParametros As New Datos.GestorParametros

        If mostrar Then
            MsgBox("Atención, se ha producido un error: " & vbCrLf & vbCrLf & excepcion.Source & " --> " & excepcion.Message & " " & mensajeAdicional, MsgBoxStyle.Exclamation, "Control de errores")
        End If

        'Almacena el error en el servidor
        gParametros.Add("@IdError", 0, ParameterDirection.Output)
        gParametros.Add("@FechaHora", DateTime.Now)
        gParametros.Add("@UsuarioActual", GLOBAL_IdIdentidad)
        gParametros.Add("@NomPrograma", GLOBAL_NombreAplicacion)
        ' Example: an object of class Calculo stores Calculo; Nothing stores an empty string. IIf
        ' evaluates both branches, which is harmless here because TypeName accepts Nothing.
        gParametros.Add("@NomFormulario", IIf(objeto Is Nothing, String.Empty, TypeName(objeto)))

        If excepcion.InnerException Is Nothing Then
            gParametros.Add("@DescError", "EX: " & excepcion.Source & " " & excepcion.Message & "; MA: " & mensajeAdicional)
        Else
            gParametros.Add("@DescError", "EX: " & excepcion.Source & " " & excepcion.Message & "; " & "IEX: " & excepcion.InnerException.Source & " " & excepcion.InnerException.Message & "; MA: " & mensajeAdicional)
        End If

        gParametros.Add("@NomProcedimiento", excepcion.TargetSite.Name)

        Try
            If GLOBAL_Conexion IsNot Nothing Then
                Datos.Execute("up_ControlErrores_Insert", gParametros)
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Shortcut with no calling object, showing the message; the next overload lets the caller
    ''' suppress it.
    ''' </summary>
    Public Overloads Shared Sub LogModulo(ByVal excepcion As Exception)
        LogModulo(excepcion, Nothing, True, String.Empty)
    End Sub

    Public Overloads Shared Sub LogModulo(ByVal excepcion As Exception, ByVal mostrar As Boolean)
        LogModulo(excepcion, Nothing, mostrar, String.Empty)
    End Sub

    Public Overloads Shared Sub LogModulo(ByVal excepcion As Exception, ByRef objeto As Object)
        LogModulo(excepcion, objeto, True, String.Empty)
    End Sub
    Public Overloads Shared Sub LogModulo(ByVal excepcion As Exception, ByRef objeto As Object, ByVal mostrar As Boolean)
        LogModulo(excepcion, objeto, mostrar, String.Empty)
    End Sub


End Class
End Namespace
