#Region "Imports"

Imports Recursos.Comun
Imports System.Windows.Forms
Imports System.IO
#End Region

Namespace ImpresionInformes2

''' <summary>
''' Report handler for Word documents (.doc, .docx), working like the Excel handler. Writing makes a
''' working copy, and print, view and save use FileInfoGuardado.
''' </summary>
Public Class ManejadorInformeWord
    Inherits ManejadorInforme

    ''' <summary>
    ''' False because there is no in-memory object; the state is the working file path.
    ''' </summary>
    Public Overrides ReadOnly Property EscribeEnMemoria As Boolean
        Get
            Return False
        End Get
    End Property

#Region "Constructores"
    Public Sub New(ByRef objetoImpresion As ImpresionInformes2)
        MyBase.New(objetoImpresion)
        myExtensionesSoportadas.Add(".doc")
        myExtensionesSoportadas.Add(".docx")
    End Sub
#End Region

#Region "Funciones"

#Region "Leer/Imprimir/Visualizar/Guardar"

#Region "Escribir"
    ''' <summary>
    ''' Must run before the other steps, which read the FileInfoGuardado set by GuardarCopia.
    ''' </summary>
    Protected Overrides Sub EscribirInterno(ByRef informe As Informe)
        GuardarCopia(informe)
    End Sub
#End Region

#Region "Visualizar"

    ''' <summary>
    ''' Opens the working document by path in a new MDI child window.
    ''' </summary>
    Protected Overrides Sub VisualizarInterno(ByRef informe As Informe)
        Dim visualizador As VisualizadorForm
        visualizador = New VisualizadorForm

        visualizador.MdiParent = GLOBAL_FormularioPrincipalInstancia

        visualizador.Ruta = informe.FileInfoGuardado.FullName

        visualizador.Show()


    End Sub
#End Region

#Region "Imprimir"

    ''' <summary>
    ''' Resolves the printer from the configured name first, then the system default. If both are
    ''' empty, it shows a warning and does not print.
    ''' </summary>
    Protected Overrides Sub ImprimirInterno(ByRef informe As Informe)

        'Mejora propuesta en v.2.9.2 Pasarle el nombre de la impresora
        Dim configuracionImprimir As ConfiguracionImprimir
        Dim nombreImpresora As String

        configuracionImprimir = Me.myObjetoImpresion.ConfiguracionImprimir

        If String.IsNullOrEmpty(configuracionImprimir.Impresora) Then
            Dim nombreImpresoraPorDefecto As String
            nombreImpresoraPorDefecto = WindowsAPI.CogerImpresoraPorDefecto()

            If String.IsNullOrEmpty(nombreImpresoraPorDefecto) Then
                MsgBox("No hay impresora predeterminada.", MsgBoxStyle.Exclamation, "Imprimir")
                Exit Sub
            Else
                nombreImpresora = nombreImpresoraPorDefecto
            End If
        Else
            nombreImpresora = configuracionImprimir.Impresora
        End If

        ' Prints the working copy through ImprimirWord with the configured copies and collation.
        Impresiones.ImprimirWord(informe.FileInfoGuardado.FullName, nombreImpresora, configuracionImprimir.Copias, configuracionImprimir.Intercalar)
    End Sub

#End Region

#Region "Guardar copia de seguridad"

    ''' <summary>
    ''' For a writable Informe, copies the file beside the original and keeps its extension; for
    ''' example, C:\Informes\Carta.docx becomes C:\Informes\Carta + suffix + .docx. Otherwise the
    ''' original is used in place.
    ''' </summary>
    Public Overrides Sub GuardarCopia(ByRef informe As Informe)
        Dim configuracionGuardar As ConfiguracionGuardar
        Dim fi As FileInfo
        Dim rutaArchivo As String

        configuracionGuardar = Me.myObjetoImpresion.ConfiguracionGuardar

        fi = informe.FileInfo

        If informe.Escribible Then
            rutaArchivo = fi.DirectoryName & "\" & fi.Name.Replace(fi.Extension, String.Empty) & Office.GeneraNombreArchivo & fi.Extension


            ' One copy per Informe: a second call with FileInfoGuardado set does nothing, and
            ' CopyFile throws if the target exists.
            If informe.FileInfoGuardado Is Nothing Then
                My.Computer.FileSystem.CopyFile(informe.FileInfo.FullName, rutaArchivo)
                informe.FileInfoGuardado = New FileInfo(rutaArchivo)
            End If
        Else
            rutaArchivo = informe.FileInfo.FullName
            informe.FileInfoGuardado = informe.FileInfo
        End If

    End Sub


#End Region

#Region "Guardar definitivo"

    ''' <summary>
    ''' Guarda el informe.
    ''' </summary>
    ''' <remarks>
    ''' Se podría haber creado otra función que dependa de myObjetoImpresión pero no me parece tan 
    ''' fácil de implementar.
    ''' </remarks>
    Protected Overrides Sub GuardarInterno(ByRef informe As Informe)
        Dim configuracionGuardar As ConfiguracionGuardar
        configuracionGuardar = Me.myObjetoImpresion.ConfiguracionGuardar

        ' There are three outcomes. FormatoOrigen stores or opens the Word copy, PDF prints it to
        ' a printer found by "PDF", and anything else does nothing. GuardarCopia is not called
        ' here, so Escribir must have set FileInfoGuardado.
        If configuracionGuardar.OpcionesGuardarComo = OpcionesGuardarComo.FormatoOrigen Then
            If configuracionGuardar.UsarModuloArchivos Then
                ' Stops with a warning when IdTipoPropietario equals its type's default. Otherwise
                ' the record id comes from the first record's CampoId column.
                If Me.myObjetoImpresion.IdTipoPropietario = Nothing Then
                    MsgBox("No se ha suministrado el IdTipoPropietario.", MsgBoxStyle.Exclamation, "Guardar")
                    Exit Sub
                Else
                    informe.AsignarEnModuloArchivos(Me.myObjetoImpresion.ConfiguracionModuloArchivos.IdTipoPropietario,
                                                    Me.myObjetoImpresion.ConfiguracionModuloArchivos.IdArchivoTipo,
                                                    informe.ListaRegistros(0).Item(Me.myObjetoImpresion.CampoId),
                                                    String.Empty, informe.FileInfoGuardado.FullName)
                End If
            Else
                Select Case configuracionGuardar.AccionGuardar
                    Case ConfiguracionGuardar.TipoAccionGuardar.AbrirDirectamente
                        ' Opens the copy through the shell with its associated program.
                        Dim processInicio As New Process
                        processInicio.StartInfo.FileName = informe.FileInfoGuardado.FullName
                        processInicio.StartInfo.UseShellExecute = True
                        WindowsAPI.PrepararAperturaConProgramaAsociado(processInicio.StartInfo)
                        processInicio.Start()
                    Case ConfiguracionGuardar.TipoAccionGuardar.AbrirDialogo
                        Dim sfdGuardar As New SaveFileDialog

                        sfdGuardar.Title = "Guardar archivo " & informe.FileInfo.Name
                        sfdGuardar.AddExtension = True
                        ' The filter follows the original's extension; for example, .doc gives
                        ' "Documento de Word (*.doc) | *.doc". The copy overwrites the chosen
                        ' file.
                        sfdGuardar.Filter = "Documento de Word (*" & informe.FileInfo.Extension & ") | *" & informe.FileInfo.Extension
                        sfdGuardar.FileName = informe.FileInfoGuardado.Name

                        If sfdGuardar.ShowDialog = Windows.Forms.DialogResult.OK Then
                            My.Computer.FileSystem.CopyFile(informe.FileInfoGuardado.FullName, sfdGuardar.FileName, True)
                        End If
                        sfdGuardar.Dispose()
                    Case Else
                        'No hay acción definida, no se hace nada.
                End Select
            End If
        ElseIf configuracionGuardar.OpcionesGuardarComo = OpcionesGuardarComo.PDF Then
            ' 0 copies and collation True are passed as given.
            Impresiones.ImprimirWord(informe.FileInfoGuardado.FullName, WindowsAPI.BuscarNombreImpresora("PDF"), 0, True)
        End If

    End Sub
#End Region
#End Region

#End Region

End Class

End Namespace
