Imports Recursos
Imports Recursos.Comun
Imports Recursos.ModuloArchivos

''' <summary>
''' The files of several owners in one window: each files window of ListaArchivosForm on a tab of
''' its own, named after the owner at the same place in ListaPropiedadesDatosArchivosForm
''' (CadenaNombresPropietario). The framework opens it by name from General.dll when a search form
''' gives a list of owners (InformacionArchivos.ListaPropiedadesArchivoForm).
''' </summary>
Public Class Archivos2MultipleForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm

    Private uxTabControl As TabControl

#Region "Propiedades"
    ''' <summary>
    ''' The owners (PropiedadesDatosBusqueda), in the order of ListaArchivosForm.
    ''' </summary>
    Public Property ListaPropiedadesDatosArchivosForm As List(Of Object)

    ''' <summary>
    ''' The files windows (Archivos2Form and its kinds), one for each owner.
    ''' </summary>
    Public Property ListaArchivosForm As List(Of Object)
#End Region

    Public Sub New()
        MyBase.New()
        uxTabControl = New TabControl
        uxTabControl.Name = "uxTabControl"
        uxTabControl.Dock = DockStyle.Fill
        Me.Controls.Add(uxTabControl)
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.MinimumSize = New System.Drawing.Size(480, 320)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "Archivos2MultipleForm"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Tag = "CarpetaAmarilla16"
        Me.Text = "Archivos"
    End Sub

    ''' <summary>
    ''' Puts each files window on its tab; an edit window it opens is modal.
    ''' </summary>
    Private Sub Archivos2MultipleForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            For i As Integer = 0 To ListaArchivosForm.Count - 1
                Dim myPagina As Control = New TabPage(CType(ListaPropiedadesDatosArchivosForm(i), PropiedadesDatosBusqueda).CadenaNombresPropietario)
                Dim myFormulario As ControlUX.GalvaraFormBusqueda20 = CType(ListaArchivosForm(i), ControlUX.GalvaraFormBusqueda20)
                uxTabControl.TabPages.Add(CType(myPagina, TabPage))
                ' Each window is shown on its tab while that tab is the visible one.
                uxTabControl.SelectedTab = CType(myPagina, TabPage)
                ControlUX.AcoplarFormularioAControl(myPagina, myFormulario)
            Next
            If uxTabControl.TabCount > 0 Then uxTabControl.SelectedIndex = 0
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
