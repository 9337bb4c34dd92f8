' Stands in for SevenZipSharp (namespace SevenZip, a wrapper of 7z.dll), which can't be had here.
' The archive is read by SharpCompress (7z, zip, rar, tar); the 7z.dll path is kept but not needed.
Imports SharpCompress.Archives
Imports SharpCompress.Common

Namespace SevenZip

    Public MustInherit Class SevenZipBase
        Private Shared sRutaLibreria As String

        Public Shared Sub SetLibraryPath(ByVal libraryPath As String)
            sRutaLibreria = libraryPath
        End Sub
    End Class

    Public Class SevenZipExtractor
        Inherits SevenZipBase
        Implements IDisposable

        Private ReadOnly sArchivo As String

        Public Sub New(ByVal archiveFullName As String)
            sArchivo = archiveFullName
        End Sub

        Public Sub ExtractArchive(ByVal directory As String)
            IO.Directory.CreateDirectory(directory)
            Using archivo As IArchive = ArchiveFactory.Open(sArchivo)
                For Each entrada As IArchiveEntry In archivo.Entries
                    If Not entrada.IsDirectory Then
                        entrada.WriteToDirectory(directory, New ExtractionOptions With {.ExtractFullPath = True, .Overwrite = True})
                    End If
                Next
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
