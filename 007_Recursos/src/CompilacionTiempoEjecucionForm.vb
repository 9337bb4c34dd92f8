' Lets the user type or paste Visual Basic source, compiles it at run time into a library with the
' VB CodeDOM provider, creates an instance of a named public class and calls one of its methods by
' reflection. Loading the form fills every input with a sample that compiles and runs as it
' stands. The compile button calls CompilarYEjecutar, which reads the text boxes and writes
' compiler output, errors and status lines into the messages box. Arguments come from a
' semicolon-separated list and are converted to the types of the method's parameters.
Imports System.CodeDom.Compiler
Imports System.Reflection
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.WindowsAPI
Imports Recursos.Comun.ControlErrores

Public Class CompilacionTiempoEjecucionForm


    '---------------------------------------------------------------------------------------
    ' Procedimiento : CompilacionTiempoRealForm_Load
    ' Creado el     : 16-12-2017
    ' Argumentos    : sender As System.Object
    '                 e As System.EventArgs
    '---------------------------------------------------------------------------------------
    Private Sub CompilacionTiempoRealForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CargaIconos(Me)

        ' Semicolon-separated; CompilarYEjecutar splits this on ';' and trims each name before
        ' adding it as a reference.
        uxtxtReferencias.Valor = "mscorlib.dll;System.dll;System.Data.dll;System.Windows.Forms.dll;System.Xml.dll"

        ' The sample divides 21 by 6 with VB's / operator, which yields the Double 3.5, so the
        ' message box shows 3.5 with the current culture's decimal separator.
        uxtxtCodigoFuente.Valor = "Imports Microsoft.VisualBasic.Interaction" & vbCrLf & _
                                   "Imports Microsoft.VisualBasic" & vbCrLf & _
                                   vbCrLf & _
                                   "Namespace RuntimeCompiled" & vbCrLf & _
                                   vbCrLf & _
                                   " Public Class CompiledClass" & vbCrLf & _
                                   vbCrLf & _
                                   "  Public Sub Execute()" & vbCrLf & _
                                   vbCrLf & _
                                   "   Dim i As Integer = 6" & vbCrLf & _
                                   "   Dim x As Integer = 21" & vbCrLf & _
                                   vbCrLf & _
                                   "   MsgBox(""El resultado de x/i es: "" & CStr(x / i), MsgBoxStyle.Information, ""Información"")" & vbCrLf & _
                                   vbCrLf & _
                                   "  End Sub" & vbCrLf & _
                                   vbCrLf & _
                                   " End Class" & vbCrLf & _
                                   vbCrLf & _
                                   "End Namespace" & vbCrLf

        ' These three must match the sample's Namespace, Class and Sub, because the instance is
        ' created from namespace & "." & class and the method is looked up by its name alone.
        uxtxtEspacioDeNombres.Valor = "RuntimeCompiled"
        uxtxtClasePublica.Valor = "CompiledClass"
        uxtxtMetodo.Valor = "Execute"

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedimiento : CompilarYEjecutar
    ' Creado el     : 16-12-2017
    '---------------------------------------------------------------------------------------
    Private Sub CompilarYEjecutar()

        Dim Provider As New Microsoft.VisualBasic.VBCodeProvider
        Dim Parameters = New CompilerParameters
        Dim TempFiles As TempFileCollection = New TempFileCollection(CogerCarpetaTemporalGalvara.TrimEnd("\"c))
        ' This first result is only a placeholder; the compile call below replaces it.
        Dim CResults As CompilerResults = New CompilerResults(TempFiles)
        Dim CompiledAssembly As Object = Nothing
        ' Both flags start False and are set True by the catch blocks when a step fails, which
        ' suppresses the success message. i is the parameter position and starts at 0.
        Dim Instanciado = False, Invocado = False, i As Int32

        Try

            ' Cleared so the box shows only this run's messages.
            uxtxtMensajes.Valor = String.Empty

            ' Trimming first gives exactly one separator: a folder of "C:\Temp\" or "C:\Temp" both
            ' give "C:\Temp\runtimecompiled.dll".
            Parameters.OutputAssembly = CogerCarpetaTemporalGalvara.TrimEnd("\"c) & "\runtimecompiled.dll"

            For Each _
                Assem As String In _
                    uxtxtReferencias.Valor.Split(";"c) ' Importar los ensamblamos de las referencias

                Parameters.ReferencedAssemblies.Add(Assem.Trim)

            Next

            Parameters.WarningLevel = 3
            Parameters.CompilerOptions = "/target:library /optimize"
            Parameters.GenerateExecutable = False
            Parameters.GenerateInMemory = True

            ' Compilar el código fuente
            CResults = Provider.CompileAssemblyFromSource(Parameters, {uxtxtCodigoFuente.Valor})

            ' Escribir la salida de la consola
            For Each _
                Line As String In _
                    CResults.Output

                uxtxtMensajes.Valor &= Line & vbCrLf

            Next

            ' Errors also holds warnings (entries with IsWarning set), so a warning reported at
            ' level 3 also stops the run here.
            If CResults.Errors.Count > 0 Then

                For Each _
                    CompileError As CompilerError In _
                        CResults.Errors

                    uxtxtMensajes.Valor &= String.Format("{0}: {1}" & vbCrLf, _
                                                             CompileError.ErrorNumber, _
                                                             CompileError.ErrorText)

                Next

                uxtxtMensajes.Valor &= "Hay errores de compilación. No se puede ejecutar." & vbCrLf

                Exit Sub

            End If

            Try

                ' Assembly.CreateInstance returns Nothing when no type has that full name, and the
                ' instance is created through its parameterless constructor.
                CompiledAssembly = _
                    CResults.CompiledAssembly.CreateInstance(uxtxtEspacioDeNombres.Valor & "." & _
                            uxtxtClasePublica.Valor)

            Catch

                ' Despite its name, Instanciado marks a failure. The invocation block still runs,
                ' and with a Nothing instance it also adds the "could not invoke" message.
                uxtxtMensajes.Valor &= String.Format("No se pudo instanciar {0}.{1}. No se puede ejecutar." & vbCrLf, _
                                                         uxtxtEspacioDeNombres.Valor, _
                                                         uxtxtClasePublica.Valor)

                Instanciado = True

            End Try

            Try

                ' An empty box invokes with no arguments, which suits only a method that takes
                ' none.
                If uxtxtParametros.Valor <> String.Empty Then

                    Dim Parametros = uxtxtParametros.Valor.Split(";"c)
                    Dim ValoresMetodo(Parametros.Length - 1) As Object
                    ' GetMethod matches by name only, so a missing or overloaded name throws and
                    ' is reported by the catch below.
                    Dim InfoParametros As ParameterInfo() = CompiledAssembly.GetType.GetMethod(uxtxtMetodo.Valor).GetParameters()

                    For Each _
                        Parametro As String In _
                            Parametros

                        ' The type is matched by a substring of its full name, so "Int" also
                        ' catches Int16 and Int64, and each is converted to its declared integer
                        ' type. A parameter of any other type gets no value, so its slot stays
                        ' Nothing.
                        If InfoParametros(i).ParameterType.FullName.Contains("Int") Then

                            ' A ByRef or Nullable parameter is unwrapped to its base type first.
                            ' Example: "7" becomes 7D and then Int32 7; "2.6" becomes 3, since
                            ' Convert rounds rather than truncates.
                            Dim TipoParametro As Type = If(InfoParametros(i).ParameterType.IsByRef, InfoParametros(i).ParameterType.GetElementType, InfoParametros(i).ParameterType)
                            TipoParametro = If(Nullable.GetUnderlyingType(TipoParametro), TipoParametro)
                            ValoresMetodo(i) = Convert.ChangeType(CDec(Parametro.Trim), TipoParametro)

                        ElseIf InfoParametros(i).ParameterType.FullName.Contains("Single") Then

                            ' CSng and CDbl parse with the current culture, so the decimal
                            ' separator depends on the machine's settings.
                            ValoresMetodo(i) = CSng(Parametro.Trim)

                        ElseIf InfoParametros(i).ParameterType.FullName.Contains("Double") Then

                            ValoresMetodo(i) = CDbl(Parametro.Trim)

                        ElseIf InfoParametros(i).ParameterType.FullName.Contains("String") Then

                            ValoresMetodo(i) = Parametro.Trim

                        End If

                        ' Values are matched to parameters by position. More values than
                        ' parameters makes InfoParametros(i) throw; fewer makes Invoke reject the
                        ' array. Both cases end in the catch below.
                        i += 1

                    Next

                    ' Values that a ByRef parameter writes back go into ValoresMetodo and are not
                    ' read afterwards.
                    CompiledAssembly.GetType.GetMethod(uxtxtMetodo.Valor).Invoke(CompiledAssembly, ValoresMetodo)

                Else

                    CompiledAssembly.GetType.GetMethod(uxtxtMetodo.Valor).Invoke(CompiledAssembly, Nothing)

                End If

            Catch

                uxtxtMensajes.Valor &= String.Format("No se pudo invocar {0}. No se puede ejecutar." & vbCrLf, _
                                                         uxtxtMetodo.Valor)

                Invocado = True

            End Try

            ' Success is reported only when neither catch block ran.
            If Not Instanciado AndAlso _
               Not Invocado Then

                uxtxtMensajes.Valor &= "El código fuente se ha compilado y ejecutado correctamente." & vbCrLf

            End If

        Catch ex As Exception

            ' Any other exception, such as a failure to set up the compiler, lands here and is
            ' passed to Log together with the form.
            uxtxtMensajes.Valor &= "Se produjo un error general." & vbCrLf

            Log(ex, Me)

        End Try

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedimiento : uxbtnPegarDesdePortapapeles_Click
    ' Creado el     : 16-12-2017
    ' Argumentos    : sender As System.Object
    '                 e As System.EventArgs
    '---------------------------------------------------------------------------------------
    Private Sub uxbtnPegarDesdePortapapeles_Click(ByVal sender As System.Object, _
                                                  ByVal e As System.EventArgs) Handles uxbtnPegarDesdePortapapeles.Click

        ' When the clipboard holds no text, the current source is left unchanged.
        If My.Computer.Clipboard.ContainsText Then

            uxtxtCodigoFuente.Valor = My.Computer.Clipboard.GetText

        End If

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedimiento : uxbtnCompilarYEjecutar_Click
    ' Creado el     : 16-12-2017
    ' Argumentos    : sender As System.Object
    '                 e As System.EventArgs
    '---------------------------------------------------------------------------------------
    Private Sub uxbtnCompilarYEjecutar_Click(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) Handles uxbtnCompilarYEjecutar.Click

        ' The button is the only path in this form that compiles and runs the source.
        CompilarYEjecutar()

    End Sub

End Class
