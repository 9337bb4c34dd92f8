' Extends the modification form with a check that saves the current record before a dependent
' action, a dialog for generating emails that is loaded by reflection from an external assembly,
' and a private holder for a control's state. ComprobarGuardado depends on state kept by the base
' form: the save buttons, TipoApertura, Id, the modification flag, and bResultadoValidacion, which
' LlamadaGuardar sets. It returns True when the caller may continue.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Environment
Imports System.Windows.Forms
Imports System.Runtime.CompilerServices
Imports System.Reflection

Namespace Comun

Partial Public Class ControlUX
#Region "Clases"

    Partial Public Class GalvaraFormModi20
        Inherits ControlUX.GalvaraFormModi

#Region "Atributos"

#End Region

#Region "Subs y funciones"

        Public Delegate Sub CambiarEstadoDeRegistrosRelacionadosEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub LoadTerminadoEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub SiguienteRegistroEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub ValoresBloqueoNecesitadosEventHandler(ByVal sender As Object, ByVal e As EventArgs)

#Region "Guardado y borrado"

        ''' <summary>
        ''' Comprueba si el registro necesita guardarse antes de continuar y, si el usuario lo acepta, lo guarda.
        ''' </summary>
        Public Overridable Function ComprobarGuardado(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
            ' This keeps the caller's prompt setting so the temporary suppression below can be
            ' undone.
            Dim bPreguntarAlGuardarAnterior As Boolean

            Try
                ' The default is True, so when nothing needs saving, or a present save button is
                ' disabled, the caller proceeds.
                ComprobarGuardado = True

                If (myToolStripButtonGuardar Is Nothing OrElse myToolStripButtonGuardar.Enabled) AndAlso _
                   (myToolStripSplitButtonGuardar Is Nothing OrElse myToolStripSplitButtonGuardar.Enabled) Then
                    ' AndAlso binds tighter than OrElse, so saving is needed for a new record that
                    ' was never saved (Id and iIdGuardadoAnteriormente both 0) or for any record
                    ' with a detected modification.
                    If TipoApertura = TipoAperturaFormularioModificacion.Insercion AndAlso Id = 0 AndAlso iIdGuardadoAnteriormente = 0 OrElse bModificacionDetectada Then
                        If MsgBox("Es necesario guardar el registro para visualizarlo. " & vbCrLf & "¿Desea guardar el registro?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Módulo de informes") = MsgBoxResult.Yes Then
                            iOpcionGuardado = 1
                            bPreguntarAlGuardarAnterior = bPreguntarAlGuardar
                            ' The save's own confirmation is turned off because the user has just
                            ' answered, and Finally restores it even if LlamadaGuardar throws.
                            bPreguntarAlGuardar = False
                            Try
                                LlamadaGuardar()
                            Finally
                                bPreguntarAlGuardar = bPreguntarAlGuardarAnterior
                            End Try
                            ' If validation fails the record was not saved, so the caller must not
                            ' continue.
                            If Not bResultadoValidacion Then
                                ComprobarGuardado = False
                            End If
                        Else
                            ' If the user declines, the caller must not continue either.
                            ComprobarGuardado = False
                        End If
                    End If
                End If

            Catch ex As Exception
                ControlErrores.Log(ex, Me)
            End Try

        End Function

#End Region

#End Region

        Private Sub GenerarCorreo()
            Dim form As New Object
            Dim formType As Type = Nothing

            Try
                ' An Id of 0 means no record is loaded, so no dialog is opened.
                If Id = 0 Then
                    MsgBox("No hay registros seleccionados.", MsgBoxStyle.Information, "Informes")
                    Exit Sub
                End If

                Cursor = Cursors.WaitCursor

                ' The dialog comes from DevExpressControles.dll under GLOBAL_Ruta without a
                ' compile-time reference, and its properties are then set by name; a property name
                ' that does not exist makes GetProperty return Nothing, which throws and is
                ' logged.
                InstanciarObjetoSinReferencia(form, formType, GLOBAL_Ruta & "\DevExpressControles.dll", "GenerarCorreosDevExpressForm")
                formType.GetProperty("DataGridView").SetValue(form, FormularioBusqueda.BuscarDataGridView(FormularioBusqueda), Nothing)
                formType.GetProperty("DesdeInformes").SetValue(form, False, Nothing)
                formType.GetProperty("FormularioPadre").SetValue(form, Name, Nothing)
                formType.GetProperty("NombreId").SetValue(form, FormularioBusqueda.NombreIdRegistro, Nothing)
                formType.GetProperty("NombreCampoDescripcion").SetValue(form, FormularioBusqueda.InformacionInformes.CampoIdentificador, Nothing)
                formType.GetProperty("IdTipoPropietario").SetValue(form, FormularioBusqueda.InformacionArchivos.IdTipoPropietario, Nothing)
                formType.GetProperty("ColumnaEmail").SetValue(form, FormularioBusqueda.InformacionInformes.CampoEmail, Nothing)

                CType(form, Form).ShowDialog()

            Catch ex As Exception
                ControlErrores.Log(ex, Me, False)
            Finally
                Cursor = Cursors.Default
                ' form starts as a plain Object, so Dispose runs only if creation actually
                ' produced a Form.
                If TypeOf form Is Form Then
                    CType(form, Form).Dispose()
                End If
            End Try

        End Sub

#Region "Clases internas"

        ''' <summary>
        ''' Pairs a control with its value as text, an optional DataTable and a modified flag; each
        ''' constructor sets a prefix of these, and the rest stay Nothing or False.
        ''' </summary>
        Private NotInheritable Class EstadoControl

            Private myControl As Control
            Private sValor As String
            Private myDataTable As DataTable
            Private bModificado As Boolean

            Public Property Control() As Control
                Get
                    Control = myControl
                End Get
                Set(ByVal value As Control)
                    myControl = value
                End Set
            End Property

            Public Property Valor() As String
                Get
                    Valor = sValor
                End Get
                Set(ByVal value As String)
                    sValor = value
                End Set
            End Property

            Public Property DataTable() As DataTable
                Get
                    DataTable = myDataTable
                End Get
                Set(ByVal value As DataTable)
                    myDataTable = value
                End Set
            End Property

            Public Property Modificado() As Boolean
                Get
                    Modificado = bModificado
                End Get
                Set(ByVal value As Boolean)
                    bModificado = value
                End Set
            End Property

            Public Sub New(ByVal control As Control, ByVal valor As String)
                myControl = control
                sValor = valor
            End Sub

            Public Sub New(ByVal control As Control, ByVal valor As String, ByVal dataTable As DataTable)
                myControl = control
                sValor = valor
                myDataTable = dataTable
            End Sub

            Public Sub New(ByVal control As Control, ByVal valor As String, ByVal dataTable As DataTable, ByVal modificado As Boolean)
                myControl = control
                sValor = valor
                myDataTable = dataTable
                bModificado = modificado
            End Sub

        End Class

#End Region

    End Class

#End Region

End Class

End Namespace
