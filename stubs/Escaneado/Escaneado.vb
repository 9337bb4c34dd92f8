' Stands in for the scanning library Escaneado (EscanearForm), which can't be had here. There is no
' scanner: the window lets the user pick an already scanned file (PDF or image), copies it where
' the scan would have been saved and reports it as the scan's result.
Imports System.IO
Imports System.Windows.Forms

Namespace Escaneado

    Public Class EscanearForm
        Inherits Form

        Public Enum Resoluciones
            Resolucion100 = 100
            Resolucion150 = 150
            Resolucion200 = 200
            Resolucion250 = 250
            Resolucion300 = 300
        End Enum

        Public Enum Colores
            BlancoYNegro
            GrisesDe255
            Color
        End Enum

        Public Enum Porcentajes
            Porcentaje_0 = 0
            Porcentaje_50 = 50
            Porcentaje_100 = 100
        End Enum

        Public Enum Formatos
            PDF
            TIF
            JPG
        End Enum

        Public Event FinGuardado As EventHandler

        Public Property Resolucion As Resoluciones
        Public Property Color As Colores
        Public Property Brillo As Porcentajes
        Public Property Contraste As Porcentajes
        Public Property Formato As Formatos
        Public Property UsarAlimentadorAutomatico As Boolean
        Public Property ReconocerCodigoBarras As Boolean
        Public Property RutaGuardar As String = String.Empty
        Public Property NombreArchivo As String = String.Empty
        Public Property RutaAñadir As String = String.Empty
        Public Property ArchivoAñadir As String = String.Empty
        Public Property BloquearControles As Boolean

        ''' <summary>One row per saved file: RutaCompleta, Imagen (file name) and CodigoBarras.</summary>
        Public ReadOnly Property DataTable As New DataTable

        Public Sub New()
            DataTable.Columns.Add("RutaCompleta", GetType(String))
            DataTable.Columns.Add("Imagen", GetType(String))
            DataTable.Columns.Add("CodigoBarras", GetType(String))
            Text = "Escanear"
            Dim boton As New Button With {.Text = "Seleccionar documento escaneado...", .Dock = DockStyle.Top, .Height = 40}
            AddHandler boton.Click, AddressOf Seleccionar
            Controls.Add(New Label With {.Text = "No hay escáner conectado.", .Dock = DockStyle.Fill})
            Controls.Add(boton)
        End Sub

        Private Sub Seleccionar(ByVal sender As Object, ByVal e As EventArgs)
            Using dlg As New OpenFileDialog With {.Filter = "Documentos (*.pdf;*.tif;*.jpg)|*.pdf;*.tif;*.jpg|Todos (*.*)|*.*"}
                If dlg.ShowDialog(Me) = DialogResult.OK Then Guardar(dlg.FileName)
            End Using
        End Sub

        ''' <summary>Copies the document to RutaGuardar\NombreArchivo (or RutaAñadir\ArchivoAñadir) and raises FinGuardado.</summary>
        Public Sub Guardar(ByVal origen As String)
            Dim carpeta As String = If(RutaGuardar <> String.Empty, RutaGuardar, RutaAñadir)
            Dim nombre As String = If(RutaGuardar <> String.Empty, NombreArchivo, ArchivoAñadir)
            If nombre = String.Empty Then nombre = Path.GetFileNameWithoutExtension(origen)
            nombre &= "." & Formato.ToString().ToLower()
            Directory.CreateDirectory(carpeta)
            Dim destino As String = Path.Combine(carpeta, nombre)
            File.Copy(origen, destino, True)
            DataTable.Rows.Add(destino, nombre, DBNull.Value)
            RaiseEvent FinGuardado(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
