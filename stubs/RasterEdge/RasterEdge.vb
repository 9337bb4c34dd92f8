' Stands in for RasterEdge XDoc.PDF, which can't be had here. PDFOptimizer.Optimize rewrites the
' PDF with its streams compressed (iTextSharp); the image options are kept but images are not
' resampled.
Imports System.IO

Namespace RasterEdge.XDoc.PDF

    Public Enum ImageDownsampleMode
        None
        Average
        Bicubic
        Subsampling
    End Enum

    Public Enum PDFCompression
        None
        CCITT_G4
        JPEG
        Flate
    End Enum

    Public Enum JPEGImageQualityLevel
        Low
        Medium
        High
    End Enum

    Public Class ImageOptions
        Public Property DownsampleMode As ImageDownsampleMode
        Public Property MaxResolutionLimit As Integer
        Public Property TargetResolution As Integer
        Public Property KeepCompressionMode As Boolean
        Public Property Compression As PDFCompression
        Public Property JPEGImageQualityLevel As JPEGImageQualityLevel
    End Class

    Public Class PDFOptimizeOptions
        Public ReadOnly Property MonochromeImageOptions As New ImageOptions
        Public ReadOnly Property GrayscaleImageOptions As New ImageOptions
        Public ReadOnly Property ColorImageOptions As New ImageOptions
    End Class

    Public Class PDFOptimizer
        ''' <summary>
        ''' The options argument is never read: unlike RasterEdge, which downsamples and
        ''' recompresses images by these settings, the only change asked of iTextSharp here is full
        ''' compression.
        ''' </summary>
        Public Shared Sub Optimize(ByVal inputFilePath As String, ByVal outputFilePath As String, ByVal options As PDFOptimizeOptions)
            Dim lector As New iTextSharp.text.pdf.PdfReader(inputFilePath)
            Try
                Using fs As New FileStream(outputFilePath, FileMode.Create)
                    Dim sello As New iTextSharp.text.pdf.PdfStamper(lector, fs)
                    sello.SetFullCompression()
                    sello.Close()
                End Using
            Finally
                lector.Close()
            End Try
        End Sub
    End Class

End Namespace
