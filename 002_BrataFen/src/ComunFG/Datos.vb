' Loads lookup lists from the database through stored procedures and, when asked, binds them to
' Windows Forms list controls. Many lookups come as three overloads: one binds a ComboBox, one
' binds a ListBox inside BeginUpdate/EndUpdate, and one only returns the DataTable. The list
' loaders return the filled table in every case, so a caller that binds a control can still read
' the rows. Each query runs on the shared connection from GLOBAL_Conexion.CogeConexion. The year
' loader makes a second query through CargaAnoActual to preselect a year, and the documentation
' loaders go through one private method that sends only the filters it is given.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Recursos.Declaraciones
Imports DatosComun = Recursos.Comun.Datos

Namespace ComunFG

Partial Public Class Datos

    Public Const IdPaisEspana As Integer = 60

#Region "Carga combos"

#Region "Modulos"

    ''' <summary>
    ''' Returns the modules procedure's result as is, with no parameters and no control binding; the
    ''' table's columns are whatever the procedure returns.
    ''' </summary>
    Public Shared Function CargaModulos() As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "TelrivelGestion_Modulo_Select"
        ' The connection is attached but not opened here; every loader in this class relies on
        ' Fill to open it.
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        ' Fill opens the shared connection if it is closed and puts it back in its earlier state
        ' afterwards, so callers need not open it first; a database error surfaces here as a
        ' SqlException.
        adapter.Fill(cargaTabla)
        Return cargaTabla
    End Function

#End Region

#Region "Configuracion"

    ''' <summary>
    ''' Same pattern as CargaModulos for the configuration procedure: no parameters, and the table
    ''' is returned unbound.
    ''' </summary>
    Public Shared Function CargaConfiguracion() As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "TelrivelGestion_Configuracion_Select"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)
        Return cargaTabla
    End Function

#End Region

#Region "Provincia"

    ''' <summary>
    ''' Binds provinces to a ComboBox, showing Nombre and carrying IdProvincia as the selected
    ''' value. The control is passed ByRef but never reassigned, so the caller's reference is
    ''' unchanged.
    ''' </summary>
    Public Shared Function CargaProvincia(ByRef comboBox As ComboBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "NordeLorEditorial_Provincia_Select"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        ' DisplayMember and ValueMember are set before DataSource so that the control picks up the
        ' named columns as the data arrives, rather than binding first and rebinding when the
        ' members change.
        comboBox.DisplayMember = "Nombre"
        comboBox.ValueMember = "IdProvincia"
        comboBox.DataSource = cargaTabla

        ' The guard is needed because setting SelectedIndex to 0 on an empty list raises
        ' ArgumentOutOfRangeException; with no rows the control is left with no selection.
        If cargaTabla.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' ListBox version of the province loader, with the same procedure, columns and first-row
    ''' selection as the ComboBox version.
    ''' </summary>
    Public Shared Function CargaProvincia(ByRef listBox As ListBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "NordeLorEditorial_Provincia_Select"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        ' BeginUpdate stops the ListBox from repainting while its three binding properties change;
        ' EndUpdate then redraws it once.
        listBox.BeginUpdate()
        listBox.DisplayMember = "Nombre"
        listBox.ValueMember = "IdProvincia"
        listBox.DataSource = cargaTabla
        listBox.EndUpdate()

        ' Same empty-table guard as the ComboBox overload, applied after the list has been
        ' redrawn.
        If cargaTabla.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' Returns the province table without binding, for callers that need the rows themselves.
    ''' </summary>
    Public Shared Function CargaProvincia() As DataTable

        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "NordeLorEditorial_Provincia_Select"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        Return cargaTabla
    End Function

#End Region

#Region "Departamento Personal"

    ''' <summary>
    ''' Binds personnel departments to a ComboBox with nombredep shown and iddepartamentopersonal as
    ''' value; the same procedure backs all three department overloads.
    ''' </summary>
    Public Shared Function CargaDepartamentoPersonal(ByRef comboBox As ComboBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_DepartamentosPersonal_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        comboBox.DisplayMember = "nombredep"
        comboBox.ValueMember = "iddepartamentopersonal"
        comboBox.DataSource = cargaTabla

        If cargaTabla.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' ListBox version of the department loader; binding is wrapped in BeginUpdate/EndUpdate and
    ''' the first row is selected when any exist.
    ''' </summary>
    Public Shared Function CargaDepartamentoPersonal(ByRef listBox As ListBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_DepartamentosPersonal_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        listBox.BeginUpdate()
        listBox.DisplayMember = "nombredep"
        listBox.ValueMember = "iddepartamentopersonal"
        listBox.DataSource = cargaTabla
        listBox.EndUpdate()

        If cargaTabla.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' Unbound department loader: returns the same rows the two bound overloads display.
    ''' </summary>
    Public Shared Function CargaDepartamentoPersonal() As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_DepartamentosPersonal_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        Return cargaTabla
    End Function

#End Region

#Region "Academias"

    ''' <summary>
    ''' Binds academies to a ComboBox with nombre shown and idcomercial as value, after applying the
    ''' user-type rule described below.
    ''' </summary>
    Public Shared Function CargaAcademias(ByRef comboBox As ComboBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Academias_Select_Corto"

        ' @AcademiaFete = 1 is added only for user type CentralFETE. For every other user type the parameter
        ' is not sent, and the procedure runs with whatever default it declares. The same rule is
        ' repeated in all three CargaAcademias overloads, so a change here must be made in each of
        ' them.
        If GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.CentralFETE Then
            ' The value 1 goes through the (name, value) SqlParameter constructor, so the
            ' parameter's SQL type is inferred from that Integer.
            command.Parameters.Add(New SqlClient.SqlParameter("@AcademiaFete", 1))
        End If

        ' The optional parameter and the connection can be set in either order; both only need to
        ' be in place before Fill runs.
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        comboBox.DisplayMember = "nombre"
        comboBox.ValueMember = "idcomercial"
        comboBox.DataSource = cargaTabla
        If cargaTabla.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' ListBox version of the academy loader with the same procedure and columns as the ComboBox
    ''' version.
    ''' </summary>
    Public Shared Function CargaAcademias(ByRef listBox As ListBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Academias_Select_Corto"

        ' Same CentralFETE condition as in the ComboBox overload, so both lists show the same
        ' academies for a given user type.
        If GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.CentralFETE Then
            command.Parameters.Add(New SqlClient.SqlParameter("@AcademiaFete", 1))
        End If

        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        listBox.BeginUpdate()
        listBox.DisplayMember = "nombre"
        listBox.ValueMember = "idcomercial"
        listBox.DataSource = cargaTabla
        listBox.EndUpdate()

        If cargaTabla.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' Unbound academy loader; it applies the same user-type condition, so its rows match what the
    ''' bound overloads would show.
    ''' </summary>
    Public Shared Function CargaAcademias() As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Academias_Select_Corto"

        If GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.CentralFETE Then
            command.Parameters.Add(New SqlClient.SqlParameter("@AcademiaFete", 1))
        End If

        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        Return cargaTabla
    End Function

#End Region

#Region "Lugares"

    ''' <summary>
    ''' Binds the places for one idComercial to a ComboBox, with nombre shown and idlugar as value.
    ''' idComercial is passed ByRef but only read, never written back.
    ''' </summary>
    Public Shared Function CargaLugares(ByRef comboBox As ComboBox, ByRef idComercial As Long) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Lugares_Select_Corto"
        ' @IdComercial is always sent, so a 0 goes to the procedure as 0 rather than being left
        ' out; which rows that yields is up to the procedure.
        command.Parameters.Add(New SqlClient.SqlParameter("@IdComercial", idComercial))
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        comboBox.DisplayMember = "nombre"
        comboBox.ValueMember = "idlugar"
        comboBox.DataSource = cargaTabla
        If cargaTabla.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    Public Shared Function CargaLugares(ByRef listBox As ListBox, ByRef idComercial As Long) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Lugares_Select_Corto"
        command.Parameters.Add(New SqlClient.SqlParameter("@IdComercial", idComercial))
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        listBox.BeginUpdate()
        listBox.DisplayMember = "nombre"
        listBox.ValueMember = "idlugar"
        listBox.DataSource = cargaTabla
        listBox.EndUpdate()

        If cargaTabla.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' Unbound places loader for one idComercial, returning the table without touching any control.
    ''' </summary>
    Public Shared Function CargaLugares(ByRef idComercial As Long) As DataTable
        Dim cargaTabla As New DataTable
        Dim gestParams As DatosComun.GestorParametros
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        gestParams = New DatosComun.GestorParametros
        gestParams.Add("@idcomercial", idComercial)

        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Lugares_Select_Corto"

        ' This command parameter carries idComercial to the procedure exactly as in the bound
        ' overloads, so all three return the same rows for the same id.
        command.Parameters.Add(New SqlClient.SqlParameter("@IdComercial", idComercial))
        command.Connection = GLOBAL_Conexion.CogeConexion
        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        Return cargaTabla
    End Function

#End Region

#Region "Documentación"

    Private Shared Function CargaDocumentacion(ByVal idCurso As Long, ByVal idTipo As Long, ByVal cadenaIdsCursos As String) As DataTable
        Dim gestParams As New DatosComun.GestorParametros

        ' Only Nothing leaves @CadenaIdsCursos out; an empty string is not Nothing, so it is still
        ' sent.
        If Not (cadenaIdsCursos Is Nothing) Then gestParams.Add("@CadenaIdsCursos", cadenaIdsCursos)
        ' Zero means no single course. For example, idCurso 15 with idTipo 2 sends @IdCurso=15 and
        ' @IdDocumentacionNecesariaCursoTipo=2 and no course list.
        If idCurso <> 0 Then gestParams.Add("@IdCurso", idCurso)
        gestParams.Add("@IdDocumentacionNecesariaCursoTipo", idTipo)

        Return DatosComun.Select("up_fx_Documentacion_Select_PorCurso", gestParams)
    End Function

    Public Shared Function CargaDocumentacion(ByVal idCurso As Long, ByVal idTipo As Long) As DataTable
        Return CargaDocumentacion(idCurso, idTipo, Nothing)
    End Function

    Public Shared Function CargaDocumentacion(ByVal cadenaIdsCursos As String, ByVal idTipo As Long) As DataTable
        Return CargaDocumentacion(0, idTipo, cadenaIdsCursos)
    End Function


#Region "Tipos de documentos"
    ''' <summary>
    ''' Binds document types to a ComboBox with idtipodocumento as value and selects the first row
    ''' when the table is not empty.
    ''' </summary>
    Public Shared Function CargaDocumentoTipo(ByRef comboBox As ComboBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_TiposDocumentos_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        comboBox.DisplayMember = "Tipodocumento"
        comboBox.ValueMember = "idtipodocumento"
        comboBox.DataSource = cargaTabla
        If cargaTabla.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' ListBox version of the document type loader, using the same procedure and value column as
    ''' the ComboBox version.
    ''' </summary>
    Public Shared Function CargaDocumentoTipo(ByRef listBox As ListBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_TiposDocumentos_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        listBox.BeginUpdate()
        listBox.DisplayMember = "TipoDocumento"
        listBox.ValueMember = "idtipodocumento"
        listBox.DataSource = cargaTabla
        listBox.EndUpdate()

        If cargaTabla.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' Unbound document type loader, returning the same rows the bound overloads display.
    ''' </summary>
    Public Shared Function CargaDocumentoTipo() As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_TiposDocumentos_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        Return cargaTabla
    End Function

#End Region

#Region "Tipos de documentacion"

    ''' <summary>
    ''' Loads the required-documentation type list for a ComboBox only; there are no ListBox or
    ''' unbound overloads for this list.
    ''' </summary>
    Public Shared Function CargaDocumentacionNecesariaCusosTipos(ByRef comboBox As ComboBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_DocumentacionNecesariaCursoTipos_Select"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        ' As in the other loaders, the table is filled before any binding property is set, so the
        ' control never sees a half-filled source.
        adapter.Fill(cargaTabla)

        comboBox.DisplayMember = "nombretipo"
        comboBox.ValueMember = "iddocumentacionnecesariacursotipo"
        comboBox.DataSource = cargaTabla
        If cargaTabla.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

#End Region

#Region "Extensiones"
    ''' <summary>
    ''' Binds file extensions to a ComboBox with Extension shown and idextension as value.
    ''' </summary>
    Public Shared Function CargaExtensiones(ByRef comboBox As ComboBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Extensiones_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        comboBox.DisplayMember = "Extension"
        comboBox.ValueMember = "idextension"
        comboBox.DataSource = cargaTabla
        If cargaTabla.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' ListBox version of the extension loader with the same columns, repaint suspension and
    ''' first-row selection.
    ''' </summary>
    Public Shared Function CargaExtensiones(ByRef listBox As ListBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Extensiones_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        listBox.BeginUpdate()
        listBox.DisplayMember = "Extension"
        listBox.ValueMember = "idextension"
        listBox.DataSource = cargaTabla
        listBox.EndUpdate()

        If cargaTabla.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' Unbound extension loader; it returns the same table the two bound overloads display.
    ''' </summary>
    Public Shared Function CargaExtensiones() As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Extensiones_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        Return cargaTabla
    End Function
#End Region

#Region "Tipos de datos muestra"

    ''' <summary>
    ''' Binds sample data types to a ComboBox with tipodato shown and idtiposdatosmuestra as value.
    ''' </summary>
    Public Shared Function CargaTiposDatosMuestra(ByRef comboBox As ComboBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_TipoDatoMuestra_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        comboBox.DisplayMember = "tipodato"
        comboBox.ValueMember = "idtiposdatosmuestra"
        comboBox.DataSource = cargaTabla
        If cargaTabla.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' ListBox version of the sample data type loader.
    ''' </summary>
    Public Shared Function CargaTiposDatosMuestra(ByRef listBox As ListBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_TipoDatoMuestra_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        listBox.BeginUpdate()
        listBox.DisplayMember = "tipodato"
        listBox.ValueMember = "idtiposdatosmuestra"
        listBox.DataSource = cargaTabla
        listBox.EndUpdate()

        If cargaTabla.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' Unbound sample data type loader.
    ''' </summary>
    Public Shared Function CargaTiposDatosMuestra() As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_TipoDatoMuestra_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)
        Return cargaTabla
    End Function

#End Region

#Region "Documentación Gestion Ambito"

    ''' <summary>
    ''' Binds document scopes to a ComboBox with NombreAmbito shown and iddocumentogestionambito as
    ''' value.
    ''' </summary>
    Public Shared Function CargaDocumentoAmbito(ByRef comboBox As ComboBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_DocumentosAmbito_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        comboBox.DisplayMember = "NombreAmbito"
        comboBox.ValueMember = "iddocumentogestionambito"
        comboBox.DataSource = cargaTabla
        If cargaTabla.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If
        Return cargaTabla
    End Function

    ''' <summary>
    ''' ListBox version of the document scope loader.
    ''' </summary>
    Public Shared Function CargaDocumentoAmbito(ByRef listBox As ListBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_DocumentosAmbito_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)

        listBox.BeginUpdate()
        listBox.DisplayMember = "NombreAmbito"
        listBox.ValueMember = "iddocumentogestionambito"
        listBox.DataSource = cargaTabla
        listBox.EndUpdate()

        If cargaTabla.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If

        Return cargaTabla
    End Function

    ''' <summary>
    ''' Unbound document scope loader.
    ''' </summary>
    Public Shared Function CargaDocumentoAmbito() As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_DocumentosAmbito_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)
        Return cargaTabla
    End Function

#End Region

#Region "Tipos de retraso"

    ''' <summary>
    ''' The only overload for delay types. Passing Nothing for the ComboBox skips binding and just
    ''' returns the table, which the Nothing check below allows.
    ''' </summary>
    Public Shared Function CargaTiposRetraso(ByRef comboBox As ComboBox) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Tipos_Retraso_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command
        adapter.Fill(cargaTabla)
        ' Without this check a Nothing control would fail on the first property assignment; with
        ' it, the table is still returned.
        If Not comboBox Is Nothing Then
            comboBox.DisplayMember = "nombrecausa"
            comboBox.ValueMember = "idcausaretraso"
            comboBox.DataSource = cargaTabla
            If cargaTabla.Rows.Count <> 0 Then
                comboBox.SelectedIndex = 0
            End If
        End If

        Return cargaTabla
    End Function

#End Region

#Region "Años"
    Private Shared Function CargaAnos(ByRef comboBox As ComboBox, ByRef listBox As ListBox, ByVal cargaCatalogo As Short) As DataTable
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Años_Select_Corto"
        command.Connection = GLOBAL_Conexion.CogeConexion
        ' The Short cargaCatalogo is passed through unchanged; how it changes the list of years is
        ' decided by the procedure.
        command.Parameters.Add(New SqlClient.SqlParameter("@CargaCatalogo", cargaCatalogo))

        adapter.SelectCommand = command
        adapter.Fill(cargaTabla)
        If Not comboBox Is Nothing Then
            comboBox.DisplayMember = "NombreAño"
            comboBox.ValueMember = "IdAño"
            comboBox.DataSource = cargaTabla
            If cargaTabla.Rows.Count <> 0 Then
                ' Instead of the first row, the year from CargaAnoActual is selected by value,
                ' which costs a second database query. It is matched against the IdAño column, so
                ' a row is selected only if the configured year appears there as an IdAño.
                comboBox.SelectedValue = CargaAnoActual()
            End If
        ElseIf Not listBox Is Nothing Then
            ' The ListBox branch runs only when no ComboBox was passed, and it suspends repainting
            ' while binding as the other ListBox loaders do.
            listBox.BeginUpdate()
            listBox.DisplayMember = "NombreAño"
            listBox.ValueMember = "IdAño"
            listBox.DataSource = cargaTabla
            listBox.EndUpdate()
            If cargaTabla.Rows.Count <> 0 Then
                ' Same preselection as the ComboBox branch, done after EndUpdate so the ListBox is
                ' already bound to the year table.
                listBox.SelectedValue = CargaAnoActual()
            End If

        End If

        Return cargaTabla
    End Function
    ''' <summary>
    ''' Binds the years to a ComboBox; Nothing for the ListBox sends the shared body down its
    ''' ComboBox branch.
    ''' </summary>
    Public Shared Function CargaAnos(ByRef comboBox As ComboBox, ByVal cargaCatalogo As Short) As DataTable
        Return CargaAnos(comboBox, Nothing, cargaCatalogo)
    End Function

    ''' <summary>
    ''' Binds the years to a ListBox; Nothing for the ComboBox makes the shared body skip to its
    ''' ListBox branch.
    ''' </summary>
    Public Shared Function CargaAnos(ByRef listBox As ListBox, ByVal cargaCatalogo As Short) As DataTable
        Return CargaAnos(Nothing, listBox, cargaCatalogo)
    End Function

    ''' <summary>
    ''' Passing Nothing for both controls only runs the query and returns the year table, with no
    ''' call to CargaAnoActual.
    ''' </summary>
    Public Shared Function CargaAnos(ByVal cargaCatalogo As Short) As DataTable
        Return CargaAnos(Nothing, Nothing, cargaCatalogo)
    End Function

    ''' <summary>
    ''' Reads the configured current year. It is used by CargaAnos to preselect that year.
    ''' </summary>
    Public Shared Function CargaAnoActual() As Integer
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_Config_Select_AnoActual"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command
        adapter.Fill(cargaTabla)

        ' Only the first row is read: an empty result makes Rows(0) throw, and the AnoActual cell
        ' is converted to Integer on return, so a DBNull there fails the conversion.
        Return cargaTabla.Rows(0).Item("AnoActual")
    End Function
#End Region


    'Carga denominacion curso
    Public Shared Function CargaDenominacionCurso(ByVal idCurso As Long) As String
        ' Looks up one course by @IdCurso and returns nombrecurso from the first row; any further
        ' rows are ignored.
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        ' The parameter can be added before CommandType and CommandText are set, because nothing
        ' is sent until Fill runs.
        command.Parameters.Add(New SqlClient.SqlParameter("@IdCurso", idCurso))
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_CursosDeAccion_Select"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)
        ' An id with no rows makes Rows(0) throw IndexOutOfRangeException instead of returning an
        ' empty name.
        Return cargaTabla.Rows(0).Item("nombrecurso")

    End Function
    Public Shared Function CargaBalda(ByVal armario As String, ByVal balda As String) As Integer
        Dim cargaTabla As New DataTable
        Dim command As SqlCommand
        Dim adapter As New SqlDataAdapter

        command = New SqlCommand
        command.Parameters.Add(New SqlClient.SqlParameter("@Armario", armario))
        command.Parameters.Add(New SqlClient.SqlParameter("@Balda", balda))
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "up_fx_ArmariosDocumentacion_Select_CountPorArmarioYBalda"
        command.Connection = GLOBAL_Conexion.CogeConexion

        adapter.SelectCommand = command

        adapter.Fill(cargaTabla)
        ' Like the other single-value lookups, this reads only row 0, so an empty result set
        ' throws here instead of returning 0.
        Return cargaTabla.Rows(0).Item("total")

    End Function

#End Region

#End Region

End Class

End Namespace
