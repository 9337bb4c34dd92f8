' Wraps an employee combo filter (uxfltPersonal) and an "active" checkbox (uxchkActivo). It builds
' the SQL parameters that the inner filter's select uses, then asks it to load. Control first
' locates the host form through ParentChanged and BindingContextChanged. BeforeLoad or
' DatosNecesitados then runs Inicializacion, which calls CogerFormulario and then Cargar, which
' calls CargarDatos. The bCargado flag keeps that initial load to a single run and gates later
' reloads from uxchkActivo. No load happens while GLOBAL_TiempoDiseno is True.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data.SqlClient

Imports Recursos
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun

''' <summary>
''' Employee filter that passes the IFiltro members through to uxfltPersonal. It loads its list
''' once, when the host GalvaraForm raises BeforeLoad. If the host is any other kind of form,
''' the list loads when the inner filter first needs data, or the host may call CargarDatos.
''' </summary>
Public Class FiltroPersonal
    Implements Recursos.Comun.ControlUX.IFiltro


#Region " Declaraciones "

    ''' <summary>
    ''' Relayed from uxfltPersonal.CheckedChanged with uxfltPersonal as sender, so handlers
    ''' comparing sender to this control will not match.
    ''' </summary>
    Public Event CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    ' Control contenedor del control.
    Protected WithEvents myParentControl As System.Windows.Forms.Control

    ' Formulario en el que se sitúa el control.
    Protected WithEvents myForm As Recursos.Comun.ControlUX.GalvaraForm

    ' Variables de estado.
    Protected bCargado As Boolean

    ' Valores adicionales.
    Private iIdSociedad As Integer

#End Region 'Declaraciones

#Region " Propiedades de acceso a datos "


    ' ********************************************************************************************
    ' ********************************************************************************************
    ' ********************************************************************************************
    ' Diseño VS

    <Category("Varios (Acceso a datos)") _
    , Description("Obtiene o establece el IdSociedad del personal que se cargará en el control.") _
    , DefaultValue(0) _
    , Browsable(True) _
    > Public Property IdSociedad() As Integer
        Get
            Return iIdSociedad
        End Get
        Set(ByVal Value As Integer)
            ' Only stored here; the new value takes effect on the next CargarDatos. Zero means no
            ' @IdSociedad parameter is sent.
            iIdSociedad = Value
        End Set
    End Property

#End Region 'Propiedades de acceso a datos


#Region " Propiedades de acceso a controles "

    <Category("Varios (Controles)") _
    , Description("Obtiene el control CheckBox de activo.") _
    , Browsable(False) _
    > Public ReadOnly Property CheckBoxActivo() As System.Windows.Forms.CheckBox
        Get
            ' When this box is checked, CargarDatos adds @Obsoleto = 0. After the first load,
            ' toggling it reloads the list.
            Return uxchkActivo
        End Get
    End Property

    <Category("Varios (Controles)") _
    , Description("Obtiene el control de filtro de personal.") _
    , Browsable(False) _
    > Public ReadOnly Property FiltroComboPersonal() As FiltroCombo
        Get
            Return uxfltPersonal
        End Get
    End Property

    <Category("Varios (Controles)") _
    , Description("Obtiene el control CheckBox del filtro de personal.") _
    , Browsable(True) _
    > Public ReadOnly Property CheckBox() As System.Windows.Forms.CheckBox
        Get
            ' This is the inner filter's own checkbox, not uxchkActivo. Its state decides whether
            ' uxchkActivo is visible.
            Return uxfltPersonal.CheckBox
        End Get
    End Property

#End Region

#Region " Propiedades delegadas "

    ''' <summary>
    ''' None of the delegated properties below keep state in this class. Every get and set reads or
    ''' writes the matching member of uxfltPersonal.
    ''' </summary>
    Public Property MargenPanelControles() As Integer Implements Recursos.Comun.ControlUX.IFiltro.MargenPanelControles
        Get
            Return uxfltPersonal.MargenPanelControles
        End Get
        Set(ByVal value As Integer)
            uxfltPersonal.MargenPanelControles = value
        End Set
    End Property

    <Description("Obtiene o establece el nombre del parámetro que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD.") _
    , Browsable(True) _
    > Public Overridable Property NombreParametro() As String Implements Recursos.Comun.ControlUX.IFiltro.NombreParametro
        Get
            Return uxfltPersonal.NombreParametro
        End Get
        Set(ByVal value As String)
            uxfltPersonal.NombreParametro = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from designer serialization, so the form's designer code never persists a Checked
    ''' value; it lives only in the inner filter at run time.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden) _
    , DefaultValue(False) _
    , Browsable(False) _
    , Description("Obtiene o establece si el filtro está activado.") _
    > Public Property Checked() As Boolean Implements Recursos.Comun.ControlUX.IFiltro.Checked
        Get
            Return uxfltPersonal.Checked()
        End Get
        Set(ByVal value As Boolean)
            uxfltPersonal.Checked = value
        End Set
    End Property

    <Browsable(True) _
    , Description("Obtiene o establece el texto del filtro.") _
    > Public Property Texto() As String Implements Recursos.Comun.ControlUX.IFiltro.Texto
        Get
            Return uxfltPersonal.Texto()
        End Get
        Set(ByVal value As String)
            uxfltPersonal.Texto = value
        End Set
    End Property


    ''' <summary>
    ''' Also hidden from serialization; the selected value is read from and written to the inner
    ''' filter only.
    ''' </summary>
    <Browsable(False) _
    , DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden) _
    , Description("Obtiene o establece el valor del filtro.") _
    > Public Overridable Property Valor() As Object Implements Recursos.Comun.ControlUX.IFiltro.Valor
        Get
            Return uxfltPersonal.Valor
        End Get
        Set(ByVal value As Object)
            uxfltPersonal.Valor = value
        End Set
    End Property

    <DefaultValue(True) _
    , Description("Obtiene o establece si el filtro generará parámetros de filtro para conexiones de acceso directo a BB.DD.") _
    , Browsable(True) _
    > Public Property GenerarParametros() As Boolean Implements Recursos.Comun.ControlUX.IFiltro.GenerarParametros
        Get
            Return uxfltPersonal.GenerarParametros
        End Get
        Set(ByVal value As Boolean)
            uxfltPersonal.GenerarParametros = value
        End Set
    End Property

    <Description("Obtiene o establece si se generará la cadena descriptiva de filtrado asociada este filtro.") _
    , DefaultValue(True) _
    , Browsable(True) _
    > Public Property GenerarCadenaFiltrado() As Boolean Implements Recursos.Comun.ControlUX.IFiltro.GenerarCadenaFiltrado
        Get
            Return uxfltPersonal.GenerarCadenaFiltrado
        End Get
        Set(ByVal value As Boolean)
            uxfltPersonal.GenerarCadenaFiltrado = value
        End Set
    End Property

    Public ReadOnly Property CadenaFiltrado() As String Implements Recursos.Comun.ControlUX.IFiltro.CadenaFiltrado
        Get
            Return uxfltPersonal.CadenaFiltrado
        End Get
    End Property

    Public ReadOnly Property PanelControles() As System.Windows.Forms.Panel Implements Recursos.Comun.ControlUX.IFiltro.PanelControles
        Get
            Return uxfltPersonal.PanelControles
        End Get
    End Property

    ''' <summary>
    ''' These are the parameters this filter hands out for queries. CargarDatos fills
    ''' uxfltPersonal.ParametrosSelect instead when loading the list.
    ''' </summary>
    Public ReadOnly Property Parametros() As Recursos.Comun.Datos.GestorParametros Implements Recursos.Comun.ControlUX.IFiltro.Parametros
        Get
            Return uxfltPersonal.Parametros
        End Get
    End Property

#End Region


#Region " Métodos "

#Region " Métodos generales "

    ' ********************************************************************************************
    ' ********************************************************************************************
    ' ********************************************************************************************
    ' Métodos generales
    ' ********************************************************************************************
    ' ********************************************************************************************
    ' ********************************************************************************************

    Private Sub Inicializacion()

        ' Any exception is swallowed. If one occurs before bCargado is set, the flag stays False
        ' and a later DatosNecesitados can try again.
        Try
            If bCargado = False Then
                ' When reached from DatosNecesitados, myForm may still be Nothing, so the form is
                ' looked up before loading.
                Call CogerFormulario()
                Call Cargar()
                ' Set only after the load, which also unlocks the reload path in
                ' uxchkActivo_CheckedChanged.
                bCargado = True
            End If

        Catch
        End Try
    End Sub

#End Region 'Métodos generales


#Region " Métodos de instancia de control "

    ' ********************************************************************************************
    ' ********************************************************************************************
    ' ********************************************************************************************
    ' Métodos de instancia de control
    ' ********************************************************************************************
    ' ********************************************************************************************
    ' ********************************************************************************************

    ' ********************************************************************************************
    ' Procedimientos de detección y asignación del control contenedor.
    ' ********************************************************************************************
    Private Sub FiltroPersonal_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.BindingContextChanged
        Try
            ' The handler detaches itself, so the form lookup runs on the first
            ' BindingContextChanged only.
            RemoveHandler Me.BindingContextChanged, AddressOf FiltroPersonal_BindingContextChanged

            If GLOBAL_TiempoDiseno = False Then
                ' BindingContextChanged normally comes once the control sits in a form's
                ' hierarchy, so FindForm can succeed here. Capturing the form now hooks BeforeLoad
                ' before the form loads.
                If bCargado = False Then Call CogerFormulario()
            End If

        Catch
        End Try
    End Sub

    Private Sub FiltroPersonal_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.ParentChanged
        Try
            ' Detaching means only the first parent is recorded; later reparenting does not update
            ' myParentControl.
            RemoveHandler Me.ParentChanged, AddressOf Me.FiltroPersonal_ParentChanged
            myParentControl = Me.Parent()
        Catch
        End Try
    End Sub

    ' ********************************************************************************************
    ' Procedimientos de detección de carga del formulario.
    ' ********************************************************************************************
    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles myForm.BeforeLoad
        Try
            ' Detached on first use, so a repeated BeforeLoad from the same form does nothing
            ' here.
            RemoveHandler myForm.BeforeLoad, AddressOf Me.myForm_BeforeLoad

            If GLOBAL_TiempoDiseno = False Then
                If bCargado = False Then
                    ' Inicializacion checks bCargado again; the outer test simply skips the call
                    ' once loaded.
                    Call Inicializacion()
                End If
            End If

        Catch
        End Try
    End Sub

#End Region 'Métodos de instancia de control

#Region " Métodos de eventos de filtro "

    Private Sub uxfltPersonal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxfltPersonal.CheckedChanged
        Try

            ' uxchkActivo is hidden while the inner filter is unchecked. Its Checked value still
            ' applies to the next load.
            uxchkActivo.Visible = uxfltPersonal.CheckBox.Checked

            RaiseEvent CheckedChanged(uxfltPersonal, e)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' This handler is never detached, so it can fire many times; bCargado limits it to starting
    ''' the initial load once.
    ''' </summary>
    Private Sub uxfltPersonal_DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxfltPersonal.DatosNecesitados
        Try
            If GLOBAL_TiempoDiseno = False Then
                If bCargado = False Then
                    Call Inicializacion()
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub uxchkActivo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles uxchkActivo.CheckedChanged
        Try
            If GLOBAL_TiempoDiseno = False Then
                ' Before the first load this toggle only changes state. Afterwards each change
                ' rebuilds the parameters and reloads the list.
                If bCargado Then
                    Call CargarDatos()
                End If
            End If
        Catch
        End Try
    End Sub

#End Region 'Métodos de eventos de filtro


#Region " Métodos de carga de control "

    ' ********************************************************************************************
    ' ********************************************************************************************
    ' ********************************************************************************************
    ' Métodos de carga del control
    ' ********************************************************************************************
    ' ********************************************************************************************
    ' ********************************************************************************************

    Private Sub Cargar()
        Try

            ' Adds nothing but a swallowed-exception wrapper; CargarDatos does its own logging.
            Call CargarDatos()

        Catch
        End Try
    End Sub

    Public Sub CargarDatos()
        Try
            If GLOBAL_TiempoDiseno = False Then


                ' Cleared first so parameters from an earlier load never pile up. Each call
                ' rebuilds them from IdSociedad and uxchkActivo. Example: IdSociedad = 5 with
                ' uxchkActivo checked sends @IdSociedad = 5 and @Obsoleto = 0. IdSociedad = 0 with
                ' it unchecked sends no parameters at all.
                uxfltPersonal.ParametrosSelect.Parametros.Clear()
                If iIdSociedad <> 0 Then
                    uxfltPersonal.ParametrosSelect.Parametros.Add("@IdSociedad", iIdSociedad)
                End If
                If uxchkActivo.Checked Then
                    uxfltPersonal.ParametrosSelect.Parametros.Add("@Obsoleto", 0)
                End If

                ' Cargamos los datos.
                uxfltPersonal.AutoCargarDatos = True
                ' AutoCargarDatos is turned on only around this call and switched off right after.
                ' If CargaDatos throws, the reset line is skipped and the flag stays True.
                uxfltPersonal.CargaDatos()
                uxfltPersonal.AutoCargarDatos = False
            End If
        Catch ex As Exception
            ' Unlike the other handlers here, failures are logged. The exception is not rethrown,
            ' so callers never see it.
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub


#End Region 'Métodos de carga de control


#Region " Métodos de carga del formulario "

    ' ********************************************************************************************
    ' ********************************************************************************************
    ' ********************************************************************************************
    ' Métodos de carga de formulario
    ' ********************************************************************************************
    ' ********************************************************************************************
    ' ********************************************************************************************

    Private Sub CogerFormulario()
        Try
            ' The form is looked up only while myForm is Nothing. Once found, it is kept even if
            ' the control later moves to another form.
            If myForm Is Nothing Then
                ' FindForm gives Nothing while the control is not yet on a form. myForm then stays
                ' Nothing and the next call tries again.
                Dim iForm As System.Windows.Forms.Form = Me.FindForm()
                If iForm IsNot Nothing Then
                    ' TryCast gives Nothing for forms that are not a GalvaraForm, so BeforeLoad
                    ' is never handled for them.
                    myForm = TryCast(iForm, Recursos.Comun.ControlUX.GalvaraForm)

                End If
            End If
        Catch
        End Try
    End Sub

#End Region


#End Region 'Métodos


End Class
