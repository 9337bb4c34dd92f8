' Stands in for Microsoft Word, which can't be had here: CreateObject("Word.Application") and
' ("Word.Document") make these classes (Mono's CreateObject finds them by ProgId in the program's
' folder). Only the members the program calls, late-bound as it calls them. A .docx template, or a
' new document (Documents.Add), is edited for real (DocumentFormat.OpenXml): find and replace,
' table cells and rows, pictures, text typed at its end and page breaks. A template that can't be
' read here (a binary .doc) becomes a plain text document holding the text the program put into
' it. Save and Quit(True) write over the opened file; a document shown to the
' user (Visible = True) is written to Application.CarpetaMostrados (<temp>/Office/Word);
' ExportAsFixedFormat writes a PDF of the text (iTextSharp); printing does nothing.
Imports System.IO
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace StandIn.Word

    <ProgId("Word.Application")>
    Public Class Application

        Public Shared ReadOnly Property CarpetaMostrados As String = Path.Combine(Path.GetTempPath(), "Office", "Word")

        Private bVisible As Boolean

        Public Sub New()
            Documents = New Documents(Me)
            Selection = New Selection(Me)
        End Sub

        Public ReadOnly Property Documents As Documents
        Public ReadOnly Property Selection As Selection
        Public Property ActivePrinter As String = String.Empty
        ''' <summary>
        ''' Always 0, since PrintOut queues nothing here; in Word this property counts the print
        ''' jobs waiting in the background print queue.
        ''' </summary>
        Public ReadOnly Property BackgroundPrintingStatus As Integer = 0
        Public Property ActiveDocument As Document

        Public Property Visible As Boolean
            Get
                Return bVisible
            End Get
            Set(ByVal value As Boolean)
                bVisible = value
                If value Then
                    For Each documento As Document In Documents.Lista
                        documento.Mostrar()
                    Next
                End If
            End Set
        End Property

        Public Sub Quit(Optional ByVal SaveChanges As Object = Nothing)
            For Each documento As Document In Documents.Lista.ToArray()
                documento.Close(SaveChanges)
            Next
        End Sub
    End Class

    Public Class Documents
        Private ReadOnly myApp As Application
        Friend ReadOnly Lista As New List(Of Document)

        Friend Sub New(ByVal app As Application)
            myApp = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Lista.Count
            End Get
        End Property

        Public Function Open(ByVal FileName As Object) As Document
            Dim documento As New Document()
            documento.Abrir(myApp, CStr(FileName))
            Lista.Add(documento)
            myApp.ActiveDocument = documento
            Return documento
        End Function

        ''' <summary>A new empty document, named Documento1, Documento2...</summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As Document
            ' Template is ignored and the document always starts empty, unlike Word, which bases
            ' the new document on the named template.
            Dim documento As New Document()
            documento.Nuevo(myApp, "Documento" & (Lista.Count + 1))
            Lista.Add(documento)
            myApp.ActiveDocument = documento
            Return documento
        End Function
    End Class

    ''' <summary>Find and replace over the active document (Execute(Replace:=2) replaces every match).</summary>
    Public Class Selection
        Private ReadOnly myApp As Application

        Friend Sub New(ByVal app As Application)
            myApp = app
            Find = New Find(app)
        End Sub

        Public ReadOnly Property Find As Find

        ''' <summary>
        ''' Does nothing, unlike Word, which moves the selection. TypeText and InsertBreak here
        ''' always write at the end of the active document, wherever GoTo was told to go.
        ''' </summary>
        Public Sub [GoTo](Optional ByVal What As Object = Nothing, Optional ByVal Which As Object = Nothing, Optional ByVal Count As Object = Nothing)
        End Sub

        ''' <summary>Writes the text at the end of the active document; each vbCr or vbLf starts a new paragraph.</summary>
        Public Sub TypeText(ByVal Text As String)
            Dim cuerpo As W.Body = myApp.ActiveDocument.Cuerpo
            Dim lineas As String() = Text.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Split(CChar(vbCr))
            Dim parrafo As W.Paragraph = cuerpo.Elements(Of W.Paragraph)().LastOrDefault()
            If parrafo Is Nothing Then parrafo = cuerpo.AppendChild(New W.Paragraph())
            For i As Integer = 0 To lineas.Length - 1
                If i > 0 Then parrafo = cuerpo.AppendChild(New W.Paragraph())
                parrafo.AppendChild(New W.Run(New W.Text(lineas(i)) With {.Space = SpaceProcessingModeValues.Preserve}))
            Next
        End Sub

        ''' <summary>Type 7 (wdPageBreak) and every other type alike: what follows starts on a new page.</summary>
        Public Sub InsertBreak(Optional ByVal Type As Object = Nothing)
            myApp.ActiveDocument.Cuerpo.AppendChild(New W.Paragraph(New W.Run(New W.Break() With {.Type = W.BreakValues.Page})))
            myApp.ActiveDocument.Cuerpo.AppendChild(New W.Paragraph())
        End Sub
    End Class

    Public Class Replacement
        Public Property Text As String = String.Empty
    End Class

    Public Class Find
        Private ReadOnly myApp As Application

        Friend Sub New(ByVal app As Application)
            myApp = app
        End Sub

        Public Property Text As String = String.Empty
        Public ReadOnly Property Replacement As New Replacement
        ''' <summary>
        ''' Forward and Wrap are stored but never read. Execute always searches the whole active
        ''' document, including its headers and footers, while in Word these set the search
        ''' direction and what happens at the end of the range.
        ''' </summary>
        Public Property Forward As Boolean = True
        Public Property Wrap As Integer

        Public Function Execute(Optional ByVal Replace As Object = Nothing) As Boolean
            If myApp.ActiveDocument Is Nothing Then Return False
            ' Any Replace value other than 2, including an omitted one, still replaces the first
            ' match. In Word, an omitted Replace (or 0) only finds the match and 1 replaces one.
            Return myApp.ActiveDocument.Reemplazar(Text, Replacement.Text, Replace IsNot Nothing AndAlso CInt(Replace) = 2)
        End Function
    End Class

    <ProgId("Word.Document")>
    Public Class Document
        Private myApp As Application
        Private myRuta As String
        Private myMemoria As MemoryStream
        Friend Paquete As WordprocessingDocument
        ''' <summary>Plain text mode: the lines the program put into a template that can't be read.</summary>
        Friend ReadOnly Lineas As New List(Of String)
        Friend ReadOnly TablasTexto As New Dictionary(Of Integer, Table)

        Friend Sub Abrir(ByVal app As Application, ByVal ruta As String)
            myApp = app
            myRuta = ruta
            If Not File.Exists(ruta) Then Throw New FileNotFoundException("No se encuentra el documento.", ruta)
            If EsOpenXml(ruta) Then
                myMemoria = New MemoryStream()
                Dim bytes As Byte() = File.ReadAllBytes(ruta)
                myMemoria.Write(bytes, 0, bytes.Length)
                Paquete = WordprocessingDocument.Open(myMemoria, True)
            End If
        End Sub

        Friend Sub Nuevo(ByVal app As Application, ByVal nombre As String)
            myApp = app
            myRuta = nombre
            myMemoria = New MemoryStream()
            Paquete = WordprocessingDocument.Create(myMemoria, WordprocessingDocumentType.Document)
            Paquete.AddMainDocumentPart().Document = New W.Document(New W.Body())
        End Sub

        ''' <summary>A .docx (or a .doc saved as one) is a zip package: it starts with "PK".</summary>
        Private Shared Function EsOpenXml(ByVal ruta As String) As Boolean
            Dim cabecera(1) As Byte
            Using fs As New FileStream(ruta, FileMode.Open, FileAccess.Read)
                If fs.Read(cabecera, 0, 2) < 2 Then Return False
            End Using
            Return cabecera(0) = AscW("P"c) AndAlso cabecera(1) = AscW("K"c)
        End Function

        Friend ReadOnly Property Cuerpo As W.Body
            Get
                Return Paquete.MainDocumentPart.Document.Body
            End Get
        End Property

        Public ReadOnly Property FullName As String
            Get
                Return myRuta
            End Get
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Me)
            End Get
        End Property

        Public ReadOnly Property Sections As Sections
            Get
                Return New Sections(Me)
            End Get
        End Property

        Friend Function Reemplazar(ByVal buscado As String, ByVal valor As String, ByVal todos As Boolean) As Boolean
            If buscado = String.Empty Then Return False
            If Paquete Is Nothing Then
                Lineas.Add(valor)
                Return True
            End If
            Dim encontrado As Boolean
            Dim partes As New List(Of OpenXmlPart) From {Paquete.MainDocumentPart}
            partes.AddRange(Paquete.MainDocumentPart.HeaderParts)
            partes.AddRange(Paquete.MainDocumentPart.FooterParts)
            For Each parte As OpenXmlPart In partes
                For Each parrafo As W.Paragraph In parte.RootElement.Descendants(Of W.Paragraph)().ToList()
                    Dim textos = parrafo.Descendants(Of W.Text)().ToList()
                    Dim completo As String = String.Concat(textos.Select(Function(t) t.Text))
                    If textos.Count > 0 AndAlso completo.Contains(buscado) Then
                        textos(0).Text = If(todos, completo.Replace(buscado, valor), ReemplazarPrimero(completo, buscado, valor))
                        textos(0).Space = SpaceProcessingModeValues.Preserve
                        For Each t As W.Text In textos.Skip(1)
                            t.Text = String.Empty
                        Next
                        encontrado = True
                        If Not todos Then Return True
                    End If
                Next
            Next
            Return encontrado
        End Function

        Private Shared Function ReemplazarPrimero(ByVal texto As String, ByVal buscado As String, ByVal valor As String) As String
            Dim i As Integer = texto.IndexOf(buscado)
            Return texto.Substring(0, i) & valor & texto.Substring(i + buscado.Length)
        End Function

        ''' <summary>The text of the document, one line per paragraph (or per table row in plain mode).</summary>
        Friend Function Texto() As List(Of String)
            If Paquete Is Nothing Then
                Dim todas As New List(Of String)(Lineas)
                For Each tabla In TablasTexto
                    For Each fila As List(Of String) In tabla.Value.FilasTexto
                        todas.Add(String.Join(vbTab, fila))
                    Next
                Next
                Return todas
            End If
            Return Cuerpo.Elements().Select(Function(e) If(TypeOf e Is W.Table,
                String.Join(vbLf, e.Elements(Of W.TableRow)().Select(Function(f) String.Join(vbTab, f.Elements(Of W.TableCell)().Select(Function(c) c.InnerText)))),
                e.InnerText)).ToList()
        End Function

        ''' <summary>
        ''' FullName stays the old path after this, unlike Word, where the document then refers to
        ''' the newly saved file.
        ''' </summary>
        Public Sub SaveAs(ByVal FileName As Object)
            Dim ruta As String = CStr(FileName)
            Dim carpeta As String = Path.GetDirectoryName(ruta)
            If carpeta <> String.Empty Then Directory.CreateDirectory(carpeta)
            If Paquete Is Nothing Then
                File.WriteAllLines(ruta, Texto())
            Else
                Paquete.Clone(ruta).Dispose()
            End If
        End Sub

        Public Sub Save()
            ' For a document from Documents.Add the path is only its name, such as Documento1, so
            ' the file is written relative to the working directory. Word would instead ask for a
            ' file name.
            SaveAs(myRuta)
        End Sub

        Friend Sub Mostrar()
            Directory.CreateDirectory(Application.CarpetaMostrados)
            SaveAs(Path.Combine(Application.CarpetaMostrados, Path.GetFileNameWithoutExtension(myRuta) & "_" & DateTime.Now.ToString("yyyyMMddHHmmssfff") &
                                If(Paquete Is Nothing, ".txt", ".docx")))
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            ' Only a Boolean True saves. Word's WdSaveOptions numbers, such as -1 for save
            ' changes, are ignored here and close the document without saving.
            If SaveChanges IsNot Nothing AndAlso TypeOf SaveChanges Is Boolean AndAlso CBool(SaveChanges) Then Save()
            If Paquete IsNot Nothing Then Paquete.Dispose()
            Paquete = Nothing
            If myApp IsNot Nothing Then
                myApp.Documents.Lista.Remove(Me)
                If myApp.ActiveDocument Is Me Then myApp.ActiveDocument = myApp.Documents.Lista.LastOrDefault()
            End If
        End Sub

        ''' <summary>There is no printer driver here: printing does nothing.</summary>
        Public Sub PrintOut(Optional ByVal Background As Object = Nothing, Optional ByVal Append As Object = Nothing, Optional ByVal Range As Object = Nothing,
                            Optional ByVal OutputFileName As Object = Nothing, Optional ByVal From As Object = Nothing, Optional ByVal [To] As Object = Nothing,
                            Optional ByVal Item As Object = Nothing, Optional ByVal Copies As Object = Nothing, Optional ByVal Pages As Object = Nothing,
                            Optional ByVal PageType As Object = Nothing, Optional ByVal PrintToFile As Object = Nothing, Optional ByVal Collate As Object = Nothing)
        End Sub

        ''' <summary>Format 17 is PDF: a PDF with the text of the document.</summary>
        Public Sub ExportAsFixedFormat(ByVal OutputFileName As String, ByVal ExportFormat As Integer, Optional ByVal OpenAfterExport As Object = Nothing,
                                       Optional ByVal OptimizeFor As Object = Nothing, Optional ByVal Range As Object = Nothing, Optional ByVal From As Object = Nothing,
                                       Optional ByVal [To] As Object = Nothing, Optional ByVal Item As Object = Nothing, Optional ByVal IncludeDocProps As Object = Nothing,
                                       Optional ByVal KeepIRM As Object = Nothing, Optional ByVal CreateBookmarks As Object = Nothing, Optional ByVal DocStructureTags As Object = Nothing,
                                       Optional ByVal BitmapMissingFonts As Object = Nothing, Optional ByVal UseISO19005_1 As Object = Nothing)
            ' ExportFormat and every option after it are ignored, so any format writes a PDF. In
            ' Word, 18 gives XPS.
            Using fs As New FileStream(OutputFileName, FileMode.Create)
                Dim pdf As New iTextSharp.text.Document()
                iTextSharp.text.pdf.PdfWriter.GetInstance(pdf, fs)
                pdf.Open()
                For Each linea As String In Texto()
                    pdf.Add(New iTextSharp.text.Paragraph(linea))
                Next
                pdf.Close()
            End Using
        End Sub
    End Class

    Public Class Tables
        Private ReadOnly myDocumento As Document

        Friend Sub New(ByVal documento As Document)
            myDocumento = documento
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Table
            Get
                If myDocumento.Paquete Is Nothing Then
                    ' In plain text mode any index gives a table, created empty on first use,
                    ' while Word raises an error for a table the document lacks.
                    If Not myDocumento.TablasTexto.ContainsKey(Index) Then myDocumento.TablasTexto(Index) = New Table(myDocumento, Nothing)
                    Return myDocumento.TablasTexto(Index)
                End If
                Return New Table(myDocumento, myDocumento.Cuerpo.Elements(Of W.Table)().ElementAt(Index - 1))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                If myDocumento.Paquete Is Nothing Then Return myDocumento.TablasTexto.Count
                Return myDocumento.Cuerpo.Elements(Of W.Table)().Count()
            End Get
        End Property
    End Class

    ''' <summary>A table of the document; in plain text mode its rows grow as cells are written.</summary>
    Public Class Table
        Private ReadOnly myDocumento As Document
        Friend ReadOnly Tabla As W.Table
        Friend ReadOnly FilasTexto As New List(Of List(Of String))

        Friend Sub New(ByVal documento As Document, ByVal tabla As W.Table)
            myDocumento = documento
            Me.Tabla = tabla
        End Sub

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(Me)
            End Get
        End Property

        Public Function Cell(ByVal Row As Integer, ByVal Column As Integer) As Cell
            If Tabla Is Nothing Then
                ' In plain text mode the rows and columns grow to fit whatever cell is asked for,
                ' where Word raises an error for a cell outside the table.
                While FilasTexto.Count < Row
                    FilasTexto.Add(New List(Of String))
                End While
                While FilasTexto(Row - 1).Count < Column
                    FilasTexto(Row - 1).Add(String.Empty)
                End While
                Return New Cell(Me, Nothing, Row, Column)
            End If
            Return New Cell(Me, Tabla.Elements(Of W.TableRow)().ElementAt(Row - 1).Elements(Of W.TableCell)().ElementAt(Column - 1), Row, Column)
        End Function

        Public Sub Delete()
            If Tabla Is Nothing Then
                FilasTexto.Clear()
            Else
                Tabla.Remove()
            End If
        End Sub

        Friend ReadOnly Property Documento As Document
            Get
                Return myDocumento
            End Get
        End Property
    End Class

    Public Class Rows
        Private ReadOnly myTabla As Table

        Friend Sub New(ByVal tabla As Table)
            myTabla = tabla
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                If myTabla.Tabla Is Nothing Then Return myTabla.FilasTexto.Count
                Return myTabla.Tabla.Elements(Of W.TableRow)().Count()
            End Get
        End Property

        ''' <summary>Adds an empty row at the end, shaped like the last one.</summary>
        Public Sub Add()
            ' Returns nothing, unlike Word's Rows.Add, which returns the new Row.
            If myTabla.Tabla Is Nothing Then
                myTabla.FilasTexto.Add(New List(Of String))
                Exit Sub
            End If
            Dim ultima As W.TableRow = myTabla.Tabla.Elements(Of W.TableRow)().Last()
            Dim nueva As W.TableRow = CType(ultima.CloneNode(True), W.TableRow)
            For Each t As W.Text In nueva.Descendants(Of W.Text)()
                t.Text = String.Empty
            Next
            myTabla.Tabla.AppendChild(nueva)
        End Sub
    End Class

    Public Class Shading
        Private ReadOnly myCelda As W.TableCell

        Friend Sub New(ByVal celda As W.TableCell)
            myCelda = celda
        End Sub

        ''' <summary>Word's colour: a number 0xBBGGRR.</summary>
        Public WriteOnly Property BackgroundPatternColor As Integer
            Set(ByVal value As Integer)
                ' Cells of a plain text table take no colour, so the value is dropped here.
                If myCelda Is Nothing Then Exit Property
                Dim rgb As String = String.Format("{0:X2}{1:X2}{2:X2}", value And &HFF, (value >> 8) And &HFF, (value >> 16) And &HFF)
                Dim propiedades As W.TableCellProperties = myCelda.GetFirstChild(Of W.TableCellProperties)()
                If propiedades Is Nothing Then propiedades = myCelda.PrependChild(New W.TableCellProperties())
                propiedades.RemoveAllChildren(Of W.Shading)()
                propiedades.Append(New W.Shading() With {.Val = W.ShadingPatternValues.Clear, .Fill = rgb})
            End Set
        End Property
    End Class

    Public Class Cell
        Private ReadOnly myTabla As Table
        Private ReadOnly myCelda As W.TableCell
        Private ReadOnly iFila, iColumna As Integer

        Friend Sub New(ByVal tabla As Table, ByVal celda As W.TableCell, ByVal fila As Integer, ByVal columna As Integer)
            myTabla = tabla
            myCelda = celda
            iFila = fila
            iColumna = columna
        End Sub

        Public ReadOnly Property Range As Range
            Get
                If myCelda Is Nothing Then Return New Range(myTabla.Documento, Nothing, myTabla.FilasTexto(iFila - 1), iColumna - 1)
                Return New Range(myTabla.Documento, myCelda, Nothing, 0)
            End Get
        End Property

        Public ReadOnly Property Shading As Shading
            Get
                Return New Shading(myCelda)
            End Get
        End Property
    End Class

    Public Class Sections
        Private ReadOnly myDocumento As Document
        Friend Sub New(ByVal documento As Document)
            myDocumento = documento
        End Sub
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Section
            Get
                ' Index is ignored and every section stands for the whole document, while in Word
                ' each section has its own headers and footers and an index past the last raises
                ' an error.
                Return New Section(myDocumento)
            End Get
        End Property
    End Class

    Public Class Section
        Private ReadOnly myDocumento As Document
        Friend Sub New(ByVal documento As Document)
            myDocumento = documento
        End Sub
        Public ReadOnly Property Headers As HeadersFooters
            Get
                Return New HeadersFooters(myDocumento, True)
            End Get
        End Property
        Public ReadOnly Property Footers As HeadersFooters
            Get
                Return New HeadersFooters(myDocumento, False)
            End Get
        End Property
    End Class

    Public Class HeadersFooters
        Private ReadOnly myDocumento As Document
        Private ReadOnly bEncabezado As Boolean
        Friend Sub New(ByVal documento As Document, ByVal encabezado As Boolean)
            myDocumento = documento
            bEncabezado = encabezado
        End Sub
        ''' <summary>The first header (or footer) of the document, created when it has none.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As HeaderFooter
            Get
                ' Index is ignored. In Word, 2 picks the first-page header or footer and 3 the
                ' even-page one, but here any index gives the first part found or created.
                If myDocumento.Paquete Is Nothing Then Return New HeaderFooter(myDocumento, Nothing)
                Dim principal As MainDocumentPart = myDocumento.Paquete.MainDocumentPart
                Dim raiz As OpenXmlCompositeElement
                If bEncabezado Then
                    Dim parte As HeaderPart = principal.HeaderParts.FirstOrDefault()
                    If parte Is Nothing Then
                        parte = principal.AddNewPart(Of HeaderPart)()
                        parte.Header = New W.Header(New W.Paragraph())
                        Dim seccion = myDocumento.Cuerpo.Elements(Of W.SectionProperties)().LastOrDefault()
                        If seccion Is Nothing Then seccion = myDocumento.Cuerpo.AppendChild(New W.SectionProperties())
                        seccion.PrependChild(New W.HeaderReference() With {.Type = W.HeaderFooterValues.Default, .Id = principal.GetIdOfPart(parte)})
                    End If
                    raiz = parte.Header
                Else
                    Dim parte As FooterPart = principal.FooterParts.FirstOrDefault()
                    If parte Is Nothing Then
                        parte = principal.AddNewPart(Of FooterPart)()
                        parte.Footer = New W.Footer(New W.Paragraph())
                        Dim seccion = myDocumento.Cuerpo.Elements(Of W.SectionProperties)().LastOrDefault()
                        If seccion Is Nothing Then seccion = myDocumento.Cuerpo.AppendChild(New W.SectionProperties())
                        seccion.PrependChild(New W.FooterReference() With {.Type = W.HeaderFooterValues.Default, .Id = principal.GetIdOfPart(parte)})
                    End If
                    raiz = parte.Footer
                End If
                Return New HeaderFooter(myDocumento, raiz)
            End Get
        End Property
    End Class

    Public Class HeaderFooter
        Private ReadOnly myDocumento As Document
        Private ReadOnly myRaiz As OpenXmlCompositeElement
        Friend Sub New(ByVal documento As Document, ByVal raiz As OpenXmlCompositeElement)
            myDocumento = documento
            myRaiz = raiz
        End Sub
        Public ReadOnly Property Range As Range
            Get
                ' In plain text mode, setting Text on this range adds a line to the document
                ' instead of replacing the header or footer as Word does.
                Return New Range(myDocumento, myRaiz, myDocumento.Lineas, -1)
            End Get
        End Property
    End Class

    ''' <summary>The text of a table cell, header or footer.</summary>
    Public Class Range
        Private ReadOnly myDocumento As Document
        Friend ReadOnly Contenedor As OpenXmlCompositeElement
        Private ReadOnly myLineas As List(Of String)
        Private ReadOnly iIndice As Integer

        Friend Sub New(ByVal documento As Document, ByVal contenedor As OpenXmlCompositeElement, ByVal lineas As List(Of String), ByVal indice As Integer)
            myDocumento = documento
            Me.Contenedor = contenedor
            myLineas = lineas
            iIndice = indice
        End Sub

        Friend ReadOnly Property Documento As Document
            Get
                Return myDocumento
            End Get
        End Property

        ''' <summary>Setting the text replaces the paragraphs; each vbCr or vbLf starts a new one.</summary>
        Public Property Text As String
            Get
                If Contenedor Is Nothing Then Return If(iIndice >= 0, myLineas(iIndice), String.Join(vbCr, myLineas))
                ' No end-of-cell mark is added. In Word, a cell's Range.Text ends with Chr(13) &
                ' Chr(7), so code that trims those two characters would cut real text here.
                Return String.Join(vbCr, Contenedor.Elements(Of W.Paragraph)().Select(Function(p) p.InnerText))
            End Get
            Set(ByVal value As String)
                If Contenedor Is Nothing Then
                    If iIndice >= 0 Then myLineas(iIndice) = value.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ") Else myLineas.Add(value)
                    Exit Property
                End If
                Dim primero As W.Paragraph = Contenedor.Elements(Of W.Paragraph)().FirstOrDefault()
                Dim propiedades As W.ParagraphProperties = If(primero Is Nothing, Nothing, primero.GetFirstChild(Of W.ParagraphProperties)())
                Contenedor.RemoveAllChildren(Of W.Paragraph)()
                For Each linea As String In value.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Split(CChar(vbCr))
                    Dim parrafo As New W.Paragraph()
                    If propiedades IsNot Nothing Then parrafo.Append(propiedades.CloneNode(True))
                    parrafo.Append(New W.Run(New W.Text(linea) With {.Space = SpaceProcessingModeValues.Preserve}))
                    Contenedor.Append(parrafo)
                Next
            End Set
        End Property

        Public ReadOnly Property InlineShapes As InlineShapes
            Get
                Return New InlineShapes(Me)
            End Get
        End Property
    End Class

    Public Class InlineShapes
        Private ReadOnly myRango As Range
        Friend Sub New(ByVal rango As Range)
            myRango = rango
        End Sub

        ''' <summary>Puts the picture at the end of the range, at its own size (points).</summary>
        Public Function AddPicture(ByVal FileName As String) As InlineShape
            Dim forma As New InlineShape()
            Using imagen As System.Drawing.Image = System.Drawing.Image.FromFile(FileName)
                forma.Width = imagen.Width * 72.0F / imagen.HorizontalResolution
                forma.Height = imagen.Height * 72.0F / imagen.VerticalResolution
            End Using
            If myRango.Contenedor Is Nothing Then
                myRango.Documento.Lineas.Add("[" & Path.GetFileName(FileName) & "]")
                Return forma
            End If
            Dim parteContenedora As OpenXmlPart = myRango.Contenedor.Ancestors(Of OpenXmlPartRootElement)().Concat({TryCast(myRango.Contenedor, OpenXmlPartRootElement)}).First(Function(r) r IsNot Nothing).OpenXmlPart
            Dim parteImagen As ImagePart
            Dim tipo As PartTypeInfo = If(Path.GetExtension(FileName).ToLowerInvariant() = ".png", ImagePartType.Png, If(Path.GetExtension(FileName).ToLowerInvariant() = ".gif", ImagePartType.Gif, ImagePartType.Jpeg))
            If TypeOf parteContenedora Is HeaderPart Then
                parteImagen = CType(parteContenedora, HeaderPart).AddImagePart(tipo)
            ElseIf TypeOf parteContenedora Is FooterPart Then
                parteImagen = CType(parteContenedora, FooterPart).AddImagePart(tipo)
            Else
                parteImagen = CType(parteContenedora, MainDocumentPart).AddImagePart(tipo)
            End If
            Using fs As New FileStream(FileName, FileMode.Open, FileAccess.Read)
                parteImagen.FeedData(fs)
            End Using
            forma.Dibujo = Dibujo(parteContenedora.GetIdOfPart(parteImagen), Path.GetFileName(FileName), forma)
            Dim parrafo As W.Paragraph = myRango.Contenedor.Elements(Of W.Paragraph)().LastOrDefault()
            If parrafo Is Nothing Then parrafo = myRango.Contenedor.AppendChild(New W.Paragraph())
            parrafo.AppendChild(New W.Run(forma.Dibujo))
            Return forma
        End Function

        Private Shared Function Dibujo(ByVal id As String, ByVal nombre As String, ByVal forma As InlineShape) As W.Drawing
            Const EmuPorPunto As Long = 12700
            Dim extension As New DocumentFormat.OpenXml.Drawing.Wordprocessing.Extent() With {.Cx = CLng(forma.Width * EmuPorPunto), .Cy = CLng(forma.Height * EmuPorPunto)}
            Dim grafico As New DocumentFormat.OpenXml.Drawing.Graphic(
                New DocumentFormat.OpenXml.Drawing.GraphicData(
                    New DocumentFormat.OpenXml.Drawing.Pictures.Picture(
                        New DocumentFormat.OpenXml.Drawing.Pictures.NonVisualPictureProperties(
                            New DocumentFormat.OpenXml.Drawing.Pictures.NonVisualDrawingProperties() With {.Id = 0UI, .Name = nombre},
                            New DocumentFormat.OpenXml.Drawing.Pictures.NonVisualPictureDrawingProperties()),
                        New DocumentFormat.OpenXml.Drawing.Pictures.BlipFill(
                            New DocumentFormat.OpenXml.Drawing.Blip() With {.Embed = id},
                            New DocumentFormat.OpenXml.Drawing.Stretch(New DocumentFormat.OpenXml.Drawing.FillRectangle())),
                        New DocumentFormat.OpenXml.Drawing.Pictures.ShapeProperties(
                            New DocumentFormat.OpenXml.Drawing.Transform2D(
                                New DocumentFormat.OpenXml.Drawing.Offset() With {.X = 0L, .Y = 0L},
                                New DocumentFormat.OpenXml.Drawing.Extents() With {.Cx = extension.Cx, .Cy = extension.Cy}),
                            New DocumentFormat.OpenXml.Drawing.PresetGeometry(New DocumentFormat.OpenXml.Drawing.AdjustValueList()) With {.Preset = DocumentFormat.OpenXml.Drawing.ShapeTypeValues.Rectangle}))
                ) With {.Uri = "http://schemas.openxmlformats.org/drawingml/2006/picture"})
            Return New W.Drawing(New DocumentFormat.OpenXml.Drawing.Wordprocessing.Inline(
                extension,
                New DocumentFormat.OpenXml.Drawing.Wordprocessing.DocProperties() With {.Id = CUInt(System.Math.Abs(id.GetHashCode()) Mod 100000 + 1), .Name = nombre},
                grafico))
        End Function
    End Class

    ''' <summary>A picture in the text; changing Width or Height resizes it.</summary>
    Public Class InlineShape
        Private sAncho, sAlto As Single
        Friend Dibujo As W.Drawing

        Public Property Width As Single
            Get
                Return sAncho
            End Get
            Set(ByVal value As Single)
                sAncho = value
                Redimensionar()
            End Set
        End Property

        Public Property Height As Single
            Get
                Return sAlto
            End Get
            Set(ByVal value As Single)
                sAlto = value
                Redimensionar()
            End Set
        End Property

        Private Sub Redimensionar()
            If Dibujo Is Nothing Then Exit Sub
            Const EmuPorPunto As Long = 12700
            For Each e In Dibujo.Descendants(Of DocumentFormat.OpenXml.Drawing.Wordprocessing.Extent)()
                e.Cx = CLng(sAncho * EmuPorPunto)
                e.Cy = CLng(sAlto * EmuPorPunto)
            Next
            For Each e In Dibujo.Descendants(Of DocumentFormat.OpenXml.Drawing.Extents)()
                e.Cx = CLng(sAncho * EmuPorPunto)
                e.Cy = CLng(sAlto * EmuPorPunto)
            Next
        End Sub
    End Class

End Namespace
