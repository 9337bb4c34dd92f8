Imports Recursos
Imports Recursos.Comun
Imports Recursos.Declaraciones

''' <summary>
''' The application's manuals: the reports of the print origin InformacionInformes.IdOrigenImpresion
''' (the main menu sets 110). Ver opens the selected manual.
''' </summary>
Public Class ManualesAplicacionForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda20

    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()
        ' Ver takes over its button alongside the usual exit, filter and search handlers.
        uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
    End Sub

    Public Overrides Sub PostInicializacion()
        MyBase.PostInicializacion()
        ' Searching right after initialisation fills the list when the form opens.
        Busqueda()
    End Sub

    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)
        ' The origin comes from InformacionInformes, not from the form, so it has to be set there
        ' before the first search.
        parametros.Add("@IdOrigenImpresion", InformacionInformes.IdOrigenImpresion)
        ' Only published manuals, except for the master user, as with the reports.
        If GLOBAL_UsuarioNombre.ToLower <> "control" Then parametros.Add("@Publicado", 1)
    End Sub

    ''' <summary>
    ''' Writes the selected manual to the temporary folder and shows it.
    ''' </summary>
    Public Overrides Sub Ver(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim myRow As DataRow = ControlUX.CogeRegistroActual(uxgrd)
            If myRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Ver")
                Exit Sub
            End If
            ' The list row only gives IdInforme; the stored file and its name come from the full
            ' report row. A row whose Informe binary is null is treated as a missing manual.
            Dim myDataRowInforme As DataRow = Datos.SelectRegistro("up_in_Informes_Select", "@IdInforme", myRow("IdInforme"))
            If myDataRowInforme Is Nothing OrElse myDataRowInforme("Informe") Is DBNull.Value Then
                MsgBox("No existe el manual seleccionado.", MsgBoxStyle.Information, "Ver")
                Exit Sub
            End If

            ' The file is written to an Informes subfolder of the temporary folder, which is
            ' created on first use. It is named after the Nombre column.
            Dim sCarpeta As String = WindowsAPI.CogerCarpetaTemporalGalvara & "\Informes"
            If Not IO.Directory.Exists(sCarpeta) Then IO.Directory.CreateDirectory(sCarpeta)
            Dim sRuta As String = sCarpeta & "\" & Datos.CogeTextoSinNulos(myDataRowInforme("Nombre"))
            Datos.ConvertirBinarioEnArchivo(sRuta, CType(myDataRowInforme("Informe"), Byte()))

            ' The viewer opens as an MDI child of the main window. It gets the written path, with
            ' CargarProceso and EliminarArchivoAlCerrar set.
            Dim myVisualizadorForm As New VisualizadorForm
            myVisualizadorForm.Ruta = sRuta
            myVisualizadorForm.CargarProceso = True
            myVisualizadorForm.EliminarArchivoAlCerrar = True
            myVisualizadorForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myVisualizadorForm.Show()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
