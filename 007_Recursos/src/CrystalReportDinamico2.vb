Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel

''' <summary>
''' Informe dinámico de 2 niveles de agrupación (parámetros col0 a col1 y titulo) sobre
''' DataSetDinamico; su plantilla es el recurso CrystalReportDinamico2.rpt.
''' </summary>
<ToolboxItem(False)> _
Public Class CrystalReportDinamico2
    Inherits ReportClass

    Public Sub New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "CrystalReportDinamico2.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

End Class
