' Links local database records with external e-learning platforms. Each operation has two
' branches, chosen by the Tipo of the pooled instance: the Moodle_2_7 branch calls MoodleManager
' web functions, and the Self branch calls SelfManager SOAP methods. The two catalogue functions
' turn the platform's XML replies into DataTables for display. The group, user and enrolment
' functions call the platform first and then record the returned external ids through stored
' procedures. MatricularUsuario builds on the others: it creates the course-content group and the
' platform user when they are missing, then enrols. Every Self call runs its own sequence of new
' cookie container, login, action and logout, and the write methods also call Dispose at the end.
Imports System.IO
Imports General.PlataformasElearning
Imports Recursos.Declaraciones

Public Class ModuloPlataformasElearning
    Public Const ENCRIPTION_SEED As String = "ModuloPlatafElearning"

    ''' <summary>
    ''' Outcome record shared by all the write methods. NumeroResultado 0 means success and other
    ''' values are failure codes specific to each method; TextoResultado carries the message and
    ''' IdResultado carries an external platform id when one was produced. Because it is a
    ''' structure, a value that no branch touched reads as 0, Nothing and 0. That is how an
    ''' unchanged group name, or a group or user that already existed, counts as success further
    ''' down.
    ''' </summary>
    Public Structure Resultado
        Dim NumeroResultado As Integer
        Dim TextoResultado As String
        Dim IdResultado As Integer
    End Structure

    ''' <summary>
    ''' Returns the campuses of a platform instance as a two-column table of id and name. The Moodle
    ''' branch reads course categories and the Self branch reads the campus list. An empty XML
    ''' reply, or an instance type that neither branch matches, yields the empty table with its
    ''' columns in place.
    ''' </summary>
    Public Shared Function CargarCampus(IdPlataformaElearningInstancia As Integer) As DataTable
        Dim Resultado As DataTable
        Dim ds As New DataSet
        Dim dt As DataTable
        ' The instance is fetched from the pool by id. Its Tipo selects the branch, and it
        ' supplies the manager objects and the credentials used below.
        Dim myInstanciaPlataformaElearning As InstanciaPlataformaEleraning = PoolInstancias.CogerInstancia(IdPlataformaElearningInstancia)

        Resultado = New DataTable
        Resultado.Columns.Add("uxColumnIdCampus")
        Resultado.Columns.Add("uxColumnNombre")

        Dim sr As StringReader
        Dim XmlMoodle As String

        Select Case myInstanciaPlataformaElearning.Tipo
            Case General.PlataformasElearning.ProveedorPlataforma.Moodle_2_7
                Dim ActualID As Integer
                Dim singleName As String
                Dim myDataRow As DataRow = Nothing
                Dim myDataTableMulti, myDataTableSingle, myDataTableKey, myDataTableValue As DataTable

                ' -1 marks that no SINGLE has been opened yet. The ids that ReadXml generates
                ' start at 0, so -1 cannot clash with a real one.
                ActualID = -1
                XmlMoodle = myInstanciaPlataformaElearning.MoodleManager.core_course_get_categories
                If XmlMoodle = String.Empty Then
                    dt = Nothing
                Else
                    sr = New StringReader(XmlMoodle)
                    ' InferSchema turns each nested element level of the reply (MULTIPLE, SINGLE,
                    ' KEY, VALUE) into its own table. It links parent and child through generated
                    ' parent-id columns, which the join below follows to put the pieces back
                    ' together.
                    ds.ReadXml(sr, XmlReadMode.InferSchema)
                    myDataTableMulti = ds.Tables("MULTIPLE")
                    myDataTableSingle = ds.Tables("SINGLE")
                    myDataTableKey = ds.Tables("KEY")
                    myDataTableValue = ds.Tables("VALUE")

                    'Recorro los registros distictos sin filtrar para hacer el trtamiento 

                    Dim consulta = From mult As DataRow In myDataTableMulti
                                   Join singl As DataRow In myDataTableSingle On mult.Field(Of Integer)("MULTIPLE_ID") Equals singl.Field(Of Integer)("MULTIPLE_ID")
                                   Join key As DataRow In myDataTableKey On singl.Field(Of Integer)("SINGLE_ID") Equals key.Field(Of Integer)("SINGLE_ID")
                                   Join val As DataRow In myDataTableValue On key.Field(Of Integer)("KEY_ID") Equals val.Field(Of Integer)("KEY_ID")
                                   Select MULTIPLE_ID = mult.Field(Of Integer)("MULTIPLE_ID"), SINGLE_ID = singl.Field(Of Integer)("SINGLE_ID"), KEY_ID = key.Field(Of Integer)("KEY_ID"), KEY_NAME = key.Field(Of String)("name"), VALUETEXT = val.Field(Of String)("VALUE_Text")


                    ' The join flattens the reply into one row per KEY and VALUE pair, tagged with
                    ' its SINGLE_ID. LINQ Join keeps the order of the outer sequence, so all pairs
                    ' of one SINGLE arrive together. A new output row is opened each time
                    ' SINGLE_ID changes, and the finished row is added at that moment. For pairs
                    ' (0,id,"1"), (0,name,"A"), (1,id,"2"), (1,name,"B"), the row for "1"/"A" is
                    ' added on the third pair and the row for "2"/"B" after the loop.
                    For Each myDataRow2 In consulta
                        If ActualID = -1 Or ActualID <> myDataRow2.SINGLE_ID Then
                            If Not myDataRow Is Nothing Then Resultado.Rows.Add(myDataRow)
                            ActualID = myDataRow2.SINGLE_ID
                            myDataRow = Resultado.NewRow
                        End If
                        ' Only the id and name keys are copied into the output row; any other key
                        ' of the category is read and ignored.
                        singleName = myDataRow2.KEY_NAME
                        Select Case singleName
                            Case "id"
                                myDataRow("uxColumnIdCampus") = myDataRow2.VALUETEXT
                            Case "name"
                                myDataRow("uxColumnNombre") = myDataRow2.VALUETEXT
                        End Select
                    Next

                    'Repetido para que escriba la última fila, que el bucle no añade.
                    If Not myDataRow Is Nothing Then Resultado.Rows.Add(myDataRow)

                End If

            Case General.PlataformasElearning.ProveedorPlataforma.Self
                ' A fresh CookieContainer is set before logging in so that the session cookie from
                ' SOAPValidateUser is kept for the next call in this sequence. Nothing from an
                ' earlier sequence is reused.
                myInstanciaPlataformaElearning.SelfManager.CookieContainer = New Net.CookieContainer
                ' SOAPValidateUser signals a successful login with -1; any other value aborts with
                ' an exception. This method has no Try block, so the exception reaches the caller.
                If myInstanciaPlataformaElearning.SelfManager.SOAPValidateUser(myInstanciaPlataformaElearning.Usuario, myInstanciaPlataformaElearning.Contraseña) <> -1 Then Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                XmlMoodle = myInstanciaPlataformaElearning.SelfManager.SOAPGetAllCampus
                myInstanciaPlataformaElearning.SelfManager.SOAPLogOutUser()
                If XmlMoodle = String.Empty Then
                    dt = Nothing
                Else
                    sr = New StringReader(XmlMoodle)
                    ds.ReadXml(sr, XmlReadMode.InferSchema)
                    ' Each campus arrives as a "row" element. If the reply has none, Tables("row")
                    ' is Nothing and the loop below is skipped.
                    dt = ds.Tables("row")
                End If
                If dt IsNot Nothing Then
                For Each myDataRowActual As DataRow In dt.Rows
                    Dim myNewDataRow As DataRow = Resultado.NewRow
                    myNewDataRow("uxColumnIdCampus") = myDataRowActual.Item("CampusId").ToString
                    myNewDataRow("uxColumnNombre") = myDataRowActual.Item("Name").ToString
                    Resultado.Rows.Add(myNewDataRow)
                Next
                End If
        End Select

        Resultado.DefaultView.Sort = "uxColumnNombre"
        Resultado.DefaultView.ToTable()


        Return Resultado
    End Function

    ''' <summary>
    ''' Returns the courses of one campus with three columns: id, name, and a combined "id - name"
    ''' column. The Moodle branch fetches all courses and filters them locally by comparing each
    ''' course's category with IdCampus. The Self branch asks the platform for that campus's courses
    ''' directly.
    ''' </summary>
    Public Shared Function CargarCursosPorCampus(IdPlataformaElearningInstancia As Integer, IdCampus As Integer) As DataTable
        Dim Resultado As DataTable
        Dim ds As New DataSet
        Dim dt As DataTable
        Dim myInstanciaPlataformaElearning As InstanciaPlataformaEleraning = PoolInstancias.CogerInstancia(IdPlataformaElearningInstancia)

        Resultado = New DataTable
        Resultado.Columns.Add("uxColumnCodigoYNombre")
        Resultado.Columns.Add("uxColumnIdCurso")
        Resultado.Columns.Add("uxColumnNombreCurso")

        Dim sr As StringReader
        Dim XmlMoodle As String


        'STATUS: PROBADO
        Select Case myInstanciaPlataformaElearning.Tipo
            Case General.PlataformasElearning.ProveedorPlataforma.Moodle_2_7
                ' core_course_get_courses is called without a campus argument, so filtering by
                ' IdCampus happens in the loop below.
                XmlMoodle = myInstanciaPlataformaElearning.MoodleManager.core_course_get_courses
                If XmlMoodle = String.Empty Then
                    dt = Nothing
                Else
                    sr = New StringReader(XmlMoodle)
                    Dim MULTIPLES As XElement
                    Dim XElementSingle As XElement
                    Dim NumSingle As Integer
                    Dim myNewDataRowCurso As DataRow
                    Dim myXElementKey As XElement
                    Dim IsFiltroCategoria As Boolean

                    ' The reply is parsed with XElement here, unlike in CargarCampus, so each
                    ' course's KEY elements are read directly by their name attribute.
                    MULTIPLES = XElement.Load(sr)
                    ' The courses are the SINGLE children of the first MULTIPLE element. First
                    ' throws if the reply has no MULTIPLE, and nothing here catches that
                    ' exception, so it reaches the caller.
                    NumSingle = MULTIPLES.Descendants("MULTIPLE").First.Elements("SINGLE").Count
                    IsFiltroCategoria = False

                    ' One output row is built per SINGLE. Each KEY's name attribute decides which
                    ' column its VALUE text goes to, and keys other than id, fullname and
                    ' categoryid are skipped.
                    For HILO2 As Integer = 0 To NumSingle - 1
                        myNewDataRowCurso = Resultado.NewRow
                        XElementSingle = MULTIPLES.Descendants("MULTIPLE").First.Elements("SINGLE").ElementAt(HILO2)
                        For KEY As Integer = 0 To XElementSingle.Elements("KEY").Count - 1
                            myXElementKey = XElementSingle.Elements("KEY").ElementAt(KEY)
                            ' For categoryid, the flag becomes True when the value's text differs
                            ' from IdCampus. For example, with IdCampus 4 a course whose category
                            ' is "4" is kept and one whose category is "7" is dropped.
                            Select Case myXElementKey.Attribute("name").Value
                                Case "id"
                                    myNewDataRowCurso("uxColumnIdCurso") = myXElementKey.Element("VALUE").Value
                                Case "fullname"
                                    myNewDataRowCurso("uxColumnNombreCurso") = myXElementKey.Element("VALUE").Value
                                Case "categoryid"
                                    'En Moodle 2.9 hay la opcion de alojar mas de un campus en un servidor,
                                    'para ello cada curso tiene que estar asignado a una categoria
                                    IsFiltroCategoria = Not myXElementKey.Element("VALUE").Value.ToString.Equals(IdCampus.ToString)
                            End Select
                        Next
                        ' Example: id "12" and fullname "Algebra" give "12 - Algebra".
                        myNewDataRowCurso("uxColumnCodigoYNombre") = myNewDataRowCurso("uxColumnIdCurso") & " - " & myNewDataRowCurso("uxColumnNombreCurso")
                        ' A dropped course is simply never added; NewRow alone does not put a row
                        ' into the table.
                        If Not IsFiltroCategoria Then Resultado.Rows.Add(myNewDataRowCurso)
                    Next

                End If

            Case General.PlataformasElearning.ProveedorPlataforma.Self
                myInstanciaPlataformaElearning.SelfManager.CookieContainer = New Net.CookieContainer
                If myInstanciaPlataformaElearning.SelfManager.SOAPValidateUser(myInstanciaPlataformaElearning.Usuario, myInstanciaPlataformaElearning.Contraseña) <> -1 Then Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                ' Here IdCampus is passed to the platform, so no local filtering is needed. The
                ' reply is read the same way as the campus list, with CourseId and CourseName in
                ' each "row".
                XmlMoodle = myInstanciaPlataformaElearning.SelfManager.SOAPGetCampusCourses(IdCampus)
                myInstanciaPlataformaElearning.SelfManager.SOAPLogOutUser()
                If XmlMoodle = String.Empty Then
                    dt = Nothing
                Else
                    sr = New StringReader(XmlMoodle)
                    ds.ReadXml(sr, XmlReadMode.InferSchema)
                    dt = ds.Tables("row")
                End If
                If dt IsNot Nothing Then
                For Each myDataRowActual As DataRow In dt.Rows
                    Dim myNewDataRow As DataRow = Resultado.NewRow
                    myNewDataRow("uxColumnIdCurso") = myDataRowActual.Item("CourseId").ToString
                    myNewDataRow("uxColumnNombreCurso") = myDataRowActual.Item("CourseName").ToString
                    ' The combined column follows the same "id - name" pattern as the Moodle
                    ' branch.
                    myNewDataRow("uxColumnCodigoYNombre") = myDataRowActual.Item("CourseId").ToString & " - " & myDataRowActual.Item("CourseName").ToString
                    Resultado.Rows.Add(myNewDataRow)
                Next
                End If
        End Select

        Return Resultado
    End Function

    ''' <summary>
    ''' Creates or renames the platform group of every content row of one course instance, using a
    ''' group name taken from the course's owner record. When
    ''' IdPlataformaElearningInstanciaCursoContenido is above 0, only that content is handled and,
    ''' on success, its group id is returned in IdResultado. Codes: 0 all done, 1 exception, 2
    ''' course record missing, 3 empty group name, 4 one or more groups failed (with their messages
    ''' listed).
    ''' </summary>
    Public Shared Function CrearActualizarGrupos(IdPlataformaElearningInstaciaCurso As Integer, Optional IdPlataformaElearningInstanciaCursoContenido As Integer = 0) As Resultado
        Dim myDataRowCurso, myDataRowPropietario, myDataRowTipoPropietario As DataRow
        Dim myDataTable As DataTable
        Dim Resultado As New Resultado
        Dim ResultadoGrupo As Resultado
        Dim CadenaIncidencias As String
        Dim NombreGrupoCalculado As String = String.Empty
        ResultadoGrupo = New Resultado
        CadenaIncidencias = String.Empty
        Dim myGestorParametros As Recursos.Comun.Datos.GestorParametros

        Try
            ' A Nothing result here leads to code 2 below.
            myDataRowCurso = Recursos.Comun.Datos.SelectRegistro("up_pe_PlataformasElearningInstancias_Cursos_Select", "@IdPlataformaElearningInstanciaCurso", IdPlataformaElearningInstaciaCurso)
            If myDataRowCurso IsNot Nothing Then
                ' The owner type row supplies the name of a stored procedure and of its id
                ' parameter. The owner record below is therefore read through whatever procedure
                ' that type is configured with.
                myDataRowTipoPropietario = Recursos.Comun.Datos.SelectRegistro("up_pe_TiposPropietarios_Select", "@IdTipoPropietario", myDataRowCurso("IdTipoPropietario"))
                If myDataRowTipoPropietario IsNot Nothing Then
                    myDataRowPropietario = Recursos.Comun.Datos.SelectRegistro(myDataRowTipoPropietario("ProcedimientoSelect"), myDataRowTipoPropietario("ParametroId"), myDataRowCurso("IdCurso"))
                    ' If the type row or the owner row is missing, the name stays empty and the
                    ' method ends with code 3 rather than 2.
                    If myDataRowPropietario IsNot Nothing Then NombreGrupoCalculado = myDataRowPropietario("NombreGrupoPlataformasElearning")
                End If

                If NombreGrupoCalculado.Trim <> String.Empty Then
                    myGestorParametros = New Recursos.Comun.Datos.GestorParametros
                    myGestorParametros.Add("@IdPlataformaElearningInstanciaCurso", IdPlataformaElearningInstaciaCurso)
                    ' Without a content id, the select runs with the course id alone, so every
                    ' content row the procedure returns for the course is processed.
                    If IdPlataformaElearningInstanciaCursoContenido > 0 Then myGestorParametros.Add("@IdPlataformaElearningInstanciaCursoContenido", IdPlataformaElearningInstanciaCursoContenido)
                    myDataTable = Recursos.Comun.Datos.Select("up_pe_PlataformasElearningInstanciasCursosContenidos_Select", myGestorParametros)

                    ' Each content gets a group with the same calculated name. A failure in one is
                    ' recorded in CadenaIncidencias and the loop moves on to the next.
                    For Each myDataRowCursoContenido As DataRow In myDataTable.Rows
                        ' The platform instance id comes from the course row, not from the content
                        ' row.
                        ResultadoGrupo = CrearActualizarGrupo(myDataRowCurso("IdPlataformaElearningInstancia"), myDataRowCursoContenido, NombreGrupoCalculado)
                        If ResultadoGrupo.NumeroResultado <> 0 Then CadenaIncidencias &= " - Grupo " & NombreGrupoCalculado & ": " & ResultadoGrupo.TextoResultado & vbNewLine
                    Next

                    If CadenaIncidencias = String.Empty Then
                        Resultado.NumeroResultado = 0
                        Resultado.TextoResultado = "Los grupos se han creado correctamente en la plataforma."
                        ' ResultadoGrupo holds the result of the last iteration, which is the
                        ' single requested content when an id was given.
                        If IdPlataformaElearningInstanciaCursoContenido > 0 Then Resultado.IdResultado = ResultadoGrupo.IdResultado
                    Else
                        ' Code 4 is returned even if some groups succeeded; CrearActualizarGrupo
                        ' has already saved those.
                        Resultado.NumeroResultado = 4
                        Resultado.TextoResultado = "Se han producido los siguientes errores durante el proceso: " & vbNewLine & vbNewLine & CadenaIncidencias
                    End If
                Else
                    Resultado.NumeroResultado = 3
                    Resultado.TextoResultado = "Ha ocurrido un error al generar el nombre del grupo para el registro con el id " & IdPlataformaElearningInstaciaCurso
                End If
            Else
                Resultado.NumeroResultado = 2
                Resultado.TextoResultado = "No existe el registro con el id " & IdPlataformaElearningInstaciaCurso
            End If
        Catch ex As Exception
            Resultado.NumeroResultado = 1
            Resultado.TextoResultado = ex.Message
        End Try

        Return Resultado
    End Function

    ''' <summary>
    ''' Creates the group for one content row when it has no external group yet, or renames it when
    ''' the stored name differs from the calculated one, then saves the external id and name on the
    ''' content row. When the group exists with the same name, nothing is called and the untouched
    ''' Resultado (0, Nothing, 0) is returned, which callers count as success. Exceptions, including
    ''' a failed Self login, become code 1.
    ''' </summary>
    Private Shared Function CrearActualizarGrupo(IdPlataformaElearningInstancia As Integer, ByRef myDataRowCursoContenido As DataRow, NombreGrupoCalculado As String) As Resultado
        Dim IdResultado As Integer
        Dim myInstanciaPlataformaElearning As InstanciaPlataformaEleraning
        Dim myGestorParametros As Recursos.Comun.Datos.GestorParametros
        Dim Resultado As New Resultado

        Try
            myInstanciaPlataformaElearning = PoolInstancias.CogerInstancia(IdPlataformaElearningInstancia)
            ' A null or 0 IdExternoGrupo, with 0 given as the fallback, means no group has been
            ' created on the platform yet.
            If Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myDataRowCursoContenido("IdExternoGrupo"), 0) = 0 Then
                Select Case myInstanciaPlataformaElearning.Tipo
                    Case General.PlataformasElearning.ProveedorPlataforma.Moodle_2_7
                        ' The calculated name is passed twice, together with 1 and an empty
                        ' string. IdExternoContenido identifies the platform course, and the
                        ' returned value is stored later as IdExternoGrupo.
                        IdResultado = myInstanciaPlataformaElearning.MoodleManager.core_group_create_groups(myDataRowCursoContenido("IdExternoContenido"), NombreGrupoCalculado, NombreGrupoCalculado, 1, "")
                    Case General.PlataformasElearning.ProveedorPlataforma.Self
                        myInstanciaPlataformaElearning.SelfManager.CookieContainer = New Net.CookieContainer
                        If myInstanciaPlataformaElearning.SelfManager.SOAPValidateUser(myInstanciaPlataformaElearning.Usuario, myInstanciaPlataformaElearning.Contraseña) <> -1 Then Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                        IdResultado = myInstanciaPlataformaElearning.SelfManager.SOAPAddUserGroup(myDataRowCursoContenido("IdExternoContenido"), NombreGrupoCalculado)
                        myInstanciaPlataformaElearning.SelfManager.SOAPLogOutUser()
                        ' Dispose ends this manager's sequence. The next Self call in any method
                        ' starts again by assigning a new CookieContainer and logging in.
                        myInstanciaPlataformaElearning.SelfManager.Dispose()
                End Select
                Resultado.NumeroResultado = 0
                Resultado.TextoResultado = "El grupo se ha creado correctamente"
                Resultado.IdResultado = IdResultado
            Else
                ' The rename path is taken only when the stored NombreGrupo (empty when null)
                ' differs from the calculated name.
                If NombreGrupoCalculado <> Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myDataRowCursoContenido("NombreGrupo"), String.Empty) Then
                    Select Case myInstanciaPlataformaElearning.Tipo
                        Case General.PlataformasElearning.ProveedorPlataforma.Moodle_2_7
                            ' Code 2 is returned with the existing id. Because NumeroResultado is
                            ' not 0, the save step below is skipped and CrearActualizarGrupos
                            ' lists this as an incident.
                            Resultado.NumeroResultado = 2
                            Resultado.TextoResultado = "Moodle no permite modificar el nombre del grupo."
                            Resultado.IdResultado = myDataRowCursoContenido("IdExternoGrupo")
                        Case General.PlataformasElearning.ProveedorPlataforma.Self
                            myInstanciaPlataformaElearning.SelfManager.CookieContainer = New Net.CookieContainer
                            If myInstanciaPlataformaElearning.SelfManager.SOAPValidateUser(myInstanciaPlataformaElearning.Usuario, myInstanciaPlataformaElearning.Contraseña) <> -1 Then Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                            myInstanciaPlataformaElearning.SelfManager.SOAPEditUserGroup(myDataRowCursoContenido("IdExternoGrupo"), NombreGrupoCalculado)
                            myInstanciaPlataformaElearning.SelfManager.SOAPLogOutUser()
                            myInstanciaPlataformaElearning.SelfManager.Dispose()
                            Resultado.NumeroResultado = 0
                            Resultado.TextoResultado = "El nombre del grupo se ha modificado correctamente"
                            Resultado.IdResultado = myDataRowCursoContenido("IdExternoGrupo")
                    End Select

                End If
            End If

            ' Persisting needs both success and a positive id. The unchanged-name case, and a
            ' branch that set no id, therefore leave the content row untouched.
            If Resultado.NumeroResultado = 0 And Resultado.IdResultado > 0 Then
                myGestorParametros = New Recursos.Comun.Datos.GestorParametros
                myGestorParametros.Add("@IdPlataformaElearningInstanciaCursoContenido", myDataRowCursoContenido("IdPlataformaElearningInstanciaCursoContenido"))
                myGestorParametros.Add("@IdExternoGrupo", Resultado.IdResultado)
                myGestorParametros.Add("@NombreGrupo", NombreGrupoCalculado)
                ' FechaCreacionGrupo is stamped with the current time on renames as well as on
                ' creations.
                myGestorParametros.Add("@FechaCreacionGrupo", Date.Now)
                myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                Recursos.Comun.Datos.Execute("up_pe_PlataformasElearningInstanciasCursosContenidos_Update_DatosGrupo", myGestorParametros)
            End If
        Catch ex As Exception
            Resultado.NumeroResultado = 1
            Resultado.TextoResultado = ex.Message
        End Try

        Return Resultado
    End Function

    ''' <summary>
    ''' Deletes the platform groups of the contents whose ids are given in one string. Rows without
    ''' an external group are skipped, and a failing row adds to the incident list without stopping
    ''' the others. The result is 0 when no incident occurred, 2 with the incident list otherwise,
    ''' or 1 on an exception outside the per-group calls.
    ''' </summary>
    Public Shared Function EliminarGrupos(CadenaIdsPlataformaElearningInstanciaCursoContenido As String) As Resultado
        Dim Resultado As New Resultado
        Dim ResultadoGrupo As New Resultado
        Dim myDataTable As DataTable
        Dim CadenaIncidencias As String
        CadenaIncidencias = String.Empty

        Try
            ' The whole id string goes to the procedure as a single parameter, so its format is
            ' whatever that procedure accepts.
            myDataTable = Recursos.Comun.Datos.Select("up_pe_PlataformasElearningInstanciasCursosContenidos_Select", "@CadenaIdsPlataformaElearningInstanciaCursoContenido", CadenaIdsPlataformaElearningInstanciaCursoContenido)

            For Each myDataRowCursoContenido As DataRow In myDataTable.Rows
                ' The same 0 fallback is used twice: once to decide whether a group exists, and
                ' again to pass its id on.
                If Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myDataRowCursoContenido("IdExternoGrupo"), 0) > 0 Then
                    ResultadoGrupo = EliminarGrupo(myDataRowCursoContenido("IdPlataformaElearningInstancia"), myDataRowCursoContenido("IdPlataformaElearningInstanciaCursoContenido"), Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myDataRowCursoContenido("IdExternoGrupo"), 0))
                    If ResultadoGrupo.NumeroResultado <> 0 Then CadenaIncidencias &= " - Grupo " & myDataRowCursoContenido("NombreGrupo") & ": " & ResultadoGrupo.TextoResultado & vbNewLine
                End If
            Next

            If CadenaIncidencias = String.Empty Then
                Resultado.NumeroResultado = 0
                Resultado.TextoResultado = "Los grupos se han eliminado correctamente de la plataforma."
            Else
                Resultado.NumeroResultado = 2
                Resultado.TextoResultado = "No se han eliminado todos los grupos. Se han producido los siguientes errores durante el proceso: " & vbNewLine & vbNewLine & CadenaIncidencias
            End If
        Catch ex As Exception
            Resultado.NumeroResultado = 1
            Resultado.TextoResultado = ex.Message
        End Try

        Return Resultado
    End Function
    ''' <summary>
    ''' Deletes one platform group, then clears the group id and name on the content row. An id of 0
    ''' or less does nothing and returns the default Resultado, which reads as success. Exceptions
    ''' become code 1 and leave the content row unchanged, since the update comes after the platform
    ''' call.
    ''' </summary>
    Private Shared Function EliminarGrupo(IdPlataformaElearningInstancia As Integer, IdPlataformaElearningInstanciaCursoContenido As Integer, IdGrupoPlataforma As Integer) As Resultado
        Dim myInstanciaPlataformaElearning As InstanciaPlataformaEleraning
        Dim myGestorParametros As Recursos.Comun.Datos.GestorParametros
        Dim Resultado As New Resultado

        Try
            If IdGrupoPlataforma > 0 Then
                myInstanciaPlataformaElearning = PoolInstancias.CogerInstancia(IdPlataformaElearningInstancia)
                Select Case myInstanciaPlataformaElearning.Tipo
                    Case General.PlataformasElearning.ProveedorPlataforma.Moodle_2_7
                        ' The Moodle branch needs only the group id; the Self branch wraps its
                        ' delete in the login and logout sequence.
                        myInstanciaPlataformaElearning.MoodleManager.core_group_delete_groups(IdGrupoPlataforma)
                    Case General.PlataformasElearning.ProveedorPlataforma.Self
                        myInstanciaPlataformaElearning.SelfManager.CookieContainer = New Net.CookieContainer
                        If myInstanciaPlataformaElearning.SelfManager.SOAPValidateUser(myInstanciaPlataformaElearning.Usuario, myInstanciaPlataformaElearning.Contraseña) <> -1 Then Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                        myInstanciaPlataformaElearning.SelfManager.SOAPDelUserGroup(IdGrupoPlataforma)
                        myInstanciaPlataformaElearning.SelfManager.SOAPLogOutUser()
                        myInstanciaPlataformaElearning.SelfManager.Dispose()
                End Select
                ' Reached after either branch, and also when Tipo matches neither. In that case no
                ' platform call has been made, yet the row is still cleared.
                Resultado.NumeroResultado = 0
                Resultado.TextoResultado = "El grupo se ha eliminado correctamente"
                Resultado.IdResultado = 0

                myGestorParametros = New Recursos.Comun.Datos.GestorParametros
                myGestorParametros.Add("@IdPlataformaElearningInstanciaCursoContenido", IdPlataformaElearningInstanciaCursoContenido)
                ' DBNull clears the group fields, so IdExternoGrupo reads as 0 again through the
                ' fallback and a later CrearActualizarGrupo creates a new group.
                myGestorParametros.Add("@IdExternoGrupo", DBNull.Value)
                myGestorParametros.Add("@NombreGrupo", DBNull.Value)
                myGestorParametros.Add("@FechaCreacionGrupo", Date.Now)
                myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                Recursos.Comun.Datos.Execute("up_pe_PlataformasElearningInstanciasCursosContenidos_Update_DatosGrupo", myGestorParametros)
            End If

        Catch ex As Exception
            Resultado.NumeroResultado = 1
            Resultado.TextoResultado = ex.Message
        End Try

        Return Resultado
    End Function

    ''' <summary>
    ''' Creates a platform account for an owner record and stores the returned external user id. The
    ''' username and password default to the record's UsuarioInicial and ContraseñaInicial when not
    ''' passed. Codes: 0 created, 1 exception, 2 owner record not found, 3 blank username or
    ''' password. If the platform returns no positive id, the method returns the default Resultado
    ''' (NumeroResultado 0, IdResultado 0), which is why MatricularUsuario also tests the id.
    ''' </summary>
    Public Shared Function CrearUsuario(IdPlataformaElearningInstancia As Integer, IdPropietario As Integer, IdTipoPropietario As TiposPropietarios, Optional Usuario As String = "", Optional Contraseña As String = "") As Resultado
        Dim Resultado As New Resultado
        Dim myDataRowUsuario As DataRow
        Dim myDataRowTipoPropietario As DataRow
        Dim myInstanciaPlataformaElearning As InstanciaPlataformaEleraning
        Dim UsuarioAUtilizar As String
        Dim ContraseñaAUtilizar As String
        Dim IdExternoUsuario As Integer

        myDataRowTipoPropietario = Nothing
        myDataRowUsuario = Nothing
        IdExternoUsuario = 0

        Try
            myInstanciaPlataformaElearning = PoolInstancias.CogerInstancia(IdPlataformaElearningInstancia)
            ' Same indirection as in CrearActualizarGrupos: the owner type row names the procedure
            ' and parameter used to read the owner.
            myDataRowTipoPropietario = Recursos.Comun.Datos.SelectRegistro("up_pe_TiposPropietarios_Select", "@IdTipoPropietario", IdTipoPropietario)

            If myDataRowTipoPropietario IsNot Nothing Then
                myDataRowUsuario = Recursos.Comun.Datos.SelectRegistro(myDataRowTipoPropietario("ProcedimientoSelect"), myDataRowTipoPropietario("ParametroId"), IdPropietario)
            End If

            If myDataRowUsuario IsNot Nothing Then

                ' IIf evaluates both branches, so UsuarioInicial and ContraseñaInicial are read
                ' from the row even when explicit values are passed.
                UsuarioAUtilizar = IIf(Usuario = String.Empty, myDataRowUsuario("UsuarioInicial"), Usuario)
                ContraseñaAUtilizar = IIf(Contraseña = String.Empty, myDataRowUsuario("ContraseñaInicial"), Contraseña)

                ' The check runs after trimming, so a value made only of spaces is rejected with
                ' code 3 before any platform call.
                If UsuarioAUtilizar.Trim.Length = 0 Or ContraseñaAUtilizar.Trim.Length = 0 Then
                    Resultado.NumeroResultado = 3
                    Resultado.TextoResultado = "Debe indicar el nombre de usuario y la contraseña del alumno."
                    Return Resultado
                End If

                'STATUS: PROBADO
                Select Case myInstanciaPlataformaElearning.Tipo
                    Case General.PlataformasElearning.ProveedorPlataforma.Moodle_2_7
                        ' Moodle receives the username in lower case. The value stored at the end
                        ' is recomputed from the inputs and keeps its original casing.
                        UsuarioAUtilizar = UsuarioAUtilizar.ToLower
                        IdExternoUsuario = myInstanciaPlataformaElearning.MoodleManager.core_user_create_users(UsuarioAUtilizar, ContraseñaAUtilizar, myDataRowUsuario("Nombre"), myDataRowUsuario("PrimerApellido") & " " & myDataRowUsuario("SegundoApellido"), Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myDataRowUsuario("Email"), ""))
                        Exit Select
                    Case General.PlataformasElearning.ProveedorPlataforma.Self
                        myInstanciaPlataformaElearning.SelfManager.CookieContainer = New Net.CookieContainer
                        If myInstanciaPlataformaElearning.SelfManager.SOAPValidateUser(myInstanciaPlataformaElearning.Usuario, myInstanciaPlataformaElearning.Contraseña) <> -1 Then Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                        ' On Self, only the student and teacher types listed get an account. Any
                        ' other owner type leaves IdExternoUsuario at 0, so nothing is stored.
                        Select Case IdTipoPropietario
                            Case TiposPropietarios.AlumnosTelrivel, TiposPropietarios.AlumnosDrabeTo
                                IdExternoUsuario = myInstanciaPlataformaElearning.SelfManager.SOAPAddStudent3(UsuarioAUtilizar, ContraseñaAUtilizar, myDataRowUsuario("Nombre"), myDataRowUsuario("PrimerApellido") & " " & myDataRowUsuario("SegundoApellido"), Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myDataRowUsuario("Email"), ""), String.Empty, String.Empty, String.Empty, String.Empty, Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myDataRowUsuario("Documento"), ""))
                            Case TiposPropietarios.DocentesTelrivel, TiposPropietarios.DocentesDrabeTo
                                IdExternoUsuario = myInstanciaPlataformaElearning.SelfManager.SOAPAddMgmtTeach(UsuarioAUtilizar, ContraseñaAUtilizar, 0, myDataRowUsuario("Nombre"), myDataRowUsuario("PrimerApellido") & " " & myDataRowUsuario("SegundoApellido"), Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myDataRowUsuario("Email"), ""), String.Empty, String.Empty)
                        End Select
                        myInstanciaPlataformaElearning.SelfManager.SOAPLogOutUser()
                        myInstanciaPlataformaElearning.SelfManager.Dispose()
                        Exit Select
                End Select

                ' The external id is saved only when it is positive; otherwise no row is inserted
                ' and Resultado keeps its default values.
                If IdExternoUsuario > 0 Then
                    Dim myGestorParametros As New Recursos.Comun.Datos.GestorParametros
                    myGestorParametros.Add("@IdPlataformaElearningInstancia", IdPlataformaElearningInstancia)
                    myGestorParametros.Add("@IdPropietario", IdPropietario)
                    myGestorParametros.Add("@IdTipoPropietario", IdTipoPropietario)
                    ' CStr is needed here because IIf returns Object.
                    myGestorParametros.Add("@Usuario", CStr(IIf(Usuario = String.Empty, myDataRowUsuario("UsuarioInicial"), Usuario)))
                    myGestorParametros.Add("@IdExternoUsuario", IdExternoUsuario)
                    myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                    Recursos.Comun.Datos.Execute("up_pe_PlataformasElearningInstancias_Usuarios_Insert", myGestorParametros)

                    Resultado.NumeroResultado = 0
                    Resultado.IdResultado = IdExternoUsuario
                    Resultado.TextoResultado = "El usuario se ha creado correctamente"
                End If
            Else
                Resultado.NumeroResultado = 2
                Resultado.TextoResultado = "No se ha encontrado el registro del usuario."
            End If
        Catch ex As Exception
            Resultado.NumeroResultado = 1
            Resultado.TextoResultado = ex.Message
        End Try

        Return Resultado
    End Function

    ''' <summary>
    ''' Enrols a set of owners through the enrolment form, after making sure every selected course
    ''' has a platform instance. Courses lacking one are first offered in the assignment form; if
    ''' any still lack one after that dialog, the method stops with code 3. Codes: 0 enrolled, 1
    ''' exception, 2 empty selection, 3 courses without instance, 4 dialog closed without saving, 5
    ''' errors reported by the form.
    ''' </summary>
    Public Shared Function MatricularUsuarios(CadenaIdsPropietarios As String, IdTipoPropietario As TiposPropietarios, CadenaIdsCursos As String, IdTipoPropietarioCurso As TiposPropietarios) As Resultado
        Dim HuboErrores As Boolean
        Dim myDataTable As DataTable
        Dim Resultado As New Resultado
        Dim FrmInstanciasCursos As PlataformasElearningInstanciasCursosAsignacionModiForm
        Dim CadenaErrores As String
        Dim FrmMatriculacion As PlataformasElearningInstanciasCursosMatriculacionesModiForm
        Try
            ' Either string being blank after trimming stops the method with code 2, even though
            ' the message mentions only users.
            If CadenaIdsPropietarios.Trim.Length = 0 Or CadenaIdsCursos.Trim.Length = 0 Then
                Resultado.NumeroResultado = 2
                Resultado.TextoResultado = "Debe seleccionar al menos un usuario para matricular."
                Return Resultado
            End If

            ' Returns the selected courses that have no platform instance yet, for the course
            ' owner type.
            myDataTable = Recursos.Comun.Datos.Select("up_pe_PlataformasElearningInstancias_CursosSinInstancia_Select", "@CadenaIdsCursos", CadenaIdsCursos, "@IdTipoPropietario", IdTipoPropietarioCurso)
            If myDataTable IsNot Nothing AndAlso myDataTable.Rows.Count > 0 Then
                FrmInstanciasCursos = New PlataformasElearningInstanciasCursosAsignacionModiForm
                With FrmInstanciasCursos
                    ' The ids of the courses still lacking an instance are joined with commas for
                    ' the form.
                    .CadenaIdsCursos = Recursos.Comun.Datos.CogeCadenaValores(myDataTable, "IdCurso", ","c)
                    .IdTipoPropietario = IdTipoPropietarioCurso
                    .ShowDialog()
                    .Dispose()
                End With
            End If

            ' The query is run again after the dialog because the user may have closed it without
            ' assigning every course.
            myDataTable = Recursos.Comun.Datos.Select("up_pe_PlataformasElearningInstancias_CursosSinInstancia_Select", "@CadenaIdsCursos", CadenaIdsCursos, "@IdTipoPropietario", IdTipoPropietarioCurso)
            If myDataTable IsNot Nothing AndAlso myDataTable.Rows.Count > 0 Then
                Resultado.NumeroResultado = 3
                Resultado.TextoResultado = "Debe asignar la instacia al curso antes de matricular a los usuarios."
                Return Resultado
            End If


            ' The form receives the owner ids and type; this method only reads back whether it was
            ' saved and its error summary.
            FrmMatriculacion = New PlataformasElearningInstanciasCursosMatriculacionesModiForm
            With FrmMatriculacion
                .TipoAccionRealizar = PlataformasElearningInstanciasCursosMatriculacionesModiForm.TipoAccion.Matricular
                .CadenaIdsUsuariosCursos = CadenaIdsPropietarios
                .IdTipoPropietario = IdTipoPropietario
                .ShowDialog()
                ' ClickEnBotonGuardar is read into HuboErrores. The checks below treat True, with
                ' no error text, as a successful run.
                HuboErrores = .ClickEnBotonGuardar
                CadenaErrores = .CadenaResumenErroresMatriculacion
                .Dispose()
            End With

            ' Example: save clicked with empty error text gives 0; empty error text without saving
            ' gives 4; any error text gives 5, whatever the button state.
            If CadenaErrores = String.Empty And HuboErrores Then
                Resultado.NumeroResultado = 0
                Resultado.TextoResultado = "Los usuarios se han matriculado correctamente en la plataforma."
            ElseIf CadenaErrores = String.Empty And HuboErrores = False Then
                Resultado.NumeroResultado = 4
                Resultado.TextoResultado = "No se han matriculado los usuarios en la plataforma."
            Else
                Resultado.NumeroResultado = 5
                Resultado.TextoResultado = "Se han producido los siguientes errores durante el proceso. Los siguientes usuarios no se han matriculado correctamente: " & vbNewLine & CadenaErrores
            End If

        Catch ex As Exception
            Resultado.NumeroResultado = 1
            Resultado.TextoResultado = ex.Message
        End Try

        Return Resultado
    End Function

    ''' <summary>
    ''' Enrols one owner in one course content. When missing, it first creates the content's
    ''' platform group through CrearActualizarGrupos and the owner's platform user through
    ''' CrearUsuario. Enrolment is skipped with code 5 when an active enrolment already exists.
    ''' Other codes: 0 enrolled, 1 exception, 2 record not found, 3 group creation failed, 4 user
    ''' creation failed or gave no id.
    ''' </summary>
    Public Shared Function MatricularUsuario(IdPropietario As Integer, IdTipoPropietario As TiposPropietarios, IdPlataformaElearningInstanciaCursoContenido As Integer) As Resultado
        Dim myDataRowTipoPropietario As DataRow = Nothing
        Dim myDataRowUsuarioCursoContenido As DataRow = Nothing
        Dim myInstanciaPlataformaElearning As InstanciaPlataformaEleraning
        Dim IdExternoGrupo, IdExternoUsuario As Integer
        Dim myResultadoCrearGrupo, myResultadoCrearUsuario, myResultado As Resultado
        Dim myGestorParametros As Recursos.Comun.Datos.GestorParametros

        Try
            myDataRowTipoPropietario = Recursos.Comun.Datos.SelectRegistro("up_pe_TiposPropietarios_Select", "@IdTipoPropietario", IdTipoPropietario)

            If myDataRowTipoPropietario IsNot Nothing Then
                ' The owner type's procedure is called with the content id as a second parameter,
                ' so the row combines owner, content, course instance, group and platform user
                ' data.
                myDataRowUsuarioCursoContenido = Recursos.Comun.Datos.SelectRegistro(myDataRowTipoPropietario("ProcedimientoSelect"), myDataRowTipoPropietario("ParametroId"), IdPropietario, "@IdPlataformaElearningInstanciaCursoContenido", IdPlataformaElearningInstanciaCursoContenido)
            End If

            If myDataRowUsuarioCursoContenido IsNot Nothing Then

                If Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myDataRowUsuarioCursoContenido("IdExternoGrupo"), 0) = 0 Then
                    ' Passing the content id makes CrearActualizarGrupos handle only this content
                    ' and return its group id in IdResultado.
                    myResultadoCrearGrupo = CrearActualizarGrupos(myDataRowUsuarioCursoContenido("IdPlataformaElearningInstanciaCurso"), IdPlataformaElearningInstanciaCursoContenido)
                    IdExternoGrupo = myResultadoCrearGrupo.IdResultado
                Else
                    IdExternoGrupo = myDataRowUsuarioCursoContenido("IdExternoGrupo")
                End If

                ' The platform user is created from the row's IdUsuario and
                ' IdTipoPropietarioUsuario, rather than from this method's own parameters.
                If Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myDataRowUsuarioCursoContenido("IdExternoUsuario"), 0) = 0 Then
                    myResultadoCrearUsuario = CrearUsuario(myDataRowUsuarioCursoContenido("IdPlataformaElearningInstancia"), myDataRowUsuarioCursoContenido("IdUsuario"), DirectCast(myDataRowUsuarioCursoContenido("IdTipoPropietarioUsuario"), General.PlataformasElearning.TiposPropietarios))
                    IdExternoUsuario = myResultadoCrearUsuario.IdResultado
                Else
                    IdExternoUsuario = myDataRowUsuarioCursoContenido("IdExternoUsuario")
                End If

                ' When the group or user already existed, the matching result was never assigned
                ' and keeps its default NumeroResultado of 0, so it passes these checks. The test
                ' IdExternoUsuario = 0 also catches CrearUsuario returning 0 without creating an
                ' account.
                If myResultadoCrearGrupo.NumeroResultado <> 0 Then
                    myResultado.NumeroResultado = 3
                    myResultado.TextoResultado = "Ha ocurrido un error al crear el grupo: " & Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myResultadoCrearGrupo.TextoResultado, "")
                ElseIf myResultadoCrearUsuario.NumeroResultado <> 0 OrElse IdExternoUsuario = 0 Then
                    myResultado.NumeroResultado = 4
                    myResultado.TextoResultado = "Ha ocurrido un error al crear el usuario: " & Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myResultadoCrearUsuario.TextoResultado, "")
                Else
                    myGestorParametros = New Recursos.Comun.Datos.GestorParametros
                    myGestorParametros.Add("@IdPlataformaElearningInstanciaCursoContenido", IdPlataformaElearningInstanciaCursoContenido)
                    myGestorParametros.Add("@IdPropietario", IdPropietario)
                    myGestorParametros.Add("@IdTipoPropietario", IdTipoPropietario)
                    ' @Baja 0 asks for an active enrolment of this owner in this content; the
                    ' platform call happens only when none is found.
                    myGestorParametros.Add("@Baja", 0)

                    If Recursos.Comun.Datos.SelectRegistro("up_pe_PlataformasElearningInstanciasCursosContenidosMatriculaciones_Select", myGestorParametros) Is Nothing Then
                        myInstanciaPlataformaElearning = PoolInstancias.CogerInstancia(myDataRowUsuarioCursoContenido("IdPlataformaElearningInstancia"))

                        'STATUS: PROBADO
                        Select Case myInstanciaPlataformaElearning.Tipo
                            Case General.PlataformasElearning.ProveedorPlataforma.Moodle_2_7

                                Dim id_roleid As Integer
                                ' Teacher course types map to 3 and student course types to 5; any
                                ' other type leaves id_roleid at 0.
                                Select Case IdTipoPropietario
                                    Case General.PlataformasElearning.TiposPropietarios.DocentesCursoDrabeTo, General.PlataformasElearning.TiposPropietarios.DocentesCursoTelrivel, General.PlataformasElearning.TiposPropietarios.DocentesCursoSydeza
                                        id_roleid = 3
                                    Case General.PlataformasElearning.TiposPropietarios.AlumnosCursoDrabeTo, General.PlataformasElearning.TiposPropietarios.AlumnosCursoTelrivel, General.PlataformasElearning.TiposPropietarios.AlumnosCursoSydeza
                                        id_roleid = 5
                                End Select
                                ' Course enrolment comes first, then group membership, the same
                                ' order the Self branch follows.
                                myInstanciaPlataformaElearning.MoodleManager.enrol_manual_enrol_users(id_roleid, IdExternoUsuario, myDataRowUsuarioCursoContenido("IdExternoContenido"), 0) 'Añade al usuario al curso
                                myInstanciaPlataformaElearning.MoodleManager.core_group_add_group_members(IdExternoGrupo, IdExternoUsuario)


                            Case General.PlataformasElearning.ProveedorPlataforma.Self
                                myInstanciaPlataformaElearning.SelfManager.CookieContainer = New Net.CookieContainer
                                If myInstanciaPlataformaElearning.SelfManager.SOAPValidateUser(myInstanciaPlataformaElearning.Usuario, myInstanciaPlataformaElearning.Contraseña) <> -1 Then Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                                ' Start and end dates are sent as "content%date|" strings. For
                                ' example, content 15 with its FechaInicio gives "15%" followed by
                                ' that date's text and "|".
                                myInstanciaPlataformaElearning.SelfManager.SOAPJoinUserToCoursesById2(IdExternoUsuario, myDataRowUsuarioCursoContenido("IdExternoContenido") & "%" & myDataRowUsuarioCursoContenido("FechaInicio") & "|", myDataRowUsuarioCursoContenido("IdExternoContenido") & "%" & myDataRowUsuarioCursoContenido("FechaFin") & "|", String.Empty)
                                myInstanciaPlataformaElearning.SelfManager.SOAPAddUsersToGroup(IdExternoGrupo, IdExternoUsuario)
                                myInstanciaPlataformaElearning.SelfManager.SOAPLogOutUser()
                                myInstanciaPlataformaElearning.SelfManager.Dispose()
                        End Select

                        myGestorParametros = New Recursos.Comun.Datos.GestorParametros
                        ' Declared as an output parameter of the InsertYUpdate procedure, starting
                        ' at 0.
                        myGestorParametros.Add("@IdPlataformaElearningInstanciaCursoContenidoMatriculacion", 0, ParameterDirection.Output)
                        myGestorParametros.Add("@IdPlataformaElearningInstanciaCursoContenido", IdPlataformaElearningInstanciaCursoContenido)
                        myGestorParametros.Add("@IdPropietario", IdPropietario)
                        myGestorParametros.Add("@IdTipoPropietario", IdTipoPropietario)
                        myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                        Recursos.Comun.Datos.Execute("up_pe_PlataformasElearningInstanciasCursosContenidosMatriculaciones_InsertYUpdate", myGestorParametros)

                        myResultado.NumeroResultado = 0
                        myResultado.TextoResultado = "El usuario se ha matriculado correctamente."
                    Else
                        myResultado.NumeroResultado = 5
                        myResultado.TextoResultado = "El usuario ya está matriculado."
                    End If
                End If
            Else
                myResultado.NumeroResultado = 2
                myResultado.TextoResultado = "No se ha encontrado el registro."
            End If
        Catch ex As Exception
            myResultado.NumeroResultado = 1
            myResultado.TextoResultado = ex.Message
        End Try
        ' This runs after the Try block as well, so exception and error messages also get the user
        ' and content names. When the record was not found, the text is left bare.
        If myDataRowUsuarioCursoContenido IsNot Nothing Then myResultado.TextoResultado = "Usuario: " & myDataRowUsuarioCursoContenido("NombreCompletoUsuario") & " Contenido: " & myDataRowUsuarioCursoContenido("NombreContenido") & " " & vbNewLine & myResultado.TextoResultado
        Return myResultado
    End Function

    ''' <summary>
    ''' Unenrols a set of owners through the same form used for enrolment, set to the Desmatricular
    ''' action. Codes: 0 done, 1 exception, 2 empty selection, 4 dialog closed without saving, 5
    ''' errors reported by the form.
    ''' </summary>
    Public Shared Function DesMatricularUsuarios(CadenaIdsPropietarios As String, IdTipoPropietario As TiposPropietarios) As Resultado
        Dim HuboErrores As Boolean
        Dim Resultado As New Resultado
        Dim FrmMatriculacion As PlataformasElearningInstanciasCursosMatriculacionesModiForm
        Dim CadenaErrores As String

        Try
            If CadenaIdsPropietarios.Trim.Length = 0 Then
                Resultado.NumeroResultado = 2
                Resultado.TextoResultado = "Debe seleccionar al menos un usuario para desmatricular."
                Return Resultado
            End If


            FrmMatriculacion = New PlataformasElearningInstanciasCursosMatriculacionesModiForm
            With FrmMatriculacion
                .TipoAccionRealizar = PlataformasElearningInstanciasCursosMatriculacionesModiForm.TipoAccion.Desmatricular
                .CadenaIdsUsuariosCursos = CadenaIdsPropietarios
                .IdTipoPropietario = IdTipoPropietario
                .ShowDialog()
                HuboErrores = .ClickEnBotonGuardar
                CadenaErrores = .CadenaResumenErroresMatriculacion
                .Dispose()
            End With

            ' Same outcome mapping as MatricularUsuarios: save clicked with no error text is 0, no
            ' save and no text is 4, and any error text is 5.
            If CadenaErrores = String.Empty And HuboErrores Then
                Resultado.NumeroResultado = 0
                Resultado.TextoResultado = "Los usuarios se han desmatriculado correctamente de la plataforma."
            ElseIf CadenaErrores = String.Empty And HuboErrores = False Then
                Resultado.NumeroResultado = 4
                Resultado.TextoResultado = "No se han desmatriculado los usuarios en la plataforma."
            Else
                Resultado.NumeroResultado = 5
                Resultado.TextoResultado = "Se han producido los siguientes errores durante el proceso. Los siguientes usuarios no se han desmatriculado correctamente: " & vbNewLine & CadenaErrores
            End If

        Catch ex As Exception
            Resultado.NumeroResultado = 1
            Resultado.TextoResultado = ex.Message
        End Try

        Return Resultado
    End Function

    ''' <summary>
    ''' Removes one owner from one course content on the platform and marks the local enrolment with
    ''' its leaving date. Codes: 0 done, 1 exception, 2 record not found, 5 already unenrolled. As
    ''' in MatricularUsuario, the text is prefixed with the user's and content's names.
    ''' </summary>
    Public Shared Function DesMatricularUsuario(IdPropietario As Integer, IdTipoPropietario As TiposPropietarios, IdPlataformaElearningInstanciaCursoContenido As Integer) As Resultado
        Dim myDataRowTipoPropietario As DataRow = Nothing
        Dim myDataRowUsuarioCursoContenido As DataRow = Nothing
        Dim myInstanciaPlataformaElearning As InstanciaPlataformaEleraning
        Dim id_roleid As Integer
        Dim myGestorParametros As Recursos.Comun.Datos.GestorParametros
        Dim Resultado As New Resultado

        Try
            myDataRowTipoPropietario = Recursos.Comun.Datos.SelectRegistro("up_pe_TiposPropietarios_Select", "@IdTipoPropietario", IdTipoPropietario)

            If myDataRowTipoPropietario IsNot Nothing Then
                myDataRowUsuarioCursoContenido = Recursos.Comun.Datos.SelectRegistro(myDataRowTipoPropietario("ProcedimientoSelect"), myDataRowTipoPropietario("ParametroId"), IdPropietario, "@IdPlataformaElearningInstanciaCursoContenido", IdPlataformaElearningInstanciaCursoContenido)
            End If

            If myDataRowUsuarioCursoContenido IsNot Nothing Then

                myGestorParametros = New Recursos.Comun.Datos.GestorParametros
                myGestorParametros.Add("@IdPlataformaElearningInstanciaCursoContenido", IdPlataformaElearningInstanciaCursoContenido)
                myGestorParametros.Add("@IdPropietario", IdPropietario)
                myGestorParametros.Add("@IdTipoPropietario", IdTipoPropietario)
                ' @Baja 1 asks for an enrolment already marked as left; the platform call is made
                ' only when none is found.
                myGestorParametros.Add("@Baja", 1)

                If Recursos.Comun.Datos.SelectRegistro("up_pe_PlataformasElearningInstanciasCursosContenidosMatriculaciones_Select", myGestorParametros) Is Nothing Then

                    myInstanciaPlataformaElearning = PoolInstancias.CogerInstancia(myDataRowUsuarioCursoContenido("IdPlataformaElearningInstancia"))

                    'STATUS: PROBADO

                    Select Case myInstanciaPlataformaElearning.Tipo
                        Case General.PlataformasElearning.ProveedorPlataforma.Moodle_2_7
                            ' Student course types map to 5 and teacher course types to 3, the
                            ' same values used when enrolling.
                            Select Case IdTipoPropietario
                                Case General.PlataformasElearning.TiposPropietarios.AlumnosCursoDrabeTo, General.PlataformasElearning.TiposPropietarios.AlumnosCursoTelrivel, General.PlataformasElearning.TiposPropietarios.AlumnosCursoSydeza
                                    id_roleid = 5
                                Case General.PlataformasElearning.TiposPropietarios.DocentesCursoDrabeTo, General.PlataformasElearning.TiposPropietarios.DocentesCursoTelrivel, General.PlataformasElearning.TiposPropietarios.DocentesCursoSydeza
                                    id_roleid = 3
                            End Select
                            ' Uses the external user, content and group ids stored on the row;
                            ' unlike enrolment, nothing is created here when they are missing.
                            myInstanciaPlataformaElearning.MoodleManager.enrol_manual_enrol_users(id_roleid, myDataRowUsuarioCursoContenido("IdExternoUsuario"), myDataRowUsuarioCursoContenido("IdExternoContenido"), 1) 'Eliminar de un curso
                            myInstanciaPlataformaElearning.MoodleManager.core_group_delete_group_members(myDataRowUsuarioCursoContenido("IdExternoGrupo"), myDataRowUsuarioCursoContenido("IdExternoUsuario"))

                        Case General.PlataformasElearning.ProveedorPlataforma.Self
                            myInstanciaPlataformaElearning.SelfManager.CookieContainer = New Net.CookieContainer
                            If myInstanciaPlataformaElearning.SelfManager.SOAPValidateUser(myInstanciaPlataformaElearning.Usuario, myInstanciaPlataformaElearning.Contraseña) <> -1 Then Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                            ' Course removal comes before group removal, the reverse of the
                            ' enrolment order.
                            myInstanciaPlataformaElearning.SelfManager.SOAPUnJoinUserFromCoursesById(myDataRowUsuarioCursoContenido("IdExternoUsuario"), myDataRowUsuarioCursoContenido("IdExternoContenido"))
                            myInstanciaPlataformaElearning.SelfManager.SOAPRemoveUsersFromGroup(myDataRowUsuarioCursoContenido("IdExternoGrupo"), myDataRowUsuarioCursoContenido("IdExternoUsuario"))
                            myInstanciaPlataformaElearning.SelfManager.SOAPLogOutUser()
                            myInstanciaPlataformaElearning.SelfManager.Dispose()
                    End Select

                    myGestorParametros = New Recursos.Comun.Datos.GestorParametros
                    myGestorParametros.Add("@IdPlataformaElearningInstanciaCursoContenido", IdPlataformaElearningInstanciaCursoContenido)
                    myGestorParametros.Add("@IdPropietario", IdPropietario)
                    myGestorParametros.Add("@IdTipoPropietario", IdTipoPropietario)
                    myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                    ' The local row is updated only after the platform calls succeed; an exception
                    ' above leaves it unchanged and returns code 1.
                    Recursos.Comun.Datos.Execute("up_pe_PlataformasElearningInstanciasCursosContenidosMatriculaciones_Update_FechaBaja", myGestorParametros)

                    Resultado.NumeroResultado = 0
                    Resultado.TextoResultado = "El usuario se ha desmatriculado correctamente."
                Else
                    Resultado.NumeroResultado = 5
                    Resultado.TextoResultado = "El usuario ya está desmatriculado."
                End If
            Else
                Resultado.NumeroResultado = 2
                Resultado.TextoResultado = "No se ha encontrado el registro."
            End If
        Catch ex As Exception
            Resultado.NumeroResultado = 1
            Resultado.TextoResultado = ex.Message
        End Try

        ' Same name prefix as in MatricularUsuario, applied whatever the outcome once the record
        ' was found.
        If myDataRowUsuarioCursoContenido IsNot Nothing Then Resultado.TextoResultado = "Usuario: " & myDataRowUsuarioCursoContenido("NombreCompletoUsuario") & " Contenido: " & myDataRowUsuarioCursoContenido("NombreContenido") & " " & vbNewLine & Resultado.TextoResultado
        Return Resultado
    End Function


End Class
