' Stands in for Microsoft Excel, which can't be had here: CreateObject("Excel.Application") makes
' this Application (Mono's CreateObject finds the class by its ProgId in the program's folder).
' Only the members the program calls, late-bound as it calls them. The workbooks are real files
' written with ClosedXML: Save/SaveAs write where the program says; a workbook shown to the user
' (Visible = True) is written to the folder Application.CarpetaMostrados (<temp>/Office/Excel).
' A binary .xls template can't be read here: it opens as an empty workbook.
Imports System.IO
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace StandIn.Excel

    <ProgId("Excel.Application")>
    Public Class Application

        Public Shared ReadOnly Property CarpetaMostrados As String = Path.Combine(Path.GetTempPath(), "Office", "Excel")

        Private bVisible As Boolean

        Public Sub New()
            Workbooks = New Workbooks(Me)
            ActiveWindow = New Window
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
        Public ReadOnly Property ActiveWindow As Window
        Public Property Selection As Range
        Public Property DisplayAlerts As Boolean = True
        Public Property ScreenUpdating As Boolean = True
        Public Property ActiveWorkbook As Workbook

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                ' Always the first sheet of the active workbook, not the sheet last activated as
                ' in Excel.
                Return ActiveWorkbook.Worksheets(1)
            End Get
        End Property

        Public ReadOnly Property Range(ByVal cell1 As Object, Optional ByVal cell2 As Object = Nothing) As Range
            Get
                Return CType(ActiveSheet.Range(cell1, cell2), Range)
            End Get
        End Property

        ''' <summary>Showing Excel shows its workbooks: each is written to CarpetaMostrados.</summary>
        Public Property Visible As Boolean
            Get
                Return bVisible
            End Get
            Set(ByVal value As Boolean)
                bVisible = value
                If value Then
                    Directory.CreateDirectory(CarpetaMostrados)
                    ' Only the workbooks open now are written, as they stand now; later edits or
                    ' books added while Visible stays True reach no shown file, unlike Excel's
                    ' live window.
                    For Each libro As Workbook In Workbooks.Lista
                        libro.Mostrar()
                    Next
                End If
            End Set
        End Property

        Public Sub Quit()
            ' Open workbooks are dropped without saving or any prompt, whatever DisplayAlerts
            ' holds; Excel asks about unsaved changes when alerts are on.
            Workbooks.Lista.Clear()
        End Sub
    End Class

    Public Class Window
        Public Property View As Integer
    End Class

    Public Class Workbooks
        Private ReadOnly myApp As Application
        Friend ReadOnly Lista As New List(Of Workbook)

        Friend Sub New(ByVal app As Application)
            myApp = app
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Workbook
            Get
                Return Lista(index - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Lista.Count
            End Get
        End Property

        Public Function Add(Optional ByVal template As Object = Nothing) As Workbook
            ' The template argument is ignored and the book always starts with the single empty
            ' sheet Hoja1; Excel builds the new workbook from the given template.
            Dim libro As New Workbook(myApp, New XLWorkbook(), "Libro" & (Lista.Count + 1), Nothing)
            libro.Libro.AddWorksheet("Hoja1")
            Return Agregar(libro)
        End Function

        Public Function Open(ByVal Filename As String) As Workbook
            If Not File.Exists(Filename) Then Throw New FileNotFoundException("No se encuentra el archivo.", Filename)
            Dim xl As XLWorkbook
            Dim bytes As Byte() = File.ReadAllBytes(Filename)
            ' Only content starting with the zip signature "PK" is read, so a CSV or text file
            ' that Excel would open also comes out as an empty workbook.
            If bytes.Length > 1 AndAlso bytes(0) = AscW("P"c) AndAlso bytes(1) = AscW("K"c) Then
                xl = New XLWorkbook(New MemoryStream(bytes))
            Else
                xl = New XLWorkbook()
                xl.AddWorksheet("Hoja1")
            End If
            Return Agregar(New Workbook(myApp, xl, Path.GetFileNameWithoutExtension(Filename), Filename))
        End Function

        Private Function Agregar(ByVal libro As Workbook) As Workbook
            Lista.Add(libro)
            myApp.ActiveWorkbook = libro
            Return libro
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly myApp As Application
        Friend ReadOnly Libro As XLWorkbook

        Friend Sub New(ByVal app As Application, ByVal xl As XLWorkbook, ByVal nombre As String, ByVal ruta As String)
            myApp = app
            Libro = xl
            Name = nombre
            FullName = ruta
            Worksheets = New Sheets(app, Me)
        End Sub

        Public ReadOnly Property Name As String
        Public Property FullName As String
        Public ReadOnly Property Worksheets As Sheets

        Public ReadOnly Property Sheets As Sheets
            Get
                Return Worksheets
            End Get
        End Property

        Public Sub Save()
            SaveAs(FullName)
        End Sub

        ''' <summary>Writes the workbook (xlsx content) to the path, whatever its extension.</summary>
        Public Sub SaveAs(ByVal Filename As String)
            Dim carpeta As String = Path.GetDirectoryName(Filename)
            If carpeta <> String.Empty Then Directory.CreateDirectory(carpeta)
            Dim memoria As New MemoryStream()
            Libro.SaveAs(memoria)
            File.WriteAllBytes(Filename, memoria.ToArray())
            FullName = Filename
        End Sub

        Friend Sub Mostrar()
            ' Through SaveAs, FullName now names the shown copy, so a later Save writes there;
            ' showing a workbook in Excel leaves its path alone.
            SaveAs(Path.Combine(Application.CarpetaMostrados, Name & "_" & DateTime.Now.ToString("yyyyMMddHHmmssfff") & ".xlsx"))
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal Filename As Object = Nothing, Optional ByVal RouteWorkbook As Object = Nothing)
            ' With SaveChanges omitted the changes are dropped silently, where Excel would ask;
            ' ActiveWorkbook still points at the closed book, where Excel moves to another.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then
                If Filename IsNot Nothing Then SaveAs(CStr(Filename)) Else Save()
            End If
            myApp.Workbooks.Lista.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly myApp As Application
        Private ReadOnly myLibro As Workbook

        Friend Sub New(ByVal app As Application, ByVal libro As Workbook)
            myApp = app
            myLibro = libro
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Object) As Worksheet
            Get
                If TypeOf index Is String Then Return New Worksheet(myApp, myLibro.Libro.Worksheet(CStr(index)))
                Return New Worksheet(myApp, myLibro.Libro.Worksheet(CInt(index)))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return myLibro.Libro.Worksheets.Count
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly myApp As Application
        Friend ReadOnly Hoja As IXLWorksheet

        Friend Sub New(ByVal app As Application, ByVal hoja As IXLWorksheet)
            myApp = app
            Me.Hoja = hoja
        End Sub

        Public Property Name As String
            Get
                Return Hoja.Name
            End Get
            Set(ByVal value As String)
                Hoja.Name = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Hoja.Visibility = XLWorksheetVisibility.Visible
            End Get
            Set(ByVal value As Boolean)
                Hoja.Visibility = If(value, XLWorksheetVisibility.Visible, XLWorksheetVisibility.Hidden)
            End Set
        End Property

        Public ReadOnly Property Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Return New Range(myApp, Me, Hoja.Cell(RowIndex, ColumnIndex).AsRange())
            End Get
        End Property

        ''' <summary>A range by address ("A1", "BX1:BX1") or by its two corner cells; setting it sets its value.</summary>
        Public Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Object
            Get
                If Cell2 Is Nothing Then
                    If TypeOf Cell1 Is Range Then Return CType(Cell1, Range)
                    Return New Range(myApp, Me, Hoja.Range(CStr(Cell1)))
                End If
                ' Corner cells of another sheet give a range of that sheet.
                Dim a As Range = CType(Cell1, Range)
                Dim b As IXLRange = CType(Cell2, Range).Rango
                Return New Range(myApp, a.myHoja, a.Rango.Worksheet.Range(a.Rango.FirstCell().Address, b.LastCell().Address))
            End Get
            Set(ByVal value As Object)
                CType(Range(Cell1, Cell2), Range).Value = value
            End Set
        End Property

        Public ReadOnly Property Columns(ByVal index As Object) As Range
            Get
                If TypeOf index Is String Then
                    Dim partes As String() = CStr(index).Split(":"c)
                    Return New Range(myApp, Me, Hoja.Range(partes(0) & "1:" & partes(partes.Length - 1) & "1048576"))
                End If
                Return New Range(myApp, Me, Hoja.Range(1, CInt(index), 1048576, CInt(index)))
            End Get
        End Property

        Public ReadOnly Property UsedRange As Range
            Get
                Dim usado As IXLRange = Hoja.RangeUsed(XLCellsUsedOptions.All)
                Return New Range(myApp, Me, If(usado, Hoja.Range("A1")))
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly myApp As Application
        Friend ReadOnly myHoja As Worksheet
        Friend ReadOnly Rango As IXLRange

        Friend Sub New(ByVal app As Application, ByVal hoja As Worksheet, ByVal rango As IXLRange)
            myApp = app
            myHoja = hoja
            Me.Rango = rango
        End Sub

        ''' <summary>The first cell's value (Nothing when empty); setting it fills every cell of the range.</summary>
        Public Property Value As Object
            Get
                Dim celda As IXLCell = Rango.FirstCell()
                ' Unlike Excel, which gives a two-dimensional array for a range of several cells,
                ' only the first cell is read.
                If celda.Value.IsBlank Then Return Nothing
                If celda.Value.IsNumber Then Return celda.Value.GetNumber()
                If celda.Value.IsBoolean Then Return celda.Value.GetBoolean()
                If celda.Value.IsDateTime Then Return celda.Value.GetDateTime()
                Return celda.Value.ToString()
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is Range Then value = CType(value, Range).Value
                Dim v As XLCellValue = If(value Is Nothing OrElse value Is DBNull.Value, Blank.Value, XLCellValue.FromObject(value))
                For Each celda As IXLCell In Rango.Cells()
                    celda.Value = v
                Next
            End Set
        End Property

        Public ReadOnly Property Text As String
            Get
                Return Rango.FirstCell().GetFormattedString()
            End Get
        End Property

        Public Property NumberFormat As String
            Get
                Return Rango.Style.NumberFormat.Format
            End Get
            Set(ByVal value As String)
                Rango.Style.NumberFormat.Format = value
            End Set
        End Property

        Public ReadOnly Property Address As String
            Get
                Return Rango.RangeAddress.ToStringFixed()
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Rango.Cells().Count()
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return Rango.RangeAddress.FirstAddress.RowNumber
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return Rango.RangeAddress.FirstAddress.ColumnNumber
            End Get
        End Property

        Public ReadOnly Property Rows As RangeColumns
            Get
                Return New RangeColumns(Me, True)
            End Get
        End Property

        Public ReadOnly Property Columns As RangeColumns
            Get
                Return New RangeColumns(Me, False)
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(myApp, myHoja, myHoja.Hoja.Range(1, Column, 1048576, Rango.RangeAddress.LastAddress.ColumnNumber))
            End Get
        End Property

        ''' <summary>Hiding a range of whole columns hides the columns.</summary>
        Public Property Hidden As Boolean
            Get
                Return myHoja.Hoja.Column(Column).IsHidden
            End Get
            Set(ByVal value As Boolean)
                For c As Integer = Column To Rango.RangeAddress.LastAddress.ColumnNumber
                    If value Then myHoja.Hoja.Column(c).Hide() Else myHoja.Hoja.Column(c).Unhide()
                Next
            End Set
        End Property

        Public Property ColumnWidth As Double
            Get
                Return myHoja.Hoja.Column(Column).Width
            End Get
            Set(ByVal value As Double)
                For c As Integer = Column To Rango.RangeAddress.LastAddress.ColumnNumber
                    myHoja.Hoja.Column(c).Width = value
                Next
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Rango.Style.Font)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Rango.Style.Fill)
            End Get
        End Property

        Public ReadOnly Property Validation As Validation
            Get
                Return New Validation(Rango)
            End Get
        End Property

        ''' <summary>
        ''' These seven are kept only on this Range object, which Cells and Range make anew on each
        ''' call, and never reach the cells or the file; Excel formats the cells with them.
        ''' </summary>
        Public Property HorizontalAlignment As Integer
        Public Property VerticalAlignment As Integer
        Public Property Orientation As Integer
        Public Property AddIndent As Boolean
        Public Property IndentLevel As Integer
        Public Property ShrinkToFit As Boolean
        Public Property ReadingOrder As Integer

        Public Property WrapText As Boolean
            Get
                Return Rango.Style.Alignment.WrapText
            End Get
            Set(ByVal value As Boolean)
                Rango.Style.Alignment.WrapText = value
            End Set
        End Property

        Public Property MergeCells As Boolean
            Get
                Return Rango.IsMerged()
            End Get
            Set(ByVal value As Boolean)
                If value Then Rango.Merge() Else Rango.Unmerge()
            End Set
        End Property

        Public Sub Merge()
            Rango.Merge()
        End Sub

        Public Sub [Select]()
            myApp.Selection = Me
        End Sub

        Public Sub BorderAround(Optional ByVal LineStyle As Object = Nothing, Optional ByVal Weight As Object = Nothing)
            ' LineStyle is ignored; of Excel's weights 1 hairline, 2 thin, -4138 medium and 4
            ' thick, the hairline and a missing weight come out thin.
            Rango.Style.Border.OutsideBorder = If(Weight IsNot Nothing AndAlso CInt(Weight) >= 4, XLBorderStyleValues.Thick, If(Weight IsNot Nothing AndAlso CInt(Weight) = -4138, XLBorderStyleValues.Medium, XLBorderStyleValues.Thin))
        End Sub

        Public Sub AutoFit()
            For c As Integer = Column To Rango.RangeAddress.LastAddress.ColumnNumber
                myHoja.Hoja.Column(c).AdjustToContents()
            Next
        End Sub
    End Class

    ''' <summary>The rows or the columns of a range.</summary>
    Public Class RangeColumns
        Private ReadOnly myRango As Range
        Private ReadOnly bFilas As Boolean
        Friend Sub New(ByVal rango As Range, ByVal filas As Boolean)
            myRango = rango
            bFilas = filas
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return If(bFilas, myRango.Rango.RowCount(), myRango.Rango.ColumnCount())
            End Get
        End Property
        Public ReadOnly Property Font As Font
            Get
                Return myRango.Font
            End Get
        End Property
        Public Sub AutoFit()
            ' Rows.AutoFit, like Columns.AutoFit, widens the columns through Range.AutoFit,
            ' whereas Excel fits the row heights for rows.
            myRango.AutoFit()
        End Sub
    End Class

    ''' <summary>Colours are Excel's: a number 0xBBGGRR.</summary>
    Public Class Font
        Private ReadOnly myFuente As IXLFont
        Friend Sub New(ByVal fuente As IXLFont)
            myFuente = fuente
        End Sub
        Public Property Bold As Boolean
            Get
                Return myFuente.Bold
            End Get
            Set(ByVal value As Boolean)
                myFuente.Bold = value
            End Set
        End Property
        Public Property Italic As Boolean
            Get
                Return myFuente.Italic
            End Get
            Set(ByVal value As Boolean)
                myFuente.Italic = value
            End Set
        End Property
        Public Property Underline As Boolean
            Get
                Return myFuente.Underline <> XLFontUnderlineValues.None
            End Get
            Set(ByVal value As Boolean)
                myFuente.Underline = If(value, XLFontUnderlineValues.Single, XLFontUnderlineValues.None)
            End Set
        End Property
        Public Property Size As Double
            Get
                Return myFuente.FontSize
            End Get
            Set(ByVal value As Double)
                myFuente.FontSize = value
            End Set
        End Property
        Public WriteOnly Property Color As Integer
            Set(ByVal value As Integer)
                myFuente.FontColor = Interior.ColorExcel(value)
            End Set
        End Property
    End Class

    Public Class Interior
        Private ReadOnly myRelleno As IXLFill
        Friend Sub New(ByVal relleno As IXLFill)
            myRelleno = relleno
        End Sub

        Friend Shared Function ColorExcel(ByVal valor As Integer) As XLColor
            Return XLColor.FromArgb(valor And &HFF, (valor >> 8) And &HFF, (valor >> 16) And &HFF)
        End Function

        Public WriteOnly Property Color As Integer
            Set(ByVal value As Integer)
                myRelleno.BackgroundColor = ColorExcel(value)
            End Set
        End Property
        ''' <summary>
        ''' Pattern, ThemeColor and the two tints are only stored; the fill changes only through
        ''' Color, while Excel applies each of them.
        ''' </summary>
        Public Property Pattern As Integer
        Public Property ThemeColor As Integer
        Public Property TintAndShade As Double
        Public Property PatternTintAndShade As Double
    End Class

    Public Class Validation
        Private ReadOnly myRango As IXLRange

        Friend Sub New(ByVal rango As IXLRange)
            myRango = rango
        End Sub

        Public Sub Delete()
            myRango.Worksheet.DataValidations.Delete(Function(v) v.Ranges.Any(Function(r) r.Intersects(myRango)))
        End Sub

        ''' <summary>Type 3 is a list read from the range of Formula1 ("=BX3:BX12").</summary>
        Public Sub Add(Optional ByVal Type As Object = Nothing, Optional ByVal AlertStyle As Object = Nothing, Optional ByVal [Operator] As Object = Nothing,
                       Optional ByVal Formula1 As Object = Nothing, Optional ByVal Formula2 As Object = Nothing)
            Dim validacion As IXLDataValidation = myRango.CreateDataValidation()
            ' Only type 3, Excel's list validation, gets a rule; other types leave an empty
            ' validation, and AlertStyle, Operator and Formula2 are ignored.
            If CInt(Type) = 3 Then validacion.List(CStr(Formula1).TrimStart("="c), True)
        End Sub

        Public Property IgnoreBlank As Boolean
            Get
                Return myRango.GetDataValidation().IgnoreBlanks
            End Get
            Set(ByVal value As Boolean)
                myRango.GetDataValidation().IgnoreBlanks = value
            End Set
        End Property
        Public Property InCellDropdown As Boolean
            Get
                Return myRango.GetDataValidation().InCellDropdown
            End Get
            Set(ByVal value As Boolean)
                myRango.GetDataValidation().InCellDropdown = value
            End Set
        End Property
        Public Property ShowInput As Boolean
            Get
                Return myRango.GetDataValidation().ShowInputMessage
            End Get
            Set(ByVal value As Boolean)
                myRango.GetDataValidation().ShowInputMessage = value
            End Set
        End Property
        Public Property ShowError As Boolean
            Get
                Return myRango.GetDataValidation().ShowErrorMessage
            End Get
            Set(ByVal value As Boolean)
                myRango.GetDataValidation().ShowErrorMessage = value
            End Set
        End Property
    End Class

End Namespace
