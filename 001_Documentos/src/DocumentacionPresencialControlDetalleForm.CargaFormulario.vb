' Runs the Load step of the detail form. It wires every toolbar button to its click method and
' keeps a matching delegate in each button's Tag. It then prunes toolbars, buttons and columns
' based on GLOBAL_IdTipoUsuario and bContraseñaMarcadoDocumentacionCorrecta, and builds the
' documentation-state table held in myDataTableEstadosDocumentacion. When IdPnl is set, it derives
' IdCurso from the PNL record before running Busqueda. Last, it styles the grids, attaches the
' shared cell-click handler and sets bFormularioCargado and bCargando, so code reading those flags
' sees load as finished only after every earlier step has succeeded.
Imports Recursos.Comun
Imports Recursos.Declaraciones
Imports TipoUsuario = BrataFen.Declaraciones.GLOBAL_TipoUsuario

Partial Public Class DocumentacionPresencialControlDetalleForm
  Inherits ControlUX.GalvaraFormBusqueda


#Region "Metodos"

  ''' <summary>
  ''' Everything runs inside one Try, so an exception at any step skips all the steps after it. That
  ''' includes the flags set at the end. The Catch only logs the error and the form stays open.
  ''' </summary>
  Private Sub PlantillaForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    Try

#Region "Añadir Handlers para control de doble llamada"

      ' Each AddHandler adds one more subscription. If this block ran a second time on the same
      ' form instance, every click would call its method twice. The buttons are wired here even if
      ' they are removed further down.
      AddHandler uxToolStripButtonSalidaDocumentacionSolicitante.Click, AddressOf Me.FechasSolicitantes
      AddHandler uxToolStripButtonEnviosDocumentacion.Click, AddressOf Me.EnviosDocumentacion

      AddHandler uxToolStripButtonBloqueoTodosAlumnos.Click, AddressOf Me.BloqueoTodosAlumnos
      AddHandler uxToolStripButtonBloqueoAlumno.Click, AddressOf Me.BloqueoAlumno
      AddHandler uxToolStripButtonBloqueoAlumnoCurso.Click, AddressOf Me.BloqueoAlumnoCurso

      AddHandler UXToolStripButtonInspeccionTelrivel.Click, AddressOf Me.InspeccionesCurso

      AddHandler uxToolStripButtonInspeccionInem.Click, AddressOf Me.InspeccionesInemCurso

      AddHandler uxToolStripButtonEmpresasCurso.Click, AddressOf Me.EmpresasCurso
      AddHandler uxToolStripButtonEmpresasPlan.Click, AddressOf Me.EmpresasPlan

      AddHandler uxToolStripButtonEstadoFinalAlumno.Click, AddressOf Me.EstadoFinalAlumno
      AddHandler uxToolStripButtonEliminarAlumnoCurso.Click, AddressOf Me.AlumnosCursoEliminar
      AddHandler uxToolStripButtonEstadoFinalTodosAlumnos.Click, AddressOf Me.EstadoFinalAlumnosTodos

      AddHandler uxToolStripButtonVisualizadorDocumentacionAlumno.Click, AddressOf Me.DocumentosAdjuntos



      AddHandler uxToolStripButtonAsignarAlumno.Click, AddressOf Me.AlumnosCursoAsignacion
      AddHandler uxToolStripButtonModificarAlumno.Click, AddressOf Me.AlumnosModificar
      AddHandler uxToolStripButtonModificarAlumnoCurso.Click, AddressOf Me.AlumnoCursoModificar

      AddHandler uxToolStripButtonAsignarDocente.Click, AddressOf Me.DocentesCursoAsignacion
      AddHandler uxToolStripButtonModificarDocente.Click, AddressOf Me.DocentesModificar

      AddHandler uxToolStripButtonDocumentacionElearning.Click, AddressOf Me.AlumnosControlCCE
      AddHandler uxToolStripButtonDocumentacionCurso.Click, AddressOf Me.DocumentacionCurso
      AddHandler uxToolStripButtonDocumentacionDocente.Click, AddressOf Me.DocumentacionDocente
      AddHandler uxToolStripButtonDocumentacionEmpresa.Click, AddressOf Me.DocumentacionEmpresa
      AddHandler uxToolStripButtonDocumentacionAlumno.Click, AddressOf Me.DocumentacionAlumno
      AddHandler uxToolStripButtonDocumentacionTodosAlumnos.Click, AddressOf Me.DocumentacionTodosAlumnos
      AddHandler uxToolStripButtonDocumentacionTodasEmpresas.Click, AddressOf Me.DocumentacionTodasEmpresas

      AddHandler uxToolStripButtonEnviosDocumentacionAlumnos.Click, AddressOf Me.EnviosDocumentacionAlumnos

      AddHandler uxToolStripButtonGuardar.Click, AddressOf Me.Guardar
      AddHandler uxToolStripButtonSalir.Click, AddressOf Me.Salir

      AddHandler uxToolStripButtonExcelInformeSolicitudVidalaboral.Click, AddressOf Me.ExcelInformeSolicitudVidaLaboral
      AddHandler uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.Click, AddressOf Me.ExcelInformeSolicitudVidaLaboralEmpleados
      AddHandler uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.Click, AddressOf Me.ExcelInformeSolicitudVidaLaboralCYLAREN

      ' All six bulk-marking buttons share one method, so the sender argument is the only thing in
      ' the call that tells MarcarSeleccionadoComo which button was clicked.
      AddHandler uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Click, AddressOf Me.MarcarSeleccionadoComo
      AddHandler uxToolStripButtonAlumnosTodaSeleccionadaOk.Click, AddressOf Me.MarcarSeleccionadoComo
      AddHandler uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Click, AddressOf Me.MarcarSeleccionadoComo
      AddHandler uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Click, AddressOf Me.MarcarSeleccionadoComo
      AddHandler uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Click, AddressOf Me.MarcarSeleccionadoComo
      AddHandler uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Click, AddressOf Me.MarcarSeleccionadoComo

      AddHandler uxToolStripButtonCombinarPdf.Click, AddressOf Me.CombinarPdf

      AddHandler uxToolStripButtonNuevaLlamada.Click, AddressOf Me.NuevaLlamada ' "Nueva llamada"
      AddHandler uxToolStripButtonTipoLlamadas.Click, AddressOf Me.TipoLlamadas

      AddHandler uxToolStripButtonControlLlamadas.Click, AddressOf Me.ControlDeLLamadas ' "Control de llamadas"
      AddHandler uxToolStripButtonEnviarMail.Click, AddressOf Me.EnviarMail ' "Envio Mail"
      AddHandler uxToolStripButtonEnviarSms.Click, AddressOf Me.EnviarSms ' "Envio Sms"
      AddHandler uxToolStripButtonControlEnvio.Click, AddressOf Me.ControlEnvio ' "Control Envio Mail/Sms"

      AddHandler uxToolStripButtonEnviosAlumno.Click, AddressOf Me.EnviosAlumno

      AddHandler uxToolStripButtonAvisoEncuesta.Click, AddressOf Me.EnviarAvisoEncuesta ' "Envio Aviso Encuesta Alumnos"

      AddHandler uxToolStripButtonArchivosCursosAlumnos.Click, AddressOf Me.ArchivosCursosAlumnosSepe

      AddHandler uxToolStripButtonVerArchivosDocumentacion.Click, AddressOf Me.VerArchivosDocumentacion
      AddHandler uxToolStripButtonNuevoArchivoDocumentacion.Click, AddressOf Me.NuevoArchivoDocumentacion
      AddHandler uxToolStripButtonAbrirArchivosDocumentacion.Click, AddressOf Me.AbrirArchivosDocumentacion


      ' Each button wired above also gets, in its Tag, a new EventHandler for the same method.
      ' Delegates compare equal by target and method, so the Tag value matches the attached
      ' handler and can be passed to RemoveHandler or AddHandler for that button. A button added
      ' to the Click list needs a matching Tag line here to keep the two lists in step.
      Me.uxToolStripButtonSalidaDocumentacionSolicitante.Tag = New System.EventHandler(AddressOf Me.FechasSolicitantes)
      Me.uxToolStripButtonEnviosDocumentacion.Tag = New System.EventHandler(AddressOf Me.EnviosDocumentacion)
      Me.uxToolStripButtonBloqueoTodosAlumnos.Tag = New System.EventHandler(AddressOf Me.BloqueoTodosAlumnos)
      Me.uxToolStripButtonBloqueoAlumno.Tag = New System.EventHandler(AddressOf Me.BloqueoAlumno)
      Me.uxToolStripButtonBloqueoAlumnoCurso.Tag = New System.EventHandler(AddressOf Me.BloqueoAlumnoCurso)
      Me.UXToolStripButtonInspeccionTelrivel.Tag = New System.EventHandler(AddressOf Me.InspeccionesCurso)
      Me.uxToolStripButtonInspeccionInem.Tag = New System.EventHandler(AddressOf Me.InspeccionesInemCurso)
      Me.uxToolStripButtonEmpresasCurso.Tag = New System.EventHandler(AddressOf Me.EmpresasCurso)
      Me.uxToolStripButtonEmpresasPlan.Tag = New System.EventHandler(AddressOf Me.EmpresasPlan)
      Me.uxToolStripButtonEstadoFinalAlumno.Tag = New System.EventHandler(AddressOf Me.EstadoFinalAlumno)
      Me.uxToolStripButtonEliminarAlumnoCurso.Tag = New System.EventHandler(AddressOf Me.AlumnosCursoEliminar)
      Me.uxToolStripButtonEstadoFinalTodosAlumnos.Tag = New System.EventHandler(AddressOf Me.EstadoFinalAlumnosTodos)
      Me.uxToolStripButtonVisualizadorDocumentacionAlumno.Tag = New System.EventHandler(AddressOf Me.DocumentosAdjuntos)
      Me.uxToolStripButtonAsignarAlumno.Tag = New System.EventHandler(AddressOf Me.AlumnosCursoAsignacion)
      Me.uxToolStripButtonModificarAlumno.Tag = New System.EventHandler(AddressOf Me.AlumnosModificar)
      Me.uxToolStripButtonModificarAlumnoCurso.Tag = New System.EventHandler(AddressOf Me.AlumnoCursoModificar)
      Me.uxToolStripButtonAsignarDocente.Tag = New System.EventHandler(AddressOf Me.DocentesCursoAsignacion)
      Me.uxToolStripButtonModificarDocente.Tag = New System.EventHandler(AddressOf Me.DocentesModificar)
      Me.uxToolStripButtonDocumentacionElearning.Tag = New System.EventHandler(AddressOf Me.AlumnosControlCCE)
      Me.uxToolStripButtonDocumentacionCurso.Tag = New System.EventHandler(AddressOf Me.DocumentacionCurso)
      Me.uxToolStripButtonDocumentacionDocente.Tag = New System.EventHandler(AddressOf Me.DocumentacionDocente)
      Me.uxToolStripButtonDocumentacionEmpresa.Tag = New System.EventHandler(AddressOf Me.DocumentacionEmpresa)
      Me.uxToolStripButtonDocumentacionAlumno.Tag = New System.EventHandler(AddressOf Me.DocumentacionAlumno)
      Me.uxToolStripButtonDocumentacionTodosAlumnos.Tag = New System.EventHandler(AddressOf Me.DocumentacionTodosAlumnos)
      Me.uxToolStripButtonDocumentacionTodasEmpresas.Tag = New System.EventHandler(AddressOf Me.DocumentacionTodasEmpresas)
      Me.uxToolStripButtonEnviosDocumentacionAlumnos.Tag = New System.EventHandler(AddressOf Me.EnviosDocumentacionAlumnos)
      Me.uxToolStripButtonGuardar.Tag = New System.EventHandler(AddressOf Me.Guardar)
      Me.uxToolStripButtonSalir.Tag = New System.EventHandler(AddressOf Me.Salir)
      Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.Tag = New System.EventHandler(AddressOf Me.ExcelInformeSolicitudVidaLaboral)
      Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.Tag = New System.EventHandler(AddressOf Me.ExcelInformeSolicitudVidaLaboralEmpleados)
      Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.Tag = New System.EventHandler(AddressOf Me.ExcelInformeSolicitudVidaLaboralCYLAREN)
      Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Tag = New System.EventHandler(AddressOf Me.MarcarSeleccionadoComo)
      Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.Tag = New System.EventHandler(AddressOf Me.MarcarSeleccionadoComo)
      Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Tag = New System.EventHandler(AddressOf Me.MarcarSeleccionadoComo)
      Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Tag = New System.EventHandler(AddressOf Me.MarcarSeleccionadoComo)
      Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Tag = New System.EventHandler(AddressOf Me.MarcarSeleccionadoComo)
      Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Tag = New System.EventHandler(AddressOf Me.MarcarSeleccionadoComo)
      Me.uxToolStripButtonCombinarPdf.Tag = New System.EventHandler(AddressOf Me.CombinarPdf)

      Me.uxToolStripButtonNuevaLlamada.Tag = New System.EventHandler(AddressOf Me.NuevaLlamada)
      Me.uxToolStripButtonTipoLlamadas.Tag = New System.EventHandler(AddressOf Me.TipoLlamadas)
      Me.uxToolStripButtonControlLlamadas.Tag = New System.EventHandler(AddressOf Me.ControlDeLLamadas)
      Me.uxToolStripButtonEnviarMail.Tag = New System.EventHandler(AddressOf Me.EnviarMail)
      Me.uxToolStripButtonEnviarSms.Tag = New System.EventHandler(AddressOf Me.EnviarSms)
      Me.uxToolStripButtonControlEnvio.Tag = New System.EventHandler(AddressOf Me.ControlEnvio)
      Me.uxToolStripButtonEnviosAlumno.Tag = New System.EventHandler(AddressOf Me.EnviosAlumno)
      Me.uxToolStripButtonAvisoEncuesta.Tag = New System.EventHandler(AddressOf Me.EnviarAvisoEncuesta)
      Me.uxToolStripButtonArchivosCursosAlumnos.Tag = New System.EventHandler(AddressOf Me.ArchivosCursosAlumnosSepe)
      Me.uxToolStripButtonVerArchivosDocumentacion.Tag = New System.EventHandler(AddressOf Me.VerArchivosDocumentacion)
      Me.uxToolStripButtonNuevoArchivoDocumentacion.Tag = New System.EventHandler(AddressOf Me.NuevoArchivoDocumentacion)
      Me.uxToolStripButtonAbrirArchivosDocumentacion.Tag = New System.EventHandler(AddressOf Me.AbrirArchivosDocumentacion)
#End Region

      ' These removals happen before any role check, so they apply to every user. The per-row
      ' Si/No/NR bulk buttons on the course, student, teacher and company toolbars always go. So
      ' do the e-learning, all-students, all-companies and open-files buttons. Some of these are
      ' passed to EliminaBotonBarra again by the role branches below.
      ControlUX.EliminaBotonBarra(Me.uxToolStripCurso, Me.uxToolStripButtonCursoTodoSi)
      ControlUX.EliminaBotonBarra(Me.uxToolStripCurso, Me.uxToolStripButtonCursoTodoNo)
      ControlUX.EliminaBotonBarra(Me.uxToolStripCurso, Me.uxToolStripButtonCursoTodoNR)

      ControlUX.EliminaBotonBarra(Me.uxToolStripAlumnos, Me.uxToolStripButtonAlumnosTodoSi)
      ControlUX.EliminaBotonBarra(Me.uxToolStripAlumnos, Me.uxToolStripButtonAlumnosTodoNo)
      ControlUX.EliminaBotonBarra(Me.uxToolStripAlumnos, Me.uxToolStripButtonAlumnosTodoNR)
      ControlUX.EliminaBotonBarra(Me.uxToolStripDocentes, Me.uxToolStripButtonDocentesTodoSi)
      ControlUX.EliminaBotonBarra(Me.uxToolStripDocentes, Me.uxToolStripButtonDocentesTodoNo)
      ControlUX.EliminaBotonBarra(Me.uxToolStripDocentes, Me.uxToolStripButtonDocentesTodoNR)
      ControlUX.EliminaBotonBarra(Me.uxToolStripEmpresas, Me.uxToolStripButtonEmpresasTodoSi)
      ControlUX.EliminaBotonBarra(Me.uxToolStripEmpresas, Me.uxToolStripButtonEmpresasTodoNo)
      ControlUX.EliminaBotonBarra(Me.uxToolStripEmpresas, Me.uxToolStripButtonEmpresasTodoNR)
      ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionElearning)
      ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionTodosAlumnos)
      ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionTodasEmpresas)
      ControlUX.EliminaBotonBarra(Me.uxToolStripArchivosDocumentacion, Me.uxToolStripButtonAbrirArchivosDocumentacion)

      ' FUNDAE, MAGISTER and GALVARA users lose the inspection and company buttons. The theory
      ' status columns and the view-documentation columns are also hidden for them.
      If Datos.In(GLOBAL_IdTipoUsuario, TipoUsuario.FUNDAE, TipoUsuario.MAGISTER, TipoUsuario.GALVARA) Then
        ' Only for FUNDAE, MAGISTER and GALVARA. The inspection, company and student-viewer
        ' buttons are removed here, but their Click handlers attached above stay attached.
        ControlUX.EliminaBotonBarra(Me.uxToolStripInspecciones, Me.uxToolStripButtonInspeccionInem)
        ControlUX.EliminaBotonBarra(Me.uxToolStripInspecciones, Me.UXToolStripButtonInspeccionTelrivel)
        ControlUX.EliminaBotonBarra(Me.uxToolStripEmpresas, Me.uxToolStripButtonEmpresasPlan)
        ControlUX.EliminaBotonBarra(Me.uxToolStripEmpresas, Me.uxToolStripButtonEmpresasCurso)

        ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionEmpresa)
        ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionTodasEmpresas)
        ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonVisualizadorDocumentacionAlumno)

        ' No muestro ni las columnas.
        Me.uxColumnEstadoFinalTeoria.Visible = False
        Me.uxColumnEstadoFormativoTeoria.Visible = False

        ' Four view-documentation columns across the course, student, teacher and company grids
        ' are hidden. They are still styled and sized further down.
        Me.uxColumnVerDocumentacionCurso.Visible = False
        Me.uxColumnVerDocumentacionAlumno.Visible = False
        Me.uxColumnVerDocumentacionDocente.Visible = False
        Me.uxColumnVerDocumentacionEmpresa.Visible = False

      Else

        ' ADMINISTRADOR_SISTEMA and CONSULTA users get a mostly read-only layout. The edit
        ' toolbars, the call, mail/SMS and file toolbars, and the Guardar button are removed.
        ' uxToolStripGeneral is kept, minus its documentation buttons.
        If GLOBAL_IdTipoUsuario = TipoUsuario.ADMINISTRADOR_SISTEMA OrElse GLOBAL_IdTipoUsuario = TipoUsuario.CONSULTA Then

          ControlUX.EliminaBarra(Me.uxToolStripCurso)
          ControlUX.EliminaBarra(Me.uxToolStripAlumnos)
          ControlUX.EliminaBarra(Me.uxToolStripAlumnosSeleccionados)
          ControlUX.EliminaBarra(Me.uxToolStripDocentes)
          ControlUX.EliminaBarra(Me.uxToolStripEmpresas)
          ControlUX.EliminaBarra(Me.uxToolStripInspecciones)
          ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionAlumno)
          ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionTodosAlumnos)
          ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonVisualizadorDocumentacionAlumno)
          ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionDocente)

          ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionCurso)
          ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionElearning)
          ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionEmpresa)
          ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonDocumentacionTodasEmpresas)
          ControlUX.EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonGuardar)
          ControlUX.EliminaBarra(Me.uxToolStripLlamadas)
          ControlUX.EliminaBarra(Me.uxToolStripMailSms)
          ControlUX.EliminaBarra(Me.uxToolStripArchivos)
          ControlUX.EliminaBarra(Me.uxToolStripArchivosDocumentacion)

          ' Only CONSULTA also loses the view-documentation columns. ADMINISTRADOR_SISTEMA keeps
          ' them visible.
          If GLOBAL_IdTipoUsuario = TipoUsuario.CONSULTA Then

            Me.uxColumnVerDocumentacionCurso.Visible = False
            Me.uxColumnVerDocumentacionAlumno.Visible = False
            Me.uxColumnVerDocumentacionDocente.Visible = False
            Me.uxColumnVerDocumentacionEmpresa.Visible = False

          End If

        Else
          ' Every role not named above loses only the uxToolStripArchivos bar. In effect, that bar
          ' survives only for FUNDAE, MAGISTER and GALVARA.
          ControlUX.EliminaBarra(Me.uxToolStripArchivos)
        End If

      End If

      ' The six bulk-marking buttons stay only when bContraseñaMarcadoDocumentacionCorrecta is
      ' True and the role is none of FUNDAE, MAGISTER, GALVARA or ADMINISTRADOR_SISTEMA. In
      ' every other case they are removed.
      If Not (bContraseñaMarcadoDocumentacionCorrecta AndAlso Datos.In(GLOBAL_IdTipoUsuario, TipoUsuario.FUNDAE, TipoUsuario.MAGISTER, TipoUsuario.GALVARA, TipoUsuario.ADMINISTRADOR_SISTEMA) = False) Then

        ' Worked trace: take a role outside the four listed with the flag True. The inner test
        ' gives True AndAlso (False = False), which is True, and Not makes it False, so nothing is
        ' removed. Take the same role with the flag False: the inner test is False, Not makes it
        ' True, and all six buttons below are removed.
        ControlUX.EliminaBotonBarra(Me.uxToolStripAlumnosSeleccionados, Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida)
        ControlUX.EliminaBotonBarra(Me.uxToolStripAlumnosSeleccionados, Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida)
        ControlUX.EliminaBotonBarra(Me.uxToolStripAlumnosSeleccionados, Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida)
        ControlUX.EliminaBotonBarra(Me.uxToolStripAlumnosSeleccionados, Me.uxToolStripButtonAlumnosTodaSeleccionadaOk)
        ControlUX.EliminaBotonBarra(Me.uxToolStripAlumnosSeleccionados, Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar)
        ControlUX.EliminaBotonBarra(Me.uxToolStripAlumnosSeleccionados, Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada)

      End If

      ' The state list is fetched once per form load and kept in a field, so later code that reads
      ' myDataTableEstadosDocumentacion sees this snapshot. It does not see states added to the
      ' database afterwards.
      Me.myDataTableEstadosDocumentacion = Datos.Select("up_fx_DocumentacionRegistro_Estados_Select")
      ' Seteamos el IdEstadoTexto para posicionar y gestionar bien el combo.
      Me.myDataTableEstadosDocumentacion.Columns.Add("IdEstadoTexto", System.Type.GetType("System.String"))

      ' The column must exist before this loop, which fills it for every row. Because the column
      ' is typed String, assigning IdEstado stores its text form. For example, IdEstado 3 becomes
      ' "3". With no rows returned, the column exists but holds nothing.
      For Each row As DataRow In Me.myDataTableEstadosDocumentacion.Rows
        row("IdEstadoTexto") = row("IdEstado")
      Next


      ' A zero or negative IdPnl skips this block entirely, leaving IdCurso and the caption as
      ' they were before Load.
      If Me.IdPnl > 0 Then
        Dim dr As DataRow = Datos.SelectRegistro("up_fx_Pnl_Select", "@IdPnl", Me.IdPnl)
        If Not dr Is Nothing Then
          ' A null IdCursoTeorico maps to 0. This runs before Busqueda, so the search sees the
          ' course taken from the PNL record.
          Me.IdCurso = CInt(Datos.IsNullOrNothing(dr("IdCursoTeorico"), 0))
          ' Example: a caption of "Documentación" with Codigo "A12" becomes "Documentación (PNL
          ' A12)". A null Codigo gives "Documentación (PNL )".
          Me.Text = Me.Text & " (PNL " & CStr(Datos.IsNullOrNothing(dr("Codigo"), String.Empty)) & ")"
        Else
          ' No PNL record was found for the IdPnl. The caption still marks PNL mode, but IdCurso
          ' is left unchanged.
          Me.Text = Me.Text & " (PNL)"
        End If
      End If


      ' The search runs after the role-based pruning and after IdCurso is resolved, and before
      ' InicializaFormulario and the grid styling below.
      Me.Busqueda()

      ControlUX.InicializaFormulario(Me, ControlUX.VersionFormulario.Version10)

      ' The observations column is made multi-line first. The explicit 250 width is set
      ' afterwards, so it is the last width this method gives that column.
      ControlUX.EstablecerColumnaLineaMultiple(Me.uxgrdAlumnos, Me.uxColumnObservacionesDocumentacion)
      Me.uxColumnObservacionesDocumentacion.Width = 250

      ' Set only after the search and form initialization succeed. If either throws, the Catch
      ' leaves it unset.
      Me.bFormularioCargado = True

      ' All four grids share one handler, attached after the initial search. That handler receives
      ' the grid as sender, which is how it can tell the four grids apart.
      AddHandler uxgrdCurso.CellContentClick, AddressOf Me.uxgrd_CellContentClick
      AddHandler uxgrdAlumnos.CellContentClick, AddressOf Me.uxgrd_CellContentClick
      AddHandler uxgrdDocentes.CellContentClick, AddressOf Me.uxgrd_CellContentClick
      AddHandler uxgrdEmpresas.CellContentClick, AddressOf Me.uxgrd_CellContentClick

      ' Changing CellTemplate affects the template the column uses for cells. The narrow 30-pixel
      ' width is applied even where the columns were hidden above for the user's role.
      uxColumnVerDocumentacionCurso.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
      Me.uxColumnVerDocumentacionCurso.Width = 30

      uxColumnVerDocumentacionAlumno.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
      Me.uxColumnVerDocumentacionAlumno.Width = 30

      uxColumnVerDocumentacionDocente.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
      Me.uxColumnVerDocumentacionDocente.Width = 30

      uxColumnVerDocumentacionEmpresa.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
      Me.uxColumnVerDocumentacionEmpresa.Width = 30

      ' The RowCount guard avoids indexing row 0 of an empty grid. When the search returns rows,
      ' the row-number cell of the first student row starts selected.
      If uxgrdAlumnos.RowCount > 0 Then uxgrdAlumnos.Rows(0).Cells(uxColumnNumeroFila.Name).Selected = True

      ' Cleared as the last step, so it is only reset when the whole load completes without an
      ' exception.
      Me.bCargando = False

    Catch ex As Exception
      ' The error is logged with the form as context and not rethrown. The form then shows
      ' whatever was configured before the failure.
      ControlErrores.Log(ex, Me)

    End Try

  End Sub

#End Region


End Class
