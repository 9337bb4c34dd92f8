''' <summary>
''' Search form over the up_ExportacionesUsuario procedures set in the designer, filtered by name
''' and source screen.
''' </summary>
Public Class ExportacionesUsuarioForm
    Inherits Comun.ControlUX.GalvaraFormBusqueda20

    ''' <summary>
    ''' Set these before the form initialises. PostInicializacion and CogeFormularioAccion read
    ''' them.
    ''' </summary>
    Public Property DataTableGeneral As DataTable
    Public Property DataGridGeneral As DataGridView
    Public Property NombreFormularioProcedencia As String
    Public Property IconoFormularioProcedencia As String

    Public Overrides Sub PreInicializacion()

    End Sub

    ''' <summary>
    ''' Establece los Manejadores de las acciones que podrá realizar el usuario.
    ''' (Aquí se enlaza qué método va a ser invocado cuando se dispare cada acción, sea por menú, por teclado o
    ''' por la barra de botones)
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()

        ' Each button's Tag holds the handler for its action.
        uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
        uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
        uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
        uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

    End Sub

    ''' <summary>
    ''' Post-Inicialización, con la carga del grid ya efectuada, se puede aquí tratar el grid, contenedores, etc.
    ''' !!Sobreescribir si se van a hacer cosas!!
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub PostInicializacion()
        ' Runs after the base post-initialisation, so the grid is already loaded.
        MyBase.PostInicializacion()

        ' Set NombreFormularioProcedencia before this runs. A non-empty value turns on the
        ' Formulario filter with that name and disables it, so the list stays tied to the calling
        ' screen. It then searches at once. Nothing or an empty string leaves the filter free, and
        ' no search runs.
        If Not String.IsNullOrEmpty(NombreFormularioProcedencia) Then
            uxfltFormulario.Checked = True
            uxfltFormulario.Valor = NombreFormularioProcedencia
            uxfltFormulario.Enabled = False

            Busqueda()
        End If
    End Sub

#Region "Métodos (Form en modo Modificación)"
    ''' <summary>
    ''' Creación del formulario de Modificación
    ''' (Redefinir si se ha creado un formulario propio de modificación, exclusivo del
    ''' módulo, heredado el format estándar "GalvaraFormModificacion")
    ''' MUY IMPORTANTE: se tiene que retornar el formulario al llamante (Return)
    ''' </summary>
    ''' <remarks></remarks>
    ''' <example>Sólo hay que redefinir el formulario a mostrar
    ''' Dim frmTipoTarea As New TiposTareasModiForm
    ''' Return frmTipoTarea</example>
    Public Overrides Function CogeFormularioAccion(ByVal tipoAccion As Recursos.Comun.ControlUX.TipoAccionEstandarFormulario) As Comun.ControlUX.GalvaraFormModi20
        ' Creación del formulario
        Dim myForm As New ExportacionesUsuarioModiForm
        ' Asignación de los datos del Alta que realiza la carga
        myForm.DataTableGeneral = DataTableGeneral
        ' The edit form gets the same table and grid properties as this form, so it works on the
        ' caller's data.
        myForm.DataGridGeneral = DataGridGeneral
        ' Esta parte del código servirá para pasar los datos necesarios desde la Alta a la Modificación
        myForm.NombreFormularioProcedencia = Me.NombreFormularioProcedencia
        ' The source screen's name and icon go along so the edit form keeps the caller's context.
        myForm.IconoFormularioProcedencia = Me.IconoFormularioProcedencia

        ' Must return the form, as the summary requires.
        Return myForm
    End Function

#End Region

#Region "Metodos (Form heredado por ACTIVE REPORT)"

    ''' <summary>
    ''' Obtiene la información de los diferentes campos de filtros que hay en la carga ligera.
    ''' El usuario debe implementar éste método para cada objeto que quiera cargar información sobre los
    ''' propios objetos que hay en la pantalla de la aplicación y que se usarán filtros para cargar algún
    ''' formulario filtrado con todos los datos que pasaríamos por parámetro. Para darle información a los
    ''' ActiveReport, hay que rellenar dos valores:
    ''' - parametros:
    '''   Se van dando valores a la lista que se pasa por parámetro, según el tipo de dato del campo
    '''   que tenemos
    '''        parametros.Add("nombre_campo", GestorParametros.TipoParametroSQL.TextoCadena,dato_cadena)
    '''   Esta llamada al método parametros.Add puede repetirse tantas veces como sea necesario.
    ''' - cadenaFiltrado:
    '''   Dado que no todos los objetos tienen porqué soportar el gestor de parámetros del generador de consultas
    '''   creado para el sistema, fué necesario un informe en el cual la carga se hacía a través de crystal reports
    '''   y por tanto, hubo que crear este campo de texto que debe tener cada filtro en su clase  que debe tener
    '''   en ningún momento tipos de datos los costantes, sólo debe darle contenido, como por ejemplo.
    '''        cadenaFiltrado &= uxfltNombre.CheckBox.Text & HISTRING_EN_RECURSOS & uxcbxEmpresa.Text
    '''   Este concatenado de la cadena puede repetirse tantas veces como sea necesario para informar.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Comun.Datos.GestorParametros, ByRef cadenaFiltrado As String)
    End Sub

#End Region

#Region "Métodos Sin Implementación"

    ''' <summary>
    ''' Este método puede sobreescribirse para definir una funcionalidad personalizada en la Carga
    ''' de los datos del formulario.
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks>Sobreescribir si es necesario</remarks>
    Public Overrides Function CargarDatos(id As Object) As Object
        ' Returns Nothing; there is no custom load here.
        Return Nothing
    End Function

    ''' <summary>
    ''' Este método puede sobreescribirse para ejecutar código al acabar la Carga de los datos en el formulario.
    ''' </summary>
    ''' <remarks>Sobreescribir si es necesario</remarks>
    Public Overrides Sub DespuesCargarDatos()
    End Sub

    Public Overrides Function ComprobacionEliminar() As Boolean
        ' Always returns True, so this form never blocks a delete.
        Return True
    End Function

    Public Overrides Sub EliminarPersonalizado(id As Integer)

    End Sub

#End Region

End Class
