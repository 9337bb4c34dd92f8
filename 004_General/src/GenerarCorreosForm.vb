Imports Recursos
Imports Recursos.Comun
Imports System.Collections

''' <summary>
''' Lists the mails that ImpresionInformes generated (one line per file and recipient) and sends
''' them through the framework's senders: Outlook, or the Avisos module. After sending,
''' CorreoEnviado is raised once per file with the grid row of its record, the file and every
''' file sent to that record.
''' </summary>
Public Class GenerarCorreosForm
    Inherits Comun.ControlUX.GalvaraForm

    ''' <summary>
    ''' Raised by Enviar only after the sender's Procesar returns, once for each entry of
    ''' ArchivosGenerados. fila is -1 when CogerFila finds no grid row. listaArchivos holds the Ruta
    ''' of every entry that shares the same record row, so a record with two files raises the event
    ''' twice, each time with the same two paths.
    ''' </summary>
    Public Event CorreoEnviado(ByVal fila As Integer, ByVal ruta As String, ByVal listaArchivos As ArrayList)

#Region "Propiedades"
    ''' <summary>
    ''' Load shows one grid line per entry. Enviar hands every entry to the sender and then reports
    ''' each entry through CorreoEnviado.
    ''' </summary>
    Public Property ArchivosGenerados As List(Of ImpresionInformes.ArchivoGeneradoParaOutlook)
    Public Property DataTableElementosOrigen As DataTable
    ''' <summary>
    ''' The caller's grid of source records. CogerFila searches its rows for the row index, and when
    ''' EnviarPorAvisos is set the Avisos sender also receives it.
    ''' </summary>
    Public Property DataGridView As DataGridView
    ''' <summary>
    ''' Name of the record key column. CogerFila matches rows on it, and it goes to the sender as
    ''' CampoId.
    ''' </summary>
    Public Property CampoValorId As String
    Public Property CampoValorEmail As String
    Public Property IdTipoPropietario As Integer
    Public Property EnviarPorAvisos As Boolean
    ''' <summary>
    ''' Read only when EnviarPorAvisos is True.
    ''' </summary>
    Public Property IdTipoPropietarioRegistroAvisos As Integer
    ''' <summary>
    ''' Zero makes Enviar configure the sender from the four grouping flags below. Any other value
    ''' goes to Inicializar, and those flags are then not read.
    ''' </summary>
    Public Property IdConfiguracionEnvios As Integer
    Public Property AgruparEmail As Boolean
    Public Property AgruparEmailsEnBlanco As Boolean
    Public Property AgruparInformes As Boolean
    Public Property EnviarSinVisualizar As Boolean
#End Region

#Region "Eventos"
    Private Sub GenerarCorreosForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Comun.ControlUX.CargaIconos(Me)

            Dim myDataTable As New DataTable
            myDataTable.Columns.Add("Email")
            myDataTable.Columns.Add("Informe")
            myDataTable.Columns.Add("Archivo")
            If ArchivosGenerados IsNot Nothing Then
                For Each myArchivo In ArchivosGenerados
                    Dim sInforme As String = String.Empty
                    ' Entries added for file-module attachments carry no report row, so their
                    ' Informe cell stays empty.
                    If myArchivo.DataRowInforme IsNot Nothing Then sInforme = Datos.CogeTextoSinNulos(myArchivo.DataRowInforme("Descripcion"))
                    myDataTable.Rows.Add(myArchivo.Email, sInforme, myArchivo.Nombre)
                Next
            End If
            ' The bound table is for display only: Enviar reads ArchivosGenerados, not this table,
            ' so edits in the grid change nothing that is sent.
            uxgrdCorreos.DataSource = myDataTable
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnEnviar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxbtnEnviar.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Close is reached only when Enviar completes. On an exception the error is logged,
            ' the form stays open, and Finally restores the cursor.
            Enviar()
            Me.Close()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub uxbtnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxbtnSalir.Click
        Me.Close()
    End Sub
#End Region

#Region "Envío"
    Private Sub Enviar()
        Dim myRemitente As EnviosEmail.RemitenteEmails

        If EnviarPorAvisos Then
            ' Only the Avisos sender receives the grid and the column holding the recipients; the
            ' Outlook sender gets neither.
            Dim myRemitenteAvisos As New EnviosEmail.RemitenteEmailsAvisos
            myRemitenteAvisos.IdTipoPropietarioRegistrosAviso = IdTipoPropietarioRegistroAvisos
            myRemitenteAvisos.DataGridViewElementosOrigen = DataGridView
            myRemitenteAvisos.CampoDestinatariosAvisos = CampoValorEmail
            myRemitente = myRemitenteAvisos
        Else
            myRemitente = New EnviosEmail.RemitenteEmailsOutlook
        End If

        ' Each generated file is handed over as its own unit, matching the
        ' one-entry-per-file-and-record list that Procesar builds.
        myRemitente.ModoEnvio = EnviosEmail.ModoEnvio.PorArchivoGenerado
        myRemitente.IdTipoPropietario = IdTipoPropietario
        myRemitente.CampoId = CampoValorId
        For Each myArchivo In ArchivosGenerados
            myRemitente.ArchivoGeneradoColeccion.Add(myArchivo.DataRowInforme, myArchivo.DataRowElementoOrigen, myArchivo.Ruta, myArchivo.Nombre)
        Next

        If IdConfiguracionEnvios = 0 Then
            myRemitente.ConfiguracionEnvios.AgruparEmail = AgruparEmail
            myRemitente.ConfiguracionEnvios.AgruparEnBlanco = AgruparEmailsEnBlanco
            myRemitente.ConfiguracionEnvios.AgruparInformes = AgruparInformes
            myRemitente.ConfiguracionEnvios.EnviarSinVisualizar = EnviarSinVisualizar
            myRemitente.Inicializar(DataTableElementosOrigen)
        Else
            myRemitente.Inicializar(DataTableElementosOrigen, IdConfiguracionEnvios)
        End If

        ' Every CorreoEnviado is raised after this call, so an exception here stops all
        ' notifications.
        myRemitente.Procesar()

        ' Every file sent to a record is reported with the grid row of that record.
        For Each myArchivo In ArchivosGenerados
            Dim myListaArchivos As New ArrayList
            For Each myOtroArchivo In ArchivosGenerados
                ' Is compares object identity. Two entries belong to the same record only when
                ' they hold the very same DataRow, and entries whose record row is Nothing all
                ' match each other.
                If myOtroArchivo.DataRowElementoOrigen Is myArchivo.DataRowElementoOrigen Then myListaArchivos.Add(myOtroArchivo.Ruta)
            Next
            RaiseEvent CorreoEnviado(CogerFila(myArchivo.DataRowElementoOrigen), myArchivo.Ruta, myListaArchivos)
        Next
    End Sub

    ''' <summary>
    ''' Index of the grid row that shows the record (matched by CampoValorId), -1 when none does.
    ''' </summary>
    Private Function CogerFila(ByVal registro As DataRow) As Integer
        ' Without a record, a grid or a key column name there is nothing to match, so the result
        ' is -1.
        If registro Is Nothing OrElse DataGridView Is Nothing OrElse String.IsNullOrEmpty(CampoValorId) Then Return -1
        For Each myRow As DataGridViewRow In DataGridView.Rows
            Dim myRegistro As DataRow = Comun.ControlUX.CogeRegistro(myRow)
            ' Object.Equals compares the boxed values, so both rows must hold the key with the
            ' same type and value. The first match wins, so duplicate keys resolve to the lowest
            ' index.
            If myRegistro IsNot Nothing AndAlso Object.Equals(myRegistro(CampoValorId), registro(CampoValorId)) Then Return myRow.Index
        Next
        Return -1
    End Function
#End Region

End Class
