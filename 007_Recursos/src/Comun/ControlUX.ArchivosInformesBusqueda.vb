' Handles the file and report buttons of the search form GalvaraFormBusqueda by opening viewer,
' upload and report-printing forms. These forms live in General.dll under GLOBAL_Ruta:
' InstanciarObjetoSinReferencia creates each one by type name, and GetProperty(...).SetValue
' configures it before it is shown. Every handler reads the same shared state: the grid
' myDataGridView, the id column NombreIdRegistro, and the settings objects myInformacionArchivos,
' myInformacionInformes and myInformacionAvisos. File handlers pass comma-joined id and name lists
' built from the grid, while report handlers pass a DataTable of grid rows together with this
' search form itself. In every handler, properties are set before Show, and any exception goes to
' Log instead of escaping.
Imports System.Web.Mail
Imports CrystalDecisions.Shared
Imports Recursos.ModuloArchivos
Imports CrystalDecisions.CrystalReports.Engine
Imports Impresiones
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports Recursos.Archivos


Namespace Comun

Partial Public Class ControlUX

#Region "Formulario Busqueda"
    Partial Public Class GalvaraFormBusqueda
        Inherits GalvaraForm
        Implements IFormularioActualizable
        Implements IRegistroSeleccionable

#Region "Propiedades y Atributos del Modulo de Archivos"

#End Region


#Region "Propiedades y Atributos del Modulo de Informes"

#End Region

#Region "Propiedades y Atributos del Modulo de Avisos"

#End Region

#Region "Manejo Archivos"

        ''' <summary>
        ''' Procedmiento al hacer clic sobre el botón de archivo para ver todos los archivos del registro
        ''' Instancia el objeto formulario Archivos2 en modo visor.
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
      
        Public Overridable Sub myBotonVerArchivosMiniaturas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myBotonVerArchivosMiniaturas.Click

            ' Crea el objeto formulario Archivos2 en modo visor.
            Dim myArchivos2ModoVisorFormReflexion As Object = Nothing
            ' InstanciarObjetoSinReferencia fills this together with the form object. Every
            ' GetProperty call below goes through this Type, so it must be set before any property
            ' is assigned. In the multiple-forms branch, the same variable is passed again on each
            ' loop pass.
            Dim myArchivos2ModoVisorFormTypeReflexion As Type = Nothing
            Dim myPropiedades As Recursos.ModuloArchivos.PropiedadesDatosBusqueda

            Try
                ' There are two modes. With no preset ListaPropiedadesArchivoForm, one viewer is
                ' opened for the grid. With a preset list, one viewer is built per list entry, and
                ' all of them are handed to a single container form.
                If myInformacionArchivos.ListaPropiedadesArchivoForm Is Nothing Then
                    ' This row serves only as a guard; the owner ids sent to the viewer come from
                    ' CreaListaEnteros over a grid column, not from this row.
                    Dim myOrigenRegistro As System.Data.DataRow = CogeRegistroActual(myDataGridView)

                    If myOrigenRegistro Is Nothing Then
                        MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Ver archivos en miniatura")
                    Else
                        ' OrElse stops before the row is indexed when NombreIdRegistro is empty.
                        ' IsNull maps a database null to 0, so a DBNull id is rejected the same
                        ' way as an id of 0, and a non-numeric id makes CInt throw into the Catch.
                        If NombreIdRegistro = String.Empty OrElse CInt(IsNull(myOrigenRegistro(NombreIdRegistro), 0)) = 0 Then
                            MsgBox("No se puede mostrar los archivos relacionados con el registro.", MsgBoxStyle.Information, "Módulo de archivos")
                        Else

                            ' Instancia el formulario.
                            myArchivos2ModoVisorFormReflexion = New Object
                            ' The placeholder object and the Type variable are passed in to be
                            ' filled with an Archivos2ModoVisorForm instance and its Type; the
                            ' later CType to Form relies on that.
                            InstanciarObjetoSinReferencia(myArchivos2ModoVisorFormReflexion, myArchivos2ModoVisorFormTypeReflexion, GLOBAL_Ruta & "\" & "General.dll", "Archivos2ModoVisorForm")

                            ' Establece las propiedades del control archivos miniaturas, para la carga de archivos de página 
                            ' y otros parametros de visualización.

                            myPropiedades = New PropiedadesDatosBusqueda

                            ' The owner type and field id come straight from
                            ' myInformacionArchivos. The two lists below fall back to this form's
                            ' own column names when the module settings give none.
                            With myPropiedades
                                .IdTipoPropietario = myInformacionArchivos.IdTipoPropietario
                                .IdCampoEspecificoTipoPropietarioArchivosTipos = myInformacionArchivos.IdCampoEspecificoTipoPropietarioArchivosTipos
                                ' IsNullOrNothing turns a missing NombreValorModuloArchivos into
                                ' an empty string, so both Nothing and an empty value select
                                ' NombreIdRegistro. With NombreValorModuloArchivos set to
                                ' "IdCliente", for example, the list is built from that column
                                ' instead.
                                If CStr(IsNullOrNothing(myInformacionArchivos.NombreValorModuloArchivos, String.Empty)) = String.Empty Then
                                    ' CreaListaEnteros joins the values of the named grid column
                                    ' with commas; the same separator and final True argument are
                                    ' used in every call in this file.
                                    .CadenaIdsPropietario = CreaListaEnteros(myDataGridView, NombreIdRegistro, ",", True)
                                Else
                                    .CadenaIdsPropietario = CreaListaEnteros(myDataGridView, myInformacionArchivos.NombreValorModuloArchivos, ",", True)
                                End If
                                ' The display names follow the same fallback:
                                ' NombreMostrarModoSeleccion is used unless
                                ' NombreMostrarModuloArchivos is set.
                                If CStr(IsNullOrNothing(myInformacionArchivos.NombreMostrarModuloArchivos, String.Empty)) = String.Empty Then
                                    .CadenaNombresPropietario = CreaListaEnteros(myDataGridView, NombreMostrarModoSeleccion, ",", True)
                                Else
                                    .CadenaNombresPropietario = CreaListaEnteros(myDataGridView, myInformacionArchivos.NombreMostrarModuloArchivos, ",", True)
                                End If
                            End With
                            ' Activa el envío de propiedades usando una unico objeto de propiedades.
                            myArchivos2ModoVisorFormTypeReflexion.GetProperty("PropiedadesDatos").SetValue(myArchivos2ModoVisorFormReflexion, myPropiedades, Nothing)

                            ' Asigna el formulario padre.
                            CType(myArchivos2ModoVisorFormReflexion, Form).MdiParent = GLOBAL_FormularioPrincipalInstancia
                            ' Visualiza el formulario.
                            CType(myArchivos2ModoVisorFormReflexion, Form).Show()

                        End If

                    End If
                Else

                    ' The container is created once per click and made an MDI child before any
                    ' viewer is attached to it.
                    Dim myArchivos2MultiplesFormReflexion As Object = New Object
                    Dim myArchivos2MultiplesFormTypeReflexion As Type = Nothing
                    Dim myListaArchivos As New List(Of Object)


                    ' The container's Type is kept in its own variable because the loop below
                    ' reuses the viewer Type variable on every pass.
                    InstanciarObjetoSinReferencia(myArchivos2MultiplesFormReflexion, myArchivos2MultiplesFormTypeReflexion, GLOBAL_Ruta & "\" & "General.dll", "Archivos2MultipleForm")
                    CType(myArchivos2MultiplesFormReflexion, Form).MdiParent = GLOBAL_FormularioPrincipalInstancia

                    ' Each list entry yields a fresh viewer instance and a fresh
                    ' PropiedadesDatosBusqueda. The viewers therefore share no properties object
                    ' with each other or with the list entries passed to the container at the end.
                    For Each myPropiedadesArchivo As PropiedadesDatosBusqueda In myInformacionArchivos.ListaPropiedadesArchivoForm
                        ' Instancia el formulario.
                        myArchivos2ModoVisorFormReflexion = New Object
                        InstanciarObjetoSinReferencia(myArchivos2ModoVisorFormReflexion, myArchivos2ModoVisorFormTypeReflexion, GLOBAL_Ruta & "\" & "General.dll", "Archivos2ModoVisorForm")
                        ' Establece las propiedades del control archivos miniaturas, para la carga de archivos de página 
                        ' y otros parametros de visualización.

                        myPropiedades = New PropiedadesDatosBusqueda

                        ' Six fields are copied one by one from the entry; any other field of
                        ' PropiedadesDatosBusqueda stays at its default on the new object.
                        With myPropiedadesArchivo
                            myPropiedades.CadenaIdsPropietario = .CadenaIdsPropietario
                            myPropiedades.IdPropietario = .IdPropietario
                            myPropiedades.IdTipoPropietario = .IdTipoPropietario
                            myPropiedades.NombrePropietario = .NombrePropietario
                            myPropiedades.CadenaNombresPropietario = .CadenaNombresPropietario
                            myPropiedades.IdCampoEspecificoTipoPropietarioArchivosTipos = .IdCampoEspecificoTipoPropietarioArchivosTipos

                            ' Activa el envío de propiedades usando una unico objeto de propiedades.
                            myArchivos2ModoVisorFormTypeReflexion.GetProperty("PropiedadesDatos").SetValue(myArchivos2ModoVisorFormReflexion, myPropiedades, Nothing)
                        End With

                        ' Viewers are neither given an MDI parent nor shown in this method; they
                        ' are only collected for the container's ListaArchivosForm property.
                        myListaArchivos.Add(myArchivos2ModoVisorFormReflexion)
                    Next
                    ' Crea la lista de propiedades archivos del formFolio padre.
                    Dim myListaPropiedadesDatosArchivos As New List(Of Object)

                    ' myPropiedades is reused as the loop variable here. The original list
                    ' entries, not the copies made above, are gathered into a List(Of Object) for
                    ' the container.
                    For Each myPropiedades In myInformacionArchivos.ListaPropiedadesArchivoForm
                        myListaPropiedadesDatosArchivos.Add(myPropiedades)
                    Next

                    ' Both lists are assigned before Show. They match by position: entry n of
                    ' ListaPropiedadesDatosArchivosForm produced viewer n of ListaArchivosForm,
                    ' since both loops walk the same list in the same order.
                    myArchivos2MultiplesFormTypeReflexion.GetProperty("ListaPropiedadesDatosArchivosForm").SetValue(myArchivos2MultiplesFormReflexion, myListaPropiedadesDatosArchivos, Nothing)
                    myArchivos2MultiplesFormTypeReflexion.GetProperty("ListaArchivosForm").SetValue(myArchivos2MultiplesFormReflexion, myListaArchivos, Nothing)
                    CType(myArchivos2MultiplesFormReflexion, Form).Show()

                End If

            Catch ex As Exception
                ' Any failure ends here and is passed to Log with this form, with nothing
                ' rethrown. This includes a property name the loaded type lacks, because
                ' GetProperty then returns Nothing and the SetValue call throws.
                Log(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Procemiendo al hacer clic sobre el botón de nuevo archivo para cargar un nuevo archivo.
        ''' Instancia al objeto formulario 
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Public Overridable Sub myBotonNuevoArchivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myBotonNuevoArchivo.Click

            Dim myArchivos2Form As Form
            Dim myArchivos2FormReflexion As Object = Nothing
            Dim myArchivos2FormTypeReflexion As Type = Nothing
            Dim myPropiedades As PropiedadesDatosModi

            ' Unlike the viewer handler, this one always works from the current row and has no
            ' multiple-forms mode. It opens Archivos2ReducidoModiForm with a PropiedadesDatosModi
            ' object.
            Try
                ' A row must be current and carry a nonzero id before a file can be attached to
                ' it.
                Dim myOrigenRegistro As System.Data.DataRow = CogeRegistroActual(myDataGridView)
                If myOrigenRegistro Is Nothing Then
                    MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Nuevo archivo")
                Else
                    ' This is the same guard as in the viewer handler: an empty NombreIdRegistro
                    ' short-circuits before the row is indexed, and a null id counts as 0.
                    If NombreIdRegistro = String.Empty OrElse CInt(IsNull(myOrigenRegistro(NombreIdRegistro), 0)) = 0 Then
                        MsgBox("No se puede asignar un nuevo archivo.", MsgBoxStyle.Information, "Módulo de archivos")
                    Else

                        ' Instancia el formulario.
                        InstanciarObjetoSinReferencia(myArchivos2FormReflexion, myArchivos2FormTypeReflexion, GLOBAL_Ruta & "\" & "General.dll", "Archivos2ReducidoModiForm")

                        ' Establece las propiedades del control archivos miniaturas, para la carga de archivos de página 
                        ' y otros parametros de visualización.

                        myPropiedades = New PropiedadesDatosModi

                        ' These properties are filled exactly like the viewer's
                        ' PropiedadesDatosBusqueda, so any change to the column fallback rules
                        ' needs to be made in both handlers to keep them consistent.
                        With myPropiedades
                            .IdTipoPropietario = myInformacionArchivos.IdTipoPropietario
                            .IdCampoEspecificoTipoPropietarioArchivosTipos = myInformacionArchivos.IdCampoEspecificoTipoPropietarioArchivosTipos
                            If CStr(IsNullOrNothing(myInformacionArchivos.NombreValorModuloArchivos, String.Empty)) = String.Empty Then
                                .CadenaIdsPropietario = CreaListaEnteros(myDataGridView, NombreIdRegistro, ",", True)
                            Else
                                .CadenaIdsPropietario = CreaListaEnteros(myDataGridView, myInformacionArchivos.NombreValorModuloArchivos, ",", True)
                            End If
                            If CStr(IsNullOrNothing(myInformacionArchivos.NombreMostrarModuloArchivos, String.Empty)) = String.Empty Then
                                .CadenaNombresPropietario = CreaListaEnteros(myDataGridView, NombreMostrarModoSeleccion, ",", True)
                            Else
                                .CadenaNombresPropietario = CreaListaEnteros(myDataGridView, myInformacionArchivos.NombreMostrarModuloArchivos, ",", True)
                            End If
                        End With
                        ' Activa el envío de propiedades usando una unico objeto de propiedades.
                        myArchivos2FormTypeReflexion.GetProperty("PropiedadesDatos").SetValue(myArchivos2FormReflexion, myPropiedades, Nothing)

                        ' Asigna el formulario padre.
                        myArchivos2Form = CType(myArchivos2FormReflexion, Form)
                        ' The form becomes a child of the main MDI window before Show, so it opens
                        ' inside that window.
                        myArchivos2Form.MdiParent = GLOBAL_FormularioPrincipalInstancia
                        ' Visualiza el formulario.
                        myArchivos2Form.Show()

                    End If
                End If
            Catch ex As Exception
                ' Exceptions from reflection or from the grid lookups are logged with this form
                ' and not rethrown.
                Log(ex, Me)
            End Try

        End Sub

#End Region

#Region "Impresion Informes "

        ''' <summary>
        ''' This overridable hook returns Nothing in this base form, and none of the handlers here
        ''' call it; a derived search form that needs a report DataSet has to override it and call
        ''' it itself.
        ''' </summary>
        Public Overridable Function CargarDataSetInformes() As DataSet

            Return Nothing

        End Function


        ''' <summary>
        ''' Procedimiento al hacer clic sobre el botón de Informes Básico
        ''' Instancia el formulario de Impresion Informes
        ''' y gestiona los elementos de la grid.
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>

        Public Overridable Sub myBotonInformesBasico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myBotonInformesBasico.Click


            ' This holds the table from CogeDataTableRegistrosSeleccionados that is handed to the
            ' ImpresionInformes object. It is replaced by an empty table with the grid's column
            ' names when that call returns Nothing.
            Dim myDataTableElementosDataGridView As DataTable

            Try

                ' Three objects are built and chained. ImpresionInformes holds the data and
                ' settings, InformesImpresion2Form receives it together with the grid, and
                ' InformesImpresionBasicoForm receives that form.
                Dim myImpresionInformesBasicoFormReflexion As Object = Nothing
                Dim myImpresionInformes2FormReflexion As Object = Nothing
                Dim myImpresionInformes3FormReflexion As Object = Nothing
                Dim myImpresionInformes2TypeReflexion As Type = Nothing
                Dim myImpresionInformes3TypeReflexion As Type = Nothing
                Dim myImpresionInformesBasicoTypeReflexion As Type = Nothing

                ' Coge el DataTable de la DataGrid.
                myDataTableElementosDataGridView = CogeDataTableRegistrosSeleccionados(myDataGridView)

                ' When no table comes back, an empty table is built with one column per grid
                ' column, named by its DataPropertyName, so the printing object still gets a
                ' schema. A grid with columns bound to Id and Nombre, for example, yields a table
                ' with columns Id and Nombre and zero rows.
                If myDataTableElementosDataGridView Is Nothing Then
                    myDataTableElementosDataGridView = New DataTable
                    For myIndiceColumna As Integer = 0 To myDataGridView.ColumnCount - 1
                        myDataTableElementosDataGridView.Columns.Add(myDataGridView.Columns(myIndiceColumna).DataPropertyName)
                    Next
                End If

                ' Instancia el formulario ImpresionBasicoForm a mostrar.
                InstanciarObjetoSinReferencia(myImpresionInformesBasicoFormReflexion, myImpresionInformesBasicoTypeReflexion, GLOBAL_Ruta & "\" & "General.dll", "InformesImpresionBasicoForm")

                ' Instancia el formulario 2.
                InstanciarObjetoSinReferencia(myImpresionInformes2FormReflexion, myImpresionInformes2TypeReflexion, GLOBAL_Ruta & "\" & "General.dll", "InformesImpresion2Form")

                ' Instancia el Objeto Impresión de Informes.
                InstanciarObjetoSinReferencia(myImpresionInformes3FormReflexion, myImpresionInformes3TypeReflexion, GLOBAL_Ruta & "\" & "General.dll", "ImpresionInformes")

                ' Passing Me gives the printing object a reference back to this search form.
                myImpresionInformes3TypeReflexion.GetProperty("FormularioBusqueda").SetValue(myImpresionInformes3FormReflexion, Me, Nothing)
                myImpresionInformes3TypeReflexion.GetProperty("IdOrigenImpresion").SetValue(myImpresionInformes3FormReflexion, myInformacionInformes.IdOrigenImpresion, Nothing)
                myImpresionInformes3TypeReflexion.GetProperty("DataTableElementosOrigen").SetValue(myImpresionInformes3FormReflexion, myDataTableElementosDataGridView, Nothing)
                myImpresionInformes3TypeReflexion.GetProperty("CampoValorId").SetValue(myImpresionInformes3FormReflexion, NombreIdRegistro, Nothing)
                myImpresionInformes3TypeReflexion.GetProperty("ConcatenarCampoValorId").SetValue(myImpresionInformes3FormReflexion, myInformacionInformes.ConcatenarCampoValorId, Nothing)

                ' IdSociedad is set only when a company filter combo exists; otherwise the
                ' printing object keeps whatever value it already has.
                If Me.myInformacionInformes.FiltroComboSociedad IsNot Nothing Then
                    myImpresionInformes3TypeReflexion.GetProperty("IdSociedad").SetValue(myImpresionInformes3FormReflexion, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
                End If

                ' These two owner type ids come from the files and notices settings, not from the
                ' report settings.
                myImpresionInformes3TypeReflexion.GetProperty("IdTipoPropietario").SetValue(myImpresionInformes3FormReflexion, myInformacionArchivos.IdTipoPropietario, Nothing)
                myImpresionInformes3TypeReflexion.GetProperty("IdTipoPropietarioRegistroAvisos").SetValue(myImpresionInformes3FormReflexion, myInformacionAvisos.IdTipoPropietario, Nothing)
                myImpresionInformes3TypeReflexion.GetProperty("CampoValorEmail").SetValue(myImpresionInformes3FormReflexion, myInformacionInformes.CampoEmail, Nothing)
                myImpresionInformes3TypeReflexion.GetProperty("CampoIdentificador").SetValue(myImpresionInformes3FormReflexion, myInformacionInformes.CampoIdentificador, Nothing)
                ' Establece las propiedades al formulario del Informe.
                myImpresionInformes2TypeReflexion.GetProperty("MostrarOpcionesInformesPersonalizados").SetValue(myImpresionInformes2FormReflexion, myInformacionInformes.MostrarOpcionesInformesPersonalizados, Nothing)
                ' The grid itself is passed to form 2 in addition to the table given to the
                ' printing object.
                myImpresionInformes2TypeReflexion.GetProperty("DataGridView").SetValue(myImpresionInformes2FormReflexion, myDataGridView, Nothing)
                myImpresionInformes2TypeReflexion.GetProperty("ImpresionInformes").SetValue(myImpresionInformes2FormReflexion, myImpresionInformes3FormReflexion, Nothing)

                ' The form is kept in a field, replacing any reference from an earlier click. The
                ' basic form receives this same instance through its myInformesImpresion2Form
                ' property just below.
                Me.myImpresionInformes2Form = CType(myImpresionInformes2FormReflexion, Form)

                ' Instancia el Valor del Miembro de Respaldo para la asignación del Galvara Form Impresión Informes.
                myImpresionInformesBasicoTypeReflexion.GetProperty("myInformesImpresion2Form").SetValue(myImpresionInformesBasicoFormReflexion, Me.myImpresionInformes2Form, Nothing)
                ' Instancia el Valor del Miembro de Respaldo para la asignación del Galvara Form Impresión Informes.
                Me.myImpresionInformesBasicoForm = CType(myImpresionInformesBasicoFormReflexion, Form)
                ' Muestra el Formulario.
                Me.myImpresionInformesBasicoForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                ' Form 2 is not shown here; only the basic form is opened. It is always made an
                ' MDI child of the main window, unlike in myBotonInformes_Click, which checks
                ' Me.MdiParent first.
                Me.myImpresionInformesBasicoForm.Show()


            Catch ex As Exception
                ' Errors are logged and swallowed, so a failure partway through leaves the objects
                ' created so far unshown.
                Log(ex, Me)
            End Try

        End Sub


        ''' <summary>
        ''' Procedimiento al hacer clic sobre el botón de informes
        ''' Instancia el formulario de Impresion Informes.
        ''' y gestiona los elementos de la grid.
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>

        Public Overridable Sub myBotonInformes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myBotonInformes.Click

            Dim myDataTableElementosDataGridView As DataTable

            Try

                ' UsarVersion2 chooses between two printing paths. False builds ImpresionInformes
                ' and InformesImpresion2Form by reflection. True builds a typed
                ' Recursos.ImpresionInformes2.ImpresionInformes2 object and loads only
                ' InformesImpresion3Form by reflection.
                If myInformacionInformes.UsarVersion2 = False Then

                    Dim myImpresionInformes2FormReflexion As Object = Nothing
                    Dim myImpresionInformes3FormReflexion As Object = Nothing
                    Dim myImpresionInformes2TypeReflexion As Type = Nothing
                    Dim myImpresionInformes3TypeReflexion As Type = Nothing

                    ' Coge el DataTable de la DataGrid.
                    myDataTableElementosDataGridView = CogeDataTableRegistrosSeleccionados(myDataGridView)

                    ' This uses the same empty-table fallback as the basic report handler: a
                    ' grid-shaped schema with no rows.
                    If myDataTableElementosDataGridView Is Nothing Then
                        myDataTableElementosDataGridView = New DataTable
                        For myIndiceColumna As Integer = 0 To myDataGridView.ColumnCount - 1
                            myDataTableElementosDataGridView.Columns.Add(myDataGridView.Columns(myIndiceColumna).DataPropertyName)
                        Next
                    End If

                    ' Instancia el formulario 2.
                    InstanciarObjetoSinReferencia(myImpresionInformes2FormReflexion, myImpresionInformes2TypeReflexion, GLOBAL_Ruta & "\" & "General.dll", "InformesImpresion2Form")

                    ' Instancia el Objeto Impresión de Informes.
                    InstanciarObjetoSinReferencia(myImpresionInformes3FormReflexion, myImpresionInformes3TypeReflexion, GLOBAL_Ruta & "\" & "General.dll", "ImpresionInformes")

                    ' These assignments match the basic handler one for one; the difference from
                    ' that handler lies only in how the form is shown.
                    myImpresionInformes3TypeReflexion.GetProperty("FormularioBusqueda").SetValue(myImpresionInformes3FormReflexion, Me, Nothing)
                    myImpresionInformes3TypeReflexion.GetProperty("IdOrigenImpresion").SetValue(myImpresionInformes3FormReflexion, myInformacionInformes.IdOrigenImpresion, Nothing)
                    myImpresionInformes3TypeReflexion.GetProperty("DataTableElementosOrigen").SetValue(myImpresionInformes3FormReflexion, myDataTableElementosDataGridView, Nothing)
                    myImpresionInformes3TypeReflexion.GetProperty("CampoValorId").SetValue(myImpresionInformes3FormReflexion, NombreIdRegistro, Nothing)
                    myImpresionInformes3TypeReflexion.GetProperty("ConcatenarCampoValorId").SetValue(myImpresionInformes3FormReflexion, myInformacionInformes.ConcatenarCampoValorId, Nothing)

                    If Me.myInformacionInformes.FiltroComboSociedad IsNot Nothing Then
                        myImpresionInformes3TypeReflexion.GetProperty("IdSociedad").SetValue(myImpresionInformes3FormReflexion, myInformacionInformes.FiltroComboSociedad.Valor, Nothing)
                    End If

                    myImpresionInformes3TypeReflexion.GetProperty("IdTipoPropietario").SetValue(myImpresionInformes3FormReflexion, myInformacionArchivos.IdTipoPropietario, Nothing)
                    myImpresionInformes3TypeReflexion.GetProperty("IdTipoPropietarioRegistroAvisos").SetValue(myImpresionInformes3FormReflexion, myInformacionAvisos.IdTipoPropietario, Nothing)
                    myImpresionInformes3TypeReflexion.GetProperty("CampoValorEmail").SetValue(myImpresionInformes3FormReflexion, myInformacionInformes.CampoEmail, Nothing)
                    myImpresionInformes3TypeReflexion.GetProperty("CampoIdentificador").SetValue(myImpresionInformes3FormReflexion, myInformacionInformes.CampoIdentificador, Nothing)
                    ' Establece las propiedades al formulario del Informe.
                    myImpresionInformes2TypeReflexion.GetProperty("MostrarOpcionesInformesPersonalizados").SetValue(myImpresionInformes2FormReflexion, myInformacionInformes.MostrarOpcionesInformesPersonalizados, Nothing)
                    myImpresionInformes2TypeReflexion.GetProperty("DataGridView").SetValue(myImpresionInformes2FormReflexion, myDataGridView, Nothing)
                    myImpresionInformes2TypeReflexion.GetProperty("ImpresionInformes").SetValue(myImpresionInformes2FormReflexion, myImpresionInformes3FormReflexion, Nothing)

                    ' When this search form is itself an MDI child, the report form joins the main
                    ' MDI window; otherwise it opens as a top-level window with its own taskbar
                    ' button.
                    Me.myImpresionInformes2Form = CType(myImpresionInformes2FormReflexion, Form)
                    ' Muestra el Formulario.
                    If Not Me.MdiParent Is Nothing Then
                        Me.myImpresionInformes2Form.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    Else
                        Me.myImpresionInformes2Form.ShowInTaskbar = True
                    End If

                    Me.myImpresionInformes2Form.Show()


                Else
                    Dim myImpresionInformes3FormReflection As Object = Nothing
                    Dim myImpresionInformes3TypeReflection As Type = Nothing
                    ' On this path the printing object is a compiled type, so its members are set
                    ' directly and checked at compile time; only the form still comes from
                    ' General.dll.
                    Dim myImpresionInformes3 As New Recursos.ImpresionInformes2.ImpresionInformes2

                    Dim myDataTable As DataTable

                    myDataTable = CogeDataTableRegistrosSeleccionados(myDataGridView)

                    If myDataTable Is Nothing Then
                        myDataTable = New DataTable
                        For myIndiceColumna As Integer = 0 To myDataGridView.ColumnCount - 1
                            myDataTable.Columns.Add(myDataGridView.Columns(myIndiceColumna).DataPropertyName)
                        Next
                    End If

                    ' The form's Type is filled here and used only for the three property
                    ' assignments below.
                    InstanciarObjetoSinReferencia(myImpresionInformes3FormReflection,
                                                myImpresionInformes3TypeReflection,
                                                GLOBAL_Ruta & "\" & "General.dll",
                                                "InformesImpresion3Form")

                    ' The typed object uses different member names for the same values: CampoId
                    ' takes NombreIdRegistro, ConcatenarCampoId takes the concatenate flag, and
                    ' CampoCodigo takes CampoIdentificador.
                    myImpresionInformes3.FormularioBusqueda = Me
                    myImpresionInformes3.IdOrigenImpresion = myInformacionInformes.IdOrigenImpresion
                    myImpresionInformes3.IdTipoPropietario = myInformacionArchivos.IdTipoPropietario
                    myImpresionInformes3.DataTableElementosOrigen = myDataTable
                    myImpresionInformes3.CampoId = NombreIdRegistro
                    myImpresionInformes3.ConcatenarCampoId = myInformacionInformes.ConcatenarCampoValorId
                    myImpresionInformes3.CampoCodigo = myInformacionInformes.CampoIdentificador

                    If Me.myInformacionInformes.FiltroComboSociedad IsNot Nothing Then
                        ' CInt converts the combo value to an Integer; a value that is not numeric
                        ' throws and is logged by the Catch.
                        myImpresionInformes3.IdSociedad = CInt(myInformacionInformes.FiltroComboSociedad.Valor)
                    End If

                    ' The email field and notices owner type go into the ConfiguracionEnviar
                    ' sub-object rather than top-level properties, so that object must already
                    ' exist once ImpresionInformes2 is constructed.
                    myImpresionInformes3.ConfiguracionEnviar.IdTipoPropietarioRegistroAviso = myInformacionAvisos.IdTipoPropietario
                    myImpresionInformes3.ConfiguracionEnviar.CampoEmail = myInformacionInformes.CampoEmail

                    ' Establece las propiedades al formulario del Informe.
                    myImpresionInformes3TypeReflection.GetProperty("MostrarOpcionesInformesPersonalizados").SetValue(myImpresionInformes3FormReflection, myInformacionInformes.MostrarOpcionesInformesPersonalizados, Nothing)
                    myImpresionInformes3TypeReflection.GetProperty("DataGridView").SetValue(myImpresionInformes3FormReflection, myDataGridView, Nothing)
                    ' The typed object reaches the form through a property named
                    ' ImpresionInformes, the same name the version-1 form uses.
                    myImpresionInformes3TypeReflection.GetProperty("ImpresionInformes").SetValue(myImpresionInformes3FormReflection, myImpresionInformes3, Nothing)

                    ' The form is stored in the same myImpresionInformes2Form field as on the
                    ' other path, so the field holds whichever report form was opened last.
                    Me.myImpresionInformes2Form = CType(myImpresionInformes3FormReflection, Form)

                    ' Muestra el Formulario.

                    If Not Me.MdiParent Is Nothing Then
                        Me.myImpresionInformes2Form.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    Else
                        Me.myImpresionInformes2Form.ShowInTaskbar = True
                    End If

                    Me.myImpresionInformes2Form.Show()
                End If

            Catch ex As Exception
                ' Failures on either path, including the CInt conversion or a missing property
                ' name, are logged with this form and not rethrown.
                Log(ex, Me)
            End Try

        End Sub


#End Region


    End Class
#End Region

End Class
End Namespace
