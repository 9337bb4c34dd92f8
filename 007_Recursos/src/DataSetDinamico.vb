''' <summary>
''' DataSet de los informes dinámicos de Crystal (CrystalReportDinamico1..9): una tabla
''' DataTableDinamico con una columna por nivel de agrupación, col0 a col8, que se rellena por
''' posición (InformesGeneradosAntiguos).
''' </summary>
Public Class DataSetDinamico
    Inherits DataSet

    Private tableDataTableDinamico As DataTableDinamicoDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DataSetDinamico"
        tableDataTableDinamico = New DataTableDinamicoDataTable
        Me.Tables.Add(tableDataTableDinamico)
    End Sub

    Public ReadOnly Property DataTableDinamico() As DataTableDinamicoDataTable
        Get
            Return tableDataTableDinamico
        End Get
    End Property

    Public Class DataTableDinamicoDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("DataTableDinamico")
            For i As Integer = 0 To 8
                Me.Columns.Add("col" & i, GetType(String))
            Next
        End Sub
    End Class

End Class
