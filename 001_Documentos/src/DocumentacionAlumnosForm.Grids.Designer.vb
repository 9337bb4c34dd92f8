Partial Public Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentGrids()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CustomTableRow1 As Recursos.ListBoxI.CustomTableRow = New Recursos.ListBoxI.CustomTableRow
        Dim CustomTableRow2 As Recursos.ListBoxI.CustomTableRow = New Recursos.ListBoxI.CustomTableRow
        Dim CustomTableRow3 As Recursos.ListBoxI.CustomTableRow = New Recursos.ListBoxI.CustomTableRow
        Dim CustomTableRow4 As Recursos.ListBoxI.CustomTableRow = New Recursos.ListBoxI.CustomTableRow
        Dim CustomTableRow5 As Recursos.ListBoxI.CustomTableRow = New Recursos.ListBoxI.CustomTableRow
        '
        'uxColumnEstadoFinalTeoria
        '
        Me.uxColumnEstadoFinalTeoria.Name = "uxColumnEstadoFinalTeoria"
        Me.uxColumnEstadoFinalTeoria.ReadOnly = True
        '
        'uxColumnEstadoMultiCanal
        '
        Me.uxColumnEstadoMultiCanal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEstadoMultiCanal.DataPropertyName = "EstadoMulticanal"
        Me.uxColumnEstadoMultiCanal.HeaderText = "Estado multicanal"
        Me.uxColumnEstadoMultiCanal.Name = "uxColumnEstadoMultiCanal"
        Me.uxColumnEstadoMultiCanal.ReadOnly = True
        Me.uxColumnEstadoMultiCanal.Width = 105
        '
        'uxColumnEstadoFinal
        '
        Me.uxColumnEstadoFinal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEstadoFinal.DataPropertyName = "EstadoFinal"
        Me.uxColumnEstadoFinal.HeaderText = "Estado final"
        Me.uxColumnEstadoFinal.Name = "uxColumnEstadoFinal"
        Me.uxColumnEstadoFinal.ReadOnly = True
        Me.uxColumnEstadoFinal.Width = 81
        '
        'uxColumnEstadoPlataforma
        '
        Me.uxColumnEstadoPlataforma.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEstadoPlataforma.DataPropertyName = "EstadoPlataforma"
        Me.uxColumnEstadoPlataforma.HeaderText = "Estado plataforma"
        Me.uxColumnEstadoPlataforma.Name = "uxColumnEstadoPlataforma"
        Me.uxColumnEstadoPlataforma.ReadOnly = True
        Me.uxColumnEstadoPlataforma.Width = 110
        '
        'uxColumnExcesoTexto
        '
        Me.uxColumnExcesoTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnExcesoTexto.DataPropertyName = "ExcesoTexto"
        Me.uxColumnExcesoTexto.HeaderText = "Exceso"
        Me.uxColumnExcesoTexto.Name = "uxColumnExcesoTexto"
        Me.uxColumnExcesoTexto.ReadOnly = True
        Me.uxColumnExcesoTexto.Width = 66
        '
        'uxColumnAlumnoDesconectado
        '
        Me.uxColumnAlumnoDesconectado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnAlumnoDesconectado.DataPropertyName = "AlumnoDesconectado"
        Me.uxColumnAlumnoDesconectado.HeaderText = "Alumno desconectado"
        Me.uxColumnAlumnoDesconectado.Name = "uxColumnAlumnoDesconectado"
        Me.uxColumnAlumnoDesconectado.ReadOnly = True
        Me.uxColumnAlumnoDesconectado.Width = 125
        '
        'uxColumnMailEnviadoTexto
        '
        Me.uxColumnMailEnviadoTexto.DataPropertyName = "MailEnviadoTexto"
        Me.uxColumnMailEnviadoTexto.HeaderText = "Mail enviado"
        Me.uxColumnMailEnviadoTexto.Name = "uxColumnMailEnviadoTexto"
        Me.uxColumnMailEnviadoTexto.ReadOnly = True
        '
        'uxColumnEnvioDocumentacion
        '
        Me.uxColumnEnvioDocumentacion.DataPropertyName = "EnvioDocumentacion"
        Me.uxColumnEnvioDocumentacion.HeaderText = "Envío docum."
        Me.uxColumnEnvioDocumentacion.Name = "uxColumnEnvioDocumentacion"
        Me.uxColumnEnvioDocumentacion.ReadOnly = True
        '
        'uxColumnNombreCentroCaptador
        '
        Me.uxColumnNombreCentroCaptador.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnNombreCentroCaptador.DataPropertyName = "NombreCentroCaptador"
        Me.uxColumnNombreCentroCaptador.HeaderText = "Centro captador"
        Me.uxColumnNombreCentroCaptador.Name = "uxColumnNombreCentroCaptador"
        Me.uxColumnNombreCentroCaptador.ReadOnly = True
        Me.uxColumnNombreCentroCaptador.Width = 102
        '
        'uxColumnTelefonoCentroCaptador
        '
        Me.uxColumnTelefonoCentroCaptador.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnTelefonoCentroCaptador.DataPropertyName = "TelefonoCentroCaptador"
        Me.uxColumnTelefonoCentroCaptador.HeaderText = "Tel. centro captador"
        Me.uxColumnTelefonoCentroCaptador.Name = "uxColumnTelefonoCentroCaptador"
        Me.uxColumnTelefonoCentroCaptador.ReadOnly = True
        Me.uxColumnTelefonoCentroCaptador.Width = 119
        '
        'uxColumnPagadoCentroCaptador
        '
        Me.uxColumnPagadoCentroCaptador.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnPagadoCentroCaptador.DataPropertyName = "PagadoCentroCaptador"
        Me.uxColumnPagadoCentroCaptador.HeaderText = "Pagado"
        Me.uxColumnPagadoCentroCaptador.Name = "uxColumnPagadoCentroCaptador"
        Me.uxColumnPagadoCentroCaptador.ReadOnly = True
        Me.uxColumnPagadoCentroCaptador.Width = 68
        '
        'uxColumnFechaDescargaDiplomaAlumnoCurso
        '
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.DataPropertyName = "FechaDescargaDiplomaAlumnoCurso"
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.HeaderText = "Fecha descarga diploma"
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.Name = "uxColumnFechaDescargaDiplomaAlumnoCurso"
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.ReadOnly = True
        '
        'uxColumnFechaEnvioDiplomaAlumnoCurso
        '
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.DataPropertyName = "FechaEnvioDiplomaAlumnoCurso"
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.HeaderText = "Fecha envío diploma"
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.Name = "uxColumnFechaEnvioDiplomaAlumnoCurso"
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.ReadOnly = True
        '
        'uxColumnTipoEnvioDiploma
        '
        Me.uxColumnTipoEnvioDiploma.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnTipoEnvioDiploma.DataPropertyName = "TipoEnvioDiploma"
        Me.uxColumnTipoEnvioDiploma.HeaderText = "Tipo envío diploma"
        Me.uxColumnTipoEnvioDiploma.Name = "uxColumnTipoEnvioDiploma"
        Me.uxColumnTipoEnvioDiploma.ReadOnly = True
        Me.uxColumnTipoEnvioDiploma.Width = 80
        '
        'uxColumnFechaRecepcionMinima
        '
        Me.uxColumnFechaRecepcionMinima.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnFechaRecepcionMinima.DataPropertyName = "FechaRecepcionMinima"
        Me.uxColumnFechaRecepcionMinima.HeaderText = "F. recepción mín."
        Me.uxColumnFechaRecepcionMinima.Name = "uxColumnFechaRecepcionMinima"
        Me.uxColumnFechaRecepcionMinima.ReadOnly = True
        Me.uxColumnFechaRecepcionMinima.Width = 105
        '
        'uxColumnFechaVerificacionMinima
        '
        Me.uxColumnFechaVerificacionMinima.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnFechaVerificacionMinima.DataPropertyName = "FechaVerificacionMinima"
        Me.uxColumnFechaVerificacionMinima.HeaderText = "F. verificación mín."
        Me.uxColumnFechaVerificacionMinima.Name = "uxColumnFechaVerificacionMinima"
        Me.uxColumnFechaVerificacionMinima.ReadOnly = True
        Me.uxColumnFechaVerificacionMinima.Width = 112
        '
        'uxColumnFechaRecepcion
        '
        Me.uxColumnFechaRecepcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnFechaRecepcion.DataPropertyName = "FechaRecepcion"
        Me.uxColumnFechaRecepcion.HeaderText = "F. recepción máx."
        Me.uxColumnFechaRecepcion.Name = "uxColumnFechaRecepcion"
        Me.uxColumnFechaRecepcion.ReadOnly = True
        Me.uxColumnFechaRecepcion.Width = 108
        '
        'uxColumnFechaVerificacion
        '
        Me.uxColumnFechaVerificacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnFechaVerificacion.DataPropertyName = "FechaVerificacion"
        Me.uxColumnFechaVerificacion.HeaderText = "F. verificación máx."
        Me.uxColumnFechaVerificacion.Name = "uxColumnFechaVerificacion"
        Me.uxColumnFechaVerificacion.ReadOnly = True
        Me.uxColumnFechaVerificacion.Width = 115
        '
        'uxColumnResultadoVerificacion
        '
        Me.uxColumnResultadoVerificacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnResultadoVerificacion.DataPropertyName = "ResultadoVerificacion"
        Me.uxColumnResultadoVerificacion.HeaderText = "Result. verificac."
        Me.uxColumnResultadoVerificacion.Name = "uxColumnResultadoVerificacion"
        Me.uxColumnResultadoVerificacion.ReadOnly = True
        Me.uxColumnResultadoVerificacion.Width = 104
        '
        'uxColumnMedioConocimientoTipo
        '
        Me.uxColumnMedioConocimientoTipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnMedioConocimientoTipo.DataPropertyName = "MedioConocimientoTipo"
        Me.uxColumnMedioConocimientoTipo.HeaderText = "Medio conocimiento"
        Me.uxColumnMedioConocimientoTipo.Name = "uxColumnMedioConocimientoTipo"
        Me.uxColumnMedioConocimientoTipo.ReadOnly = True
        Me.uxColumnMedioConocimientoTipo.Width = 114
        '
        'uxColumnMedioConocimientoSubTipo
        '
        Me.uxColumnMedioConocimientoSubTipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnMedioConocimientoSubTipo.DataPropertyName = "MedioConocimientoSubTipo"
        Me.uxColumnMedioConocimientoSubTipo.HeaderText = "Subtipo medio conoc."
        Me.uxColumnMedioConocimientoSubTipo.Name = "uxColumnMedioConocimientoSubTipo"
        Me.uxColumnMedioConocimientoSubTipo.ReadOnly = True
        Me.uxColumnMedioConocimientoSubTipo.Width = 123
        '
        'uxColumnIdTipoCursoRegalo
        '
        Me.uxColumnIdTipoCursoRegalo.DataPropertyName = "IdTipoCursoRegalo"
        Me.uxColumnIdTipoCursoRegalo.HeaderText = "IdTipoCursoRegalo"
        Me.uxColumnIdTipoCursoRegalo.Name = "uxColumnIdTipoCursoRegalo"
        Me.uxColumnIdTipoCursoRegalo.ReadOnly = True
        Me.uxColumnIdTipoCursoRegalo.Visible = False
        '
        'uxColumnTipoCursoRegaloTexto
        '
        Me.uxColumnTipoCursoRegaloTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnTipoCursoRegaloTexto.DataPropertyName = "TipoCursoRegaloTexto"
        Me.uxColumnTipoCursoRegaloTexto.HeaderText = "Curso regalo"
        Me.uxColumnTipoCursoRegaloTexto.Name = "uxColumnTipoCursoRegaloTexto"
        Me.uxColumnTipoCursoRegaloTexto.ReadOnly = True
        Me.uxColumnTipoCursoRegaloTexto.Width = 86
        '
        'uxColumnDosPorUnoTexto
        '
        Me.uxColumnDosPorUnoTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnDosPorUnoTexto.DataPropertyName = "DosPorUnoTexto"
        Me.uxColumnDosPorUnoTexto.HeaderText = "2x1"
        Me.uxColumnDosPorUnoTexto.Name = "uxColumnDosPorUnoTexto"
        Me.uxColumnDosPorUnoTexto.ReadOnly = True
        Me.uxColumnDosPorUnoTexto.Width = 50
        '
        'uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS
        '
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.DataPropertyName = "FechaEnvioInformeSolicitudVidaLaboralTSS"
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.HeaderText = "Fecha de envío a la TSS"
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.Name = "uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS"
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.ReadOnly = True
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.Width = 107
        '
        'uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS
        '
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.DataPropertyName = "FechaDevolucionInformeSolicitudVidaLaboralTSS"
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.HeaderText = "Fecha de devolución de la TSS"
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.Name = "uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS"
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.ReadOnly = True
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.Width = 132
        '
        'uxColumnArmario
        '
        Me.uxColumnArmario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnArmario.DataPropertyName = "Armario"
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.AntiqueWhite
        Me.uxColumnArmario.DefaultCellStyle = DataGridViewCellStyle12
        Me.uxColumnArmario.HeaderText = "Armario"
        Me.uxColumnArmario.Name = "uxColumnArmario"
        Me.uxColumnArmario.ReadOnly = True
        Me.uxColumnArmario.Width = 69
        '
        'uxColumnBalda
        '
        Me.uxColumnBalda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnBalda.DataPropertyName = "Balda"
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.AntiqueWhite
        Me.uxColumnBalda.DefaultCellStyle = DataGridViewCellStyle13
        Me.uxColumnBalda.HeaderText = "Balda"
        Me.uxColumnBalda.Name = "uxColumnBalda"
        Me.uxColumnBalda.ReadOnly = True
        Me.uxColumnBalda.Width = 58
        '
        'uxColumnPosicion
        '
        Me.uxColumnPosicion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnPosicion.DataPropertyName = "Posicion"
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.AntiqueWhite
        Me.uxColumnPosicion.DefaultCellStyle = DataGridViewCellStyle14
        Me.uxColumnPosicion.HeaderText = "Posición"
        Me.uxColumnPosicion.Name = "uxColumnPosicion"
        Me.uxColumnPosicion.ReadOnly = True
        Me.uxColumnPosicion.Width = 70
        '
        'uxColumnCaja
        '
        Me.uxColumnCaja.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnCaja.DataPropertyName = "Caja"
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.PeachPuff
        Me.uxColumnCaja.DefaultCellStyle = DataGridViewCellStyle15
        Me.uxColumnCaja.HeaderText = "Caja"
        Me.uxColumnCaja.Name = "uxColumnCaja"
        Me.uxColumnCaja.ReadOnly = True
        Me.uxColumnCaja.Width = 54
        '
        'uxColumnArmarioCaja
        '
        Me.uxColumnArmarioCaja.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnArmarioCaja.DataPropertyName = "ArmarioCaja"
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.PeachPuff
        Me.uxColumnArmarioCaja.DefaultCellStyle = DataGridViewCellStyle16
        Me.uxColumnArmarioCaja.HeaderText = "Armario - caja"
        Me.uxColumnArmarioCaja.Name = "uxColumnArmarioCaja"
        Me.uxColumnArmarioCaja.ReadOnly = True
        Me.uxColumnArmarioCaja.Width = 73
        '
        'uxColumnDescripcionUbicacion
        '
        Me.uxColumnDescripcionUbicacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnDescripcionUbicacion.DataPropertyName = "DescripcionUbicacion"
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.NavajoWhite
        Me.uxColumnDescripcionUbicacion.DefaultCellStyle = DataGridViewCellStyle17
        Me.uxColumnDescripcionUbicacion.HeaderText = "Descripción ubicación"
        Me.uxColumnDescripcionUbicacion.Name = "uxColumnDescripcionUbicacion"
        Me.uxColumnDescripcionUbicacion.ReadOnly = True
        Me.uxColumnDescripcionUbicacion.Width = 122
        '
        'uxColumnNumLlamadas
        '
        Me.uxColumnNumLlamadas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnNumLlamadas.DataPropertyName = "NumLlamadas"
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.PowderBlue
        Me.uxColumnNumLlamadas.DefaultCellStyle = DataGridViewCellStyle18
        Me.uxColumnNumLlamadas.HeaderText = "Nº llamadas"
        Me.uxColumnNumLlamadas.Name = "uxColumnNumLlamadas"
        Me.uxColumnNumLlamadas.ReadOnly = True
        Me.uxColumnNumLlamadas.Width = 81
        '
        'uxColumnMailEnviados
        '
        Me.uxColumnMailEnviados.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnMailEnviados.DataPropertyName = "MailEnviados"
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.PowderBlue
        Me.uxColumnMailEnviados.DefaultCellStyle = DataGridViewCellStyle19
        Me.uxColumnMailEnviados.HeaderText = "Nº mails"
        Me.uxColumnMailEnviados.Name = "uxColumnMailEnviados"
        Me.uxColumnMailEnviados.ReadOnly = True
        Me.uxColumnMailEnviados.Width = 65
        '
        'uxColumnSmsEnviados
        '
        Me.uxColumnSmsEnviados.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnSmsEnviados.DataPropertyName = "SMSEnviados"
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.PowderBlue
        Me.uxColumnSmsEnviados.DefaultCellStyle = DataGridViewCellStyle20
        Me.uxColumnSmsEnviados.HeaderText = "Nº sms"
        Me.uxColumnSmsEnviados.Name = "uxColumnSmsEnviados"
        Me.uxColumnSmsEnviados.ReadOnly = True
        Me.uxColumnSmsEnviados.Width = 60
        '
        'uxColumnMailErroneos
        '
        Me.uxColumnMailErroneos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnMailErroneos.DataPropertyName = "MailErroneos"
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.PowderBlue
        Me.uxColumnMailErroneos.DefaultCellStyle = DataGridViewCellStyle10
        Me.uxColumnMailErroneos.HeaderText = "Nº mails erróneos"
        Me.uxColumnMailErroneos.Name = "uxColumnMailErroneos"
        Me.uxColumnMailErroneos.ReadOnly = True
        Me.uxColumnMailErroneos.Width = 106
        '
        'uxColumnSmsErroneos
        '
        Me.uxColumnSmsErroneos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnSmsErroneos.DataPropertyName = "SMSErroneos"
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.PowderBlue
        Me.uxColumnSmsErroneos.DefaultCellStyle = DataGridViewCellStyle11
        Me.uxColumnSmsErroneos.HeaderText = "Nº sms erróneos"
        Me.uxColumnSmsErroneos.Name = "uxColumnSmsErroneos"
        Me.uxColumnSmsErroneos.ReadOnly = True
        Me.uxColumnSmsErroneos.Width = 102
        '
        'uxColumnObservacionesDocumentacion
        '
        Me.uxColumnObservacionesDocumentacion.DataPropertyName = "ObservacionesDocumentacion"
        Me.uxColumnObservacionesDocumentacion.HeaderText = "Observaciones de la documentación"
        Me.uxColumnObservacionesDocumentacion.Name = "uxColumnObservacionesDocumentacion"
        Me.uxColumnObservacionesDocumentacion.ReadOnly = True
        '
        'uxColumnDocumentacionPendiente
        '
        Me.uxColumnDocumentacionPendiente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDocumentacionPendiente.DataPropertyName = "DocumentacionPendiente"
        Me.uxColumnDocumentacionPendiente.HeaderText = "DocumentacionPendiente"
        Me.uxColumnDocumentacionPendiente.Name = "uxColumnDocumentacionPendiente"
        Me.uxColumnDocumentacionPendiente.ReadOnly = True
        Me.uxColumnDocumentacionPendiente.Visible = False
        '
        'uxColumnDocumentacionPendienteTexto
        '
        Me.uxColumnDocumentacionPendienteTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDocumentacionPendienteTexto.DataPropertyName = "DocumentacionPendienteTexto"
        Me.uxColumnDocumentacionPendienteTexto.HeaderText = "Doc. Pendiente"
        Me.uxColumnDocumentacionPendienteTexto.Name = "uxColumnDocumentacionPendienteTexto"
        Me.uxColumnDocumentacionPendienteTexto.ReadOnly = True
        '
        'uxColumnNombreSolicitante
        '
        Me.uxColumnNombreSolicitante.DataPropertyName = "NombreSolicitante"
        Me.uxColumnNombreSolicitante.HeaderText = "NombreSolicitante"
        Me.uxColumnNombreSolicitante.Name = "uxColumnNombreSolicitante"
        Me.uxColumnNombreSolicitante.ReadOnly = True
        Me.uxColumnNombreSolicitante.Visible = False
        '
        'uxColumnAñoPlanAccionCurso
        '
        Me.uxColumnAñoPlanAccionCurso.DataPropertyName = "AñoPlanAccionCurso"
        Me.uxColumnAñoPlanAccionCurso.HeaderText = "AñoPlanAccionCurso"
        Me.uxColumnAñoPlanAccionCurso.Name = "uxColumnAñoPlanAccionCurso"
        Me.uxColumnAñoPlanAccionCurso.ReadOnly = True
        Me.uxColumnAñoPlanAccionCurso.Visible = False
        '
        'uxColumnLugarImparticion
        '
        Me.uxColumnLugarImparticion.DataPropertyName = "LugarImparticion"
        Me.uxColumnLugarImparticion.HeaderText = "LugarImparticion"
        Me.uxColumnLugarImparticion.Name = "uxColumnLugarImparticion"
        Me.uxColumnLugarImparticion.ReadOnly = True
        Me.uxColumnLugarImparticion.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(501, 433)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Datos a mostrar"
        '
        'uxgrdEmpresas
        '
        Me.uxgrdEmpresas.AllowUserToAddRows = False
        Me.uxgrdEmpresas.AllowUserToDeleteRows = False
        Me.uxgrdEmpresas.AllowUserToResizeRows = False
        Me.uxgrdEmpresas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdEmpresas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdEmpresas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdEmpresas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdEmpresas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnEmpIdConvocatoria, Me.uxColumnEmpIdEmpresa, Me.uxColumnEmpNombreConvocatoria, Me.uxColumnnEmpDocIdentificacionEmpresa, Me.uxColumnEmpTelefonoConvocatoria, Me.uxColumnEmpDomicilioConvocatoria, Me.uxColumEmpCPConvocatoria, Me.uxColumnEmpPoblacionConvocatoria, Me.uxColumnEmpNombreProvinciaConvocatoria, Me.uxColumnEmpDocumentacionPendienteTexto, Me.uxColumnEmpDocumentacionPendiente})
        Me.uxgrdEmpresas.ContextMenuStrip = Me.uxMenuGrid
        Me.uxgrdEmpresas.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdEmpresas.Location = New System.Drawing.Point(0, 329)
        Me.uxgrdEmpresas.Name = "uxgrdEmpresas"
        Me.uxgrdEmpresas.ReadOnly = True
        Me.uxgrdEmpresas.Size = New System.Drawing.Size(1126, 89)
        Me.uxgrdEmpresas.TabIndex = 3
        '
        'uxColumnEmpIdConvocatoria
        '
        Me.uxColumnEmpIdConvocatoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEmpIdConvocatoria.DataPropertyName = "IdConvocatoria"
        Me.uxColumnEmpIdConvocatoria.HeaderText = "IdConvocatoria"
        Me.uxColumnEmpIdConvocatoria.Name = "uxColumnEmpIdConvocatoria"
        Me.uxColumnEmpIdConvocatoria.ReadOnly = True
        Me.uxColumnEmpIdConvocatoria.Visible = False
        '
        'uxColumnEmpIdEmpresa
        '
        Me.uxColumnEmpIdEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEmpIdEmpresa.DataPropertyName = "IdEmpresa"
        Me.uxColumnEmpIdEmpresa.HeaderText = "IdEmpresa"
        Me.uxColumnEmpIdEmpresa.Name = "uxColumnEmpIdEmpresa"
        Me.uxColumnEmpIdEmpresa.ReadOnly = True
        Me.uxColumnEmpIdEmpresa.Visible = False
        '
        'uxColumnEmpNombreConvocatoria
        '
        Me.uxColumnEmpNombreConvocatoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEmpNombreConvocatoria.DataPropertyName = "NombreConvocatoria"
        Me.uxColumnEmpNombreConvocatoria.HeaderText = "Nombre empresa"
        Me.uxColumnEmpNombreConvocatoria.Name = "uxColumnEmpNombreConvocatoria"
        Me.uxColumnEmpNombreConvocatoria.ReadOnly = True
        Me.uxColumnEmpNombreConvocatoria.Width = 104
        '
        'uxColumnnEmpDocIdentificacionEmpresa
        '
        Me.uxColumnnEmpDocIdentificacionEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnnEmpDocIdentificacionEmpresa.DataPropertyName = "DocIdentificacionEmpresa"
        Me.uxColumnnEmpDocIdentificacionEmpresa.HeaderText = "Doc. Identificación"
        Me.uxColumnnEmpDocIdentificacionEmpresa.Name = "uxColumnnEmpDocIdentificacionEmpresa"
        Me.uxColumnnEmpDocIdentificacionEmpresa.ReadOnly = True
        Me.uxColumnnEmpDocIdentificacionEmpresa.Width = 111
        '
        'uxColumnEmpTelefonoConvocatoria
        '
        Me.uxColumnEmpTelefonoConvocatoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEmpTelefonoConvocatoria.DataPropertyName = "TelefonoConvocatoria"
        Me.uxColumnEmpTelefonoConvocatoria.HeaderText = "Teléfono"
        Me.uxColumnEmpTelefonoConvocatoria.Name = "uxColumnEmpTelefonoConvocatoria"
        Me.uxColumnEmpTelefonoConvocatoria.ReadOnly = True
        Me.uxColumnEmpTelefonoConvocatoria.Width = 74
        '
        'uxColumnEmpDomicilioConvocatoria
        '
        Me.uxColumnEmpDomicilioConvocatoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEmpDomicilioConvocatoria.DataPropertyName = "DomicilioConvocatoria"
        Me.uxColumnEmpDomicilioConvocatoria.HeaderText = "Domicilio"
        Me.uxColumnEmpDomicilioConvocatoria.Name = "uxColumnEmpDomicilioConvocatoria"
        Me.uxColumnEmpDomicilioConvocatoria.ReadOnly = True
        Me.uxColumnEmpDomicilioConvocatoria.Width = 72
        '
        'uxColumEmpCPConvocatoria
        '
        Me.uxColumEmpCPConvocatoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumEmpCPConvocatoria.DataPropertyName = "CPConvocatoria"
        Me.uxColumEmpCPConvocatoria.HeaderText = "CP"
        Me.uxColumEmpCPConvocatoria.Name = "uxColumEmpCPConvocatoria"
        Me.uxColumEmpCPConvocatoria.ReadOnly = True
        Me.uxColumEmpCPConvocatoria.Width = 45
        '
        'uxColumnEmpPoblacionConvocatoria
        '
        Me.uxColumnEmpPoblacionConvocatoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEmpPoblacionConvocatoria.DataPropertyName = "PoblacionConvocatoria"
        Me.uxColumnEmpPoblacionConvocatoria.HeaderText = "Población"
        Me.uxColumnEmpPoblacionConvocatoria.Name = "uxColumnEmpPoblacionConvocatoria"
        Me.uxColumnEmpPoblacionConvocatoria.ReadOnly = True
        Me.uxColumnEmpPoblacionConvocatoria.Width = 77
        '
        'uxColumnEmpNombreProvinciaConvocatoria
        '
        Me.uxColumnEmpNombreProvinciaConvocatoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEmpNombreProvinciaConvocatoria.DataPropertyName = "NombreProvinciaConvocatoria"
        Me.uxColumnEmpNombreProvinciaConvocatoria.HeaderText = "Provincia"
        Me.uxColumnEmpNombreProvinciaConvocatoria.Name = "uxColumnEmpNombreProvinciaConvocatoria"
        Me.uxColumnEmpNombreProvinciaConvocatoria.ReadOnly = True
        Me.uxColumnEmpNombreProvinciaConvocatoria.Width = 75
        '
        'uxColumnEmpDocumentacionPendienteTexto
        '
        Me.uxColumnEmpDocumentacionPendienteTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEmpDocumentacionPendienteTexto.DataPropertyName = "DocumentacionPendienteTexto"
        Me.uxColumnEmpDocumentacionPendienteTexto.HeaderText = "Doc. Pendiente"
        Me.uxColumnEmpDocumentacionPendienteTexto.Name = "uxColumnEmpDocumentacionPendienteTexto"
        Me.uxColumnEmpDocumentacionPendienteTexto.ReadOnly = True
        Me.uxColumnEmpDocumentacionPendienteTexto.Width = 96
        '
        'uxColumnEmpDocumentacionPendiente
        '
        Me.uxColumnEmpDocumentacionPendiente.DataPropertyName = "DocumentacionPendiente"
        Me.uxColumnEmpDocumentacionPendiente.HeaderText = "DocumentacionPendiente"
        Me.uxColumnEmpDocumentacionPendiente.Name = "uxColumnEmpDocumentacionPendiente"
        Me.uxColumnEmpDocumentacionPendiente.ReadOnly = True
        Me.uxColumnEmpDocumentacionPendiente.Visible = False
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.Grid = Me.uxgrdAlumnos
        Me.uxMenuGrid.IntegrarMenuAcciones = True
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(186, 230)
        '
        'uxlstDatosMostrar
        '
        Me.uxlstDatosMostrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlstDatosMostrar.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow1.Nombre = "Datos de la ubicación de la documentación"
        CustomTableRow1.Valor = 1
        CustomTableRow2.Nombre = "Avisos de reclamación de la documentación"
        CustomTableRow2.Valor = 2
        CustomTableRow3.Nombre = "Columna de documentación pendiente"
        CustomTableRow3.Valor = 3
        CustomTableRow4.Nombre = "Columnas con el estado de la documentación"
        CustomTableRow4.Valor = 4
        CustomTableRow5.Nombre = "Columnas con fechas mínimas de recepción y verificación"
        CustomTableRow5.Valor = 5
        Me.uxlstDatosMostrar.CustomTable.Add(CustomTableRow1)
        Me.uxlstDatosMostrar.CustomTable.Add(CustomTableRow2)
        Me.uxlstDatosMostrar.CustomTable.Add(CustomTableRow3)
        Me.uxlstDatosMostrar.CustomTable.Add(CustomTableRow4)
        Me.uxlstDatosMostrar.CustomTable.Add(CustomTableRow5)
        Me.uxlstDatosMostrar.DisplayMember = "Nombre"
        Me.uxlstDatosMostrar.FormattingEnabled = True
        Me.uxlstDatosMostrar.Location = New System.Drawing.Point(591, 421)
        Me.uxlstDatosMostrar.MiembroMostrar = Nothing
        Me.uxlstDatosMostrar.MiembroValor = Nothing
        Me.uxlstDatosMostrar.Name = "uxlstDatosMostrar"
        Me.uxlstDatosMostrar.ProcSelect = Nothing
        Me.uxlstDatosMostrar.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstDatosMostrar.Size = New System.Drawing.Size(343, 30)
        Me.uxlstDatosMostrar.TabIndex = 6
        Me.uxlstDatosMostrar.UsarCustomTable = True
        Me.uxlstDatosMostrar.ValueMember = "Valor"
        '
        'uxgbxAlumno
        '
        Me.uxgbxAlumno.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxgbxAlumno.BackColor = System.Drawing.SystemColors.Control
        Me.uxgbxAlumno.Controls.Add(Me.uxlblCursoNoCertificado)
        Me.uxgbxAlumno.Controls.Add(Me.uxlblAlumnoCertificado)
        Me.uxgbxAlumno.Controls.Add(Me.uxlblCursoCertificado)
        Me.uxgbxAlumno.Controls.Add(Me.uxlblEntregaDiploma)
        Me.uxgbxAlumno.Controls.Add(Me.uxlblAutonomo)
        Me.uxgbxAlumno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.uxgbxAlumno.Location = New System.Drawing.Point(0, 421)
        Me.uxgbxAlumno.Name = "uxgbxAlumno"
        Me.uxgbxAlumno.Size = New System.Drawing.Size(474, 33)
        Me.uxgbxAlumno.TabIndex = 4
        Me.uxgbxAlumno.TabStop = False
        Me.uxgbxAlumno.Text = "Alumno"
        '
        'uxlblCursoNoCertificado
        '
        Me.uxlblCursoNoCertificado.AutoSize = True
        Me.uxlblCursoNoCertificado.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(134, Byte), Integer))
        Me.uxlblCursoNoCertificado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblCursoNoCertificado.Location = New System.Drawing.Point(361, 12)
        Me.uxlblCursoNoCertificado.Name = "uxlblCursoNoCertificado"
        Me.uxlblCursoNoCertificado.Size = New System.Drawing.Size(105, 15)
        Me.uxlblCursoNoCertificado.TabIndex = 4
        Me.uxlblCursoNoCertificado.Text = "Curso no certificado"
        '
        'uxlblAlumnoCertificado
        '
        Me.uxlblAlumnoCertificado.AutoSize = True
        Me.uxlblAlumnoCertificado.BackColor = System.Drawing.Color.LightSalmon
        Me.uxlblAlumnoCertificado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblAlumnoCertificado.Location = New System.Drawing.Point(258, 12)
        Me.uxlblAlumnoCertificado.Name = "uxlblAlumnoCertificado"
        Me.uxlblAlumnoCertificado.Size = New System.Drawing.Size(97, 15)
        Me.uxlblAlumnoCertificado.TabIndex = 3
        Me.uxlblAlumnoCertificado.Text = "Alumno certificado"
        '
        'uxlblCursoCertificado
        '
        Me.uxlblCursoCertificado.AutoSize = True
        Me.uxlblCursoCertificado.BackColor = System.Drawing.Color.Tomato
        Me.uxlblCursoCertificado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblCursoCertificado.Location = New System.Drawing.Point(162, 12)
        Me.uxlblCursoCertificado.Name = "uxlblCursoCertificado"
        Me.uxlblCursoCertificado.Size = New System.Drawing.Size(90, 15)
        Me.uxlblCursoCertificado.TabIndex = 2
        Me.uxlblCursoCertificado.Text = "Curso certificado"
        '
        'uxlblEntregaDiploma
        '
        Me.uxlblEntregaDiploma.AutoSize = True
        Me.uxlblEntregaDiploma.BackColor = System.Drawing.Color.YellowGreen
        Me.uxlblEntregaDiploma.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblEntregaDiploma.Location = New System.Drawing.Point(70, 12)
        Me.uxlblEntregaDiploma.Name = "uxlblEntregaDiploma"
        Me.uxlblEntregaDiploma.Size = New System.Drawing.Size(86, 15)
        Me.uxlblEntregaDiploma.TabIndex = 1
        Me.uxlblEntregaDiploma.Text = "Entrega diploma"
        '
        'uxlblAutonomo
        '
        Me.uxlblAutonomo.AutoSize = True
        Me.uxlblAutonomo.BackColor = System.Drawing.Color.White
        Me.uxlblAutonomo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblAutonomo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxlblAutonomo.ForeColor = System.Drawing.Color.Blue
        Me.uxlblAutonomo.Location = New System.Drawing.Point(6, 12)
        Me.uxlblAutonomo.Name = "uxlblAutonomo"
        Me.uxlblAutonomo.Size = New System.Drawing.Size(58, 15)
        Me.uxlblAutonomo.TabIndex = 0
        Me.uxlblAutonomo.Text = "Autónomo"
        '
        'uxTabArbol
        '
        Me.uxTabArbol.Controls.Add(Me.uxArbolConsulta)
        Me.uxTabArbol.Controls.Add(Me.Splitter1)
        Me.uxTabArbol.Controls.Add(Me.uxpnlArchivos)
        Me.uxTabArbol.Location = New System.Drawing.Point(4, 22)
        Me.uxTabArbol.Name = "uxTabArbol"
        Me.uxTabArbol.Padding = New System.Windows.Forms.Padding(3)
        Me.uxTabArbol.Size = New System.Drawing.Size(1126, 454)
        Me.uxTabArbol.TabIndex = 1
        Me.uxTabArbol.Text = "Arbol"
        Me.uxTabArbol.UseVisualStyleBackColor = True
        '
        'uxArbolConsulta
        '
        Me.uxArbolConsulta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxArbolConsulta.Location = New System.Drawing.Point(3, 3)
        Me.uxArbolConsulta.MaximoNivel = 0
        Me.uxArbolConsulta.Name = "uxArbolConsulta"
        Me.uxArbolConsulta.Raiz = Nothing
        Me.uxArbolConsulta.Size = New System.Drawing.Size(534, 448)
        Me.uxArbolConsulta.TabIndex = 1
        Me.uxArbolConsulta.TablaConsulta = Nothing
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(537, 3)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 448)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'uxpnlArchivos
        '
        Me.uxpnlArchivos.ColumnCount = 1
        Me.uxpnlArchivos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uxpnlArchivos.Dock = System.Windows.Forms.DockStyle.Right
        Me.uxpnlArchivos.Location = New System.Drawing.Point(540, 3)
        Me.uxpnlArchivos.Name = "uxpnlArchivos"
        Me.uxpnlArchivos.RowCount = 1
        Me.uxpnlArchivos.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uxpnlArchivos.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uxpnlArchivos.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uxpnlArchivos.Size = New System.Drawing.Size(583, 448)
        Me.uxpnlArchivos.TabIndex = 3
        '
        'uxGroupBoxFiltros
        '
        Me.uxGroupBoxFiltros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGroupBoxFiltros.BackColor = System.Drawing.SystemColors.Control
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxlstIEstadoFinalTeoria)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkEstadoFinalTeoria)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltEncuentraEmpleo)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltDesempleadoLargaDuracion)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltEmailAlumno)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltTipoEnvioDioploma)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltCIFEmpresa)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltIdTipoEstadoCertificacionCurso)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltIdTipoEstadoFinalPlan)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltIdTipoCustodiaPlan)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltMedioConicimiento)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltServicioCambio)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltCodigoBarras)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxpckFechaDescargaDiplomaDesde)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkFechaDescargaDiploma)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbEstadoRevision)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbDiplomaDescargado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxpckFechaDescargaDiplomaHasta)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkDiplomaDescargado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkEstadoRevision)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbAlumnoRevisado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkAlumnoRevisado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbIOrdenEnvDiploma)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbDocumentacionPendiente)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbCentroCaptador)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkAlumnosRequerirDocumentacion)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkCentroCaptador)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxlstDocumentacion)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkDocumentacion)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbDocumentacion)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkOrdenEnvioDiploma)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxpckOrdenEnvioDiplomaFechaHasta)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxlblOrdenEnvioDiplomaFecha)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxpckOrdenEnvioDiplomaFechaDesde)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbProvLugar)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkProvLugar)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxtxtLocalidad)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkLocalidad)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkDocumentacionPendiente)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxlstIEstadoFinalTelrivel)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxlstIEstadoFinal)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbIAluCaptado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkAluCaptado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbILlamadaRecDocumentacion)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkLlamadaReclDocumentacion)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbIMailEnviado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkMailEnviado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbISmsEnviado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkSMSEnviado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbRetrasoOrdenEnvDip)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkRetrasoOrdeEnvDip)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxpckFechaExpDipHasta)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxpckFechaExpDipDesde)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkFechaExpDiploma)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkEstadofinalTelrivel)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkEstadoFinal)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxtxtNif)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkNif)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxtxtNombre)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkNombre)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxbtnBuscar)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxFiltroCursos)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxFiltroPA)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxlblFechaDescargaDiploma)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxlblFechaExpDip)
        Me.uxGroupBoxFiltros.Location = New System.Drawing.Point(4, -3)
        Me.uxGroupBoxFiltros.Name = "uxGroupBoxFiltros"
        Me.uxGroupBoxFiltros.Size = New System.Drawing.Size(1134, 291)
        Me.uxGroupBoxFiltros.TabIndex = 0
        Me.uxGroupBoxFiltros.TabStop = False
        '
        'uxlstIEstadoFinalTeoria
        '
        Me.uxlstIEstadoFinalTeoria.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstIEstadoFinalTeoria.AutoCargarDatos = True
        Me.uxlstIEstadoFinalTeoria.ColorFoco = System.Drawing.SystemColors.Window
        Me.uxlstIEstadoFinalTeoria.DisplayMember = "Valor"
        Me.uxlstIEstadoFinalTeoria.FormattingEnabled = True
        Me.uxlstIEstadoFinalTeoria.Location = New System.Drawing.Point(1042, 88)
        Me.uxlstIEstadoFinalTeoria.MiembroMostrar = "Nombre"
        Me.uxlstIEstadoFinalTeoria.MiembroValor = "IdEstadoFinal"
        Me.uxlstIEstadoFinalTeoria.Name = "uxlstIEstadoFinalTeoria"
        Me.uxlstIEstadoFinalTeoria.ProcSelect = "up_fx_EstadosFinales_Select"
        Me.uxlstIEstadoFinalTeoria.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstIEstadoFinalTeoria.Size = New System.Drawing.Size(85, 17)
        Me.uxlstIEstadoFinalTeoria.TabIndex = 61
        Me.uxlstIEstadoFinalTeoria.ValueMember = "Valor"
        Me.uxlstIEstadoFinalTeoria.Visible = False
        '
        'uxchkEstadoFinalTeoria
        '
        Me.uxchkEstadoFinalTeoria.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkEstadoFinalTeoria.AutoSize = True
        Me.uxchkEstadoFinalTeoria.Location = New System.Drawing.Point(962, 88)
        Me.uxchkEstadoFinalTeoria.Name = "uxchkEstadoFinalTeoria"
        Me.uxchkEstadoFinalTeoria.Size = New System.Drawing.Size(87, 17)
        Me.uxchkEstadoFinalTeoria.TabIndex = 60
        Me.uxchkEstadoFinalTeoria.Text = "Est. fin. teo."
        Me.uxchkEstadoFinalTeoria.UseVisualStyleBackColor = True
        Me.uxchkEstadoFinalTeoria.Visible = False
        '
        'uxfltEncuentraEmpleo
        '
        Me.uxfltEncuentraEmpleo.AnadirElementoSinAsignar = True
        Me.uxfltEncuentraEmpleo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltEncuentraEmpleo.BackColor = System.Drawing.Color.Transparent
        Me.uxfltEncuentraEmpleo.CargarConSiNo = True
        Me.uxfltEncuentraEmpleo.CheckBox.AutoSize = True
        Me.uxfltEncuentraEmpleo.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltEncuentraEmpleo.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltEncuentraEmpleo.CheckBox.Name = "uxchkFiltro"
        Me.uxfltEncuentraEmpleo.CheckBox.Size = New System.Drawing.Size(112, 17)
        Me.uxfltEncuentraEmpleo.CheckBox.TabIndex = 0
        Me.uxfltEncuentraEmpleo.CheckBox.Text = "Encuentra empleo"
        Me.uxfltEncuentraEmpleo.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltEncuentraEmpleo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltEncuentraEmpleo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxfltEncuentraEmpleo.Estilo = Recursos.FiltroBase.EstiloControl.Vertical
        Me.uxfltEncuentraEmpleo.Location = New System.Drawing.Point(978, 258)
        Me.uxfltEncuentraEmpleo.MargenPanelControles = 3
        Me.uxfltEncuentraEmpleo.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltEncuentraEmpleo.MiembroMostrar = Nothing
        Me.uxfltEncuentraEmpleo.MiembroValor = Nothing
        Me.uxfltEncuentraEmpleo.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltEncuentraEmpleo.Name = "uxfltEncuentraEmpleo"
        Me.uxfltEncuentraEmpleo.NombreParametro = "@EncuentraEmpleo"
        Me.uxfltEncuentraEmpleo.ProcSelect = Nothing
        Me.uxfltEncuentraEmpleo.Size = New System.Drawing.Size(147, 24)
        Me.uxfltEncuentraEmpleo.TabIndex = 60
        '
        'uxfltDesempleadoLargaDuracion
        '
        Me.uxfltDesempleadoLargaDuracion.AnadirElementoSinAsignar = True
        Me.uxfltDesempleadoLargaDuracion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltDesempleadoLargaDuracion.BackColor = System.Drawing.Color.Transparent
        Me.uxfltDesempleadoLargaDuracion.CargarConSiNo = True
        Me.uxfltDesempleadoLargaDuracion.CheckBox.AutoSize = True
        Me.uxfltDesempleadoLargaDuracion.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltDesempleadoLargaDuracion.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltDesempleadoLargaDuracion.CheckBox.Name = "uxchkFiltro"
        Me.uxfltDesempleadoLargaDuracion.CheckBox.Size = New System.Drawing.Size(120, 17)
        Me.uxfltDesempleadoLargaDuracion.CheckBox.TabIndex = 0
        Me.uxfltDesempleadoLargaDuracion.CheckBox.Text = "Desempl. larga dur."
        Me.uxfltDesempleadoLargaDuracion.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltDesempleadoLargaDuracion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltDesempleadoLargaDuracion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxfltDesempleadoLargaDuracion.Estilo = Recursos.FiltroBase.EstiloControl.Vertical
        Me.uxfltDesempleadoLargaDuracion.Location = New System.Drawing.Point(820, 258)
        Me.uxfltDesempleadoLargaDuracion.MargenPanelControles = 3
        Me.uxfltDesempleadoLargaDuracion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltDesempleadoLargaDuracion.MiembroMostrar = Nothing
        Me.uxfltDesempleadoLargaDuracion.MiembroValor = Nothing
        Me.uxfltDesempleadoLargaDuracion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltDesempleadoLargaDuracion.Name = "uxfltDesempleadoLargaDuracion"
        Me.uxfltDesempleadoLargaDuracion.NombreParametro = "@DesempleadoLargaDuracion"
        Me.uxfltDesempleadoLargaDuracion.ProcSelect = Nothing
        Me.uxfltDesempleadoLargaDuracion.Size = New System.Drawing.Size(147, 24)
        Me.uxfltDesempleadoLargaDuracion.TabIndex = 59
        '
        'uxfltEmailAlumno
        '
        Me.uxfltEmailAlumno.BackColor = System.Drawing.Color.Transparent
        Me.uxfltEmailAlumno.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltEmailAlumno.CheckBox.AutoSize = True
        Me.uxfltEmailAlumno.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltEmailAlumno.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltEmailAlumno.CheckBox.Name = "uxchkFiltro"
        Me.uxfltEmailAlumno.CheckBox.Size = New System.Drawing.Size(87, 17)
        Me.uxfltEmailAlumno.CheckBox.TabIndex = 0
        Me.uxfltEmailAlumno.CheckBox.Text = "Email alumno"
        Me.uxfltEmailAlumno.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltEmailAlumno.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltEmailAlumno.Estilo = Recursos.FiltroBase.EstiloControl.Vertical
        Me.uxfltEmailAlumno.Location = New System.Drawing.Point(661, 258)
        Me.uxfltEmailAlumno.MargenPanelControles = -30
        Me.uxfltEmailAlumno.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltEmailAlumno.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltEmailAlumno.Name = "uxfltEmailAlumno"
        Me.uxfltEmailAlumno.NombreParametro = "@EmailAlumno"
        Me.uxfltEmailAlumno.Size = New System.Drawing.Size(149, 24)
        Me.uxfltEmailAlumno.TabIndex = 58
        Me.uxfltEmailAlumno.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltEmailAlumno.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Contiene
        Me.uxfltEmailAlumno.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxfltTipoEnvioDioploma
        '
        Me.uxfltTipoEnvioDioploma.AutoCargarDatos = True
        Me.uxfltTipoEnvioDioploma.BackColor = System.Drawing.Color.Transparent
        Me.uxfltTipoEnvioDioploma.CheckBox.AutoSize = True
        Me.uxfltTipoEnvioDioploma.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltTipoEnvioDioploma.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltTipoEnvioDioploma.CheckBox.Name = "uxchkFiltro"
        Me.uxfltTipoEnvioDioploma.CheckBox.Size = New System.Drawing.Size(88, 17)
        Me.uxfltTipoEnvioDioploma.CheckBox.TabIndex = 0
        Me.uxfltTipoEnvioDioploma.CheckBox.Text = "T. envío dipl."
        Me.uxfltTipoEnvioDioploma.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltTipoEnvioDioploma.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltTipoEnvioDioploma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxfltTipoEnvioDioploma.Estilo = Recursos.FiltroBase.EstiloControl.Vertical
        Me.uxfltTipoEnvioDioploma.Location = New System.Drawing.Point(733, 233)
        Me.uxfltTipoEnvioDioploma.MargenPanelControles = -30
    End Sub

End Class
