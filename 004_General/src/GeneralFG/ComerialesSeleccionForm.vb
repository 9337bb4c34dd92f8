Namespace Global.GeneralFG

    ''' <summary>
    ''' Picks an academy (comercial) from the list the academy combos show, in the search form's
    ''' selection mode: Asignar, or Enter on the grid, closes it with the chosen one in IdComercial,
    ''' which stays readable after the form is disposed.
    ''' </summary>
    Public Class ComerialesSeleccionForm

        Private iIdComercial As Integer

        Public ReadOnly Property IdComercial As Integer
            Get
                Return iIdComercial
            End Get
        End Property

        Public Sub New()
            InitializeComponent()
            AddHandler CType(Me, Recursos.Comun.ControlUX.IRegistroSeleccionable).AsignacionCompletada, AddressOf AsignacionCompletada
        End Sub

        Public Overrides Sub EstablecerManejadoresAcciones()

            MyBase.EstablecerManejadoresAcciones()

            uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
            uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
            uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

        End Sub

        Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Recursos.Comun.Datos.GestorParametros, ByRef cadenaFiltrado As String)
            Try

                ' The same academies as ComunFG.Datos.CargaAcademias loads into the combos.
                If Recursos.Declaraciones.GLOBAL_IdTipoUsuario = BrataFen.Declaraciones.GLOBAL_TipoUsuario.CentralFETE Then
                    parametros.Add("@AcademiaFete", 1)
                End If

            Catch ex As Exception
                Recursos.Comun.ControlErrores.Log(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' The list is shown at once.
        ''' </summary>
        Public Overrides Sub PostInicializacion()
            Busqueda()
        End Sub

        Private Sub AsignacionCompletada(ByVal sender As Object, ByVal e As System.EventArgs)
            iIdComercial = IdRegistroSeleccionado
        End Sub

    End Class

End Namespace
