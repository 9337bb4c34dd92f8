Imports Recursos
Imports Recursos.Comun
Imports Recursos.ModuloArchivos

''' <summary>
''' The files list with a tree of the records related to the owners: ProcSelectArbolConsulta
''' (@IdTipoPropietario, @CadenaIdsPropietario) returns the tree rows (see ArbolConsultas), each
''' node being an owner of type IdTipo. Selecting a node lists that owner's files.
''' </summary>
Public Class Archivos2ModoArbolForm
    Inherits Archivos2Form

    Private WithEvents uxArbolConsulta As ArbolConsultas
    Private myNodoSeleccionado As ArbolConsultas.NodoArbol

    Public Property ProcSelectArbolConsulta As String = String.Empty

    Public Sub New()
        MyBase.New()
        uxArbolConsulta = New ArbolConsultas
        uxArbolConsulta.Name = "uxArbolConsulta"
        uxArbolConsulta.Dock = DockStyle.Left
        uxArbolConsulta.Width = 260
        uxToolStripContainer.ContentPanel.Controls.Add(uxArbolConsulta)
        uxgrd.Left = uxArbolConsulta.Width + 3
        uxgrd.Width = uxToolStripContainer.ContentPanel.ClientSize.Width - uxgrd.Left - 3
    End Sub

    Public Overrides Sub PostInicializacion()
        Try
            If ProcSelectArbolConsulta <> String.Empty Then
                uxArbolConsulta.TablaConsulta = Datos.Select(ProcSelectArbolConsulta, "@IdTipoPropietario", PropiedadesDatos.IdTipoPropietario, "@CadenaIdsPropietario", PropiedadesDatos.CadenaIdsPropietario)
                uxArbolConsulta.ExpandAll()
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
        MyBase.PostInicializacion()
    End Sub

    ''' <summary>
    ''' The selected node is the owner whose files are listed; with no node selected, the owners
    ''' of PropiedadesDatos.
    ''' </summary>
    Protected Overrides Function CogerPropietarios() As List(Of Propietario)
        If myNodoSeleccionado Is Nothing Then Return MyBase.CogerPropietarios()
        Return New List(Of Propietario) From {New Propietario With {.IdTipoPropietario = myNodoSeleccionado.Tipo.IdTipo, .IdPropietario = myNodoSeleccionado.Id}}
    End Function

    Private Sub uxArbolConsulta_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles uxArbolConsulta.AfterSelect
        Try
            myNodoSeleccionado = TryCast(e.Node, ArbolConsultas.NodoArbol)
            CargarArchivos()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
