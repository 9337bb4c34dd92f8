Imports System.IO
Imports System.Windows.Forms

Namespace Comun

''' <summary>
''' Exportación a Excel, plantillas de Word y correo de Outlook. Office se alcanza en tiempo de
''' ejecución con CreateObject ("Excel.Application", "Word.Application", "Outlook.Application"),
''' sin ensamblados de interoperabilidad.
''' </summary>
Public Module Office

#Region " Nombres de archivo "

    ''' <summary>
    ''' Sufijo único para nombres de archivo, con la fecha y hora hasta los milisegundos
    ''' (yyyyMMddHHmmssfff).
    ''' </summary>
    Public Function GeneraNombreArchivo() As String
        Return Now.ToString("yyyyMMddHHmmssfff")
    End Function

#End Region

#Region " Excel "

    ''' <summary>
    ''' Abre Excel con la plantilla indicada, o con un libro nuevo si no hay plantilla, y devuelve
    ''' la aplicación.
    ''' </summary>
    Public Function CreaExcel(ByVal rutaPlantilla As String, ByVal visible As Boolean) As Object
        Dim aplicacionExcel As Object = CreateObject("Excel.Application")
        If String.IsNullOrEmpty(rutaPlantilla) Then
            aplicacionExcel.Workbooks.Add()
        Else
            aplicacionExcel.Workbooks.Open(rutaPlantilla)
        End If
        aplicacionExcel.Visible = visible
        Return aplicacionExcel
    End Function

    ''' <summary>
    ''' Exporta las columnas visibles de la rejilla, en el orden en que se ven, con sus cabeceras,
    ''' y muestra el libro. Con guardar, el libro se guarda además como nombreArchivo.xlsx en la
    ''' carpeta temporal.
    ''' </summary>
    Public Sub ExportaAExcel(ByVal rejilla As DataGridView, ByVal titulo As String, ByVal nombreArchivo As String, ByVal guardar As Boolean)
        Dim columnas As New List(Of DataGridViewColumn)
        For Each columna As DataGridViewColumn In rejilla.Columns
            If columna.Visible Then columnas.Add(columna)
        Next
        columnas.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))

        Dim tabla As New DataTable
        Dim campos(columnas.Count - 1) As String
        Dim cabeceras(columnas.Count - 1) As String
        For i As Integer = 0 To columnas.Count - 1
            campos(i) = "c" & i
            cabeceras(i) = columnas(i).HeaderText
            tabla.Columns.Add(campos(i), GetType(Object))
        Next
        For Each fila As DataGridViewRow In rejilla.Rows
            If Not fila.IsNewRow Then
                Dim valores(columnas.Count - 1) As Object
                For i As Integer = 0 To columnas.Count - 1
                    valores(i) = fila.Cells(columnas(i).Index).Value
                Next
                tabla.Rows.Add(valores)
            End If
        Next

        ExportaTabla(tabla, campos, cabeceras, titulo, Nothing, nombreArchivo, guardar, True, Nothing, 1, 4, True)
    End Sub

    ''' <summary>
    ''' Exporta los campos de la tabla, con su nombre como cabecera, bajo el título, y muestra el
    ''' libro.
    ''' </summary>
    Public Sub ExportaAExcel(ByVal tabla As DataTable, ByVal campos() As String, ByVal titulo As String, ByVal nombreArchivo As String, ByVal guardar As Boolean)
        ExportaTabla(tabla, campos, campos, titulo, Nothing, nombreArchivo, guardar, True, Nothing, 1, 4, True)
    End Sub

    ''' <summary>
    ''' Exporta los campos de la tabla bajo el título y aplica después los rangos (textos,
    ''' formatos, colores, bordes). La cabecera va en la fila 4 y los datos desde la fila 5, a
    ''' partir de la columna B.
    ''' </summary>
    Public Sub ExportaAExcel(ByVal tabla As DataTable, ByVal campos() As String, ByVal titulo As String, ByVal rangos As InfoRangoExcelColeccion,
                                    ByVal nombreArchivo As String, ByVal guardar As Boolean, ByVal mostrar As Boolean)
        ExportaTabla(tabla, campos, campos, titulo, rangos, nombreArchivo, guardar, mostrar, Nothing, 1, 4, True)
    End Sub

    ''' <summary>
    ''' Exporta los campos de la tabla en el libro abierto de aplicacionExcel (o en uno nuevo) y
    ''' aplica después los rangos. La cabecera va en la fila filaCabecera y cada registro en las
    ''' filas siguientes; el campo i va en la columna columnaInicial + 1 + i. Varias llamadas
    ''' pueden escribir bloques en el mismo libro; mostrar lo enseña al terminar.
    ''' </summary>
    Public Sub ExportaAExcel(ByVal tabla As DataTable, ByVal campos() As String, ByVal rangos As InfoRangoExcelColeccion, ByVal nombreArchivo As String,
                                    Optional ByVal guardar As Boolean = False, Optional ByVal mostrar As Boolean = False,
                                    Optional ByVal aplicacionExcel As Object = Nothing, Optional ByVal columnaInicial As Integer = 0,
                                    Optional ByVal filaCabecera As Integer = 1, Optional ByVal mostrarCabeceras As Boolean = True)
        ExportaTabla(tabla, campos, campos, String.Empty, rangos, nombreArchivo, guardar, mostrar, aplicacionExcel, columnaInicial, filaCabecera, mostrarCabeceras)
    End Sub

    Private Sub ExportaTabla(ByVal tabla As DataTable, ByVal campos() As String, ByVal cabeceras() As String, ByVal titulo As String,
                                    ByVal rangos As InfoRangoExcelColeccion, ByVal nombreArchivo As String, ByVal guardar As Boolean, ByVal mostrar As Boolean,
                                    ByVal aplicacionExcel As Object, ByVal columnaInicial As Integer, ByVal filaCabecera As Integer, ByVal mostrarCabeceras As Boolean)
        If aplicacionExcel Is Nothing Then aplicacionExcel = CreaExcel(String.Empty, False)
        Dim hoja As Object = aplicacionExcel.Worksheets(1)

        If Not String.IsNullOrEmpty(titulo) AndAlso filaCabecera > 2 Then
            hoja.Cells(filaCabecera - 2, columnaInicial + 1).Value = titulo
            hoja.Cells(filaCabecera - 2, columnaInicial + 1).Font.Bold = True
        End If

        If mostrarCabeceras Then
            For j As Integer = 0 To campos.Length - 1
                hoja.Cells(filaCabecera, columnaInicial + 1 + j).Value = cabeceras(j)
                hoja.Cells(filaCabecera, columnaInicial + 1 + j).Font.Bold = True
                hoja.Cells(filaCabecera, columnaInicial + 1 + j).BorderAround(1, 2)
            Next
        End If

        For i As Integer = 0 To tabla.Rows.Count - 1
            For j As Integer = 0 To campos.Length - 1
                Dim valor As Object = tabla.Rows(i)(campos(j))
                If valor IsNot DBNull.Value Then hoja.Cells(filaCabecera + 1 + i, columnaInicial + 1 + j).Value = valor
            Next
        Next

        If rangos IsNot Nothing Then
            For Each rango As InfoRangoExcel In rangos
                AplicaRango(hoja, rango)
            Next
        End If

        If guardar AndAlso Not String.IsNullOrEmpty(nombreArchivo) Then
            aplicacionExcel.ActiveWorkbook.SaveAs(WindowsAPI.CogerCarpetaTemporalGalvara() & "\" & nombreArchivo & ".xlsx")
        End If
        If mostrar Then aplicacionExcel.Visible = True
    End Sub

    ''' <summary>
    ''' Abre en Excel el CSV (separado por punto y coma, en la codificación ANSI del sistema) y
    ''' muestra el libro.
    ''' </summary>
    Public Sub ConvertirCsvEnExcel(ByVal rutaCsv As String)
        Dim aplicacionExcel As Object = CreaExcel(String.Empty, False)
        Dim hoja As Object = aplicacionExcel.Worksheets(1)
        Dim fila As Integer = 1
        For Each linea As String In File.ReadAllLines(rutaCsv, System.Text.Encoding.Default)
            Dim campos() As String = linea.Split(";"c)
            For j As Integer = 0 To campos.Length - 1
                If campos(j) <> String.Empty Then hoja.Cells(fila, j + 1).Value = campos(j)
            Next
            fila += 1
        Next
        aplicacionExcel.Visible = True
    End Sub

    Private Sub AplicaRango(ByVal hoja As Object, ByVal rango As InfoRangoExcel)
        Dim celdas As Object = hoja.Range(hoja.Cells(rango.FilaInicio, rango.ColumnaInicio), hoja.Cells(rango.FilaFin, rango.ColumnaFin))

        If rango.Valor IsNot Nothing Then
            If rango.FilaInicio <> rango.FilaFin OrElse rango.ColumnaInicio <> rango.ColumnaFin Then celdas.Merge()
            hoja.Cells(rango.FilaInicio, rango.ColumnaInicio).Value = rango.Valor
        End If
        If Not String.IsNullOrEmpty(rango.Formato) Then celdas.NumberFormat = rango.Formato
        If rango.TamañoFuente > 0 Then celdas.Font.Size = rango.TamañoFuente
        If rango.Negrita Then celdas.Font.Bold = True
        If rango.Cursiva Then celdas.Font.Italic = True
        If rango.Subrayado Then celdas.Font.Underline = True
        If rango.ColorFuente <> InfoRangoExcel.ColorExcel.Ninguno Then celdas.Font.Color = CInt(rango.ColorFuente)
        If rango.ColorFondo <> InfoRangoExcel.ColorExcel.Ninguno Then celdas.Interior.Color = CInt(rango.ColorFondo)
        If rango.Alineacion <> InfoRangoExcel.AlineacionHorizontalExcel.Ninguna Then celdas.HorizontalAlignment = CInt(rango.Alineacion)
        If rango.Bordes Then celdas.BorderAround(1, 2)
    End Sub

    ''' <summary>
    ''' Texto y formato de un rango de celdas (filas y columnas desde 1). Un Valor Nothing deja el
    ''' contenido de las celdas como esté.
    ''' </summary>
    Public Class InfoRangoExcel

        ''' <summary>Colores con el valor que usa Excel (0xBBGGRR).</summary>
        Public Enum ColorExcel
            Ninguno = -1
            Negro = &H0
            Blanco = &HFFFFFF
            Gris = &HC0C0C0
            Gris25 = &HD9D9D9
            Rosa = &HCC99FF
            Verde = &HFF00
            VerdeClaro = &HCCFFCC
            Violeta = &H800080
        End Enum

        ''' <summary>Alineaciones con el valor que usa Excel.</summary>
        Public Enum AlineacionHorizontalExcel
            Ninguna = 0
            Izquierda = -4131
            Centro = -4108
            Derecha = -4152
        End Enum

        Public Property Clave As String
        Public Property FilaInicio As Integer
        Public Property ColumnaInicio As Integer
        Public Property FilaFin As Integer
        Public Property ColumnaFin As Integer
        Public Property Valor As Object
        Public Property Formato As String
        Public Property TamañoFuente As Integer
        Public Property Alineacion As AlineacionHorizontalExcel
        Public Property Negrita As Boolean
        Public Property Cursiva As Boolean
        Public Property Subrayado As Boolean
        Public Property ColorFuente As ColorExcel = ColorExcel.Ninguno
        Public Property ColorFondo As ColorExcel = ColorExcel.Ninguno
        Public Property Bordes As Boolean
    End Class

    Public Class InfoRangoExcelColeccion
        Inherits List(Of InfoRangoExcel)

        ''' <summary>Una celda con su valor y formato.</summary>
        Public Overloads Function Add(ByVal clave As String, ByVal fila As Integer, ByVal columna As Integer, ByVal valor As Object,
                                      Optional ByVal formato As String = "", Optional ByVal tamañoFuente As Integer = 0,
                                      Optional ByVal alineacion As InfoRangoExcel.AlineacionHorizontalExcel = InfoRangoExcel.AlineacionHorizontalExcel.Ninguna,
                                      Optional ByVal negrita As Boolean = False, Optional ByVal cursiva As Boolean = False, Optional ByVal subrayado As Boolean = False,
                                      Optional ByVal colorFuente As InfoRangoExcel.ColorExcel = InfoRangoExcel.ColorExcel.Ninguno,
                                      Optional ByVal colorFondo As InfoRangoExcel.ColorExcel = InfoRangoExcel.ColorExcel.Ninguno,
                                      Optional ByVal bordes As Boolean = False) As InfoRangoExcel
            Return Add(clave, fila, columna, fila, columna, valor, formato, tamañoFuente, alineacion, negrita, cursiva, subrayado, colorFuente, colorFondo, bordes)
        End Function

        ''' <summary>Un rango con su valor (en la primera celda, uniendo las celdas) y formato.</summary>
        Public Overloads Function Add(ByVal clave As String, ByVal filaInicio As Integer, ByVal columnaInicio As Integer, ByVal filaFin As Integer, ByVal columnaFin As Integer,
                                      ByVal valor As Object, ByVal formato As String, ByVal tamañoFuente As Integer,
                                      ByVal alineacion As InfoRangoExcel.AlineacionHorizontalExcel, ByVal negrita As Boolean, ByVal cursiva As Boolean, ByVal subrayado As Boolean,
                                      ByVal colorFuente As InfoRangoExcel.ColorExcel, ByVal colorFondo As InfoRangoExcel.ColorExcel, ByVal bordes As Boolean) As InfoRangoExcel
            Dim rango As New InfoRangoExcel With {.Clave = clave, .FilaInicio = filaInicio, .ColumnaInicio = columnaInicio, .FilaFin = filaFin, .ColumnaFin = columnaFin,
                                                  .Valor = valor, .Formato = formato, .TamañoFuente = tamañoFuente, .Alineacion = alineacion, .Negrita = negrita,
                                                  .Cursiva = cursiva, .Subrayado = subrayado, .ColorFuente = colorFuente, .ColorFondo = colorFondo, .Bordes = bordes}
            Add(rango)
            Return rango
        End Function

        ''' <summary>Sólo el color de fondo de un rango.</summary>
        Public Overloads Function Add(ByVal clave As String, ByVal filaInicio As Integer, ByVal columnaInicio As Integer, ByVal filaFin As Integer, ByVal columnaFin As Integer,
                                      ByVal colorFondo As InfoRangoExcel.ColorExcel) As InfoRangoExcel
            Dim rango As New InfoRangoExcel With {.Clave = clave, .FilaInicio = filaInicio, .ColumnaInicio = columnaInicio, .FilaFin = filaFin, .ColumnaFin = columnaFin,
                                                  .ColorFondo = colorFondo}
            Add(rango)
            Return rango
        End Function
    End Class

#End Region

#Region " Word "

    ''' <summary>Una tabla de la plantilla de Word que se llena con los registros de una DataTable.</summary>
    Public Class TablaWord

        Public Enum ModoLlenadoColumnas
            ''' <summary>Cada columna de la DataTable, en orden, en una columna de la tabla.</summary>
            XColumnas = 0
            ''' <summary>Sólo las columnas de RelacionIndiceColumna (columna de la tabla, campo).</summary>
            PorRelacion = 1
        End Enum

        Public Property Indice As Integer
        Public Property Datos As DataTable
        Public Property ModoLlenado As ModoLlenadoColumnas = ModoLlenadoColumnas.PorRelacion
        ''' <summary>Fila de la tabla en la que se escribe el primer registro.</summary>
        Public Property RegistroInicio As Integer = 1
        ''' <summary>Si faltan filas en la tabla, se añaden al final.</summary>
        Public Property AñadirFilasAlFinal As Boolean = True
        Public ReadOnly Property RelacionIndiceColumna As New Dictionary(Of Integer, String)

        Friend Sub Llenar(ByVal documento As Object)
            Dim tabla As Object = documento.Tables(Indice)
            For i As Integer = 0 To Datos.Rows.Count - 1
                Dim fila As Integer = RegistroInicio + i
                If fila > CInt(tabla.Rows.Count) Then
                    If Not AñadirFilasAlFinal Then Exit For
                    tabla.Rows.Add()
                End If
                If ModoLlenado = ModoLlenadoColumnas.XColumnas Then
                    For j As Integer = 0 To Datos.Columns.Count - 1
                        tabla.Cell(fila, j + 1).Range.Text = Convert.ToString(Datos.Rows(i)(j))
                    Next
                Else
                    For Each relacion As KeyValuePair(Of Integer, String) In RelacionIndiceColumna
                        tabla.Cell(fila, relacion.Key).Range.Text = Convert.ToString(Datos.Rows(i)(relacion.Value))
                    Next
                End If
            Next
        End Sub
    End Class

    Public Class TablaWordColeccion
        Inherits Dictionary(Of String, TablaWord)

        Public Overloads Function Add(ByVal clave As String, ByVal indice As Integer, ByVal modo As TablaWord.ModoLlenadoColumnas, ByVal datos As DataTable) As TablaWord
            Dim tabla As New TablaWord With {.Indice = indice, .ModoLlenado = modo, .Datos = datos}
            Add(clave, tabla)
            Return tabla
        End Function

        Public Overloads Function Add(ByVal clave As String, ByVal indice As Integer, ByVal datos As DataTable,
                                      Optional ByVal registroInicio As Integer = 1, Optional ByVal añadirFilasAlFinal As Boolean = True) As TablaWord
            Dim tabla As New TablaWord With {.Indice = indice, .Datos = datos, .RegistroInicio = registroInicio, .AñadirFilasAlFinal = añadirFilasAlFinal}
            Add(clave, tabla)
            Return tabla
        End Function
    End Class

    ''' <summary>Una imagen que se pone en una celda de una tabla, en el encabezado o en el pie.</summary>
    Public Class ImagenWord

        Public Enum UbicacionImagen
            Encabezado = 1
            Pie = 2
            Cuerpo = 3
        End Enum

        Public Enum ModoRedimensionarImagen
            Tamaño = 0
            Porcentaje = 1
        End Enum

        Public Enum ModoOrigenImagen
            Archivo = 0
            BaseDatos = 1
        End Enum

        Public Property IndiceTabla As Integer
        Public Property Columna As Integer
        Public Property Fila As Integer
        Public Property Ruta As String
        Public Property Nombre As String
        Public Property Datos As Byte()
        Public Property Ubicacion As UbicacionImagen
        Public Property ModoRedimensionar As ModoRedimensionarImagen
        Public Property ModoOrigen As ModoOrigenImagen
        Public Property Ancho As Double
        Public Property Alto As Double
        Public Property PorcentajeAlto As Double
        Public Property PorcentajeAncho As Double

        Friend Sub Insertar(ByVal documento As Object)
            Dim rutaImagen As String = Ruta
            If Datos IsNot Nothing Then
                rutaImagen = Path.Combine(WindowsAPI.CogerCarpetaTemporalGalvara(), Nombre)
                File.WriteAllBytes(rutaImagen, Datos)
            End If
            If String.IsNullOrEmpty(rutaImagen) OrElse Not File.Exists(rutaImagen) Then Exit Sub

            Dim destino As Object
            Select Case Ubicacion
                Case UbicacionImagen.Encabezado
                    destino = documento.Sections(1).Headers(1).Range
                Case UbicacionImagen.Pie
                    destino = documento.Sections(1).Footers(1).Range
                Case Else
                    destino = documento.Tables(IndiceTabla).Cell(Fila, Columna).Range
            End Select
            Dim imagen As Object = destino.InlineShapes.AddPicture(rutaImagen)
            If ModoRedimensionar = ModoRedimensionarImagen.Porcentaje Then
                imagen.Width = imagen.Width * PorcentajeAncho / 100
                imagen.Height = imagen.Height * PorcentajeAlto / 100
            Else
                imagen.Width = Ancho
                imagen.Height = Alto
            End If
        End Sub
    End Class

    Public Class ImagenWordColeccion
        Inherits List(Of ImagenWord)

        Public Overloads Function Add(ByVal indiceTabla As Integer, ByVal columna As Integer, ByVal fila As Integer, ByVal ruta As String, ByVal nombre As String,
                                      ByVal datos As Byte(), ByVal ubicacion As ImagenWord.UbicacionImagen, ByVal modoRedimensionar As ImagenWord.ModoRedimensionarImagen,
                                      ByVal modoOrigen As ImagenWord.ModoOrigenImagen, ByVal ancho As Double, ByVal alto As Double,
                                      ByVal porcentajeAlto As Double, ByVal porcentajeAncho As Double) As ImagenWord
            Dim imagen As New ImagenWord With {.IndiceTabla = indiceTabla, .Columna = columna, .Fila = fila, .Ruta = ruta, .Nombre = nombre, .Datos = datos,
                                               .Ubicacion = ubicacion, .ModoRedimensionar = modoRedimensionar, .ModoOrigen = modoOrigen, .Ancho = ancho,
                                               .Alto = alto, .PorcentajeAlto = porcentajeAlto, .PorcentajeAncho = porcentajeAncho}
            Add(imagen)
            Return imagen
        End Function
    End Class

    ''' <summary>Pares (valor, texto buscado): cada texto buscado de la plantilla se sustituye por su valor.</summary>
    Public Class TextoSustituirColeccion
        Inherits List(Of KeyValuePair(Of String, String))

        Public Overloads Sub Add(ByVal valor As Object, ByVal textoBuscado As String)
            Add(New KeyValuePair(Of String, String)(textoBuscado, Convert.ToString(valor)))
        End Sub
    End Class

    ''' <summary>
    ''' Rellena la plantilla de Word RutaWord: sustituye los textos, llena las tablas y pone las
    ''' imágenes. MuestraWord enseña el documento; GuardarWord lo guarda sobre RutaWord.
    ''' </summary>
    Public Class GestorWord

        Public Property RutaWord As String
        Public ReadOnly Property TextosSustituir As New TextoSustituirColeccion
        Public ReadOnly Property Tablas As New TablaWordColeccion
        Public ReadOnly Property Imagenes As New ImagenWordColeccion

        Private Function Rellenar(ByVal aplicacionWord As Object) As Object
            Dim documento As Object = aplicacionWord.Documents.Open(RutaWord)
            For Each texto As KeyValuePair(Of String, String) In TextosSustituir
                Dim buscar As Object = aplicacionWord.Selection.Find
                buscar.Text = texto.Key
                buscar.Replacement.Text = texto.Value
                buscar.Forward = True
                buscar.Wrap = 1
                buscar.Execute(Replace:=2)
            Next
            For Each tabla As TablaWord In Tablas.Values
                tabla.Llenar(documento)
            Next
            For Each imagen As ImagenWord In Imagenes
                imagen.Insertar(documento)
            Next
            Return documento
        End Function

        Public Sub MuestraWord()
            Dim aplicacionWord As Object = CreateObject("Word.Application")
            Rellenar(aplicacionWord)
            aplicacionWord.Visible = True
        End Sub

        Public Sub GuardarWord()
            Dim aplicacionWord As Object = CreateObject("Word.Application")
            Dim documento As Object = Rellenar(aplicacionWord)
            documento.Save()
            documento.Close()
            aplicacionWord.Quit()
        End Sub
    End Class

#End Region

#Region " Outlook "

    ''' <summary>Los adjuntos de un correo de Outlook (ruta y nombre).</summary>
    Public Class ArchivoAdjuntoColeccion
        Inherits EnviosEmail.ArchivoAdjuntoColeccion
    End Class

    ''' <summary>
    ''' Correo a través de Outlook: Inicializar abre Outlook, EnviarMail envía un correo sin
    ''' mostrarlo, MostrarMail lo muestra para que el usuario lo envíe, y Destruir cierra Outlook.
    ''' Ambos devuelven el MailItem.
    ''' </summary>
    Public Class GestorOutlook2

        Private myOutlook As Object

        Public Sub Inicializar()
            myOutlook = CreateObject("Outlook.Application")
        End Sub

        Private Function CreaMail(ByVal para As String, ByVal cc As String, ByVal cco As String, ByVal asunto As String, ByVal mensaje As String,
                                  ByVal adjuntos As EnviosEmail.ArchivoAdjuntoColeccion, ByVal cuenta As String, ByVal solicitarConfirmacionLectura As Boolean) As Object
            Dim mail As Object = myOutlook.CreateItem(0)
            mail.To = para
            mail.CC = cc
            mail.BCC = cco
            mail.Subject = asunto
            mail.HTMLBody = mensaje
            mail.ReadReceiptRequested = solicitarConfirmacionLectura
            If Not String.IsNullOrEmpty(cuenta) Then mail.SentOnBehalfOfName = cuenta
            If adjuntos IsNot Nothing Then
                For Each adjunto As EnviosEmail.ArchivoAdjunto In adjuntos
                    mail.Attachments.Add(adjunto.Ruta, 1, 1, adjunto.Nombre)
                Next
            End If
            Return mail
        End Function

        Public Function EnviarMail(ByVal para As String, ByVal cc As String, ByVal cco As String, ByVal asunto As String, ByVal mensaje As String,
                                   ByVal adjuntos As EnviosEmail.ArchivoAdjuntoColeccion, ByVal cuenta As String, ByVal modal As Boolean,
                                   ByVal solicitarConfirmacionLectura As Boolean) As Object
            Dim mail As Object = CreaMail(para, cc, cco, asunto, mensaje, adjuntos, cuenta, solicitarConfirmacionLectura)
            mail.Send()
            Return mail
        End Function

        Public Function MostrarMail(ByVal para As String, ByVal cc As String, ByVal cco As String, ByVal asunto As String, ByVal mensaje As String,
                                    ByVal adjuntos As EnviosEmail.ArchivoAdjuntoColeccion, ByVal cuenta As String, ByVal modal As Boolean,
                                    ByVal solicitarConfirmacionLectura As Boolean) As Object
            Dim mail As Object = CreaMail(para, cc, cco, asunto, mensaje, adjuntos, cuenta, solicitarConfirmacionLectura)
            mail.Display(modal)
            Return mail
        End Function

        Public Sub Destruir()
            myOutlook = Nothing
        End Sub
    End Class

    ''' <summary>Guarda el correo (un MailItem de Outlook) como archivo .msg.</summary>
    Public Sub GuardarMailItem(ByVal mailItem As Object, ByVal ruta As String)
        mailItem.SaveAs(ruta, 3)
    End Sub

#End Region

End Module

End Namespace
