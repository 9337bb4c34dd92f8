' Fills Windows Forms combo and list boxes from SQL Server stored procedures and returns the
' loaded DataTable. It also reads a configuration value, changes a course's state, keeps a small
' XML flag file for the barcode font, and exports plan documents to Excel. Most loaders use a
' private worker that takes both a ComboBox and a ListBox and binds whichever is not Nothing,
' checking the combo first. Public overloads pass Nothing for the control they lack, so the
' overload with no control returns the table without binding anything. FuenteCBInstalada and
' GuardarXml work on the same file under GLOBAL_Ruta.
Imports Recursos
Imports Recursos.Declaraciones
Imports Recursos.Comun.Office

Namespace ComunFG
	Partial Public Class Datos


#Region " Rellenado de Combos y RecordSets "
        ''' <summary>
        ''' Shared worker for the plan-type overloads: runs the procedure on the global connection,
        ''' then binds the table to the combo if given, else to the list. If both controls are
        ''' passed, only the combo is bound. With neither, the table is just returned.
        ''' </summary>
        Private Overloads Shared Function CargaPlanTipo(ByRef comboBox As ComboBox, ByRef listBox As ListBox) As DataTable
            Dim tabla As New DataTable
            Dim cm As SqlClient.SqlCommand
            Dim da As New SqlClient.SqlDataAdapter
            cm = New SqlClient.SqlCommand

            cm.CommandType = CommandType.StoredProcedure
            cm.CommandText = "up_TiposPlanes_Select_Corto"
            cm.Connection = GLOBAL_Conexion.CogeConexion
            da.SelectCommand = cm
            ' Fill opens the connection itself when it is closed and closes it again afterwards,
            ' so callers need not manage the connection state here.
            da.Fill(tabla)
            ' DisplayMember and ValueMember are set before DataSource so the binding uses the
            ' right columns from the start.
            If Not comboBox Is Nothing Then
                With comboBox
                    .DisplayMember = "Descripcion"
                    .ValueMember = "idtipoplan"
                    .DataSource = tabla
                    ' The row count converts implicitly to Boolean, so any nonzero count is True.
                    ' The guard matters because setting SelectedIndex to 0 on an empty bound list
                    ' throws ArgumentOutOfRangeException.
                    If tabla.Rows.Count Then
                        .SelectedIndex = 0
                    End If
                End With
            ElseIf Not listBox Is Nothing Then
                With listBox
                    ' BeginUpdate and EndUpdate wrap the rebinding so the list repaints once
                    ' rather than once per item.
                    .BeginUpdate()
                    .DisplayMember = "descripcion"
                    .ValueMember = "idtipoplan"
                    .DataSource = tabla
                    .EndUpdate()
                    If tabla.Rows.Count Then
                        .SelectedIndex = 0
                    End If
                End With
            End If

            Return tabla
        End Function
        ''' <summary>
        ''' Overloads only choose which control to bind; they all run the same query.
        ''' </summary>
        Overloads Shared Function CargaPlanTipo(ByRef comboBox As ComboBox) As DataTable
            Return CargaPlanTipo(comboBox, Nothing)
        End Function

        Overloads Shared Function CargaPlanTipo(ByRef listBox As ListBox) As DataTable
            Return CargaPlanTipo(Nothing, listBox)
        End Function
        ''' <summary>
        ''' Passing Nothing for both controls skips binding and only returns the table.
        ''' </summary>
        Overloads Shared Function CargaPlanTipo() As DataTable
            Return CargaPlanTipo(Nothing, Nothing)
        End Function


        ''' <summary>
        ''' Selects in an already filled list box the plan types assigned to the current identity,
        ''' GLOBAL_IdIdentidad. Any exception is caught and ignored, so on failure the list keeps
        ''' its previous selection and no error reaches the caller.
        ''' </summary>
        Shared Sub CargaUsuarioPlanTipo(ByVal listBox As ListBox)
            Dim tabla As DataTable
            Try
                ' The ids are joined with a trailing separator. For example, rows with IdTipoPlan
                ' 3 and 7 give "3,7,", which is passed on with "," as the separator.
                Dim cadenaIdentificadores = ""
                tabla = Comun.Datos.Select("Up_fx_TiposPlanesUsuarios_Select", "@IdIdentidad", GLOBAL_IdIdentidad)
                For Each row As DataRow In tabla.Rows
                    With row
                        cadenaIdentificadores += .Item("IdTipoPlan") & ","
                    End With
                Next
                Comun.ControlUX.SeleccionaListBoxPorId(listBox, cadenaIdentificadores, ",")
            Catch ex As Exception

            End Try

        End Sub
        ''' <summary>
        ''' Combo version: it applies only the first IdTipoPlan returned and leaves the combo
        ''' unchanged when the query returns no rows. Errors are swallowed the same way as in the
        ''' list version.
        ''' </summary>
        Shared Sub CargaUsuarioPlanTipo(ByVal comboBox As ComboBox)
            Dim tabla As DataTable
            Try
                tabla = Comun.Datos.Select("Up_fx_TiposPlanesUsuarios_Select", "@IdIdentidad", GLOBAL_IdIdentidad)

                For Each row As DataRow In tabla.Rows
                    With row
                        Comun.ControlUX.PonerValor(.Item("IdTipoPlan"), comboBox)
                        ' Exit For stops after the first row, because a combo can show only one
                        ' value.
                        Exit For
                    End With
                Next
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Same pattern as the plan-type worker, over sectors, with Sector shown and IdSector as
        ''' the value.
        ''' </summary>
        Private Overloads Shared Function CargaSectores(ByRef comboBox As ComboBox, ByRef listBox As ListBox) As DataTable
            Dim tabla As New DataTable
            Dim cm As SqlClient.SqlCommand
            Dim da As New SqlClient.SqlDataAdapter
            cm = New SqlClient.SqlCommand

            cm.CommandType = CommandType.StoredProcedure
            cm.CommandText = "up_fx_Sectores_Select_Corto"
            cm.Connection = GLOBAL_Conexion.CogeConexion
            da.SelectCommand = cm
            da.Fill(tabla)
            If Not comboBox Is Nothing Then
                With comboBox
                    .DisplayMember = "Sector"
                    .ValueMember = "IdSector"
                    .DataSource = tabla
                    If tabla.Rows.Count Then
                        .SelectedIndex = 0
                    End If
                End With
            ElseIf Not listBox Is Nothing Then
                With listBox
                    .BeginUpdate()
                    .DisplayMember = "Sector"
                    .ValueMember = "IdSector"
                    .DataSource = tabla
                    .EndUpdate()
                    If tabla.Rows.Count Then
                        .SelectedIndex = 0
                    End If
                End With
            End If

            Return tabla
        End Function
        Overloads Shared Function CargaSectores(ByRef comboBox As ComboBox) As DataTable
            Return CargaSectores(comboBox, Nothing)
        End Function

        Overloads Shared Function CargaSectores(ByRef listBox As ListBox) As DataTable
            Return CargaSectores(Nothing, listBox)
        End Function
        Overloads Shared Function CargaSectores() As DataTable
            Return CargaSectores(Nothing, Nothing)
        End Function

        ''' <summary>
        ''' Binds only a combo and has no Nothing check. The caller must pass a real ComboBox, or
        ''' the With block fails with a NullReferenceException.
        ''' </summary>
        Shared Function CargaPersonalActivo(ByRef comboBox As ComboBox) As DataTable
            Dim tabla As New DataTable
            Dim cm As SqlClient.SqlCommand
            Dim da As New SqlClient.SqlDataAdapter
            cm = New SqlClient.SqlCommand

            cm.CommandType = CommandType.StoredProcedure
            cm.CommandText = "up_fx_PersonalActivo_Select"
            cm.Connection = GLOBAL_Conexion.CogeConexion
            da.SelectCommand = cm
            da.Fill(tabla)

            With comboBox
                .DisplayMember = "Nombre"
                .ValueMember = "IdPersonal"
                .DataSource = tabla
                If tabla.Rows.Count Then
                    .SelectedIndex = 0
                End If
            End With

            Return tabla
        End Function
        ''' <summary>
        ''' The three CargaPersonalCorto overloads each build and run the same query on their own
        ''' rather than sharing a worker. A change to the procedure name or columns must be made in
        ''' all three.
        ''' </summary>
        Shared Function CargaPersonalCorto(ByRef comboBox As ComboBox) As DataTable
            Dim tabla As New DataTable
            Dim cm As SqlClient.SqlCommand
            Dim da As New SqlClient.SqlDataAdapter
            cm = New SqlClient.SqlCommand

            cm.CommandType = CommandType.StoredProcedure
            cm.CommandText = "TelrivelGestion_Personal_Select_Corto"
            cm.Connection = GLOBAL_Conexion.CogeConexion
            da.SelectCommand = cm
            da.Fill(tabla)


            With comboBox
                .DisplayMember = "Nombre"
                .ValueMember = "IdPersonal"
                .DataSource = tabla
                If tabla.Rows.Count Then
                    .SelectedIndex = 0
                End If
            End With

            Return tabla
        End Function
        Shared Function CargaPersonalCorto(ByRef listBox As ListBox) As DataTable
            Dim tabla As New DataTable
            Dim cm As SqlClient.SqlCommand
            Dim da As New SqlClient.SqlDataAdapter
            cm = New SqlClient.SqlCommand

            cm.CommandType = CommandType.StoredProcedure
            cm.CommandText = "TelrivelGestion_Personal_Select_Corto"
            cm.Connection = GLOBAL_Conexion.CogeConexion
            da.SelectCommand = cm
            da.Fill(tabla)

            With listBox
                .BeginUpdate()
                .DisplayMember = "Nombre"
                .ValueMember = "IdPersonal"
                .DataSource = tabla
                .EndUpdate()
                If tabla.Rows.Count Then
                    .SelectedIndex = 0
                End If
            End With

            Return tabla
        End Function
        ''' <summary>
        ''' Returns the staff table without binding any control.
        ''' </summary>
        Shared Function CargaPersonalCorto() As DataTable
            Dim tabla As New DataTable
            Dim cm As SqlClient.SqlCommand
            Dim da As New SqlClient.SqlDataAdapter
            cm = New SqlClient.SqlCommand

            cm.CommandType = CommandType.StoredProcedure
            cm.CommandText = "TelrivelGestion_Personal_Select_Corto"
            cm.Connection = GLOBAL_Conexion.CogeConexion
            da.SelectCommand = cm
            da.Fill(tabla)
            Return tabla
        End Function

		Private Overloads Shared Function CargaClientePorLetra(ByRef comboBox As ComboBox, ByRef listBox As ListBox, ByVal letra As String, ByVal estadoCliente As EstadoCliente, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
			Dim tabla As New DataTable
			Dim cm As SqlClient.SqlCommand
			Dim da As New SqlClient.SqlDataAdapter
			cm = New SqlClient.SqlCommand

			cm.CommandType = CommandType.StoredProcedure
			cm.CommandText = "up_fx_Clientes_Select_PorLetra"
			cm.Connection = GLOBAL_Conexion.CogeConexion
			cm.Parameters.Add(New SqlClient.SqlParameter("@Letra", letra))
			' @Estado is sent only for states other than EstadoCliente.Cliente. For example,
			' CargaClientePorLetra(combo, "A") sends just @Letra.
			If estadoCliente <> EstadoCliente.Cliente Then
				cm.Parameters.Add(New SqlClient.SqlParameter("@Estado", estadoCliente))
			End If
			' @IncluidoEnAlgunaParrilla is added only when True, so False and "not sent" reach the
			' procedure the same way. CargaClientePorLetra(combo, "A", True) sends @Letra and
			' @IncluidoEnAlgunaParrilla = True.
			If incluidoEnAlgunaParrilla Then
				cm.Parameters.Add(New SqlClient.SqlParameter("@IncluidoEnAlgunaParrilla", incluidoEnAlgunaParrilla))
			End If
			da.SelectCommand = cm
			da.Fill(tabla)

			If Not comboBox Is Nothing Then
				With comboBox
					.DisplayMember = "NombreComercial"
					.ValueMember = "IdCliente"
					.DataSource = tabla
					If tabla.Rows.Count Then
						.SelectedIndex = 0
					End If
				End With
			ElseIf Not listBox Is Nothing Then
				With listBox
					.BeginUpdate()
					.DisplayMember = "NombreComercial"
					.ValueMember = "IdCliente"
					.DataSource = tabla
					.EndUpdate()
					If tabla.Rows.Count Then
						.SelectedIndex = 0
					End If
				End With
			End If
			Return tabla
		End Function
		''' <summary>
		''' These overloads fill in EstadoCliente.Cliente and False for any argument they omit.
		''' </summary>
		Overloads Shared Function CargaClientePorLetra(ByRef comboBox As ComboBox, ByVal letra As String) As DataTable
			Return CargaClientePorLetra(comboBox, Nothing, letra, EstadoCliente.Cliente, False)
		End Function
		Overloads Shared Function CargaClientePorLetra(ByRef listBox As ListBox, ByVal letra As String) As DataTable
			Return CargaClientePorLetra(Nothing, listBox, letra, EstadoCliente.Cliente, False)
		End Function
		Overloads Shared Function CargaClientePorLetra(ByVal letra As String) As DataTable
			Return CargaClientePorLetra(Nothing, Nothing, letra, EstadoCliente.Cliente, False)
		End Function
        Overloads Shared Function CargaClientePorLetra(ByRef comboBox As ComboBox, ByVal letra As String, ByVal estadoCliente As EstadoCliente) As DataTable
            Return CargaClientePorLetra(comboBox, Nothing, letra, estadoCliente, False)
        End Function
        Overloads Shared Function CargaClientePorLetra(ByRef listBox As ListBox, ByVal letra As String, ByVal estadoCliente As EstadoCliente) As DataTable
            Return CargaClientePorLetra(Nothing, listBox, letra, estadoCliente, False)
        End Function
        Overloads Shared Function CargaClientePorLetra(ByVal letra As String, ByVal estadoCliente As EstadoCliente) As DataTable
            Return CargaClientePorLetra(Nothing, Nothing, letra, estadoCliente, False)
        End Function
		''' <summary>
		''' This overload and the one taking an EstadoCliente both have three arguments. The
		''' compiler tells them apart by the static type of the third argument, so pass a typed
		''' Boolean or enum value.
		''' </summary>
		Overloads Shared Function CargaClientePorLetra(ByRef comboBox As ComboBox, ByVal letra As String, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
			Return CargaClientePorLetra(comboBox, Nothing, letra, EstadoCliente.Cliente, incluidoEnAlgunaParrilla)
		End Function
		Overloads Shared Function CargaClientePorLetra(ByRef listBox As ListBox, ByVal letra As String, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
			Return CargaClientePorLetra(Nothing, listBox, letra, EstadoCliente.Cliente, incluidoEnAlgunaParrilla)
		End Function
		Overloads Shared Function CargaClientePorLetra(ByVal letra As String, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
			Return CargaClientePorLetra(Nothing, Nothing, letra, EstadoCliente.Cliente, incluidoEnAlgunaParrilla)
		End Function
		Overloads Shared Function CargaClientePorLetra(ByRef comboBox As ComboBox, ByVal letra As String, ByVal estadoCliente As EstadoCliente, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
			Return CargaClientePorLetra(comboBox, Nothing, letra, estadoCliente, incluidoEnAlgunaParrilla)
		End Function
		Overloads Shared Function CargaClientePorLetra(ByRef listBox As ListBox, ByVal letra As String, ByVal estadoCliente As EstadoCliente, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
			Return CargaClientePorLetra(Nothing, listBox, letra, estadoCliente, incluidoEnAlgunaParrilla)
		End Function
		Overloads Shared Function CargaClientePorLetra(ByVal letra As String, ByVal estadoCliente As EstadoCliente, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
			Return CargaClientePorLetra(Nothing, Nothing, letra, estadoCliente, incluidoEnAlgunaParrilla)
		End Function

        ''' <summary>
        ''' Same worker pattern for competitions, with Competencia shown and IdCompetencia as the
        ''' value.
        ''' </summary>
        Private Overloads Shared Function CargaCompetencias(ByRef comboBox As ComboBox, ByRef listBox As ListBox) As DataTable
            Dim tabla As New DataTable
            Dim cm As SqlClient.SqlCommand
            Dim da As New SqlClient.SqlDataAdapter
            cm = New SqlClient.SqlCommand

            cm.CommandType = CommandType.StoredProcedure
            cm.CommandText = "up_fx_Competencia_Select"

            cm.Connection = GLOBAL_Conexion.CogeConexion
            da.SelectCommand = cm
            da.Fill(tabla)

            If Not comboBox Is Nothing Then
                With comboBox
                    .DisplayMember = "Competencia"
                    .ValueMember = "IdCompetencia"
                    .DataSource = tabla
                    If tabla.Rows.Count Then
                        .SelectedIndex = 0
                    End If
                End With
            ElseIf Not listBox Is Nothing Then
                With listBox
                    .BeginUpdate()
                    .DisplayMember = "Competencia"
                    .ValueMember = "IdCompetencia"
                    .DataSource = tabla
                    .EndUpdate()
                    If tabla.Rows.Count Then
                        .SelectedIndex = 0
                    End If
                End With
            End If

            Return tabla
        End Function
        Overloads Shared Function CargaCompetencias(ByRef comboBox As ComboBox) As DataTable
            Return CargaCompetencias(comboBox, Nothing)
        End Function
        Overloads Shared Function CargaCompetencias(ByRef listBox As ListBox) As DataTable
            Return CargaCompetencias(Nothing, listBox)
        End Function
        Overloads Shared Function CargaCompetencias() As DataTable
            Return CargaCompetencias(Nothing, Nothing)
        End Function

		Shared Function CargaValorConfiguracion(ByVal formulario As String, ByVal nombre As String) As String
			Dim registro As DataRow
			Dim param As New Comun.Datos.GestorParametros
			param.Add("@Nombre", nombre)
			registro = Comun.Datos.SelectRegistro("up_fx_TelrivelGestion_valores_Select", param)
			' A NULL Valor arrives as DBNull, whose ToString gives an empty string rather than
			' Nothing.
			Return registro("Valor").ToString
		End Function

        ''' <summary>
        ''' Same worker pattern for communities, with NombreComunidad shown and IdComunidad as the
        ''' value.
        ''' </summary>
        Private Overloads Shared Function CargaComunidades(ByRef comboBox As ComboBox, ByRef listBox As ListBox) As DataTable
            Dim tabla As New DataTable
            Dim cm As SqlClient.SqlCommand
            Dim da As New SqlClient.SqlDataAdapter
            cm = New SqlClient.SqlCommand

            cm.CommandType = CommandType.StoredProcedure
            cm.CommandText = "up_fx_Comunidades_Select"

            cm.Connection = GLOBAL_Conexion.CogeConexion
            da.SelectCommand = cm
            da.Fill(tabla)

            If Not comboBox Is Nothing Then
                With comboBox
                    .DisplayMember = "NombreComunidad"
                    .ValueMember = "IdComunidad"
                    .DataSource = tabla
                    If tabla.Rows.Count Then
                        .SelectedIndex = 0
                    End If
                End With
            ElseIf Not listBox Is Nothing Then
                With listBox
                    .BeginUpdate()
                    .DisplayMember = "NombreComunidad"
                    .ValueMember = "IdComunidad"
                    .DataSource = tabla
                    .EndUpdate()
                    If tabla.Rows.Count Then
                        .SelectedIndex = 0
                    End If
                End With
            End If

            Return tabla
        End Function
        Overloads Shared Function CargaComunidades(ByRef comboBox As ComboBox) As DataTable
            Return CargaComunidades(comboBox, Nothing)
        End Function
        Overloads Shared Function CargaComunidades(ByRef listBox As ListBox) As DataTable
            Return CargaComunidades(Nothing, listBox)
        End Function
        Overloads Shared Function CargaComunidades() As DataTable
            Return CargaComunidades(Nothing, Nothing)
        End Function
        ''' <summary>
        ''' Returns the procedure's result through the shared Select helper, with no control
        ''' binding.
        ''' </summary>
        Overloads Shared Function CogeDirectorioDocumentos() As DataTable
            Return Comun.Datos.Select("up_fx_ftp_documentos_select")
        End Function
		''' <summary>
		''' Worker for the type overloads. It queries through Comun.Datos.Select and filters by the
		''' numeric value of the TipoDefinicion enum, then binds as the other workers do.
		''' </summary>
		Private Overloads Shared Function CargaTipos(ByRef comboBox As ComboBox, ByRef listBox As ListBox, ByVal tipo As TipoDefinicion) As DataTable
			Dim tabla As DataTable
			' CInt sends the enum's underlying integer as @IdTipoDefinicion.
			tabla = Comun.Datos.Select("up_fx_Tipos_Select", "@IdTipoDefinicion", CInt(tipo))

			If Not comboBox Is Nothing Then
				With comboBox
                    .DisplayMember = "Nombre"
					.ValueMember = "IdTipo"
					.DataSource = tabla
					If tabla.Rows.Count Then
						.SelectedIndex = 0
					End If
				End With
			ElseIf Not listBox Is Nothing Then
				With listBox
					.BeginUpdate()
                    .DisplayMember = "Nombre"
					.ValueMember = "IdTipo"
					.DataSource = tabla
					.EndUpdate()
					If tabla.Rows.Count Then
						.SelectedIndex = 0
					End If
				End With
			End If

			Return tabla
		End Function
		Overloads Shared Function CargaTipos(ByRef comboBox As ComboBox, ByVal tipo As TipoDefinicion) As DataTable
			Return CargaTipos(comboBox, Nothing, tipo)
		End Function
		Overloads Shared Function CargaTipos(ByRef listBox As ListBox, ByVal tipo As TipoDefinicion) As DataTable
			Return CargaTipos(Nothing, listBox, tipo)
		End Function
		Overloads Shared Function CargaTipos(ByVal tipo As TipoDefinicion) As DataTable
			Return CargaTipos(Nothing, Nothing, tipo)
		End Function
		''' <summary>
		''' Runs the procedure with the course id and the new state's enum value; nothing is
		''' returned to the caller.
		''' </summary>
		Shared Sub CambiarEstadoCurso(ByVal idCurso As Integer, ByVal estadoCurso As EstadoCurso)
			Dim param As New Comun.Datos.GestorParametros
			param.Add("@IdCurso", idCurso)
			param.Add("@IdEstadoCurso", estadoCurso)
			Comun.Datos.Execute("up_fx_CambiarEstadoCurso", param)
		End Sub

		''' <summary>
		''' Reports whether the flag file marks the barcode font as installed. A missing file gives
		''' False. Otherwise the result is True only when the first CodigoBarrasInstalado row has
		''' Valor equal to 1, as in the file GuardarXml writes.
		''' </summary>
		Shared Function FuenteCBInstalada() As Boolean
			Dim ds As New DataSet
			Dim strPath As String = GLOBAL_Ruta & "\Telrivel Captación\ConfigCB.xml"
			Dim archivo As String
			FuenteCBInstalada = False
			' Dir returns an empty string when no file matches the path, which is how a missing
			' file is detected.
			archivo = Dir(strPath, FileAttribute.Archive)
			If archivo = String.Empty Then
			Else
				ds.ReadXml(strPath)
				' ReadXml turns each CodigoBarrasInstalado element into a row of a table with that
				' name, with its Valor attribute as a column. CInt converts the text "1" to 1.
				If CInt(ds.Tables("CodigoBarrasInstalado").Rows(0).Item("Valor")) = 1 Then
					FuenteCBInstalada = True
				Else
					FuenteCBInstalada = False
				End If
			End If
		End Function

		''' <summary>
		''' Marks the barcode font as installed. If the flag file does not exist, it first creates a
		''' minimal one. It then loads the file, sets Valor to "1" and writes it back, so
		''' FuenteCBInstalada returns True afterwards.
		''' </summary>
		Shared Sub GuardarXml()
			Dim ds As New DataSet
			Dim strPath As String = GLOBAL_Ruta & "\Telrivel Captación\ConfigCB.xml"
			Dim archivo As String

			archivo = Dir(strPath, FileAttribute.Archive)
			If archivo = String.Empty Then
				' FileOpen in Append mode creates the file but not its folder, so the captación
				' folder under GLOBAL_Ruta must already exist. Print adds no line breaks, which
				' leaves the XML on one line; it still parses.
				FileOpen(1, strPath, OpenMode.Append)
				Print(1, "<?xml version=""1.0"" standalone=""yes""?>")
				Print(1, "<Main>")
				Print(1, " <CodigoBarrasInstalado Valor=""1"" />")
				Print(1, "</Main>")
				' FileClose with no arguments closes every file opened with FileOpen, including
				' file number 1 above.
				FileClose()
			End If

			' This step runs on both paths, so an existing file that holds another value is also
			' rewritten with Valor "1".
			ds.ReadXml(strPath)
			ds.Tables("CodigoBarrasInstalado").Rows(0)("Valor") = "1"
			ds.WriteXml(strPath)
		End Sub

		''' <summary>
		''' Builds the title and header cells for a worksheet of plan documents, merges runs of rows
		''' that share a plan code into one cell, and hands the data and layout to ExportaAExcel.
		''' Each layout entry is keyed by the row and column of its first cell.
		''' </summary>
		Shared Sub GenerarExcelDocumentosPlanes(ByVal parametros As Comun.Datos.GestorParametros)
			Dim infoRangoExcelColeccion As New InfoRangoExcelColeccion
			Dim tablaDocumentos As DataTable = Comun.Datos.Select("up_fx_PlanesFormativos_Select_Documentos", parametros)

			Dim str As New Text.StringBuilder

			'Añadimos las filas con el texto para rellenar en el excel
			infoRangoExcelColeccion.Add("2,2", 2, 2, 2, 9, "Consulta de documentos", "Verdana", 12, InfoRangoExcel.AlineacionHorizontalExcel.Centro, True, True, True, InfoRangoExcel.ColorExcel.Negro, InfoRangoExcel.ColorExcel.VerdeClaro, True)
			infoRangoExcelColeccion.Add("3,2", 3, 2, 3, 9, str.ToString, "Verdana", 10, InfoRangoExcel.AlineacionHorizontalExcel.Centro, False, False, False, InfoRangoExcel.ColorExcel.Blanco, InfoRangoExcel.ColorExcel.Verde, True)
			infoRangoExcelColeccion.Add("4,2", 4, 2, "Código de plan", String.Empty, 0, InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, InfoRangoExcel.ColorExcel.Ninguno, InfoRangoExcel.ColorExcel.Gris, False)
			infoRangoExcelColeccion.Add("4,4", 4, 4, "Tipo de documento", String.Empty, 0, InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, InfoRangoExcel.ColorExcel.Negro, InfoRangoExcel.ColorExcel.Gris, False)
			infoRangoExcelColeccion.Add("4,7", 4, 7, "Mixta distancia", String.Empty, 0, InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, InfoRangoExcel.ColorExcel.Negro, InfoRangoExcel.ColorExcel.Gris, False)
			infoRangoExcelColeccion.Add("4,8", 4, 8, "Mixta teleformación", String.Empty, 0, InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, InfoRangoExcel.ColorExcel.Ninguno, InfoRangoExcel.ColorExcel.Gris, False)
			infoRangoExcelColeccion.Add("4,9", 4, 9, "Teleformación", String.Empty, 0, InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, InfoRangoExcel.ColorExcel.Ninguno, InfoRangoExcel.ColorExcel.Gris, False)

			' Eight column names, indices 0 to 7, give the order in which the data columns are
			' exported.
			Dim parametrosTabla(7) As String
			parametrosTabla.SetValue("CodigoPlan", 0)
			parametrosTabla.SetValue("Nombre", 1)
			parametrosTabla.SetValue("TipoDocumento", 2)
			parametrosTabla.SetValue("Presencial", 3)
			parametrosTabla.SetValue("Distancia", 4)
			parametrosTabla.SetValue("MixtaDistancia", 5)
			parametrosTabla.SetValue("MixtaTeleformacion", 6)
			parametrosTabla.SetValue("Teleformacion", 7)

			Dim i As Integer
			' Data row i lands on worksheet row i + 5, so the first data row is row 5. fila holds
			' the worksheet row where the current run of equal plan codes began.
			Dim fila As Integer = 5
			' With zero or one rows there is nothing to compare, so the table is exported
			' unchanged and no merged ranges are added.
			If tablaDocumentos.Rows.Count > 1 Then
				For i = 0 To tablaDocumentos.Rows.Count - 2 Step +1
					' When row i ends a run, a range from fila down to row i + 5 in column 2 gets
					' that plan code. For example, codes A, A, B give at i = 1 a range covering
					' rows 5 to 6 with A.
					If Not tablaDocumentos.Rows(i)("CodigoPlan").ToString() = tablaDocumentos.Rows(i + 1)("CodigoPlan").ToString() Then
						infoRangoExcelColeccion.Add(fila & ",2", fila, 2, i + 5, 2, tablaDocumentos.Rows(i)("CodigoPlan").ToString(), "", 0, InfoRangoExcel.AlineacionHorizontalExcel.Izquierda, False, False, False, InfoRangoExcel.ColorExcel.Negro, InfoRangoExcel.ColorExcel.Blanco, True)
						' The next run starts at the worksheet row of data row i + 1.
						fila = i + 6
					Else
						' When the last compared pair is still equal, the run extends to the final
						' data row, i + 6. For example, codes A, B, B give a B range over rows 6
						' to 7. If the last row starts a run of one, no range is added for it, and
						' it keeps its code in the data.
						If i = tablaDocumentos.Rows.Count - 2 Then
							infoRangoExcelColeccion.Add(fila & ",2", fila, 2, i + 6, 2, tablaDocumentos.Rows(i)("CodigoPlan").ToString(), "", 0, InfoRangoExcel.AlineacionHorizontalExcel.Izquierda, False, False, False, InfoRangoExcel.ColorExcel.Negro, InfoRangoExcel.ColorExcel.Blanco, True)
						End If
					End If
					'quitamos el codigo para que no nos lo repita en el cursor de la excel
					tablaDocumentos.Rows(i)("CodigoPlan") = System.DBNull.Value
				Next
			End If

			' Sends the modified table, the column order, the layout cells and the sheet name
			' ConsultaDocumentos to the export routine.
			ExportaAExcel(tablaDocumentos, parametrosTabla, String.Empty, infoRangoExcelColeccion, "ConsultaDocumentos", False, True)
		End Sub


#End Region


	End Class
End Namespace
