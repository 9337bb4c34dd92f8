Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel

''' <summary>
''' Informe dinámico de 4 niveles de agrupación (parámetros col0 a col3 y titulo) sobre
''' DataSetDinamico; su plantilla es el recurso CrystalReportDinamico4.rpt.
''' </summary>
<ToolboxItem(False)> _
Public Class CrystalReportDinamico4
    Inherits ReportClass

    Public Sub New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "CrystalReportDinamico4.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

End Class
