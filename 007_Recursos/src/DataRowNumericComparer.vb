''' <summary>
''' Compara dos DataRow por el valor numérico de una columna (los nulos van primero). Lo usa
''' ControlUX.OrdenacionEsCorrelativa para ordenar las filas de un grid.
''' </summary>
Public Class DataRowNumericComparer
    Implements IComparer(Of DataRow)

    Private sCampo As String

    Public Sub New(ByVal campo As String)
        sCampo = campo
    End Sub

    Public Function Compare(ByVal x As DataRow, ByVal y As DataRow) As Integer Implements IComparer(Of DataRow).Compare
        Dim valorX As Object = x.Item(sCampo)
        Dim valorY As Object = y.Item(sCampo)

        If valorX Is DBNull.Value OrElse valorY Is DBNull.Value Then
            Return (valorY Is DBNull.Value).CompareTo(valorX Is DBNull.Value)
        End If
        Return CDec(valorX).CompareTo(CDec(valorY))
    End Function

End Class
