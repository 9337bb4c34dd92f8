' Shows a window of file upload and download progress bars and saves them between sessions in a
' shared XML file. Transfers come in through AñadirElemento, which can be called from any thread
' and moves onto the UI thread before adding each bar to myListProcesoArchivo and to
' FlowLayoutPanel1. The list is what counts: OrdenarElementos clears the panel and refills it from
' the list, and the list is what gets written out. On load, LeerTransferenciasXml rebuilds
' transfers from the file through the same AñadirElemento path. On closing, finished bars are
' dropped and the remaining ones are saved by GeneraTransferenciasXml; the form is then removed
' from TransferirArchivo.GestorTransferencias2Form.
Imports System.Xml

Public Class GestorTransferencias2Form
    Inherits Comun.ControlUX.GalvaraForm

    ''' <summary>
    ''' Takes the all-users application data path up to and including its last backslash, then
    ''' appends the file name. For C:\Data\App\Sub, InStrRev finds the last backslash at 12 and Mid
    ''' keeps C:\Data\App\, giving C:\Data\App\Transferencias.xml.
    ''' </summary>
    Private GLOBAL_RutaTransferencia As String = Mid(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, 1, InStrRev(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, "\").ToString) & "Transferencias.xml"

    ''' <summary>
    ''' Bars known to the window; the panel is cleared and refilled from this list, and this list is
    ''' what GeneraTransferenciasXml writes.
    ''' </summary>
    Private myListProcesoArchivo As New List(Of BarraProgresoTransferencia2)
    ''' <summary>
    ''' True while LeerTransferenciasXml is rebuilding transfers from the file; read from outside
    ''' through CargandoXml.
    ''' </summary>
    Private bCargandoXml As Boolean = False

    ''' <summary>
    ''' The order matters: the Limpiar handler deletes the file and drops finished bars before the
    ''' rest are written. If nothing remains, the file stays deleted, because
    ''' GeneraTransferenciasXml does not save an empty list.
    ''' </summary>
    Private Sub GestorTransferenciasForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        uxbtnLimpiar_Click(Nothing, Nothing)
        GeneraTransferenciasXml()
        TransferirArchivo.GestorTransferencias2Form = Nothing
    End Sub

    ''' <summary>
    ''' Places the window near the bottom-right corner of the main form, or of the primary screen
    ''' when there is no main form, and then reloads the saved transfers.
    ''' </summary>
    Private Sub GestorTransferenciasForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If GLOBAL_FormularioPrincipalInstancia IsNot Nothing Then
            Me.Left = GLOBAL_FormularioPrincipalInstancia.Width - Me.Width - 75
            Me.Top = GLOBAL_FormularioPrincipalInstancia.Height - Me.Height - 125
        Else
            Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width - 75
            Me.Top = Screen.PrimaryScreen.Bounds.Height - Me.Height - 100
        End If
        Comun.ControlUX.CargaIconos(Me)


        LeerTransferenciasXml()
    End Sub

    Private Delegate Sub AñadirElemento_Delegate(transferirArchivo As TransferirArchivo)
    ''' <summary>
    ''' When called off the UI thread, it calls itself again through FlowLayoutPanel1.Invoke and
    ''' waits. It reuses a bar the caller already set, fills it from the Archivo, and adds it to
    ''' both the list and the panel.
    ''' </summary>
    Public Sub AñadirElemento(transferirArchivo As TransferirArchivo)
        Try
            If FlowLayoutPanel1.InvokeRequired Then
                Dim d As New AñadirElemento_Delegate(AddressOf AñadirElemento)
                FlowLayoutPanel1.Invoke(d, New Object() {transferirArchivo})
            Else
                If transferirArchivo.BarraProgreso Is Nothing Then
                    transferirArchivo.BarraProgreso = New BarraProgresoTransferencia2()
                End If
                transferirArchivo.BarraProgreso.NombreArchivo = transferirArchivo.Archivo.Documento

                ' This width is replaced further down by the panel width minus 26, which is the
                ' value that stays.
                transferirArchivo.BarraProgreso.Width = FlowLayoutPanel1.Width * 0.9
                transferirArchivo.BarraProgreso.Left = FlowLayoutPanel1.Width * 0.05
                transferirArchivo.BarraProgreso.PorcentajeProgreso = 0
                transferirArchivo.BarraProgreso.Subir = transferirArchivo.Subir
                transferirArchivo.BarraProgreso.Tipo = transferirArchivo.Archivo.ModoGuardado
                If transferirArchivo.Subir Then
                    transferirArchivo.BarraProgreso.Origen = transferirArchivo.Archivo.RutaOrigenAlSubir
                    transferirArchivo.BarraProgreso.Destino = ""
                    If transferirArchivo.Archivo.RutaOrigenAlSubir <> String.Empty AndAlso System.IO.File.Exists(transferirArchivo.Archivo.RutaOrigenAlSubir) Then
                        ' The size is only read when the local file exists; otherwise any size
                        ' already on the bar, such as one restored from XML, is kept.
                        transferirArchivo.BarraProgreso.TamañoArchivo = FileLen(transferirArchivo.Archivo.RutaOrigenAlSubir) & " bytes"
                    End If
                Else
                    transferirArchivo.BarraProgreso.Origen = ""
                    transferirArchivo.BarraProgreso.Destino = transferirArchivo.Archivo.RutaDestinoAlDescargar

                    If transferirArchivo.Archivo.RutaDestinoAlDescargar <> String.Empty AndAlso System.IO.File.Exists(transferirArchivo.Archivo.RutaDestinoAlDescargar) Then
                        transferirArchivo.BarraProgreso.TamañoArchivo = FileLen(transferirArchivo.Archivo.RutaDestinoAlDescargar) & " bytes"
                    End If
                End If

                transferirArchivo.BarraProgreso.BackColor = Color.Transparent
                transferirArchivo.BarraProgreso.Width = FlowLayoutPanel1.Width - 26

                transferirArchivo.BarraProgreso.TransferirArchivo = transferirArchivo
                ' ConfigurarBarraProgreso rewrites Inicio, Fin, Origen, Destino, Subir, IdArchivo
                ' and the name set above. Anything a caller wants to keep must be set after this
                ' call.
                ConfigurarBarraProgreso(transferirArchivo.BarraProgreso, transferirArchivo.Archivo, transferirArchivo.Subir)


                myListProcesoArchivo.Add(transferirArchivo.BarraProgreso)
                FlowLayoutPanel1.Controls.Add(transferirArchivo.BarraProgreso)

            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
            Me.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' Exposes bCargandoXml, which is True while transfers are being rebuilt from the saved file.
    ''' </summary>
    Public Property CargandoXml() As Boolean
        Get
            Return bCargandoXml
        End Get
        Set(ByVal value As Boolean)
            bCargandoXml = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the list itself, not a copy; assigning a new list changes what OrdenarElementos and
    ''' GeneraTransferenciasXml work on.
    ''' </summary>
    Public Property ListProcesoArchivo() As List(Of BarraProgresoTransferencia2)
        Get
            Return myListProcesoArchivo
        End Get
        Set(ByVal value As List(Of BarraProgresoTransferencia2))
            myListProcesoArchivo = value
        End Set
    End Property
    Private Delegate Sub EliminarElemento_Delegate(procesoArchivo As BarraProgresoTransferencia2)
    ''' <summary>
    ''' Moves onto the form's UI thread when needed, removes the bar from the list and rebuilds the
    ''' panel. A bar that is not in the list leaves the list unchanged, but the panel is still
    ''' redrawn.
    ''' </summary>
    Public Sub EliminarElemento(procesoArchivo As BarraProgresoTransferencia2)
        Try
            If InvokeRequired Then
                Dim d As New EliminarElemento_Delegate(AddressOf EliminarElemento)
                Invoke(d, New Object() {procesoArchivo})
            Else
                myListProcesoArchivo.Remove(procesoArchivo)
                OrdenarElementos()
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
            Me.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' Clears the panel and re-adds the bars from last to first, so the most recently added
    ''' transfer is at the top. Each bar is resized to the form width minus 26.
    ''' </summary>
    Private Sub OrdenarElementos()
        Try
            Me.SuspendLayout()
            FlowLayoutPanel1.Controls.Clear()
            For i As Integer = myListProcesoArchivo.Count - 1 To 0 Step -1
                myListProcesoArchivo(i).Width = Me.Width - 26
                FlowLayoutPanel1.Controls.Add(myListProcesoArchivo(i))
            Next

            Me.ResumeLayout()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the saved file, then walks the panel backwards and removes every Finalizado bar from
    ''' the list only; OrdenarElementos then rebuilds the panel from the list. Each panel control is
    ''' cast to BarraProgresoTransferencia2, and any exception in this handler is discarded without
    ''' logging.
    ''' </summary>
    Private Sub uxbtnLimpiar_Click(sender As Object, e As System.EventArgs) Handles uxbtnLimpiar.Click
        Try
            If My.Computer.FileSystem.FileExists(GLOBAL_RutaTransferencia) Then
                My.Computer.FileSystem.DeleteFile(GLOBAL_RutaTransferencia)
            End If


            For i As Integer = FlowLayoutPanel1.Controls.Count - 1 To 0 Step -1
                If (CType(FlowLayoutPanel1.Controls(i), BarraProgresoTransferencia2).Estado = BarraProgresoTransferencia2.enumEstado.Finalizado) Then
                    myListProcesoArchivo.Remove(CType(FlowLayoutPanel1.Controls(i), BarraProgresoTransferencia2))
                End If

            Next


            ' Hides the shared panel on TransferirArchivo once it has no controls.
            If TransferirArchivo.myFlowLayoutPanel.Controls.Count = 0 Then
                TransferirArchivo.myFlowLayoutPanel.Visible = False
            End If
            OrdenarElementos()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resizes the controls of the shared TransferirArchivo.myFlowLayoutPanel, not
    ''' FlowLayoutPanel1, to that panel's width minus 26.
    ''' </summary>
    Private Sub GestorArchivosForm_ResizeEnd(sender As Object, e As System.EventArgs) Handles MyBase.ResizeEnd
        Try
            For Each Ctrl As Windows.Forms.Control In TransferirArchivo.myFlowLayoutPanel.Controls
                Ctrl.Width = TransferirArchivo.myFlowLayoutPanel.Width - 26
            Next
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one Transferencia element per listed bar under a Transferencias root. These element
    ''' names are the table and column names LeerTransferenciasXml reads back through
    ''' DataSet.ReadXml, so renaming one here stops that field from being restored.
    ''' </summary>
    Private Sub GeneraTransferenciasXml()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim ruta As String = GLOBAL_RutaTransferencia

            Dim xmlDcto As New XmlDocument
            Dim xmlNodo, xmlElemento As XmlNode
            xmlElemento = xmlDcto.CreateElement("Transferencias")
            xmlDcto.AppendChild(xmlElemento)
            For i As Integer = 0 To myListProcesoArchivo.Count - 1
                Dim xmlTransferencia As XmlNode = xmlDcto.CreateElement("Transferencia")

                xmlNodo = xmlDcto.CreateElement("IdArchivo")
                xmlNodo.InnerText = myListProcesoArchivo(i).IdArchivo
                xmlTransferencia.AppendChild(xmlNodo)

                xmlNodo = xmlDcto.CreateElement("NombreArchivo")
                xmlNodo.InnerText = myListProcesoArchivo(i).NombreArchivo
                xmlTransferencia.AppendChild(xmlNodo)

                xmlNodo = xmlDcto.CreateElement("Origen")
                xmlNodo.InnerText = myListProcesoArchivo(i).Origen
                xmlTransferencia.AppendChild(xmlNodo)

                xmlNodo = xmlDcto.CreateElement("Destino")
                xmlNodo.InnerText = myListProcesoArchivo(i).Destino
                xmlTransferencia.AppendChild(xmlNodo)

                xmlNodo = xmlDcto.CreateElement("Subir")
                ' Subir and Estado are turned into text by implicit conversion, Subir as True or
                ' False and Estado as its number; the reader converts them back with CType and
                ' CInt.
                xmlNodo.InnerText = myListProcesoArchivo(i).Subir
                xmlTransferencia.AppendChild(xmlNodo)

                xmlNodo = xmlDcto.CreateElement("Tipo")
                xmlNodo.InnerText = myListProcesoArchivo(i).Tipo
                xmlTransferencia.AppendChild(xmlNodo)

                xmlNodo = xmlDcto.CreateElement("Estado")
                xmlNodo.InnerText = myListProcesoArchivo(i).Estado
                xmlTransferencia.AppendChild(xmlNodo)

                xmlNodo = xmlDcto.CreateElement("Inicio")
                xmlNodo.InnerText = myListProcesoArchivo(i).Inicio
                xmlTransferencia.AppendChild(xmlNodo)

                xmlNodo = xmlDcto.CreateElement("Fin")
                xmlNodo.InnerText = myListProcesoArchivo(i).Fin
                xmlTransferencia.AppendChild(xmlNodo)

                xmlNodo = xmlDcto.CreateElement("Tamano")
                xmlNodo.InnerText = myListProcesoArchivo(i).TamañoArchivo
                xmlTransferencia.AppendChild(xmlNodo)

                xmlElemento.AppendChild(xmlTransferencia)
            Next

            ' An empty list saves nothing, so a file deleted just before stays absent.
            If myListProcesoArchivo.Count > 0 Then
                xmlDcto.Save(ruta)

            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Sets bCargandoXml for the duration, copies the file from GLOBAL_Ruta when only that copy
    ''' exists, and turns each saved row into a TransferirArchivo passed through AñadirElemento.
    ''' </summary>
    Public Sub LeerTransferenciasXml()
        Try
            Dim dt As New DataTable
            Dim ds As New DataSet
            bCargandoXml = True


            ' The copy under GLOBAL_Ruta is used only when the target file is absent, so an
            ' existing target is never overwritten.
            If My.Computer.FileSystem.FileExists(GLOBAL_Ruta & "\Transferencias.xml") And Not My.Computer.FileSystem.FileExists(GLOBAL_RutaTransferencia) Then
                My.Computer.FileSystem.CopyFile(GLOBAL_Ruta & "\Transferencias.xml", GLOBAL_RutaTransferencia)
            End If

            If My.Computer.FileSystem.FileExists(GLOBAL_RutaTransferencia) Then
                ' ReadXml infers a table named after the repeated Transferencia element, with one
                ' column per child element. With no Transferencia elements the table is Nothing
                ' and nothing is restored.
                ds.ReadXml(GLOBAL_RutaTransferencia)
                If ds.Tables("Transferencia") IsNot Nothing Then

                    ' The form registers itself, shows the shared panel and joins the main MDI
                    ' form only when the file has Transferencia rows.
                    TransferirArchivo.GestorTransferencias2Form = Me
                    TransferirArchivo.myFlowLayoutPanel.Visible = True

                    TransferirArchivo.GestorTransferencias2Form.MdiParent = GLOBAL_FormularioPrincipalInstancia

                    For Each row As DataRow In ds.Tables("Transferencia").Rows

                        Dim nuevaTransferencia As New TransferirArchivo
                        nuevaTransferencia.Archivo = New Archivo
                        nuevaTransferencia.Archivo.IdArchivo = CType(row("IdArchivo"), Int32)
                        nuevaTransferencia.Archivo.Nombre = CType(row("NombreArchivo"), String)

                        ' Only the path for the transfer's direction is kept: an upload keeps
                        ' Origen and clears the download path, and a download keeps Destino.
                        nuevaTransferencia.Archivo.RutaOrigenAlSubir = IIf(CType(row("Subir"), Boolean), row("Origen"), "")
                        nuevaTransferencia.Archivo.RutaDestinoAlDescargar = IIf(CType(row("Subir"), Boolean), "", row("Destino"))

                        nuevaTransferencia.Subir = CType(row("Subir"), Boolean)

                        ' Every restored transfer points at the Archivos table with fixed field
                        ' names, whatever the saved row held.
                        nuevaTransferencia.Archivo.NombreTabla = "Archivos"
                        nuevaTransferencia.Archivo.CampoArchivo = "Archivo"
                        nuevaTransferencia.Archivo.CampoId = "IdArchivo"
                        nuevaTransferencia.Archivo.ModoGuardado = row("Tipo")


                        nuevaTransferencia.BarraProgreso = New BarraProgresoTransferencia2()


                        nuevaTransferencia.BarraProgreso.Destino = CType(row("Destino"), String)
                        nuevaTransferencia.BarraProgreso.Origen = CType(row("Origen"), String)
                        nuevaTransferencia.BarraProgreso.Subir = CType(row("Subir"), Boolean)
                        nuevaTransferencia.BarraProgreso.IdArchivo = CType(row("IdArchivo"), Int32)

                        ' This value survives AñadirElemento, which only replaces the size when
                        ' the local file still exists.
                        nuevaTransferencia.BarraProgreso.TamañoArchivo = CType(row("Tamano"), String)

                        AñadirElemento(nuevaTransferencia)
                        ' Set after AñadirElemento, whose ConfigurarBarraProgreso resets them. An
                        ' empty Inicio or Fin is replaced with the current time as text.
                        nuevaTransferencia.BarraProgreso.Inicio = CType(IIf(CType(row("Inicio"), String) = "", Now(), row("Inicio")), String)
                        nuevaTransferencia.BarraProgreso.Fin = CType(IIf(CType(row("Fin"), String) = "", Now(), row("Fin")), String)
                        ' Uses the full stored path, replacing the short name that
                        ' ConfigurarBarraProgreso cut after the last slash.
                        nuevaTransferencia.BarraProgreso.NombreArchivo = CType(IIf(CType(row("Subir"), Boolean), row("Origen"), row("Destino")), String)
                        ' A stored Estado of 1 is replayed by calling Final with the stored end
                        ' time, or the current time when Fin is empty.
                        If CInt(row("Estado")) = 1 Then
                            nuevaTransferencia.Final(CDate(IIf(CType(row("Fin"), String) = "", Now(), row("Fin"))))
                        End If
                    Next
                End If
                ds = Nothing
                dt = Nothing
            End If
            bCargandoXml = False

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the start and end times, sets the path for the direction and clears the other one,
    ''' picks the Subida or Descarga icon from GLOBAL_ResourceManager, and names the bar from the
    ''' path.
    ''' </summary>
    Private Sub ConfigurarBarraProgreso(ByVal barraProgreso As BarraProgresoTransferencia2, ByVal archivo As Archivo, ByVal subir As Boolean)
        Try
            barraProgreso.Inicio = Format(Date.Now, "HH:mm:ss")
            barraProgreso.Fin = ""
            barraProgreso.Destino = IIf(subir, "", archivo.RutaDestinoAlDescargar)
            barraProgreso.Origen = IIf(subir, archivo.RutaOrigenAlSubir, "")
            barraProgreso.Subir = subir

            barraProgreso.IdArchivo = archivo.IdArchivo

            If subir Then
                barraProgreso.Icono = CType(GLOBAL_ResourceManager.GetObject("Subida"), Image)
            Else
                barraProgreso.Icono = CType(GLOBAL_ResourceManager.GetObject("Descarga"), Image)
            End If


            If subir Then
                ' Keeps what follows the last forward slash. For docs/a/informe.pdf, InStrRev
                ' returns 7 and Mid starts at 8, giving informe.pdf; with no slash, InStrRev
                ' returns 0 and the whole path is kept. Backslashes are not split on.
                barraProgreso.NombreArchivo = Mid(archivo.RutaOrigenAlSubir, InStrRev(archivo.RutaOrigenAlSubir, "/") + 1)
            Else
                barraProgreso.NombreArchivo = Mid(archivo.RutaDestinoAlDescargar, InStrRev(archivo.RutaDestinoAlDescargar, "/") + 1)
            End If
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as uxbtnLimpiar_Click, but drops Cancelado bars instead and logs
    ''' failures; it also deletes the saved file.
    ''' </summary>
    Private Sub uxbtnCancelarTransferencias_Click(sender As Object, e As System.EventArgs) Handles uxbtnCancelarTransferencias.Click
        Try

            If My.Computer.FileSystem.FileExists(GLOBAL_RutaTransferencia) Then
                My.Computer.FileSystem.DeleteFile(GLOBAL_RutaTransferencia)
            End If


            For i As Integer = FlowLayoutPanel1.Controls.Count - 1 To 0 Step -1
                If (CType(FlowLayoutPanel1.Controls(i), BarraProgresoTransferencia2).Estado = BarraProgresoTransferencia2.enumEstado.Cancelado) Then
                    myListProcesoArchivo.Remove(CType(FlowLayoutPanel1.Controls(i), BarraProgresoTransferencia2))
                End If
            Next

            If TransferirArchivo.myFlowLayoutPanel.Controls.Count = 0 Then
                TransferirArchivo.myFlowLayoutPanel.Visible = False
            End If
            OrdenarElementos()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
End Class
