' Records the files produced for a run. Each ArchivoGenerado ties a file's folder path and name to
' two DataRow objects: one for the report and one for the source element it came from.
' ArchivoGeneradoColeccion is a plain list of these, with one extra Add overload that builds and
' appends an entry in a single call.
Imports Recursos.Comun.Compresion7Zip

Namespace EnviosEmail

    Public Class ArchivoGeneradoColeccion
        Inherits List(Of ArchivoGenerado)

#Region " Métodos "

        ''' <summary>
        ''' The rows are passed ByRef but only read, so the caller's variables stay as they were.
        ''' The entry keeps the same DataRow objects rather than copies. The inner Add has a single
        ''' ArchivoGenerado argument, so it resolves to List.Add instead of calling itself. The new
        ''' item is returned so the caller can keep using it.
        ''' </summary>
        Public Overloads Function Add(ByRef dataRowInforme As DataRow, ByRef dataRowElementoOrigen As DataRow, ByVal ruta As String, ByVal nombre As String) As ArchivoGenerado

            Dim archivoGenerado As New ArchivoGenerado
            archivoGenerado.DataRowInforme = dataRowInforme
            archivoGenerado.DataRowElementoOrigen = dataRowElementoOrigen
            archivoGenerado.Ruta = ruta
            archivoGenerado.Nombre = nombre

            Add(archivoGenerado)

            Return archivoGenerado

        End Function

#End Region 'Métodos

    End Class

    Public Class ArchivoGenerado

#Region " Declaraciones "
        Private _DataRowInforme As DataRow
        Private _DataRowElementoOrigen As DataRow
        Private _Ruta As String
        Private _Nombre As String
#End Region 'Declaraciones

#Region " Propiedades "
        Public Property DataRowInforme() As DataRow
            Get
                Return _DataRowInforme
            End Get
            Set(ByVal value As DataRow)
                _DataRowInforme = value
            End Set
        End Property

        Public Property DataRowElementoOrigen() As DataRow
            Get
                Return _DataRowElementoOrigen
            End Get
            Set(ByVal value As DataRow)
                _DataRowElementoOrigen = value
            End Set
        End Property

        Public Property Ruta() As String
            Get
                Return _Ruta
            End Get
            Set(ByVal Value As String)
                _Ruta = Value
            End Set
        End Property

        Public Property Nombre() As String
            Get
                Return _Nombre
            End Get
            Set(ByVal value As String)
                _Nombre = value
            End Set
        End Property

#End Region
    End Class

End Namespace
