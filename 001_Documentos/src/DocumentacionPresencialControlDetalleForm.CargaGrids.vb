' Loads the course, company, teacher and student grids of the form from stored procedures keyed by
' IdCurso, and turns each required document into an editable combo column. The plain loaders fill
' the shared DataTable fields, append a VerDocumentacion image column and record that column's
' index once. The three pivot loaders then merge per-document columns into those same tables, so
' each one works on the table its plain loader filled. Course documents are handled inside
' CargaCurso itself. Every grid table goes into its own DataSet with a copy of
' myDataTableEstadosDocumentacion, which must already be filled, and is related to it column by
' column.
Imports System.ComponentModel
Imports Recursos
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlUX.MetodoFormato
Imports Recursos.Comun
Imports BrataFen

Partial Public Class DocumentacionPresencialControlDetalleForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "distintos formatos de la finestra"

    ''' <summary>
    ''' Fills myDataTableEmpresas with the companies of the course, passing IdCurso through a
    ''' GestorParametros, and binds it to uxgrdEmpresas through CargaGrid with that method's default
    ''' options.
    ''' </summary>
    Private Sub CargaEmpresas()
        Dim myParams As New GestorParametros
        Dim myColumna As DataColumn
        Dim column As DataGridViewColumn

        Try

            ' bCargando is true for the whole load and is reset both after success and after
            ' logging an error, so a failure does not leave it set.
            bCargando = True

            myParams.Add("@IdCurso", IdCurso)
            myDataTableEmpresas = Recursos.Comun.Datos.Select("up_fx_EmpresasConvocatorias_Select_Corto", myParams)

            ' The column is typed Object so that it can hold an Image. Adding a column that has a
            ' DefaultValue gives that value to every row, including the rows already loaded, so
            ' each company shows the red folder icon.
            myColumna = New DataColumn("VerDocumentacion")
            myColumna.DataType = Type.GetType("System.Object")
            myColumna.DefaultValue = CType(GLOBAL_ResourceManager.GetObject("CarpetaRoja16"), System.Drawing.Image)
            myDataTableEmpresas.Columns.Add(myColumna)

            CargaGrid(myDataTableEmpresas, uxgrdEmpresas)

            ' The index is taken right after CargaGrid, while VerDocumentacion is still the last
            ' column, and only on the first load. For example, if the grid has 6 columns here, 5
            ' is stored, and it stays 5 on later reloads even after the pivot loader appends
            ' document columns.
            If bGuardadaColumnaEmpresa = False Then
                iColumnaEmpresa = uxgrdEmpresas.ColumnCount - 1
                bGuardadaColumnaEmpresa = True
            End If

            For Each column In uxgrdEmpresas.Columns
            Next

            bCargando = False

        Catch ex As Exception
            ' On failure the error is logged and the grid keeps whatever CargaGrid had bound, if
            ' it got that far.
            ControlErrores.Log(ex, Me)
            bCargando = False
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as CargaEmpresas for teachers, with a green folder icon. The table name set
    ''' here is the one CargaDocumentacionDocentesPivot later relies on when it looks the table up
    ''' inside its DataSet.
    ''' </summary>
    Private Sub CargaDocentes()
        Dim myColumna As DataColumn
        Dim column As DataGridViewColumn

        Try

            bCargando = True

            myDataTableDocentes = Recursos.Comun.Datos.Select("up_fx_DocentesCurso_Select", "@IdCurso", IdCurso)
            myDataTableDocentes.TableName = sNombreTablaDocentes

            myColumna = New DataColumn("VerDocumentacion")
            myColumna.DataType = Type.GetType("System.Object")
            myColumna.DefaultValue = CType(GLOBAL_ResourceManager.GetObject("CarpetaVerde16"), System.Drawing.Image)
            myDataTableDocentes.Columns.Add(myColumna)

            ' Unlike the company and course grids, the teacher and student grids are loaded with
            ' the extra True and MetodoFormato.Nuevo options of CargaGrid.
            CargaGrid(myDataTableDocentes, uxgrdDocentes, True, MetodoFormato.Nuevo)

            If bGuardadaColumnaDocente = False Then
                iColumnaDocente = uxgrdDocentes.ColumnCount - 1
                bGuardadaColumnaDocente = True
            End If

            For Each column In uxgrdDocentes.Columns
            Next

            bCargando = False

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            bCargando = False
        End Try

    End Sub


    ''' <summary>
    ''' Same pattern for students, with a yellow folder icon and an optional filter on IdPnl.
    ''' </summary>
    Private Sub CargaAlumnos()
        Dim myColumna As DataColumn
        Dim column As DataGridViewColumn

        Try

            bCargando = True

            ' When IdPnl is zero or negative, DBNull.Value is sent, so the filter parameter is
            ' passed as a null rather than left out.
            myDataTableAlumnos = Recursos.Comun.Datos.Select("up_fx_AlumnosCurso_Select_DatosParaDocumentacion", "@IdCurso", IdCurso, "@SoloDefinitivosEnIdPnl", IIf(IdPnl > 0, IdPnl, DBNull.Value))
            myDataTableAlumnos.TableName = sNombreTablaAlumnos

            myColumna = New DataColumn("VerDocumentacion")
            myColumna.DataType = Type.GetType("System.Object")
            myColumna.DefaultValue = CType(GLOBAL_ResourceManager.GetObject("CarpetaAmarilla16"), System.Drawing.Image)
            myDataTableAlumnos.Columns.Add(myColumna)

            CargaGrid(myDataTableAlumnos, uxgrdAlumnos, True, MetodoFormato.Nuevo)

            If bGuardadaColumnaAlumno = False Then
                iColumnaAlumno = uxgrdAlumnos.ColumnCount - 1
                bGuardadaColumnaAlumno = True
            End If

            For Each column In uxgrdAlumnos.Columns
            Next

            bCargando = False

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            bCargando = False
        End Try

    End Sub


    ''' <summary>
    ''' Loads the single course row, initialises the invoice date picker on the first load, and adds
    ''' one state combo column per required document, each backed by a new column in
    ''' myDataTableCurso.
    ''' </summary>
    Private Sub CargaCurso()

        Dim myColumna As DataColumn
        Dim myComboColumn As DataGridViewComboBoxColumn

        Dim myTabla As DataTable
        Dim sNombreColumna As String
        Dim myDataRow As DataRow
        Dim column As DataGridViewColumn

        Try

            bCargando = True

            ' The procedure is also given @MostrarNumPreinscripcionesDRARIMEX = 0 as a fixed
            ' argument.
            myDataTableCurso = Recursos.Comun.Datos.Select("up_fx_CursosDeAccion_Select", "@IdCurso", IdCurso, "@MostrarNumPreinscripcionesDRARIMEX", 0)

            myColumna = New DataColumn("VerDocumentacion")
            myColumna.DataType = Type.GetType("System.Object")
            myColumna.DefaultValue = CType(GLOBAL_ResourceManager.GetObject("CarpetaVioleta16"), System.Drawing.Image)
            myDataTableCurso.Columns.Add(myColumna)

            ' The picker is filled only before the form is marked as loaded, so reloads do not
            ' overwrite a date the user has changed. The original value is kept only when the
            ' picker is checked, so it can later be compared with the edited value.
            If bFormularioCargado = False Then
                ' Rows.Item(0) needs the query to return at least one row. With none, the indexer
                ' throws, and the Catch logs the error and clears bCargando.
                PonerValor(myDataTableCurso.Rows.Item(0)("FechaPasoFacturasDocumentacion"), uxpckFechaPasoFacturasDocumentacion)
                If uxpckFechaPasoFacturasDocumentacion.DateChecked = True Then
                    dtFechaPasoFacturasDocumentacionOriginal = uxpckFechaPasoFacturasDocumentacion.Valor
                End If
            End If

            CargaGrid(myDataTableCurso, uxgrdCurso)

            If bGuardadaColumnaCurso = False Then
                iColumnaCurso = uxgrdCurso.ColumnCount - 1
                bGuardadaColumnaCurso = True
            End If

            For Each column In uxgrdCurso.Columns
            Next

            ' Each returned row describes one required document for the course. Its
            ' iddocumentacionnecesariacurso value becomes the grid column name suffix, the Tag,
            ' the DataPropertyName and the name of the backing data column.
            myTabla = ComunFG.Datos.CargaDocumentacion(IdCurso, 1)

            sNombreColumna = String.Empty

            ' A DataTable can belong to only one DataSet. myDataTableCurso is a fresh table on
            ' every call, but the shared states table is copied so that it can also feed the
            ' company, teacher and student DataSets.
            myDataSetCurso = New DataSet()
            myDataSetCurso.Tables.Add(myDataTableCurso)
            myDataSetCurso.Tables.Add(myDataTableEstadosDocumentacion.Copy)

            myDataSetCurso.Tables(0).TableName = sNombreTablaCurso
            myDataSetCurso.Tables(1).TableName = sNombreTablaEstadosDocumentacion

            For Each myDataRow In myTabla.Rows

                sNombreColumna = "uxColumnCurso" & myDataRow("iddocumentacionnecesariacurso")

                ' On a reload the combo column already exists in the grid, so it is reused, while
                ' its data column is still added to the new table below.
                If uxgrdCurso.Columns.Contains(sNombreColumna) = False Then

                    myComboColumn = New DataGridViewComboBoxColumn
                    myComboColumn.Name = sNombreColumna
                    myComboColumn.HeaderText = myDataRow("nombre")
                    myComboColumn.ValueMember = "IdEstadoTexto"
                    myComboColumn.DisplayMember = "NombreCorto"
                    myComboColumn.DataSource = myDataTableEstadosDocumentacion.Copy()
                    myComboColumn.ReadOnly = False
                    ' With DisplayStyle Nothing the cell shows only the state's short name and no
                    ' drop-down button until it is edited. Each column gets its own copy of the
                    ' states as its list.
                    myComboColumn.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                    myComboColumn.Tag = myDataRow("iddocumentacionnecesariacurso")

                    myComboColumn.DataPropertyName = myDataRow("iddocumentacionnecesariacurso")

                    uxgrdCurso.Columns.Add(myComboColumn)
                End If

                ' The new column is created with the default String type and holds nulls in every
                ' row. This lets the relation below be created without any existing value failing
                ' its foreign-key check.
                myDataTableCurso.Columns.Add(CStr(myDataRow("iddocumentacionnecesariacurso")))

                ' The relation makes the states table the parent and the document column the
                ' child. It therefore requires IdEstadoTexto to be unique and of the same data
                ' type as the child column, and it rejects any value missing from the states
                ' table. If two documents share an id, the earlier Columns.Add throws a
                ' duplicate-name error first.
                If myDataSetCurso.Relations.Contains("myDataRelation_" & sNombreColumna) = False Then
                    myDataSetCurso.Relations.Add("myDataRelation_" & sNombreColumna, _
                                                 myDataSetCurso.Tables(sNombreTablaEstadosDocumentacion).Columns("IdEstadoTexto"), _
                                                 myDataSetCurso.Tables(sNombreTablaCurso).Columns(CStr(myDataRow("iddocumentacionnecesariacurso"))))
                End If
            Next
            ' The grid is bound again, so that on a reload it picks up the document columns added to
            ' the new table after CargaGrid.
            uxgrdCurso.DataSource = Nothing
            uxgrdCurso.DataSource = myDataTableCurso

            ' Autosizes every column to its cells and leaves all columns, including the document
            ' combos, on automatic sorting.
            FormatoRapidoGrid(uxgrdCurso, Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells, DataGridViewColumnSortMode.Automatic)

            bCargando = False

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            bCargando = False
        End Try

    End Sub


    ''' <summary>
    ''' Adds the students' per-document state columns from a pivot query to myDataTableAlumnos and
    ''' shows them as combo columns in uxgrdAlumnos.
    ''' </summary>
    Private Sub CargaDocumentacionAlumnosPivot()

        Dim myComboColumn As DataGridViewComboBoxColumn
        Dim myDataRowSupletorios As DataRow
        Dim myDataTableSupletorios As DataTable
        Dim myParam As GestorParametros
        Dim sNombreColumna As String
        Dim column As DataGridViewColumn
        Dim myDataColumn As DataColumn

        Try

            bCargando = True

            ' Layout is suspended while columns are added. Both the success path and the Catch
            ' resume it after rebinding, so the calls stay balanced.
            uxgrdAlumnos.SuspendLayout()

            For Each column In uxgrdAlumnos.Columns
            Next

            myParam = New GestorParametros
            myParam.Add("@IdCurso", IdCurso)
            myParam.Add("@ObtenerCabeceras", 1)

            ' Here the IdPnl filter is left out entirely when IdPnl is not positive, instead of
            ' being sent as null as in CargaAlumnos.
            If IdPnl > 0 Then
                myParam.Add("@SoloDefinitivosEnIdPnl", IdPnl)
            End If

            myDataTableSupletorios = Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_AlumnosCurso", myParam)
            ' The returned row is read below as the header source. Its value in each numeric-named
            ' column becomes that column's header text, and a DBNull there means no grid column is
            ' created for it.
            myDataRowSupletorios = CompruebaValorRegistro(myDataTableSupletorios, "Id", "0")

            ' UnirColumnasTablas is given IdAlumnoCurso and Id as the key columns of the two
            ' tables. The loop below then reads the numeric-named columns from myDataTableAlumnos.
            UnirColumnasTablas(myDataTableAlumnos, myDataTableSupletorios, "IdAlumnoCurso", "Id", "0", False)

            myDataSetAlumnos = New DataSet()
            myDataSetAlumnos.Tables.Add(myDataTableAlumnos)
            myDataSetAlumnos.Tables.Add(myDataTableEstadosDocumentacion.Copy)

            myDataSetAlumnos.Tables(0).TableName = sNombreTablaAlumnos
            myDataSetAlumnos.Tables(1).TableName = sNombreTablaEstadosDocumentacion

            ' Only columns whose names are numeric are treated as document columns. For example, a
            ' column named 12 becomes grid column uxColumnAlumno12, bound to data column 12 and
            ' tagged 12.
            For Each myDataColumn In myDataTableAlumnos.Columns
                If IsNumeric(myDataColumn.ColumnName) Then
                    sNombreColumna = "uxColumnAlumno" & myDataColumn.ColumnName
                    If myDataRowSupletorios(myDataColumn.ColumnName) IsNot DBNull.Value Then
                        If uxgrdAlumnos.Columns.Contains(sNombreColumna) = False Then

                            myComboColumn = New DataGridViewComboBoxColumn
                            myComboColumn.Name = sNombreColumna
                            myComboColumn.HeaderText = myDataRowSupletorios(myDataColumn.ColumnName)
                            myComboColumn.ValueMember = "IdEstadoTexto"
                            myComboColumn.DisplayMember = "NombreCorto"
                            myComboColumn.DataSource = myDataTableEstadosDocumentacion.Copy()
                            myComboColumn.ReadOnly = False
                            myComboColumn.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                            myComboColumn.DataPropertyName = myDataColumn.ColumnName
                            myComboColumn.Tag = myDataColumn.ColumnName
                            uxgrdAlumnos.Columns.Add(myComboColumn)

                            ' The relation adds a foreign-key constraint. Every non-null state
                            ' already in the column must exist in IdEstadoTexto, and both columns
                            ' must share a type; otherwise Add throws, the remaining document
                            ' columns are skipped, and the Catch rebinds the grid.
                            If myDataSetAlumnos.Relations.Contains("myDataRelation_" & sNombreColumna) = False Then
                                myDataSetAlumnos.Relations.Add("myDataRelation_" & sNombreColumna, _
                                                             myDataSetAlumnos.Tables(sNombreTablaEstadosDocumentacion).Columns("IdEstadoTexto"), _
                                                             myDataSetAlumnos.Tables(sNombreTablaAlumnos).Columns(myDataColumn.ColumnName))
                            End If

                        End If
                    End If
                End If
            Next

            FormatoRapidoGrid(uxgrdAlumnos, Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells, DataGridViewColumnSortMode.Automatic)

            ' This runs after FormatoRapidoGrid has set every column to Automatic. Document
            ' columns with a numeric, non-zero Tag are then switched to Programmatic, so clicking
            ' their header does not sort them and any sorting of them must be done in code.
            For Each column In uxgrdAlumnos.Columns
                If IsNumeric(column.Tag) AndAlso CInt(column.Tag) <> 0 Then
                    column.SortMode = DataGridViewColumnSortMode.Programmatic
                End If
            Next

            ' The grid is rebound only after the combo columns exist. Their DataPropertyName
            ' values then match the table's document columns when binding takes place.
            uxgrdAlumnos.DataSource = Nothing
            uxgrdAlumnos.DataSource = myDataTableAlumnos
            uxgrdAlumnos.ResumeLayout()

            bCargando = False

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            ' Even after an error the grid is rebound to whatever the table holds and its layout
            ' is resumed, so it is not left unbound or suspended.
            uxgrdAlumnos.DataSource = Nothing
            uxgrdAlumnos.DataSource = myDataTableAlumnos
            uxgrdAlumnos.ResumeLayout()
            bCargando = False
        End Try

    End Sub


    ''' <summary>
    ''' Teacher version of CargaDocumentacionAlumnosPivot. It uses the teacher pivot procedure with
    ''' no IdPnl filter and matches rows through IdDocenteCurso.
    ''' </summary>
    Private Sub CargaDocumentacionDocentesPivot()

        Dim myComboColumn As DataGridViewComboBoxColumn
        Dim myDataRowSupletorios As DataRow
        Dim myDataTableSupletorios As DataTable
        Dim sNombreColumna As String
        Dim column As DataGridViewColumn
        Dim myDataColumn As DataColumn

        Try

            bCargando = True

            uxgrdDocentes.SuspendLayout()

            For Each column In uxgrdDocentes.Columns
            Next

            ' @ObtenerCabeceras = 1 is sent, and the row that CompruebaValorRegistro finds with Id
            ' "0" is then read for the header texts.
            myDataTableSupletorios = Recursos.Comun.Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_DocentesCurso", "@IdCurso", IdCurso, "@ObtenerCabeceras", 1)
            myDataRowSupletorios = CompruebaValorRegistro(myDataTableSupletorios, "Id", "0")

            ' The keys given to the merge are IdDocenteCurso in the teacher table and Id in the
            ' pivot result.
            UnirColumnasTablas(myDataTableDocentes, myDataTableSupletorios, "IdDocenteCurso", "Id", "0", False)

            myDataSetDocentes = New DataSet()
            myDataSetDocentes.Tables.Add(myDataTableDocentes)
            myDataSetDocentes.Tables.Add(myDataTableEstadosDocumentacion.Copy)

            myDataSetDocentes.Tables(0).TableName = sNombreTablaDocentes
            myDataSetDocentes.Tables(1).TableName = sNombreTablaEstadosDocumentacion

            For Each myDataColumn In myDataTableDocentes.Columns
                If IsNumeric(myDataColumn.ColumnName) Then
                    sNombreColumna = "uxColumnDocente" & myDataColumn.ColumnName
                    If myDataRowSupletorios(myDataColumn.ColumnName) IsNot DBNull.Value Then
                        If uxgrdDocentes.Columns.Contains(sNombreColumna) = False Then

                            myComboColumn = New DataGridViewComboBoxColumn
                            myComboColumn.Name = sNombreColumna
                            myComboColumn.HeaderText = myDataRowSupletorios(myDataColumn.ColumnName)
                            myComboColumn.ValueMember = "IdEstadoTexto"
                            myComboColumn.DisplayMember = "NombreCorto"
                            myComboColumn.DataSource = myDataTableEstadosDocumentacion.Copy()
                            myComboColumn.ReadOnly = False
                            myComboColumn.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                            myComboColumn.DataPropertyName = myDataColumn.ColumnName
                            myComboColumn.Tag = myDataColumn.ColumnName
                            uxgrdDocentes.Columns.Add(myComboColumn)

                            ' This carries the same foreign-key and type requirements as in the
                            ' student pivot. A failure here ends the loop through the Catch.
                            If myDataSetDocentes.Relations.Contains("myDataRelation_" & sNombreColumna) = False Then
                                myDataSetDocentes.Relations.Add("myDataRelation_" & sNombreColumna, _
                                                             myDataSetDocentes.Tables(sNombreTablaEstadosDocumentacion).Columns("IdEstadoTexto"), _
                                                             myDataSetDocentes.Tables(sNombreTablaDocentes).Columns(myDataColumn.ColumnName))
                            End If

                        End If
                    End If
                End If
            Next

            FormatoRapidoGrid(uxgrdDocentes, Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells, DataGridViewColumnSortMode.Automatic)

            ' Teacher document columns also get programmatic sorting, after FormatoRapidoGrid has
            ' set them to Automatic.
            For Each column In uxgrdDocentes.Columns
                If IsNumeric(column.Tag) AndAlso CInt(column.Tag) <> 0 Then
                    column.SortMode = DataGridViewColumnSortMode.Programmatic
                End If
            Next

            ' Rebinding after adding the columns lets the new combo columns pick up their data
            ' columns by DataPropertyName.
            uxgrdDocentes.DataSource = Nothing
            uxgrdDocentes.DataSource = myDataTableDocentes
            uxgrdDocentes.ResumeLayout()

            bCargando = False

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            ' The Catch mirrors the success path, so the grid stays bound and its layout is
            ' resumed after an error.
            uxgrdDocentes.DataSource = Nothing
            uxgrdDocentes.DataSource = myDataTableDocentes
            uxgrdDocentes.ResumeLayout()
            bCargando = False
        End Try

    End Sub


    ''' <summary>
    ''' Company version of the pivot loader. It matches pivot rows to companies through IdEmpresa
    ''' and names the grid columns uxColumnEmpresa plus the document id.
    ''' </summary>
    Private Sub CargaDocumentacionEmpresasPivot()

        Dim myComboColumn As DataGridViewComboBoxColumn
        Dim myDataRowSupletorios As DataRow
        Dim myDataTableSupletorios As DataTable
        Dim sNombreColumna As String
        Dim column As DataGridViewColumn
        Dim myDataColumn As DataColumn

        Try

            bCargando = True

            uxgrdEmpresas.SuspendLayout()

            For Each column In uxgrdEmpresas.Columns
            Next

            ' There is no IdPnl filter here either. Only IdCurso and @ObtenerCabeceras are passed.
            myDataTableSupletorios = Recursos.Comun.Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_EmpresasCurso", "@IdCurso", IdCurso, "@ObtenerCabeceras", 1)
            myDataRowSupletorios = CompruebaValorRegistro(myDataTableSupletorios, "Id", "0")

            ' myDataTableEmpresas must already hold the rows loaded by CargaEmpresas, because the
            ' pivot columns are merged into that table.
            UnirColumnasTablas(myDataTableEmpresas, myDataTableSupletorios, "IdEmpresa", "Id", "0", False)

            myDataSetEmpresas = New DataSet()
            myDataSetEmpresas.Tables.Add(myDataTableEmpresas)
            myDataSetEmpresas.Tables.Add(myDataTableEstadosDocumentacion.Copy)

            myDataSetEmpresas.Tables(0).TableName = sNombreTablaEmpresas
            myDataSetEmpresas.Tables(1).TableName = sNombreTablaEstadosDocumentacion

            For Each myDataColumn In myDataTableEmpresas.Columns
                If IsNumeric(myDataColumn.ColumnName) Then
                    sNombreColumna = "uxColumnEmpresa" & myDataColumn.ColumnName
                    If myDataRowSupletorios(myDataColumn.ColumnName) IsNot DBNull.Value Then
                        If uxgrdEmpresas.Columns.Contains(sNombreColumna) = False Then

                            myComboColumn = New DataGridViewComboBoxColumn
                            myComboColumn.Name = sNombreColumna
                            myComboColumn.HeaderText = myDataRowSupletorios(myDataColumn.ColumnName)
                            myComboColumn.ValueMember = "IdEstadoTexto"
                            myComboColumn.DisplayMember = "NombreCorto"
                            myComboColumn.DataSource = myDataTableEstadosDocumentacion.Copy()
                            myComboColumn.ReadOnly = False
                            myComboColumn.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                            myComboColumn.DataPropertyName = myDataColumn.ColumnName
                            myComboColumn.Tag = myDataColumn.ColumnName
                            uxgrdEmpresas.Columns.Add(myComboColumn)

                            ' The relation is checked against the new DataSet, so on each call
                            ' every document column is related once. A value missing from the
                            ' states table makes Add throw.
                            If myDataSetEmpresas.Relations.Contains("myDataRelation_" & sNombreColumna) = False Then
                                myDataSetEmpresas.Relations.Add("myDataRelation_" & sNombreColumna, _
                                                             myDataSetEmpresas.Tables(sNombreTablaEstadosDocumentacion).Columns("IdEstadoTexto"), _
                                                             myDataSetEmpresas.Tables(sNombreTablaEmpresas).Columns(myDataColumn.ColumnName))
                            End If

                        End If
                    End If
                End If
            Next

            FormatoRapidoGrid(uxgrdEmpresas, Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells, DataGridViewColumnSortMode.Automatic)

            ' The sort change applies only to columns tagged with a non-zero numeric id, which are
            ' the document combo columns created above.
            For Each column In uxgrdEmpresas.Columns
                If IsNumeric(column.Tag) AndAlso CInt(column.Tag) <> 0 Then
                    column.SortMode = DataGridViewColumnSortMode.Programmatic
                End If
            Next

            ' The grid is rebound after the columns are added, so the existing combo columns are
            ' matched to the document data columns.
            uxgrdEmpresas.DataSource = Nothing
            uxgrdEmpresas.DataSource = myDataTableEmpresas
            uxgrdEmpresas.ResumeLayout()

            bCargando = False

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            ' Binding and layout are restored even when the pivot load fails, and bCargando is
            ' cleared.
            uxgrdEmpresas.DataSource = Nothing
            uxgrdEmpresas.DataSource = myDataTableEmpresas
            uxgrdEmpresas.ResumeLayout()
            bCargando = False
        End Try

    End Sub

#End Region

End Class
