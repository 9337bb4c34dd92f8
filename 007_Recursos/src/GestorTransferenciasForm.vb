' Keeps a list of transfer progress controls, shows them newest first in a flow panel, and saves
' and restores them through a Transferencias.xml file under GLOBAL_Ruta. On load the form places
' itself, loads its icons and rebuilds the transfers stored in the file, with CargandoXml set
' while that runs. Adding or removing an item rebuilds the panel from the list, so the list is the
' source of truth and the panel is only its view. On closing, finished items are cleared and the
' file deleted first, then the remaining list is written back, so only unfinished transfers
' survive to the next load.
Imports System.Xml

Public Class GestorTransferenciasForm

    Private myListProcesoArchivo As New List(Of ProgresoTransferencia)
    ''' <summary>
    ''' True only while LeerTransferenciasXml is restoring transfers; other code can read it through
    ''' CargandoXml.
    ''' </summary>
    Private bCargandoXml As Boolean = False

    Public Property CargandoXml() As Boolean
        Get
            Return bCargandoXml
        End Get
        Set(ByVal value As Boolean)
            bCargandoXml = value
        End Set
    End Property

    Public Property ListProcesoArchivo() As List(Of ProgresoTransferencia)
        Get
            Return myListProcesoArchivo
        End Get
        Set(ByVal value As List(Of ProgresoTransferencia))
            myListProcesoArchivo = value
        End Set
    End Property

    Private Sub GestorTransferenciasForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs the clear handler first so the old file is deleted and Finalizado items leave the
        ' list before the save below writes what is left.
        uxbtnLimpiar_Click(Nothing, Nothing)
        GeneraTransferenciasXml()
        ' Clears the shared form reference that LeerTransferenciasXml sets.
        GestorArchivos.GestorArchivosForm = Nothing
    End Sub

    Private Sub GestorTransferenciasForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When the value is 11 the form sits near the bottom-right of the primary screen;
        ' otherwise it is placed from the main form's width and height.
        If GLOBAL_IdAplicacionDistribucion = 11 Then
            Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width - 15
            Me.Top = Screen.PrimaryScreen.Bounds.Height - Me.Height - 75
        Else
            Me.Left = GLOBAL_FormularioPrincipalInstancia.Width - Me.Width - 45
            Me.Top = GLOBAL_FormularioPrincipalInstancia.Height - Me.Height - 125
        End If


        Call Comun.ControlUX.CargaIconos(Me)

        ' Restores saved transfers only after the window is placed and its icons are loaded.
        LeerTransferenciasXml()
    End Sub

    Public Sub AñadirElemento(ByVal procesoArchivo As ProgresoTransferencia)

        Try
            myListProcesoArchivo.Add(procesoArchivo)
            ' Each change to the list is followed by a full rebuild of the panel, so panel order
            ' always follows list order.
            OrdenarElementos()
        Catch ex As Exception
            Call Comun.ControlErrores.Log(ex, CType(Me, Comun.ControlUX.GalvaraForm))
            Me.ResumeLayout()
        End Try
    End Sub

    Public Sub EliminarElemento(ByVal procesoArchivo As ProgresoTransferencia)

        Try
            myListProcesoArchivo.Remove(procesoArchivo)
            OrdenarElementos()
        Catch ex As Exception
            Call Comun.ControlErrores.Log(ex, CType(Me, Comun.ControlUX.GalvaraForm))
            Me.ResumeLayout()
        End Try
    End Sub

    Private Sub OrdenarElementos()

        Try

            Me.SuspendLayout()
            FlowLayoutPanel1.Controls.Clear()
            ' Walks the list backwards so the last item added is shown first, e.g. a list A, B, C
            ' appears as C, B, A.
            For i As Integer = myListProcesoArchivo.Count - 1 To 0 Step -1
                ' Each item is stretched to the panel width less the same margin that the resize
                ' handler uses.
                myListProcesoArchivo(i).Width = FlowLayoutPanel1.Width - 26
                FlowLayoutPanel1.Controls.Add(myListProcesoArchivo(i))
            Next
            Me.ResumeLayout()

        Catch ex As Exception
            Call Comun.ControlErrores.Log(ex, CType(Me, Comun.ControlUX.GalvaraForm))
            Me.ResumeLayout()
        End Try
    End Sub

    Private Sub uxbtnLimpiar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnLimpiar.Click
        Try
            If (My.Computer.FileSystem.FileExists(GLOBAL_Ruta & "\Transferencias.xml")) Then
                My.Computer.FileSystem.DeleteFile(GLOBAL_Ruta & "\Transferencias.xml")
            End If

            ' Items are taken off the list only. The panel is rebuilt afterwards by
            ' OrdenarElementos, so the controls being read here stay in place during the loop.
            For i As Integer = FlowLayoutPanel1.Controls.Count - 1 To 0 Step -1
                If CType(FlowLayoutPanel1.Controls.Item(i), ProgresoTransferencia).Estado = ProgresoTransferencia.enumEstado.Finalizado Then
                    myListProcesoArchivo.Remove(CType(FlowLayoutPanel1.Controls.Item(i), ProgresoTransferencia))
                End If

            Next
            If myListProcesoArchivo.Count = 0 Then
                ' The panel is hidden once nothing remains. OrdenarElementos does not show it
                ' again.
                FlowLayoutPanel1.Visible = False
            End If
            OrdenarElementos()


        Catch ex As Exception
            Call Comun.ControlErrores.Log(ex, CType(Me, Comun.ControlUX.GalvaraForm))
        End Try
    End Sub

    Private Sub GestorArchivosForm_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Try

            ' Keeps every item matched to the new panel width after a resize, without rebuilding
            ' the panel.
            For Each ele As Control In FlowLayoutPanel1.Controls
                ele.Width = FlowLayoutPanel1.Width - 26
            Next

        Catch ex As Exception
            Call Comun.ControlErrores.Log(ex, CType(Me, Comun.ControlUX.GalvaraForm))
        End Try
    End Sub

    Private Sub GeneraTransferenciasXml()
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim sPersonalizado As String = "\Transferencias.xml"
            Dim sRuta As String = GLOBAL_Ruta & sPersonalizado

            Dim oDom As XmlDocument = New XmlDocument()
            ' The root Transferencias holds one Transferencia element per list item.
            ' LeerTransferenciasXml reads these same element names back as columns of a
            ' Transferencia table.
            Dim oElemBase As XmlNode = oDom.CreateElement("Transferencias")

            oDom.AppendChild(oElemBase)
            For i As Integer = 0 To myListProcesoArchivo.Count - 1
                Dim oElemTransferencia As XmlNode = oDom.CreateElement("Transferencia")

                Dim oElem As XmlNode = oDom.CreateElement("IdArchivo")
                oElem.InnerText = myListProcesoArchivo(i).IdArchivo
                oElemTransferencia.AppendChild(oElem)

                oElem = oDom.CreateElement("NombreArchivo")
                oElem.InnerText = myListProcesoArchivo(i).NombreArchivo
                oElemTransferencia.AppendChild(oElem)

                oElem = oDom.CreateElement("Origen")
                oElem.InnerText = myListProcesoArchivo(i).Origen
                oElemTransferencia.AppendChild(oElem)

                oElem = oDom.CreateElement("Destino")
                oElem.InnerText = myListProcesoArchivo(i).Destino
                oElemTransferencia.AppendChild(oElem)

                oElem = oDom.CreateElement("Subir")
                oElem.InnerText = myListProcesoArchivo(i).Subir
                oElemTransferencia.AppendChild(oElem)

                oElem = oDom.CreateElement("Tipo")
                ' Enums are stored as their integer values, so the reader can cast the number
                ' straight back.
                oElem.InnerText = CType(myListProcesoArchivo(i).Tipo, Integer)
                oElemTransferencia.AppendChild(oElem)

                oElem = oDom.CreateElement("Estado")
                oElem.InnerText = CType(myListProcesoArchivo(i).Estado, Integer)
                oElemTransferencia.AppendChild(oElem)

                oElem = oDom.CreateElement("Inicio")
                oElem.InnerText = myListProcesoArchivo(i).Inicio
                oElemTransferencia.AppendChild(oElem)

                oElem = oDom.CreateElement("Fin")
                oElem.InnerText = myListProcesoArchivo(i).Fin
                oElemTransferencia.AppendChild(oElem)

                oElem = oDom.CreateElement("Tamano")
                oElem.InnerText = myListProcesoArchivo(i).TamañoArchivo
                oElemTransferencia.AppendChild(oElem)

                oElemBase.AppendChild(oElemTransferencia)

            Next

            ' Overwrites any existing file. An empty list still writes the root element alone.
            oDom.Save(sRuta)

        Catch ex As Exception
            Call Comun.ControlErrores.Log(ex, CType(Me, Comun.ControlUX.GalvaraForm))
        End Try
    End Sub

    Public Sub LeerTransferenciasXml()
        Try
            Dim dt As New DataTable()
            Dim ds As New DataSet()

            bCargandoXml = True
            If (My.Computer.FileSystem.FileExists(GLOBAL_Ruta & "\Transferencias.xml")) Then
                ' DataSet inference reads every value as text, which is why each field below is
                ' converted, e.g. a Subir written as "True" becomes True through CBool.
                ds.ReadXml(GLOBAL_Ruta & "\Transferencias.xml")

                ' Skips restoring entirely when the file yields no Transferencia table.
                If Not ds.Tables("Transferencia") Is Nothing Then
                    ' Makes this form the shared GestorArchivosForm and an MDI child of the main
                    ' form before the transfers are rebuilt.
                    GestorArchivos.GestorArchivosForm = Me
                    GestorArchivos.myFlowLayoutPanel.Visible = True
                    GestorArchivos.GestorArchivosForm.MdiParent = GLOBAL_FormularioPrincipalInstancia

                    For Each record As DataRow In ds.Tables("Transferencia").Rows
                        Dim gestor As New GestorArchivos

                        gestor.IdRegistro = CType(record("IdArchivo"), Integer)
                        gestor.NombreArchivo = CStr(record("NombreArchivo"))
                        gestor.Origen = CStr(record("Origen"))
                        gestor.Destino = CStr(record("Destino"))
                        gestor.Subir = CBool(record("Subir"))
                        ' Table, field and key names are fixed here. They are not read from the
                        ' file.
                        gestor.Tabla = "Archivos"
                        gestor.Campo = "Archivo"
                        gestor.IdRegistroNombre = "IdArchivo"

                        gestor.Tipo = CType(record("Tipo"), ModuloArchivos.TipoModoGuardado)

                        ' Replaces the name set above: uploads use the Origen path and downloads
                        ' use Destino, e.g. Subir True with Origen C:\a.txt gives C:\a.txt.
                        gestor.NombreArchivo = CStr(IIf(CBool(record("Subir")) = True, record("Origen"), record("Destino")))
                        gestor.NombreArchivoValor = CStr(IIf(CBool(record("Subir")) = True, record("Origen"), record("Destino")))

                        ' An empty saved start or end time is replaced by the current time.
                        gestor.BarraProgreso.Inicio = CStr(IIf(CStr(record("Inicio")) = "", Now, record("Inicio")))
                        gestor.BarraProgreso.Fin = CStr(IIf(CStr(record("Fin")) = "", Now, record("Fin")))

                        gestor.BarraProgreso.Destino = CStr(record("Destino"))
                        gestor.BarraProgreso.Origen = CStr(record("Origen"))
                        gestor.BarraProgreso.Subir = CBool(record("Subir"))
                        gestor.BarraProgreso.IdArchivo = CInt(record("IdArchivo"))
                        gestor.BarraProgreso.NombreArchivo = CStr(IIf(CBool(record("Subir")) = True, record("Origen"), record("Destino")))
                        gestor.BarraProgreso.TamañoArchivo = CStr(record("Tamano"))

                        gestor.BarraProgreso.Icono = gestor.PonerIcono(CStr(IIf(CBool(record("Subir")) = True, record("Origen"), record("Destino"))))

                        ' A stored Estado of 1 calls Final with the saved end time, or the current
                        ' time if that was empty.
                        If CInt(record("Estado")) = 1 Then
                            gestor.Final(CDate(IIf(CStr(record("Fin")) = "", Now, record("Fin"))))
                        End If
                    Next
                End If

                ds = Nothing
                dt = Nothing

            End If
            bCargandoXml = False

        Catch ex As Exception
            ' Resets the flag on failure too, so CargandoXml never stays true after a read error.
            bCargandoXml = False
            Call Comun.ControlErrores.Log(ex, CType(Me, Comun.ControlUX.GalvaraForm))
        End Try
    End Sub

End Class
