Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel

''' <summary>
''' Informe dinámico de 3 niveles de agrupación (parámetros col0 a col2 y titulo) sobre
''' DataSetDinamico; su plantilla es el recurso CrystalReportDinamico3.rpt.
''' </summary>
<ToolboxItem(False)> _
Public Class CrystalReportDinamico3
    Inherits ReportClass

    Public Sub New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "CrystalReportDinamico3.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

End Class
