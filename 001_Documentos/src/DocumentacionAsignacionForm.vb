' Shows the files attached to one entity (a course, student, teacher or company) by embedding up
' to two Archivos2Form instances inside group boxes placed in the uxtblLayout table.
' PostInicializacion configures both embedded forms and hooks their Shown event, then branches on
' TipoEntidad to one VerArchivos method. That method sets the owner type code, owner id and name
' on each embedded form before calling its PostInicializacion. For non-course entities, the lower
' panel lists files of the entity-course link row found by a stored procedure. TipoEntidad and
' IdCurso must be set before PostInicializacion runs.
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports General


Public Class DocumentacionAsignacionForm
    Inherits GalvaraFormModi20


#Region "Declaraciones"
    ''' <summary>
    ''' Selects both the layout (one or two panels) and the owner type codes passed to the embedded
    ''' file forms.
    ''' </summary>
    Enum eTipoEntidad
        Alumno
        Docente
        Empresa
        Curso
    End Enum

    ''' <summary>
    ''' The upper form holds the entity's own files. The lower form holds files of the entity's link
    ''' to the course given by IdCurso, and is unused for Curso.
    ''' </summary>
    Dim myFormArchivos_Up As New Archivos2Form
    Dim myFormArchivos_Down As New Archivos2Form

    Dim myPanel_Up As New Windows.Forms.GroupBox
    Dim myPanel_Down As New Windows.Forms.GroupBox

    ''' <summary>
    ''' Defaults to Alumno, the first member with value 0, if the caller never sets it.
    ''' </summary>
    Dim _TipoEntidad As eTipoEntidad
    ''' <summary>
    ''' Read only by the student, teacher and company views to find the link row; it stays 0 unless
    ''' set.
    ''' </summary>
    Dim _IdCurso As Integer
#End Region

#Region "Propiedades"
    Public Property TipoEntidad() As eTipoEntidad
        Set(ByVal value As eTipoEntidad)
            _TipoEntidad = value
        End Set
        Get
            Return _TipoEntidad
        End Get
    End Property

    Public Property IdCurso() As Integer
        Set(ByVal value As Integer)
            _IdCurso = value
        End Set
        Get
            Return _IdCurso
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Loading at start and the filters are switched off here, before the VerArchivos methods fill
    ''' in the owner data and call each embedded form's own PostInicializacion.
    ''' </summary>
    Public Overrides Sub PostInicializacion()
        myFormArchivos_Up.PropiedadesVarias.MostrarArchivosNoAsignadosPropietario = False
        myFormArchivos_Up.PropiedadesVisuales.OcultarFiltros = True
        myFormArchivos_Up.PropiedadesVisuales.CargarDatosAlIniciar = False
        myFormArchivos_Down.PropiedadesVarias.MostrarArchivosNoAsignadosPropietario = False
        myFormArchivos_Down.PropiedadesVisuales.OcultarFiltros = True
        myFormArchivos_Down.PropiedadesVisuales.CargarDatosAlIniciar = False
        myPanel_Up.Dock = Windows.Forms.DockStyle.Fill
        myPanel_Down.Dock = Windows.Forms.DockStyle.Fill

        ' One handler serves both embedded forms because it acts on the sender.
        AddHandler myFormArchivos_Up.Shown, AddressOf InicializarFormularioArchivos
        AddHandler myFormArchivos_Down.Shown, AddressOf InicializarFormularioArchivos

        Select Case TipoEntidad
            Case eTipoEntidad.Curso
                VerArchivosCurso()
            Case eTipoEntidad.Alumno
                VerArchivosAlumno()
            Case eTipoEntidad.Docente
                VerArchivosDocente()
            Case eTipoEntidad.Empresa
                VerArchivosEmpresa()
        End Select

    End Sub

    ''' <summary>
    ''' Hides the menu strip and bottom tool strip panel of whichever embedded form raised Shown, so
    ''' each grid appears bare inside its group box.
    ''' </summary>
    Private Sub InicializarFormularioArchivos(ByVal sender As Object, ByVal e As EventArgs)
        With DirectCast(sender, Archivos2Form)
            .MenuStrip.Visible = False
            .ToolStripContainer.BottomToolStripPanel.Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Only the Curso case does anything: it opens DocumentacionPresencialCursoModiForm with this
    ''' form's Id; other entity types fall through silently.
    ''' </summary>
    Private Sub VerDocumentacionPresencial()
        Dim gp As New GestorParametros
        Dim dr As DataRow

        Select Case TipoEntidad
            Case eTipoEntidad.Curso
                Dim f As New DocumentacionPresencialCursoModiForm
                f.Id = Id
                f.Show()
        End Select
    End Sub


    ''' <summary>
    ''' The course view uses a single panel with owner type 11, and its row takes the whole table
    ''' height.
    ''' </summary>
    Private Sub VerArchivosCurso()
        myPanel_Up.Text = "Archivos del curso " & NombreId

        ' The extra parentheses turn each field into an expression, so even a ByRef parameter
        ' cannot reassign myPanel_Up or myFormArchivos_Up.
        AcoplarFormularioAControl((myPanel_Up), (myFormArchivos_Up))
        myFormArchivos_Up.PropiedadesDatos.IdTipoPropietario = 11
        myFormArchivos_Up.PropiedadesDatos.IdPropietario = Id
        myFormArchivos_Up.PropiedadesDatos.NombrePropietario = NombreId
        myFormArchivos_Up.PostInicializacion()

        ' Clearing first keeps a repeated call from stacking duplicate panels in the table.
        uxtblLayout.Controls.Clear()
        uxtblLayout.Controls.Add(myPanel_Up)
        uxtblLayout.RowStyles(0).Height = 100
        uxtblLayout.RowStyles(0).SizeType = SizeType.Percent

        ' Styles are applied only after the panels are in the table, so they reach the newly added
        ' group boxes.
        For Each c As Control In uxtblLayout.Controls
            AplicaEstilosPersonalizados(c)
        Next
    End Sub

    ''' <summary>
    ''' The upper panel uses owner type 12 with the student Id, and the lower uses owner type 15
    ''' with the IdAlumnoCurso of the student's enrolment in IdCurso.
    ''' </summary>
    Private Sub VerArchivosAlumno()
        myPanel_Up.Text = "Archivos del alumno " & NombreId
        myPanel_Down.Text = "Archivos del " & NombreId & "/Curso"

        AcoplarFormularioAControl((myPanel_Up), (myFormArchivos_Up))
        myFormArchivos_Up.PropiedadesDatos.IdTipoPropietario = 12
        myFormArchivos_Up.PropiedadesDatos.IdPropietario = Id
        myFormArchivos_Up.PropiedadesDatos.NombrePropietario = NombreId
        myFormArchivos_Up.PostInicializacion()

        Dim gp As New GestorParametros
        gp.Add("@IdAlumno", Id)
        gp.Add("@IdCurso", IdCurso)
        ' If no enrolment row comes back, the lower form is never docked, yet myPanel_Down is
        ' still added below and shows only its title. A null IdAlumnoCurso becomes owner id 0.
        Dim dr As DataRow = SelectRegistro("up_fx_AlumnosCurso_Select", gp)
        If dr IsNot Nothing Then
            AcoplarFormularioAControl((myPanel_Down), (myFormArchivos_Down))
            myFormArchivos_Down.PropiedadesDatos.IdTipoPropietario = 15
            myFormArchivos_Down.PropiedadesDatos.IdPropietario = CInt(IsNullOrNothing(dr("IdAlumnoCurso"), 0))
            myFormArchivos_Down.PropiedadesDatos.NombrePropietario = NombreId
            myFormArchivos_Down.PostInicializacion()
        End If

        uxtblLayout.Controls.Clear()
        uxtblLayout.Controls.Add(myPanel_Up)
        uxtblLayout.Controls.Add(myPanel_Down)
        ' Both rows are set to 100 percent, and percent rows share space in proportion, so 100
        ' against 100 gives each panel half the height.
        uxtblLayout.RowStyles(0).Height = 100
        uxtblLayout.RowStyles(0).SizeType = SizeType.Percent
        uxtblLayout.RowStyles(1).Height = 100
        uxtblLayout.RowStyles(1).SizeType = SizeType.Percent

        For Each c As Control In uxtblLayout.Controls
            AplicaEstilosPersonalizados(c)
        Next
    End Sub


    ''' <summary>
    ''' Same flow as the student view, with owner types 13 and 16, the teacher procedure, and the
    ''' IdDocenteCurso column.
    ''' </summary>
    Private Sub VerArchivosDocente()
        myPanel_Up.Text = "Archivos del docente " & NombreId
        myPanel_Down.Text = "Archivos del docente " & NombreId & "/Curso"

        AcoplarFormularioAControl((myPanel_Up), (myFormArchivos_Up))
        myFormArchivos_Up.PropiedadesDatos.IdTipoPropietario = 13
        myFormArchivos_Up.PropiedadesDatos.IdPropietario = Id
        myFormArchivos_Up.PropiedadesDatos.NombrePropietario = NombreId
        myFormArchivos_Up.PostInicializacion()

        Dim gp As New GestorParametros
        gp.Add("@IdDocente", Id)
        gp.Add("@IdCurso", IdCurso)
        ' With no teacher-course row, the lower group box stays empty but is still laid out below.
        Dim dr As DataRow = SelectRegistro("up_fx_DocentesCurso_Select", gp)
        If dr IsNot Nothing Then
            AcoplarFormularioAControl((myPanel_Down), (myFormArchivos_Down))
            myFormArchivos_Down.PropiedadesDatos.IdTipoPropietario = 16
            myFormArchivos_Down.PropiedadesDatos.IdPropietario = CInt(IsNullOrNothing(dr("IdDocenteCurso"), 0))
            myFormArchivos_Down.PropiedadesDatos.NombrePropietario = NombreId
            myFormArchivos_Down.PostInicializacion()
        End If

        uxtblLayout.Controls.Clear()
        uxtblLayout.Controls.Add(myPanel_Up)
        uxtblLayout.Controls.Add(myPanel_Down)
        uxtblLayout.RowStyles(0).Height = 100
        uxtblLayout.RowStyles(0).SizeType = SizeType.Percent
        uxtblLayout.RowStyles(1).Height = 100
        uxtblLayout.RowStyles(1).SizeType = SizeType.Percent

        For Each c As Control In uxtblLayout.Controls
            AplicaEstilosPersonalizados(c)
        Next
    End Sub

    ''' <summary>
    ''' Same flow again for a company, with owner types 17 and 18. The link id is read from
    ''' IdEmpresaCurso in the row returned by up_fx_Empresas_Cursos_Archivos_Select.
    ''' </summary>
    Private Sub VerArchivosEmpresa()
        myPanel_Up.Text = "Archivos de la empresa " & NombreId
        myPanel_Down.Text = "Archivos de la empresa " & NombreId & "/Curso"

        AcoplarFormularioAControl((myPanel_Up), (myFormArchivos_Up))
        myFormArchivos_Up.PropiedadesDatos.IdTipoPropietario = 17
        myFormArchivos_Up.PropiedadesDatos.IdPropietario = Id
        myFormArchivos_Up.PropiedadesDatos.NombrePropietario = NombreId
        myFormArchivos_Up.PostInicializacion()

        Dim gp As New GestorParametros
        gp.Add("@IdEmpresa", Id)
        gp.Add("@IdCurso", IdCurso)
        Dim dr As DataRow = SelectRegistro("up_fx_Empresas_Cursos_Archivos_Select", gp)
        If dr IsNot Nothing Then
            AcoplarFormularioAControl((myPanel_Down), (myFormArchivos_Down))
            myFormArchivos_Down.PropiedadesDatos.IdTipoPropietario = 18
            ' A null IdEmpresaCurso is passed as owner id 0 instead of raising an error.
            myFormArchivos_Down.PropiedadesDatos.IdPropietario = CInt(IsNullOrNothing(dr("IdEmpresaCurso"), 0))
            myFormArchivos_Down.PropiedadesDatos.NombrePropietario = NombreId
            myFormArchivos_Down.PostInicializacion()
        End If

        uxtblLayout.Controls.Clear()
        uxtblLayout.Controls.Add(myPanel_Up)
        uxtblLayout.Controls.Add(myPanel_Down)
        uxtblLayout.RowStyles(0).Height = 100
        uxtblLayout.RowStyles(0).SizeType = SizeType.Percent
        uxtblLayout.RowStyles(1).Height = 100
        uxtblLayout.RowStyles(1).SizeType = SizeType.Percent

        ' Styles go to both group boxes, including an empty lower one.
        For Each c As Control In uxtblLayout.Controls
            AplicaEstilosPersonalizados(c)
        Next
    End Sub

End Class
