Imports Recursos
Imports Recursos.Comun
Imports Recursos.ModuloArchivos

''' <summary>
''' The files of the owners of PropiedadesDatos in thumbnails ("Ver archivos en miniatura"): each
''' file is fetched to the temporary ARCHIVOS folder, where GestorArchivos2.AbrirArchivo puts
''' it too, and a picture shows itself, any other file its type's icon. The window only shows and
''' opens (Ver): no new file and no deletion. The framework opens it by name from General.dll.
''' </summary>
Public Class Archivos2ModoVisorForm
    Inherits Archivos2Form

    Private uxColumnMiniatura As DataGridViewImageColumn

    Public Sub New()
        MyBase.New()
        PropiedadesVisuales.ModoVisor = True
        PropiedadesVisuales.OcultarBotonNuevo = True
        PropiedadesVisuales.OcultarBotonEliminar = True
        uxColumnMiniatura = New DataGridViewImageColumn
        uxColumnMiniatura.Name = "uxColumnMiniatura"
        uxColumnMiniatura.HeaderText = "Miniatura"
        uxColumnMiniatura.Width = 100
        uxColumnMiniatura.ImageLayout = DataGridViewImageCellLayout.Zoom
        uxColumnMiniatura.DefaultCellStyle.NullValue = Nothing
        uxgrd.Columns.Insert(0, uxColumnMiniatura)
        uxgrd.RowTemplate.Height = 100
        Me.Text = "Archivos en miniatura"
    End Sub

    Private Sub uxgrd_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles uxgrd.DataBindingComplete
        Try
            Dim myGestorArchivos As New GestorArchivos2
            For Each myFila As DataGridViewRow In uxgrd.Rows
                Dim myRegistro As DataRow = CType(myFila.DataBoundItem, DataRowView).Row
                Dim sRuta As String = WindowsAPI.CogerCarpetaTemporalGalvara & "\ARCHIVOS\" & CStr(myRegistro("IdArchivo")) & CStr(myRegistro("Documento"))
                myGestorArchivos.DescargarArchivo(CInt(myRegistro("IdArchivo")), sRuta, Nothing, False, False)
                myFila.Cells(uxColumnMiniatura.Index).Value = Miniatura(sRuta, CStr(myRegistro("Documento")))
            Next
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The picture of the file at ruta, 96 pixels wide; the icon of its type when it is no picture.
    ''' </summary>
    Private Shared Function Miniatura(ByVal ruta As String, ByVal documento As String) As Image
        Try
            Using myImagen As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(ruta)))
                Return New Bitmap(myImagen, 96, Math.Max(1, 96 * myImagen.Height \ myImagen.Width))
            End Using
        Catch ex As ArgumentException
            Return WindowsAPI.ObtenerIconoArchivo(documento, 0)
        End Try
    End Function

End Class
