Imports Recursos
Imports Recursos.Comun
Imports Recursos.Declaraciones

''' <summary>
''' The imports of a print origin (IdOrigenImpresion): reports whose external function reads a
''' file. Importar asks for the file and runs the selected report's function on it, as the
''' report engine runs external functions (ArgumentosFuncionExterna with the file as Ruta).
''' </summary>
Public Class InformesImportacionForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda20

    Public Property IdOrigenImpresion As Integer

    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()
        ' The base handlers are set first, then each of these four buttons gets this form's
        ' handler in its Tag. Importar is the only one defined here.
        uxToolStripButtonImportar.Tag = New EventHandler(AddressOf Importar)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
    End Sub

    Public Overrides Sub PostInicializacion()
        MyBase.PostInicializacion()
        ' A search runs as soon as the base initialisation ends, so the list is filled when the
        ' form opens, without pressing Buscar.
        Busqueda()
    End Sub

    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)
        parametros.Add("@IdOrigenImpresion", IdOrigenImpresion)
        ' A user whose name, in lower case, is not "control" also gets @Publicado = 1. The name
        ' "Control" or "CONTROL" therefore skips that filter too.
        If GLOBAL_UsuarioNombre.ToLower <> "control" Then parametros.Add("@Publicado", 1)
    End Sub

    Private Sub Importar(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim myRow As DataRow = ControlUX.CogeRegistroActual(uxgrd)
            If myRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Importar")
                Exit Sub
            End If
            ' The grid row only supplies IdInforme. Every function column used below
            ' (FuncionExterna, Ensamblado, CodigoFuncionExterna, Clase, Funcion) comes from this
            ' re-read row.
            Dim myDataRowInforme As DataRow = Datos.SelectRegistro("up_in_Informes_Select", "@IdInforme", myRow("IdInforme"))
            ' The form stops here, before any file is asked for, when the row is missing or
            ' FuncionExterna is null (read as 0) or anything other than 1.
            If myDataRowInforme Is Nothing OrElse CInt(Datos.IsNullOrNothing(myDataRowInforme("FuncionExterna"), 0)) <> 1 Then
                MsgBox("La importación seleccionada no tiene función de importación.", MsgBoxStyle.Information, "Importar")
                Exit Sub
            End If

            Dim sRuta As String
            Using myOpenFileDialog As New OpenFileDialog
                myOpenFileDialog.Title = Me.Text
                ' Cancelling leaves before the wait cursor is set, so nothing needs restoring.
                If myOpenFileDialog.ShowDialog <> DialogResult.OK Then Exit Sub
                sRuta = myOpenFileDialog.FileName
            End Using

            Me.Cursor = Cursors.WaitCursor
            Dim myEnsamblado As Reflection.Assembly
            ' With no source code stored, the assembly named in Ensamblado is loaded from the
            ' GLOBAL_Ruta folder. Otherwise the stored code is compiled at run time, and a null
            ' reference list is passed as an empty string.
            If Datos.IsNullOrNothingOrEmpty(myDataRowInforme("CodigoFuncionExterna")) Then
                myEnsamblado = Reflection.Assembly.LoadFrom(GLOBAL_Ruta & "\" & CStr(myDataRowInforme("Ensamblado")))
            Else
                myEnsamblado = WindowsAPI.CompilarCodigoFuente(CStr(Datos.IsNullOrNothing(myDataRowInforme("ReferenciasFuncionExterna"), String.Empty)), CStr(myDataRowInforme("CodigoFuncionExterna")))
            End If
            Dim myObjeto As Object = Nothing
            Dim myTipo As Type = Nothing
            WindowsAPI.CogerObjetosParaInvocacion(myEnsamblado, myObjeto, myTipo, CStr(myDataRowInforme("Clase")), Nothing)
            Dim myArgumentos As New ImpresionInformes2.ArgumentosFuncionExterna(New List(Of DataRow), sRuta, False)
            ' Funcion is called as a public static method of the Clase type, with one argument: an
            ' empty row list and the chosen file as its path.
            myTipo.InvokeMember(CStr(myDataRowInforme("Funcion")), Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.InvokeMethod, Nothing, myEnsamblado, New Object() {myArgumentos})
            Me.Cursor = Cursors.Default
            MsgBox("La importación ha finalizado.", MsgBoxStyle.Information, "Importar")
        Catch ex As Exception
            ' Any failure, from reading the row to the external call itself, resets the cursor and
            ' is logged. The completion message shows only when the call returns normally.
            Me.Cursor = Cursors.Default
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
