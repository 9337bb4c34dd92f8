''' <summary>
''' Lets the user choose which grid columns are shown, applying the choice straight to each column's
''' `Visible` property. `Load` fills the checked list only with entries whose `VisibleEstado` is
''' true, ticked by current visibility, and records a starting snapshot in
''' `VisibilidadInicialColumnas`. `Aceptar` writes the ticks back in the same filtered order and
''' sets `ColumnasGuardadas` to True. `Salir` closes with it False. The caller must set
''' `ListColumnas` before the form loads.
''' </summary>
Public Class ColumnasGridForm
    Inherits Comun.ControlUX.GalvaraForm

    ''' <summary>
    ''' Last selected index, written by `SelectedIndexChanged` and compared in `MouseClick`.
    ''' </summary>
    Private iIndiceAnterior As Integer

    Public Property ListColumnas As List(Of MenuGrid.ColumnaGridInfo)
    Public Property ColumnasGuardadas As Boolean
    ''' <summary>
    ''' Indexed by position in `ListColumnas`, not in the list box; entries excluded from the list
    ''' always read False.
    ''' </summary>
    Public Property VisibilidadInicialColumnas As Boolean()

    Private Sub ColumnasGridForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            Comun.ControlUX.CargaIconos(Me)

            ' List box positions follow this filtered order, which `uxbtnAceptar_Click` relies on
            ' to map ticks back to columns.
            For Each oColumnaGridInfo In Me.ListColumnas
                If oColumnaGridInfo.VisibleEstado Then
                    uxCheckedListBoxColumnas.Items.Add(oColumnaGridInfo.ColumnaNombre, oColumnaGridInfo.Columna.Visible)
                End If
            Next

            ' Sized to every column, so five columns give indices 0 to 4 even if only three are
            ' listed.
            ReDim Me.VisibilidadInicialColumnas(Me.ListColumnas.Count - 1)

            For iIndice As Integer = 0 To Me.ListColumnas.Count - 1
                If Me.ListColumnas(iIndice).VisibleEstado AndAlso Me.ListColumnas(iIndice).Columna.Visible Then
                    Me.VisibilidadInicialColumnas(iIndice) = True
                Else
                    Me.VisibilidadInicialColumnas(iIndice) = False
                End If
            Next

        Catch exError As Exception
            Comun.ControlErrores.Log(exError, Me)
        End Try

    End Sub

    Private Sub uxbtnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles uxbtnAceptar.Click

        Try
            ' Advances only for listed columns: with A listed, B not, C listed, A reads item 0, C
            ' reads item 1 and B is left unchanged.
            Dim iIndice As Integer = 0

            For Each oColumnaGridInfo In Me.ListColumnas
                If oColumnaGridInfo.VisibleEstado Then
                    ' A Checked state gives True and Unchecked gives False.
                    oColumnaGridInfo.Columna.Visible = uxCheckedListBoxColumnas.GetItemCheckState(iIndice)
                    iIndice += 1
                End If
            Next
            Me.ColumnasGuardadas = True
            Me.Close()

        Catch exError As Exception
            Comun.ControlErrores.Log(exError, Me)
        End Try

    End Sub

    Private Sub uxbtnSalir_Click(sender As Object, e As EventArgs) Handles uxbtnSalir.Click
        Try
            ' Tells the caller that no selection was applied.
            Me.ColumnasGuardadas = False
            Me.Close()
        Catch exError As Exception
            Comun.ControlErrores.Log(exError, Me)
        End Try
    End Sub

    Private Sub uxbtnTodosSi_Click(sender As System.Object, e As System.EventArgs) Handles uxbtnTodosSi.Click

        Try
            For iIndice As Integer = 0 To uxCheckedListBoxColumnas.Items.Count - 1
                uxCheckedListBoxColumnas.SetItemCheckState(iIndice, System.Windows.Forms.CheckState.Checked)
            Next

        Catch exError As Exception
            Comun.ControlErrores.Log(exError, Me)
        End Try

    End Sub

    Private Sub uxbtnTodosNo_Click(sender As System.Object, e As System.EventArgs) Handles uxbtnTodosNo.Click

        Try
            For iIndice As Integer = 0 To uxCheckedListBoxColumnas.Items.Count - 1
                uxCheckedListBoxColumnas.SetItemCheckState(iIndice, System.Windows.Forms.CheckState.Unchecked)
            Next

        Catch exError As Exception
            Comun.ControlErrores.Log(exError, Me)
        End Try

    End Sub

    Private Sub uxCheckedListBoxColumnas_MouseClick(sender As Object, e As MouseEventArgs) Handles uxCheckedListBoxColumnas.MouseClick

        Try
            ' Acts only on clicks within 14 pixels of the left edge, toggling the selected item
            ' when its index differs from `iIndiceAnterior`.
            If e.X < 14 Then
                If iIndiceAnterior <> uxCheckedListBoxColumnas.SelectedIndex Then
                    uxCheckedListBoxColumnas.SetItemChecked(uxCheckedListBoxColumnas.SelectedIndex, Not uxCheckedListBoxColumnas.GetItemChecked(uxCheckedListBoxColumnas.SelectedIndex))
                End If
            End If
        Catch exError As Exception
            Comun.ControlErrores.Log(exError, Me)
        End Try

    End Sub

    Private Sub uxCheckedListBoxColumnas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uxCheckedListBoxColumnas.SelectedIndexChanged

        Try
            iIndiceAnterior = uxCheckedListBoxColumnas.SelectedIndex
        Catch exError As Exception
            Comun.ControlErrores.Log(exError, Me)
        End Try

    End Sub

End Class
