Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports Recursos.Seguridad
Imports Recursos.Strings
Imports Recursos.HTML
Imports Recursos.Utilidades
Imports Recursos.WebServices
Imports Recursos.Ficheros
Imports CTI_LINK_WRAPPER
Imports Recursos.Llamadas
Imports System.Data.OleDb
Imports Microsoft.Lync.Model
Imports System.Threading.Thread
Imports SevenZip
Imports System.Management
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Recursos.Reporting
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports RasterEdge.XDoc.PDF

Partial Public Class MenuGrid
    Inherits ContextMenuStrip
#Region "Menu contextual"
#Region "Declaracion de variables"
#End Region

#End Region
End Class
