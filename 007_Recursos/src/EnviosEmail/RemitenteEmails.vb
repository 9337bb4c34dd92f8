' Builds emails from the rows of a source DataTable and a collection of generated files, using a
' send configuration that can be loaded from the database by id. Inicializar fills
' ConfiguracionEnvios, then runs each configured contact query and merges the addresses it finds
' into EmailPara, EmailCC and EmailCCO columns added to the source table. Procesar builds either
' one email per source row or one per generated file, with optional grouping by recipient or by
' source row. In each email, <#Column#> placeholders are replaced with that row's values, and the
' email is handed to the subclass through ProcesarEmail. InicializarProcesadoEmail and
' FinalizarProcesadoEmail bracket the run, and a simulated run only counts emails in
' EnviosGenerados, with no events and no hook calls.
Imports Recursos.Comun

Namespace EnviosEmail
''' <summary>
''' Subclasses supply the three hooks that actually deliver each email. CampoId and
''' IdTipoPropietario must be set before Inicializar, because the contact queries and the file
''' lookups read them.
''' </summary>
Public MustInherit Class RemitenteEmails

    ''' <summary>
    ''' Raised once with Iniciado, then once per item with Procesando (a 1-based position and the
    ''' total), then once with Finalizado. It is never raised when the run is simulated.
    ''' </summary>
    Public Event ProgresoReportado(ByVal sender As Object, ByVal estado As Comun.Eventos.EstadoProgresoEventArgs)

    ''' <summary>
    ''' Callers fill this through the read-only property. In per-row mode, an entry whose
    ''' DataRowElementoOrigen is Nothing is attached to every row's email.
    ''' </summary>
    Private myArchivoGeneradoColeccion As New ArchivoGeneradoColeccion

    ''' <summary>
    ''' Names of the columns that InicializarConsultasEmail adds to the source table and
    ''' CrearEmailBasico reads back. Because ParchearTexto walks every column, they also work as
    ''' &lt;#EmailPara#&gt;-style placeholders.
    ''' </summary>
    Protected Const CampoEmailPara As String = "EmailPara"
    Protected Const CampoEmailCC As String = "EmailCC"
    Protected Const CampoEmailCCO As String = "EmailCCO"

    Public Property IdTipoPropietario As Integer
    ''' <summary>
    ''' Name of the source column holding each row's integer id. It is matched against the contact
    ''' queries' "Id" column and passed as the owner id for file lookups.
    ''' </summary>
    Public Property CampoId As String
    Public Property DataTableElementosOrigen As DataTable
    Public Property DataGridViewElementosOrigen As DataGridView
    Public ReadOnly Property ArchivoGeneradoColeccion As ArchivoGeneradoColeccion
        Get
            Return myArchivoGeneradoColeccion
        End Get
    End Property
    Public Property ModoEnvio As ModoEnvio
    Public Property ConfiguracionEnvios As New ConfiguracionEnvios
    Public Property ConvertirMensajeAHtml As Boolean = True
    ''' <summary>
    ''' Reset to 0 at the start of each processing run and incremented once per email built, in
    ''' simulated runs as well. A simulated Procesar therefore reports how many emails a real run
    ''' would produce.
    ''' </summary>
    Private iEnviosGenerados As Integer
    Public ReadOnly Property EnviosGenerados As Integer
        Get
            Return iEnviosGenerados
        End Get
    End Property
    ''' <summary>
    ''' Called once before the loop, ProcesarEmail once per email, and FinalizarProcesadoEmail once
    ''' after. None of them are called in a simulated run.
    ''' </summary>
    Protected MustOverride Sub InicializarProcesadoEmail()
    Protected MustOverride Sub ProcesarEmail(ByRef email As Email, ByRef listRegistrosRelacionados As List(Of DataRow), ByVal enviarSinvisualizar As Boolean, ByVal asignarAModuloArchivos As Boolean)
    Protected MustOverride Sub FinalizarProcesadoEmail()

    ''' <summary>
    ''' Keeps whatever ConfiguracionEnvios already holds, such as values set directly by the caller.
    ''' It only attaches the table and runs the contact queries already configured.
    ''' </summary>
    Public Sub Inicializar(ByRef elementosOrigen As DataTable)
        Me.DataTableElementosOrigen = elementosOrigen
        InicializarConsultasEmail()
    End Sub

    Public Sub Inicializar(ByRef elementosOrigen As DataTable, ByVal idConfiguracionEnvios As Integer)
        Dim dataTableProgramacionEmails As DataTable
        Dim dataTableConsultasEmail As DataTable
        Dim dataTableArchivos As DataTable
        Dim dataRowProgramacionEmail As DataRow
        Dim dataRowTiposArchivos As DataRow
        Dim dataRow As DataRow

        ' Obtenemos los datos del email
        Me.DataTableElementosOrigen = elementosOrigen
        ' The configuration id must exist: with no rows, Rows(0) raises before any property is
        ' set.
        dataTableProgramacionEmails = Datos.Select("up_in_ConfiguracionEnvios_Select", "@IdConfiguracionEnvios", idConfiguracionEnvios)
        dataRow = dataTableProgramacionEmails.Rows(0)
        Me.ConfiguracionEnvios.Nombre = dataRow("Nombre")
        ' The integer flags map to True only when the value is exactly 1; any other value gives
        ' False.
        Me.ConfiguracionEnvios.EnviarConOutlook = IIf(CInt(dataRow("EnviarConOutlook")) = 1, True, False)
        ' A null date or hour means the restriction is off. The value itself then falls back to
        ' Now, so the property never holds a null.
        Me.ConfiguracionEnvios.EnviarAPartirDeDiaHabilitado = IIf(dataRow.IsNull("EnviarAPartirDeDia") = True, False, True)
        Me.ConfiguracionEnvios.EnviarAPartirDeDia = IIf(dataRow.IsNull("EnviarAPartirDeDia") = True, Now, dataRow("EnviarAPartirDeDia"))
        Me.ConfiguracionEnvios.EnviarAPartirDeHoraHabilitado = IIf(dataRow.IsNull("EnviarAPartirDeHora") = True, False, True)
        Me.ConfiguracionEnvios.EnviarAPartirDeHora = IIf(dataRow.IsNull("EnviarAPartirDeHora") = True, Now, dataRow("EnviarAPartirDeHora"))
        Me.ConfiguracionEnvios.Para = dataRow("Para")
        Me.ConfiguracionEnvios.CC = dataRow("CC")
        Me.ConfiguracionEnvios.CCO = dataRow("CCO")
        Me.ConfiguracionEnvios.Asunto = dataRow("Asunto")
        Me.ConfiguracionEnvios.Mensaje = dataRow("Mensaje")
        Me.ConfiguracionEnvios.SolicitarConfirmacionLectura = IIf(CInt(dataRow("SolicitarConfirmacionLectura")) = 1, True, False)
        Me.ConfiguracionEnvios.AgruparInformes = IIf(CInt(dataRow("AgruparInformes")) = 1, True, False)
        Me.ConfiguracionEnvios.AgruparEmail = IIf(CInt(dataRow("AgruparEmail")) = 1, True, False)
        Me.ConfiguracionEnvios.AgruparEnBlanco = IIf(CInt(dataRow("AgruparEnBlanco")) = 1, True, False)
        Me.ConfiguracionEnvios.EnviarSinVisualizar = IIf(CInt(dataRow("EnviarSinVisualizar")) = 1, True, False)
        ' A null maps to 0, which ProcesarEmailInterno treats as "do not store the sent email in
        ' the file module".
        Me.ConfiguracionEnvios.IdArchivoTipoAsignarAlRegistro = IIf(dataRow.IsNull("IdArchivoTipoAsignarAlRegistro") = True, 0, dataRow("IdArchivoTipoAsignarAlRegistro"))
        Me.ConfiguracionEnvios.IncluirAdjuntosModuloArchivos = IIf(CInt(dataRow("IncluirAdjuntos")) = 1, True, False)

        ' Obtenemos las consultas email y las asignamos al email
        dataRow = Nothing
        dataTableConsultasEmail = Datos.Select("up_in_ConfiguracionEnvios_OrigenesImpresionConsultasEmail_Select", "@IdConfiguracionEnvios", idConfiguracionEnvios)
        For Each dataRowProgramacionEmail In dataTableConsultasEmail.Rows
            ' Each row adds one query together with the recipient type its results feed (Para, CC
            ' or CCO).
            Me.ConfiguracionEnvios.ConsultasEmail.Add(dataRowProgramacionEmail("Consulta"), dataRowProgramacionEmail("TipoDestinatarioEmail"))
        Next

        ' Obtenemos los tipos de archivos a incluir como adjuntos antes del envío y los asignamos al email
        dataTableArchivos = Datos.Select("up_in_ConfiguracionEnvios_TiposArchivos_Select", "@IdConfiguracionEnvios", idConfiguracionEnvios)
        For Each dataRowTiposArchivos In dataTableArchivos.Rows
            ' These type ids are the filter AdjuntarDesdeModuloArchivos applies to each stored
            ' file of a source row.
            Me.ConfiguracionEnvios.TiposArchivosIncluirAdjuntos.Add(dataRowTiposArchivos("IdTipoArchivo"))
        Next

        ' Inicializamos las consultas email en función de las consultas informadas
        InicializarConsultasEmail()
    End Sub

    ''' <summary>
    ''' For every configured query, finds the contact rows whose Id equals a source row's CampoId
    ''' and appends their Email to that row's Para, CC or CCO column. The comparison is
    ''' case-insensitive, so an address already present is not added twice.
    ''' </summary>
    Private Sub InicializarConsultasEmail()
        Dim strTipoCampoEmailBase As String
        Dim dataRowElemento As DataRow
        Dim dataRowContacto As DataRow
        Dim lsIds As String

        ' The comma-separated list of all source ids is passed to every query, so each query can
        ' restrict its results to these rows.
        lsIds = Datos.CogeCadenaValores(Me.DataTableElementosOrigen, Me.CampoId, ","c)
        ' Columns are added only when missing. Calling Inicializar again on the same table keeps
        ' the addresses already merged, and the duplicate check below stops them from repeating.
        If Not Me.DataTableElementosOrigen.Columns.Contains(CampoEmailPara) Then Me.DataTableElementosOrigen.Columns.Add(CampoEmailPara, GetType(String))
        If Not Me.DataTableElementosOrigen.Columns.Contains(CampoEmailCC) Then Me.DataTableElementosOrigen.Columns.Add(CampoEmailCC, GetType(String))
        If Not Me.DataTableElementosOrigen.Columns.Contains(CampoEmailCCO) Then Me.DataTableElementosOrigen.Columns.Add(CampoEmailCCO, GetType(String))
        For Each consulta As ConsultaEmail In Me.ConfiguracionEnvios.ConsultasEmail
            consulta.LlenarDataTable(lsIds)
            ' A query that yields no table aborts the whole initialisation with an exception.
            If consulta.DataTable Is Nothing Then Throw New ApplicationException("La consulta devolvió una tabla vacía.")
            Select Case consulta.TipoDestinatario
                Case Recursos.EnviosEmail.TipoDestinatario.PARA
                    strTipoCampoEmailBase = RemitenteEmails.CampoEmailPara
                Case Recursos.EnviosEmail.TipoDestinatario.CC
                    strTipoCampoEmailBase = RemitenteEmails.CampoEmailCC
                Case Recursos.EnviosEmail.TipoDestinatario.CCO
                    strTipoCampoEmailBase = RemitenteEmails.CampoEmailCCO
                Case Else
                    ' Any other recipient type leaves the base column empty, so that query's
                    ' results are ignored.
                    strTipoCampoEmailBase = String.Empty
            End Select

            If strTipoCampoEmailBase <> String.Empty Then
                For Each dataRowElemento In Me.DataTableElementosOrigen.Rows
                    For Each dataRowContacto In consulta.DataTable.Rows
                        ' Each source row is compared with every contact row, so the work grows
                        ' with the product of both row counts.
                        If CInt(dataRowElemento(CampoId)) = CInt(dataRowContacto("Id")) Then

                            ' Añadimos el email del contacto al email del elemento correspondiente.
                            If Datos.CogeTextoSinNulos(dataRowContacto("Email")) <> String.Empty Then
                                If Not Array.Exists(Datos.CogeTextoSinNulos(dataRowElemento(strTipoCampoEmailBase)).ToLower.Split(";"c), Function(s) s.Trim = Datos.CogeTextoSinNulos(dataRowContacto("Email")).ToLower.Trim) Then
                                    If Datos.CogeTextoSinNulos(dataRowElemento(strTipoCampoEmailBase)) = String.Empty Then
                                        dataRowElemento(strTipoCampoEmailBase) = dataRowContacto("Email")
                                    Else
                                        ' New addresses are appended with a ";" separator and keep
                                        ' their original case.
                                        dataRowElemento(strTipoCampoEmailBase) = CStr(dataRowElemento(strTipoCampoEmailBase)) & ";" & CStr(dataRowContacto("Email"))
                                    End If
                                End If
                            End If
                        End If
                    Next
                Next
            End If
        Next
    End Sub

    Public Sub Procesar()
        ' The parameterless form always does a real run, raising events and calling the subclass
        ' hooks.
        Procesar(False)
    End Sub

    Public Sub Procesar(ByVal simulado As Boolean)
        ' A ModoEnvio value other than these two does nothing, and EnviosGenerados keeps its
        ' previous value.
        Select Case Me.ModoEnvio
            Case EnviosEmail.ModoEnvio.PorElementoOrigen
                ProcesarPorElementoOrigen(simulado)
            Case EnviosEmail.ModoEnvio.PorArchivoGenerado
                ProcesarPorArchivoGenerado(simulado)
        End Select
    End Sub

    ''' <summary>
    ''' One email per source row, in table order. Each email is patched with that row's values and
    ''' carries only that row as its related record.
    ''' </summary>
    Private Sub ProcesarPorElementoOrigen(ByVal simulado As Boolean)
        Dim archivoGenerado As ArchivoGenerado
        Dim dataRowElementoOrigen As DataRow
        Dim email As Email
        Dim listRegistrosRelacionados As List(Of DataRow)

        ' Generamos los e-mails
        iEnviosGenerados = 0
        If Not simulado Then
            RaiseEvent ProgresoReportado(Me, New Eventos.EstadoProgresoEventArgs(Eventos.EstadoProgresoEventArgs.Estado.Iniciado, 0, 0, "Iniciada la generación de e-mails"))
            InicializarProcesadoEmail()
        End If
        For Each dataRowElementoOrigen In Me.DataTableElementosOrigen.Rows
            If Not simulado Then
                RaiseEvent ProgresoReportado(Me, New Eventos.EstadoProgresoEventArgs(Eventos.EstadoProgresoEventArgs.Estado.Procesando, Me.DataTableElementosOrigen.Rows.IndexOf(dataRowElementoOrigen) + 1, Me.DataTableElementosOrigen.Rows.Count, "Generando e-mails"))
            End If

            ' Creamos un nuevo email y lo asociamos los archivos pertinentes del acta
            email = CrearEmailBasico(dataRowElementoOrigen)
            For Each archivoGenerado In Me.ArchivoGeneradoColeccion
                ' A file is attached when it belongs to this row by reference, or when it has no
                ' origin row and so is shared by all emails.
                If dataRowElementoOrigen Is archivoGenerado.DataRowElementoOrigen OrElse archivoGenerado.DataRowElementoOrigen Is Nothing Then
                    email.Adjuntos.Add(archivoGenerado.Ruta, archivoGenerado.Nombre)
                End If
            Next
            listRegistrosRelacionados = New List(Of DataRow)
            listRegistrosRelacionados.Add(dataRowElementoOrigen)
            iEnviosGenerados += 1
            If Not simulado Then
                ProcesarEmailInterno(email, listRegistrosRelacionados)
            End If
        Next

        If Not simulado Then
            FinalizarProcesadoEmail()
            RaiseEvent ProgresoReportado(Me, New Eventos.EstadoProgresoEventArgs(Eventos.EstadoProgresoEventArgs.Estado.Finalizado, 0, 0, "Generación de e-mails finalizada"))
        End If
    End Sub

    ''' <summary>
    ''' Walks the generated files in order and decides per file whether it starts a new email. With
    ''' AgruparEmail, all files whose patched Para is the same go together. Failing that, with
    ''' AgruparInformes, all files of the same origin row go together. Otherwise each file gets its
    ''' own email.
    ''' </summary>
    Private Sub ProcesarPorArchivoGenerado(ByVal simulado As Boolean)
        ' These lists are filled in every mode but consulted only by their grouping branch. They
        ' let later files already covered by an earlier email be skipped with Continue For.
        Dim listDestinatariosYaProcesados As New List(Of String)
        Dim listRegistrosElementosOrigen As New List(Of DataRow)
        Dim listRegistrosEmailDestinatarios As New List(Of DataRow)
        Dim archivoGeneradoEnProceso As ArchivoGenerado
        Dim archivoGeneradoRelacionado As ArchivoGenerado
        Dim email As Email
        Dim emailCopia As Email

        'inicializamos
        iEnviosGenerados = 0
        If Not simulado Then
            RaiseEvent ProgresoReportado(Me, New Eventos.EstadoProgresoEventArgs(Eventos.EstadoProgresoEventArgs.Estado.Iniciado, 0, 0, "Iniciada la generación de e-mails"))
            InicializarProcesadoEmail()
        End If
        For Each archivoGeneradoEnProceso In Me.ArchivoGeneradoColeccion
            If Not simulado Then
                RaiseEvent ProgresoReportado(Me, New Eventos.EstadoProgresoEventArgs(Eventos.EstadoProgresoEventArgs.Estado.Procesando, Me.ArchivoGeneradoColeccion.IndexOf(archivoGeneradoEnProceso) + 1, Me.ArchivoGeneradoColeccion.Count, "Generando e-mails"))
            End If

            ' Creamos un nuevo e-mail.
            email = CrearEmailBasicoDesdeArchivoGenerado(archivoGeneradoEnProceso)
            ' Reset per email. It tracks which origin rows are already in this email, so module
            ' attachments are fetched only once per row.
            listRegistrosElementosOrigen = New List(Of DataRow)
            If Me.ConfiguracionEnvios.AgruparEmail Then
                ' With AgruparEnBlanco, all files whose Para comes out empty are grouped into a
                ' single email. Without it, an empty Para falls through to the per-row grouping or
                ' to single sending.
                If Me.ConfiguracionEnvios.AgruparEnBlanco AndAlso email.Para = String.Empty Then
                    ' Nos saltamos esta validación
                ElseIf email.Para = String.Empty Then
                    GoTo noAgrupar
                End If
                ' Example: files A (row 1, Para x), B (row 2, Para x) and C (row 3, Para y). At A
                ' the email gets A and B; at B, x is already listed so B is skipped; at C a new
                ' email carries C.
                If listDestinatariosYaProcesados.Contains(email.Para) Then Continue For

                ' Añadimos al go un archivo generado por cada archivo generado relacionado con el mismo destino de correo electrónico
                For Each archivoGeneradoRelacionado In Me.ArchivoGeneradoColeccion
                    ' A complete email is built for each candidate file only to compare its Para
                    ' after placeholder patching. The cost is one email build per file pair.
                    emailCopia = CrearEmailBasicoDesdeArchivoGenerado(archivoGeneradoRelacionado)
                    If email.Para = emailCopia.Para Then
                        ' Añadimos el adjunto.
                        email.Adjuntos.Add(archivoGeneradoRelacionado.Ruta, archivoGeneradoRelacionado.Nombre)
                        ' Files without an origin row are attached but never trigger a module
                        ' lookup.
                        If archivoGeneradoRelacionado.DataRowElementoOrigen IsNot Nothing AndAlso Not listRegistrosElementosOrigen.Contains(archivoGeneradoRelacionado.DataRowElementoOrigen) AndAlso Me.ConfiguracionEnvios.IncluirAdjuntosModuloArchivos AndAlso Not simulado Then
                            AdjuntarDesdeModuloArchivos(email, archivoGeneradoRelacionado.DataRowElementoOrigen(CampoId))
                        End If
                        ' Añadimos el registro relacionado a la lista de de registros añadidos.
                        listRegistrosElementosOrigen.Add(archivoGeneradoRelacionado.DataRowElementoOrigen)
                    End If
                Next
                ' Skips the other branches and goes straight to counting and sending this grouped
                ' email.
                GoTo salir
            End If
noAgrupar:
            If Me.ConfiguracionEnvios.AgruparInformes Then
                ' Skips a file whose origin row already received an email. Files with no origin
                ' row share Nothing as their key, so they are grouped together too.
                If listRegistrosEmailDestinatarios.Contains(archivoGeneradoEnProceso.DataRowElementoOrigen) Then Continue For

                ' Añadimos al go un archivo generado por cada archivo generado relacionado con el mismo registro origen.
                For Each archivoGeneradoRelacionado In Me.ArchivoGeneradoColeccion
                    If archivoGeneradoEnProceso.DataRowElementoOrigen Is archivoGeneradoRelacionado.DataRowElementoOrigen Then
                        ' Añadimos el adjunto.
                        email.Adjuntos.Add(archivoGeneradoRelacionado.Ruta, archivoGeneradoRelacionado.Nombre)
                        If Not listRegistrosElementosOrigen.Contains(archivoGeneradoRelacionado.DataRowElementoOrigen) AndAlso Me.ConfiguracionEnvios.IncluirAdjuntosModuloArchivos AndAlso Not simulado Then
                            AdjuntarDesdeModuloArchivos(email, archivoGeneradoEnProceso.DataRowElementoOrigen(CampoId))
                        End If
                        ' Añadimos el registro relacionado a la lista de de registros añadidos.
                        listRegistrosElementosOrigen.Add(archivoGeneradoRelacionado.DataRowElementoOrigen)
                    End If
                Next
                GoTo salir
            End If
            ' Añadimos el adjunto.
            email.Adjuntos.Add(archivoGeneradoEnProceso.Ruta, archivoGeneradoEnProceso.Nombre)
            If archivoGeneradoEnProceso.DataRowElementoOrigen IsNot Nothing AndAlso Not listRegistrosElementosOrigen.Contains(archivoGeneradoEnProceso.DataRowElementoOrigen) AndAlso Me.ConfiguracionEnvios.IncluirAdjuntosModuloArchivos AndAlso Not simulado Then
                AdjuntarDesdeModuloArchivos(email, archivoGeneradoEnProceso.DataRowElementoOrigen(CampoId))
            End If
            ' Añadimos el registro relacionado a la lista de de registros añadidos.
            listRegistrosElementosOrigen.Add(archivoGeneradoEnProceso.DataRowElementoOrigen)
salir:
            iEnviosGenerados += 1
            If Not simulado Then
                ' Ejecutamos este procesado interno.
                GestionarGeneracionDatosSQL(email, archivoGeneradoEnProceso)
                ProcesarEmailInterno(email, listRegistrosElementosOrigen)
            End If
            ' Añadimos el e-mail a la lista de e-mails ya procesados.
            listDestinatariosYaProcesados.Add(email.Para)
            ' Añadimos el registro origen a la lista de registros a los que se les ha adjunado un informe.
            listRegistrosEmailDestinatarios.Add(archivoGeneradoEnProceso.DataRowElementoOrigen)
        Next

        If Not simulado Then
            FinalizarProcesadoEmail()
            RaiseEvent ProgresoReportado(Me, New Eventos.EstadoProgresoEventArgs(Eventos.EstadoProgresoEventArgs.Estado.Finalizado, 0, 0, "Generación de e-mails finalizada"))
        End If
    End Sub

    ''' <summary>
    ''' Translates the configured file-type id into the boolean the subclass hook expects.
    ''' </summary>
    Private Sub ProcesarEmailInterno(ByRef email As Email, ByRef listRegistrosRelacionados As List(Of DataRow))
        Dim asignarAModuloArchivos As Boolean = False
        ' Any positive type id turns assignment on; 0 (the value for a null column) turns it off.
        If Me.ConfiguracionEnvios.IdArchivoTipoAsignarAlRegistro > 0 Then asignarAModuloArchivos = True
        ProcesarEmail(email, listRegistrosRelacionados, Me.ConfiguracionEnvios.EnviarSinVisualizar, asignarAModuloArchivos)
    End Sub

    ''' <summary>
    ''' Converts the stored RTF message to HTML through RichTextBoxI. For example,
    ''' "&amp;lt;#Nombre#&amp;gt;" becomes "&lt;#Nombre#&gt;" again, so ParchearTexto can still find
    ''' it.
    ''' </summary>
    Private Function ConvertirRtfAHtml(ByVal texto As String) As String
        Dim myRichTextBoxI As RichTextBoxI

        myRichTextBoxI = New RichTextBoxI
        myRichTextBoxI.Valor = texto
        ' The conversion encodes < and >; the placeholders get theirs back for ParchearTexto.
        Return myRichTextBoxI.ValorHtml.Replace("&lt;#", "<#").Replace("#&gt;", "#>")
    End Function

    ''' <summary>
    ''' Used for files with no origin row. There are no placeholder replacements and no query-found
    ''' addresses, and SolicitarConfirmacionLectura is left at its default.
    ''' </summary>
    Private Function CrearEmailBasico() As Email
        Dim email As New Email

        email.Remitente = String.Empty
        email.Asunto = Me.ConfiguracionEnvios.Asunto
        email.Para = Me.ConfiguracionEnvios.Para
        email.CC = Me.ConfiguracionEnvios.CC
        email.CCO = Me.ConfiguracionEnvios.CCO
        If Me.ConvertirMensajeAHtml Then
            email.Mensaje = ConvertirRtfAHtml(Me.ConfiguracionEnvios.Mensaje)
        Else
            email.Mensaje = Me.ConfiguracionEnvios.Mensaje
        End If
        Return email
    End Function

    ''' <summary>
    ''' Builds the email for one source row. The fixed configured addresses are merged with the
    ''' addresses found by the queries, then every text field is patched with the row's values.
    ''' </summary>
    Private Function CrearEmailBasico(ByRef dataRowElementoOrigen As DataRow) As Email
        Dim email As New Email
        Dim strPara As String
        Dim strCC As String
        Dim strCCO As String

        ' Concatenamos, si procede, los e-mails vinculados al elemento origen al campo Para
        strPara = ConcatenarEmails(dataRowElementoOrigen, RemitenteEmails.CampoEmailPara, Me.ConfiguracionEnvios.Para)
        strCC = ConcatenarEmails(dataRowElementoOrigen, RemitenteEmails.CampoEmailCC, Me.ConfiguracionEnvios.CC)
        strCCO = ConcatenarEmails(dataRowElementoOrigen, RemitenteEmails.CampoEmailCCO, Me.ConfiguracionEnvios.CCO)

        ' Parcheamos los valores cogidos del email con los valores del elemento origen
        email.Remitente = String.Empty
        email.Asunto = ParchearTexto(dataRowElementoOrigen, Me.ConfiguracionEnvios.Asunto)
        email.Para = ParchearTexto(dataRowElementoOrigen, strPara)
        email.CC = ParchearTexto(dataRowElementoOrigen, strCC)
        email.CCO = ParchearTexto(dataRowElementoOrigen, strCCO)
        email.SolicitarConfirmacionLectura = Me.ConfiguracionEnvios.SolicitarConfirmacionLectura
        If Me.ConvertirMensajeAHtml Then
            ' Conversion runs before patching. The row values are therefore inserted into the
            ' finished HTML as they are, without passing through the RTF conversion.
            email.Mensaje = ParchearTexto(dataRowElementoOrigen, ConvertirRtfAHtml(Me.ConfiguracionEnvios.Mensaje))
        Else
            email.Mensaje = ParchearTexto(dataRowElementoOrigen, Me.ConfiguracionEnvios.Mensaje)
        End If
        Return email
    End Function

    Private Function CrearEmailBasicoDesdeArchivoGenerado(ByRef archivoGenerado As ArchivoGenerado) As Email
        If archivoGenerado.DataRowElementoOrigen Is Nothing Then
            Return CrearEmailBasico()
        Else
            Return CrearEmailBasico(archivoGenerado.DataRowElementoOrigen)
        End If
    End Function

    Private Function ConcatenarEmails(ByRef dataRowElementoOrigen As DataRow, ByVal campoEmail As String, ByVal emailsfijos As String) As String
        If emailsfijos <> String.Empty Then
            Return emailsfijos & ";" & Datos.CogeTextoSinNulos(dataRowElementoOrigen(campoEmail))
        Else
            Return Datos.CogeTextoSinNulos(dataRowElementoOrigen(campoEmail))
        End If
    End Function

    ''' <summary>
    ''' Replaces "&lt;#Name#&gt;" for each column of the source table with that column's value in
    ''' the row. With a column Nombre holding "Ana", "Hola &lt;#Nombre#&gt;" becomes "Hola Ana".
    ''' </summary>
    Private Function ParchearTexto(ByRef dataRowElementoOrigen As DataRow, ByVal texto As String) As String
        Dim intIndice As Integer

        ' Values are read by column index, so the row must share the source table's column layout.
        ' Placeholders naming no column stay in the text unchanged.
        For intIndice = 0 To Me.DataTableElementosOrigen.Columns.Count - 1
            texto = texto.Replace("<#" & Me.DataTableElementosOrigen.Columns(intIndice).ColumnName & "#>", Datos.CogeTextoSinNulos(dataRowElementoOrigen(intIndice)))
        Next
        Return texto
    End Function

    ''' <summary>
    ''' Loads every stored file of the given owner (IdTipoPropietario plus the row id), keeps those
    ''' whose type is in TiposArchivosIncluirAdjuntos, and attaches each one that downloads
    ''' successfully.
    ''' </summary>
    Private Sub AdjuntarDesdeModuloArchivos(ByRef email As Email, ByVal idRegistroAfectado As Integer)
        Dim dataTableArchivos As DataTable
        Dim dataRowArchivo As DataRow
        Dim tipoArchivo As TipoArchivo
        Dim gestorParametros As New Datos.GestorParametros
        Dim blnTipoIncluido As Boolean

        gestorParametros.Add("@IdTipoPropietario", Me.IdTipoPropietario)
        gestorParametros.Add("@IdPropietario", idRegistroAfectado)
        dataTableArchivos = Datos.Select("up_Archivos_Select_ConVarbinary", gestorParametros)
        For Each dataRowArchivo In dataTableArchivos.Rows
            blnTipoIncluido = False

            ' Comprobamos si está incluido el tipo en la lista de incluidos
            For Each tipoArchivo In Me.ConfiguracionEnvios.TiposArchivosIncluirAdjuntos
                ' A null file type counts as 0 for the comparison.
                If tipoArchivo.IdTipoArchivo = CInt(Datos.IsNullOrNothing(dataRowArchivo, "IdArchivoTipo", 0)) Then
                    blnTipoIncluido = True
                End If
            Next

            ' Si lo está, guardamos el archivo
            If blnTipoIncluido AndAlso Me.DescargarArchivoAdjunto(dataRowArchivo) Then
                ' Se descargó de modo satisfactorio. Se adjunta a la lista de adjuntos
                email.Adjuntos.Add(WindowsAPI.CogerCarpetaTemporalGalvara & "\Adjuntos\" & CStr(dataRowArchivo("Documento")), dataRowArchivo("Documento"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False without downloading when ModoTrabajo is 3, when Documento is empty, or when
    ''' any step throws. Exceptions are logged, not rethrown.
    ''' </summary>
    Private Function DescargarArchivoAdjunto(ByRef dataRowArchivo As DataRow) As Boolean
        Dim rutaDestino As String
        Dim rutaOrigen As String

        Try
            If CType(dataRowArchivo("ModoTrabajo"), Integer) = 3 Then Return False

            ' .... Si no existe está vació el campo, es porque aún NO se ha subido el archivo a ningún lugar,
            If CStr(Datos.IsNullOrNothing(dataRowArchivo("Documento"), String.Empty)) = String.Empty Then Return False

            rutaDestino = WindowsAPI.CogerCarpetaTemporalGalvara & "\Adjuntos\" & CStr(dataRowArchivo("Documento"))
            ' Creates the Adjuntos subfolder of the temporary folder on first use, so the write in
            ' BajarArchivoAdjunto has a target directory.
            If Not IO.Directory.Exists(WindowsAPI.CogerCarpetaTemporalGalvara & "\Adjuntos\") Then IO.Directory.CreateDirectory(WindowsAPI.CogerCarpetaTemporalGalvara & "\Adjuntos\")
            rutaOrigen = String.Empty
            Select Case CType(dataRowArchivo("ModoGuardado"), ModuloArchivos.TipoModoGuardado)
                Case ModuloArchivos.TipoModoGuardado.RutaDestino
                    rutaOrigen = CStr(dataRowArchivo("RutaDestino")) & CStr(dataRowArchivo("Documento"))
                Case ModuloArchivos.TipoModoGuardado.ServidorWeb
                    rutaOrigen = CStr(dataRowArchivo("DireccionWeb")) & CStr(dataRowArchivo("Documento"))
                Case ModuloArchivos.TipoModoGuardado.Ftp
                    rutaOrigen = CStr(dataRowArchivo("Documento"))
            End Select
            Return BajarArchivoAdjunto(dataRowArchivo("IdArchivo"), rutaDestino, rutaOrigen, dataRowArchivo("ModoGuardado"), Datos.IsNullOrNothing(dataRowArchivo("Documento"), String.Empty), Datos.IsNullOrNothing(dataRowArchivo("ServidorFtp"), String.Empty), Datos.IsNullOrNothing(dataRowArchivo("UsuarioFtp"), String.Empty), Datos.IsNullOrNothing(dataRowArchivo("ContrasenaFtp"), String.Empty))
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads the file row by id. If it holds binary content, that content is written to the
    ''' destination. Otherwise the file at RutaDestino plus Documento is copied there, overwriting
    ''' any existing copy.
    ''' </summary>
    Private Function BajarArchivoAdjunto(ByVal idArchivo As Integer, ByVal direccionDestino As String, ByVal direccionOrigen As String, ByVal modoGuardado As ModuloArchivos.TipoModoGuardado, ByVal nombreArchivo As String, ByVal servidorFtp As String, ByVal usuarioFtp As String, ByVal contrasenaFtp As String) As Boolean
        Dim dataTable As DataTable

        Try
            dataTable = Datos.Select("up_Archivos_Select_ConVarbinary", "@IdArchivo", idArchivo)
            ' When no row comes back, execution leaves the Try and the function returns False, the
            ' default for Boolean.
            If dataTable.Rows.Count > 0 Then
                If dataTable.Rows(0).Item("Archivo") IsNot DBNull.Value Then
                    Datos.ConvertirBinarioEnArchivo(direccionDestino, CType(dataTable.Rows(0).Item("Archivo"), Byte()))
                Else
                    ' An existing destination copy that is still open elsewhere cannot be
                    ' overwritten, so the user is told and the download fails.
                    If My.Computer.FileSystem.FileExists(direccionDestino) AndAlso WindowsAPI.ArchivoEnUso(direccionDestino) Then
                        MsgBox("El archivo está abierto.", MsgBoxStyle.Information, "Abrir")
                        Return False
                    Else
                        If My.Computer.FileSystem.FileExists(CStr(dataTable.Rows(0).Item("RutaDestino")) & CStr(dataTable.Rows(0).Item("Documento"))) Then
                            System.IO.File.Copy(CStr(dataTable.Rows(0).Item("RutaDestino")) & CStr(dataTable.Rows(0).Item("Documento")), direccionDestino, True)
                        Else
                            MsgBox("No se encontró el archivo en la ruta: " & vbNewLine & CStr(dataTable.Rows(0).Item("RutaDestino")) & CStr(dataTable.Rows(0).Item("Documento")), MsgBoxStyle.Information, "Abrir")
                            Return False
                        End If
                    End If
                End If
                Return True
            End If
        Catch ex As Exception
            ' After logging, the function ends without an explicit Return and yields False.
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Function

    ''' <summary>
    ''' Fills only the subject or body that is still empty after patching, and only when the report
    ''' row carries SQL text in GeneracionDatosEnvioCorreo. That text is executed through the stored
    ''' procedure, which returns both values as output parameters.
    ''' </summary>
    Private Sub GestionarGeneracionDatosSQL(ByRef email As Email, ByRef archivoGenerado As ArchivoGenerado)
        Dim gestorParametros As Datos.GestorParametros

        If email.Asunto = String.Empty OrElse email.Mensaje = String.Empty Then
            If archivoGenerado.DataRowInforme IsNot Nothing AndAlso Not archivoGenerado.DataRowInforme.IsNull("GeneracionDatosEnvioCorreo") AndAlso CStr(archivoGenerado.DataRowInforme("GeneracionDatosEnvioCorreo")) <> String.Empty Then
                gestorParametros = New Datos.GestorParametros
                ' Both output parameters are sized to 8000 characters and start empty, so a value
                ' the procedure does not set stays empty.
                gestorParametros.Add("@Asunto", String.Empty, SqlDbType.VarChar, 8000, ParameterDirection.InputOutput)
                gestorParametros.Add("@Mensaje", String.Empty, SqlDbType.VarChar, 8000, ParameterDirection.InputOutput)
                ' Uses the origin row's id, so this path expects the generated file to have an
                ' origin row.
                gestorParametros.Add("@IdRegistroAfectado", CInt(archivoGenerado.DataRowElementoOrigen(Me.CampoId)))
                gestorParametros.Add("@SQL", CStr(archivoGenerado.DataRowInforme("GeneracionDatosEnvioCorreo")))
                Datos.Execute("up_in_Informes_GeneracionDatosEnvioCorreo", gestorParametros)
                If email.Asunto = String.Empty Then email.Asunto = Datos.CogeTextoSinNulos(gestorParametros("@Asunto").Value)
                If email.Mensaje = String.Empty Then email.Mensaje = Datos.CogeTextoSinNulos(gestorParametros("@Mensaje").Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For use by subclasses after sending. Stores the file at ruta in the file module as a new
    ''' database-stored archive, version 1.0, once per related row, with the configured type and
    ''' each row's id as owner.
    ''' </summary>
    Protected Sub AsignarEmailAModuloArchivos(ByVal ruta As String, ByRef listRegistrosRelacionados As List(Of DataRow))
        Dim objFileInfo As IO.FileInfo
        Dim dataRowElementoOrigen As DataRow
        Dim gestorArchivos As ModuloArchivos.GestorArchivos2
        Dim archivo As ModuloArchivos.Archivo

        Try
            ' The file's name, size and dates are read once and reused for every row.
            objFileInfo = New IO.FileInfo(ruta)
            For Each dataRowElementoOrigen In listRegistrosRelacionados
                gestorArchivos = New ModuloArchivos.GestorArchivos2
                archivo = New ModuloArchivos.Archivo()
                archivo.IdArchivo = 0
                archivo.IdArchivoTipo = Me.ConfiguracionEnvios.IdArchivoTipoAsignarAlRegistro
                archivo.ModoGuardado = ModuloArchivos.TipoModoGuardado.BaseDatos
                archivo.RutaOrigenAlSubir = ruta
                archivo.Nombre = objFileInfo.Name
                archivo.Documento = objFileInfo.Name
                archivo.IdPropietario = dataRowElementoOrigen(Me.CampoId)
                archivo.IdTipoPropietario = Me.IdTipoPropietario
                archivo.Tamano = objFileInfo.Length
                archivo.VersionPrincipal = 1
                archivo.VersionSecundaria = 0
                archivo.FechaCreacionArchivo = objFileInfo.CreationTime
                archivo.FechaModificacionArchivo = objFileInfo.LastWriteTime
                ' A fresh GestorArchivos2 per row, so each row gets its own archive record.
                gestorArchivos.CrearArchivo(archivo, Nothing, False)
            Next
        Catch ex As Exception
            ' Any failure stops the remaining rows; archives already created for earlier rows stay
            ' in place.
            MsgBox("No se pudo asignar al módulo de archivos el email enviado.", MsgBoxStyle.Information, "Atención")
        End Try
    End Sub

End Class
End Namespace
