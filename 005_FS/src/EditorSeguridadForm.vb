Imports Recursos
Imports Recursos.Comun

''' <summary>
''' The menu rights of the identities of this program (the rights the main window applies to its
''' menu items on load): the search shows those of the chosen user, and Guardar stores the ticks
''' changed in the grid.
''' </summary>
Public Class EditorSeguridadForm

    ' The identity of the last search, whose rights the grid holds.
    Private iIdIdentidad As Integer

    Public Overrides Sub EstablecerManejadoresAcciones()

        MyBase.EstablecerManejadoresAcciones()

        uxToolStripButtonGuardar.Tag = New EventHandler(AddressOf Guardar)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

    End Sub

    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Comun.Datos.GestorParametros, ByRef cadenaFiltrado As String)
        Try

            parametros.Add("@IdAplicacion", GLOBAL_IdAplicacion)

            If parametros.ContainsKey("@IdIdentidad") Then
                iIdIdentidad = CInt(parametros("@IdIdentidad").Value)
            Else
                iIdIdentidad = 0
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The checkbox column shows and toggles only Boolean values under Mono (it ignores TrueValue
    ''' and FalseValue), so Valor goes to the grid as one; Guardar sends it as 1 or 0.
    ''' </summary>
    Public Overrides Sub DespuesCargarDatos()
        Dim dt As DataTable = myDataTable.Clone()
        dt.Columns("Valor").DataType = GetType(Boolean)
        For Each fila As DataRow In myDataTable.Rows
            dt.ImportRow(fila)
        Next
        myDataTable = dt
        uxgrd.DataSource = dt
    End Sub

    Private Sub Guardar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim dt As DataTable = TryCast(uxgrd.DataSource, DataTable)
            If dt Is Nothing OrElse iIdIdentidad = 0 Then
                MsgBox("Busque los permisos de un usuario.", MsgBoxStyle.Information, "Guardar")
                Exit Sub
            End If

            uxgrd.EndEdit()
            BindingContext(dt).EndCurrentEdit()

            ' Only the rows whose tick changed are written.
            With New Comun.Datos.GestorEnlaces(dt)
                .Add("Menu", "@Menu")
                .Add("Valor", "@Valor")
                .ParametrosExtra.Add("@IdIdentidad", iIdIdentidad)
                .ParametrosExtra.Add("@IdAplicacion", GLOBAL_IdAplicacion)
                .ProcedimientoUpdate = "SeguridadUnificada_Formulario_Update"
                .Actualiza()
            End With

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
