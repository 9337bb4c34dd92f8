' A search form that lists action plans for either a managed document or a required course
' documentation item, depending on which id the caller sets before the base form initializes.
' PreInicializacion chooses the stored procedure and id parameter names used by the base search
' and its query thread. PostInicializacion then sets up the filter control for the same case,
' fills it from a single-row lookup, locks it and runs the search. If both ids are positive, the
' documentation settings are applied second and win, and PostInicializacion searches twice. The
' remaining overrides add no filters, load no record and delete nothing.
Imports Recursos.Comun.ControlesUsuario
Imports Recursos.Comun.ControlUX
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Datos


Public Class DocumentosDocumentacionAsignacionForm
    Inherits Comun.ControlUX.GalvaraFormBusqueda20

    ''' <summary>
    ''' A value of zero or less leaves the document mode unselected.
    ''' </summary>
    Private iIdDocumentoGestion As Integer
    ''' <summary>
    ''' A value of zero or less leaves the documentation mode unselected.
    ''' </summary>
    Private iIdDocumentacion As Integer

    Property IdDocumentoGestion() As Integer
        Get
            Return iIdDocumentoGestion
        End Get
        Set(ByVal value As Integer)
            iIdDocumentoGestion = value
        End Set
    End Property

    Property IdDocumentacion() As Integer
        Get
            Return iIdDocumentacion
        End Get
        Set(ByVal value As Integer)
            iIdDocumentacion = value
        End Set
    End Property

    ''' <summary>
    ''' If neither id is positive, ProcSelect and the name properties keep whatever values they
    ''' already had.
    ''' </summary>
    Overrides Sub PreInicializacion()
        Try
            If iIdDocumentoGestion > 0 Then
                Me.ProcSelect = "up_fx_DocumentosGestion_Select_PlanesAcciones"
                Me.NombreId = "@IdDocumentoGestion"
                Me.NombreIdRegistro = "IdDocumentoGestion"
            End If
            If iIdDocumentacion > 0 Then
                Me.ProcSelect = "up_fx_Documentacion_Select_PlanesAcciones"
                Me.NombreId = "@IdDocumentacionNecesariaCurso"
                Me.NombreIdRegistro = "IdDocumentacionNecesariaCurso"
            End If
            ' This runs after both branches so the query thread always uses the procedure just
            ' chosen for ProcSelect.
            myThreadConsulta.NombreProcedimiento = Me.ProcSelect
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()
        ' The handlers are kept in each button's Tag and are assigned after the base call, so
        ' these are the ones left in place.
        Me.uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        Me.uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        Me.uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
    End Sub

    Overrides Sub PostInicializacion()
        Try

            If iIdDocumentoGestion > 0 Then
                'Cargamos la documentación
                Me.uxfltDocumentoDocumentacion.TextoTextBox = "Documento"
                Me.uxfltDocumentoDocumentacion.ProcSelect = "up_DocumentosGestion_Select"
                Me.uxfltDocumentoDocumentacion.MiembroValor = "iddocumentogestion"
                Me.uxfltDocumentoDocumentacion.MiembroMostrar = "nombredocumento"
                Me.uxfltDocumentoDocumentacion.NombreParametroFiltrado = "nombredocumento"
                Me.uxfltDocumentoDocumentacion.NombreParametro = "@IdDocumentoGestion"
                ' The lookup is by the id passed in, and only the first row is read. With no rows,
                ' the filter keeps the label text and its previous Valor.
                Dim dtDoc As DataTable = Comun.Datos.Select(Me.uxfltDocumentoDocumentacion.ProcSelect, Me.uxfltDocumentoDocumentacion.NombreParametro, Me.iIdDocumentoGestion)
                If dtDoc.Rows.Count > 0 Then
                    Me.uxfltDocumentoDocumentacion.TextoTextBox = CStr(dtDoc.Rows(0)(Me.uxfltDocumentoDocumentacion.MiembroMostrar))
                    Me.uxfltDocumentoDocumentacion.Valor = CInt(dtDoc.Rows(0)(Me.uxfltDocumentoDocumentacion.MiembroValor))
                End If
                ' The filter is checked and disabled so the search stays limited to this id, and
                ' Busqueda lists the results right away.
                Me.uxfltDocumentoDocumentacion.Checked = True
                Me.uxfltDocumentoDocumentacion.Enabled = False
                Me.Busqueda()
            End If

            If iIdDocumentacion > 0 Then
                'Cargamos la documentación
                Me.uxfltDocumentoDocumentacion.TextoTextBox = "Documentacion"
                Me.uxfltDocumentoDocumentacion.ProcSelect = "up_fx_DocumentacionNecesariaCurso_Select"
                Me.uxfltDocumentoDocumentacion.MiembroValor = "iddocumentacionnecesariacurso"
                Me.uxfltDocumentoDocumentacion.MiembroMostrar = "nombre"
                Me.uxfltDocumentoDocumentacion.NombreParametroFiltrado = "nombre"
                Me.uxfltDocumentoDocumentacion.NombreParametro = "@IdDocumentacionNecesariaCurso"
                ' This mirrors the document branch but uses the documentation lookup, with
                ' "nombre" as the display column.
                Dim dtDoc As DataTable = Comun.Datos.Select(Me.uxfltDocumentoDocumentacion.ProcSelect, Me.uxfltDocumentoDocumentacion.NombreParametro, Me.iIdDocumentacion)
                If dtDoc.Rows.Count > 0 Then
                    Me.uxfltDocumentoDocumentacion.TextoTextBox = CStr(dtDoc.Rows(0)(Me.uxfltDocumentoDocumentacion.MiembroMostrar))
                    Me.uxfltDocumentoDocumentacion.Valor = CInt(dtDoc.Rows(0)(Me.uxfltDocumentoDocumentacion.MiembroValor))
                End If
                Me.uxfltDocumentoDocumentacion.Checked = True
                Me.uxfltDocumentoDocumentacion.Enabled = False
                Me.Busqueda()
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Every action type gets a plain base modification form.
    ''' </summary>
    Overrides Function CogeFormularioAccion(ByVal tipoAccion As Recursos.Comun.ControlUX.TipoAccionEstandarFormulario) As Recursos.Comun.ControlUX.GalvaraFormModi20
        Return New Recursos.Comun.ControlUX.GalvaraFormModi20
    End Function


    ''' <summary>
    ''' No extra parameters or filter text are added, so only the locked filter limits the results.
    ''' </summary>
    Overrides Sub CogeInformacionFiltros(ByRef parametros As Recursos.Comun.Datos.GestorParametros, ByRef cadenaFiltrado As String)

    End Sub

    ''' <summary>
    ''' No record is loaded for any id.
    ''' </summary>
    Overrides Function CargarDatos(ByVal id As Object) As Object
        Return Nothing
    End Function


    Overrides Sub DespuesCargarDatos()

    End Sub


    ''' <summary>
    ''' The delete check always passes, and EliminarPersonalizado below does no work.
    ''' </summary>
    Overrides Function ComprobacionEliminar() As Boolean
        Return True
    End Function

    Overrides Sub EliminarPersonalizado(ByVal id As Integer)

    End Sub


End Class
