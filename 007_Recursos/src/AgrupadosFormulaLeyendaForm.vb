' Shows a read-only legend of operation names and the symbols written for them in formulas. On
' load the form applies the shared icons and styles, builds an in-memory two-column table of
' operation name and symbol, and passes it to ControlUX.CargaGrid for display in uxgrdLeyenda. Any
' failure during load is logged rather than raised, and the exit button closes the form.
Imports Recursos.Comun


Public Class AgrupadosFormulaLeyendaForm

    Private Sub AgrupadosFormulaLeyendaForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try

            ControlUX.CargaIconos(Me)
            ControlUX.AplicaEstilosPersonalizados(Me)

            ' Both columns are plain strings, so symbols such as "<=" are kept as display text and
            ' are never evaluated here.
            Dim dt As New DataTable
            dt.Columns.Add("Operacion", Type.GetType("System.String"))
            dt.Columns.Add("Simbolo", Type.GetType("System.String"))

            Dim dr As DataRow

            dr = dt.NewRow
            dr("Operacion") = "Suma"
            dr("Simbolo") = "+"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("Operacion") = "Resta"
            dr("Simbolo") = "-"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("Operacion") = "Multiplicación"
            dr("Simbolo") = "*"
            dt.Rows.Add(dr)


            dr = dt.NewRow
            dr("Operacion") = "División"
            dr("Simbolo") = "/"
            dt.Rows.Add(dr)


            dr = dt.NewRow
            dr("Operacion") = "Menor"
            dr("Simbolo") = "<"
            dt.Rows.Add(dr)


            dr = dt.NewRow
            dr("Operacion") = "Menor o igual"
            dr("Simbolo") = "<="
            dt.Rows.Add(dr)


            dr = dt.NewRow
            dr("Operacion") = "Mayor"
            dr("Simbolo") = ">"
            dt.Rows.Add(dr)


            dr = dt.NewRow
            dr("Operacion") = "Mayor o igual"
            dr("Simbolo") = ">="
            dt.Rows.Add(dr)


            dr = dt.NewRow
            dr("Operacion") = "Porcentaje"
            dr("Simbolo") = "%"
            dt.Rows.Add(dr)


            ' From this row on, one Simbolo cell may hold two alternative spellings separated by a
            ' comma, as in "and , &&".
            dr = dt.NewRow
            dr("Operacion") = "Condición Y:"
            dr("Simbolo") = "and , &&"
            dt.Rows.Add(dr)


            dr = dt.NewRow
            dr("Operacion") = "Negación:"
            dr("Simbolo") = "! , not"
            dt.Rows.Add(dr)


            dr = dt.NewRow
            dr("Operacion") = "Condición Ó:"
            dr("Simbolo") = "or ,  ||"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("Operacion") = "Igual a:"
            dr("Simbolo") = " = , =="
            dt.Rows.Add(dr)


            dr = dt.NewRow
            dr("Operacion") = "Distinto que:"
            dr("Simbolo") = "!= , <>"
            dt.Rows.Add(dr)

            ControlUX.CargaGrid(dt, uxgrdLeyenda)


        Catch ex As Exception
            ' The exception is caught here, so the form still opens, but the grid stays unfilled
            ' if the failure came before CargaGrid.
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnSalir_Click(sender As System.Object, e As System.EventArgs) Handles uxbtnSalir.Click
        Close()
    End Sub
End Class
