Imports System.Security

Namespace Comun
    ''' <summary>
    ''' Both methods build small XML documents by string concatenation, so element order and nesting
    ''' are fixed by the code rather than by a serializer.
    ''' </summary>
    Public Class TareaXML

        ''' <summary>
        ''' Packs a path, a file name and the file bytes into one Tarea document and returns it as a
        ''' string.
        ''' </summary>
        Public Shared Function xmlIntercambioArchivoClienteServidor(ByVal ruta As String, ByVal nombreArchivo As String, ByVal archivo() As Byte) As String
            Dim xml, str As String

            Try
                ' The declaration is written literally; no XML writer checks the result.
                str = "<?xml version=""1.0"" standalone=""yes""?>"
                str = str & "<Tarea>"
                ' Escaping keeps characters such as < and & in the path from breaking the markup.
                str = str & "<Ruta>" & SecurityElement.Escape(ruta) & "</Ruta>"
                str = str & "<Nombre>" & SecurityElement.Escape(nombreArchivo) & "</Nombre>"
                ' Every 3 bytes become 4 Base64 characters. A null array throws, so this returns
                ' Nothing.
                str = str & "<Archivo>" & Convert.ToBase64String(archivo) & "</Archivo>"
                str = str & "</Tarea>"
                xml = str
            Catch ex As Exception
                ' After logging, the caller receives Nothing instead of an exception and must
                ' check for it.
                ControlErrores.LogModulo(ex)
                xml = Nothing
            End Try

            Return xml
        End Function

        ''' <summary>
        ''' Builds a Tarea document holding only the escaped Ruta element, with no Nombre or
        ''' Archivo.
        ''' </summary>
        Public Shared Function xmlIntercambioArchivoServidorCliente(ByVal ruta As String) As String
            Dim xml, str As String

            Try
                str = "<?xml version=""1.0"" standalone=""yes""?>"
                str = str & "<Tarea>"
                ' A Nothing path escapes to Nothing, which concatenates as an empty string, giving
                ' an empty Ruta element.
                str = str & "<Ruta>" & SecurityElement.Escape(ruta) & "</Ruta>"
                str = str & "</Tarea>"
                xml = str
            Catch ex As Exception
                ControlErrores.LogModulo(ex)
                xml = Nothing
            End Try

            Return xml
        End Function

    End Class
End Namespace
