Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel

''' <summary>
''' Informe dinámico de 5 niveles de agrupación (parámetros col0 a col4 y titulo) sobre
''' DataSetDinamico; su plantilla es el recurso CrystalReportDinamico5.rpt.
''' </summary>
<ToolboxItem(False)> _
Public Class CrystalReportDinamico5
    Inherits ReportClass

    Public Sub New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "CrystalReportDinamico5.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

End Class
