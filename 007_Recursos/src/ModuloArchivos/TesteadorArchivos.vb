' Opens a file with its associated program and polls it on a four-second timer, telling listeners
' when the file was written after it was opened and when it is no longer in use. The constructor
' starts the process, then the timer, then reads the baseline write time. Each tick compares the
' file's current write time with that baseline and either raises FechaModificacionCambiada or
' calls Cerrado, which raises ArchivoCerrado. Both events carry the id, destination path, document
' name and save mode set through the properties, so callers should set those before the first
' tick. FinalizarTesteo stops and releases the timer.
Imports System
Imports System.IO
Imports System.Diagnostics
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.Varios
Imports System.Threading

Namespace ModuloArchivos
Public Class TesteadorArchivos

#Region "Declaraciones"
    Public Enum Estados
        Abierto
        Cerrado
    End Enum

    Private iIdArchivo As Integer
    Private iModoGuardado As TipoModoGuardado
    Private sRutaDestino As String
    Private sNombreDocumento As String
    Private sArchivo As String
    ''' <summary>
    ''' Baseline write time. Date.MinValue means no baseline was read, and every comparison below
    ''' skips that case.
    ''' </summary>
    Private dtFechaModificacion As Date = Date.MinValue
    Private iTiempoTesteo As Integer
    Private WithEvents Pr As Process
    ''' <summary>
    ''' Set to 1 by Cerrado or by a tick once the file has been written after opening. Only the
    ''' setter puts it back to 0.
    ''' </summary>
    Private bArchivoModificado As Byte = 0

    Public Event ArchivoCerrado(ByVal sender As Object, ByVal transferencia As FinTransferenciaEventArgs)
    Public Event FechaModificacionCambiada(ByVal sender As Object, ByVal transferencias As FinTransferenciaEventArgs)

    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread, so both events can reach their
    ''' handlers off the UI thread.
    ''' </summary>
    Private WithEvents myTimer As Timers.Timer
    Dim myFileInfo As FileInfo
    Private bCerrado As Boolean = False

#End Region

#Region "Propiedades"
    Public Property ArchivoModificado() As Byte
        Get
            Return bArchivoModificado
        End Get
        Set(ByVal value As Byte)
            bArchivoModificado = value
        End Set
    End Property

    Public Property IdArchivo() As Integer
        Get
            Return iIdArchivo
        End Get
        Set(ByVal value As Integer)
            iIdArchivo = value
        End Set
    End Property

    Public Property ModoGuardado() As TipoModoGuardado
        Get
            Return iModoGuardado
        End Get
        Set(ByVal value As TipoModoGuardado)
            iModoGuardado = value
        End Set
    End Property

    Public Property RutaDestino() As String
        Get
            Return sRutaDestino
        End Get
        Set(ByVal value As String)
            sRutaDestino = value
        End Set
    End Property

    Public Property NombreDocumento() As String
        Get
            Return sNombreDocumento
        End Get
        Set(ByVal value As String)
            sNombreDocumento = value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' If the file is already in use, this shows a message and returns before the process or timer
    ''' exists, so the instance stays inert. Exceptions are logged, not rethrown.
    ''' </summary>
    Sub New(ByVal ArchivoTest As String)
        Try
            sArchivo = ArchivoTest


            ' Comprobar si el archivo ya está abierto anteriormente
            If Recursos.Comun.WindowsAPI.ArchivoEnUso(sArchivo) Then
                MsgBox("El archivo ya se ha abierto anteriormente y se encuentra en uso.", MsgBoxStyle.Information, "Abrir archivo")
                Exit Sub
            End If

            ' Abrimos el archivo
            Pr = New Process
            ' The path is a document, not an executable, so Process.Start opens it with the
            ' program the system associates with its type.
            Pr.StartInfo.FileName = (sArchivo)
            Pr.EnableRaisingEvents = False
            Pr.Start()

            myTimer = New Timers.Timer
            AddHandler myTimer.Elapsed, AddressOf myTimer_Tick

            myFileInfo = New FileInfo(sArchivo)

            ' Activamos el Temporizador
            myTimer.Interval = 4000
            myTimer.AutoReset = True
            myTimer.Enabled = True
            myTimer.Start()
            bCerrado = False

            ' Obtenemos los datos iniciales del archivo
            dtFechaModificacion = myFileInfo.LastWriteTime
            AddHandler Pr.Exited, AddressOf Cerrado
        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex, Me, True, "")
        End Try
    End Sub
#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Marks the file as modified when its write time is later than the baseline. For example, a
    ''' baseline of T0 and a current time of T1 &gt; T0 sets the flag to 1. It then raises
    ''' ArchivoCerrado with the caller's data.
    ''' </summary>
    Private Sub Cerrado(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim myEventArgs As New FinTransferenciaEventArgs
            myFileInfo = New FileInfo(sArchivo)
            If dtFechaModificacion <> Date.MinValue AndAlso dtFechaModificacion < myFileInfo.LastWriteTime Then
                bArchivoModificado = 1
            End If
            myEventArgs.IdArchivo = iIdArchivo
            myEventArgs.Ruta = sRutaDestino
            myEventArgs.NombreDocumento = sNombreDocumento
            myEventArgs.ModoGuardado = iModoGuardado
            RaiseEvent ArchivoCerrado(Me, myEventArgs)
            bCerrado = True

            ' Polling stops here only when the timer still exists, a baseline was read and no
            ' process holds the file.
            If Not myTimer Is Nothing And dtFechaModificacion <> Date.MinValue And (Not Recursos.Comun.WindowsAPI.ArchivoEnUso(sArchivo)) Then
                FinalizarTesteo()
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex, Me, True, "")
        End Try
    End Sub

    Private Sub myTimer_Tick(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Try
            Dim myEventArgs As New FinTransferenciaEventArgs
            ' A new FileInfo is created on each tick because a FileInfo caches attributes after
            ' its first read. Reusing one would keep returning the old LastWriteTime.
            myFileInfo = New FileInfo(sArchivo)

            ' Comprobar si se ha modificado la fecha de última modificación
            If Not Recursos.Comun.WindowsAPI.ArchivoEnUso(sArchivo) AndAlso dtFechaModificacion <> Date.MinValue AndAlso dtFechaModificacion < myFileInfo.LastWriteTime Then
                bArchivoModificado = 1
                myEventArgs.IdArchivo = iIdArchivo
                myEventArgs.Ruta = sRutaDestino
                myEventArgs.NombreDocumento = sNombreDocumento
                myEventArgs.ModoGuardado = iModoGuardado
                RaiseEvent FechaModificacionCambiada(Me, myEventArgs)
            Else

                ' Comprobar si el archivo se ha cerrado o se ha movido
                If Not Recursos.Comun.WindowsAPI.ArchivoEnUso(sArchivo) Then
                    ' The file is free but not newer, so it is treated as closed. Cerrado may then
                    ' stop the timer.
                    Cerrado(Pr, Nothing)
                End If

                ' A file that was moved or deleted ends polling, whatever the lock check found.
                If Not My.Computer.FileSystem.FileExists(sArchivo) Then
                    FinalizarTesteo()
                End If
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex, Me, True)
        End Try
    End Sub

    ''' <summary>
    ''' Callers can use this to end polling early. A second call finds myTimer set to Nothing and
    ''' does nothing.
    ''' </summary>
    Public Sub FinalizarTesteo()
        Try
            If myTimer IsNot Nothing Then
                myTimer.Stop()
                myTimer.Enabled = False
                myTimer.Dispose()
                myTimer = Nothing
            End If

        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
#End Region

End Class


''' <summary>
''' Resultado que obtendremos tras la transferencia del archivo
''' </summary>
''' <remarks></remarks>
Public Class FinTransferenciaEventArgs
    Inherits System.EventArgs

    ''' <summary>
    ''' These fields mirror the watcher's properties. Cerrado and myTimer_Tick copy them in before
    ''' raising their events.
    ''' </summary>
    Private sRuta As String
    Private iIdArchivo As Integer
    Private sNombreDocumento As String
    Private iModoGuardado As TipoModoGuardado

    ''' <summary>
    ''' constructor.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Obtenemos o establecemos la ruta del documento.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Ruta() As String
        Get
            Return sRuta
        End Get
        Set(ByVal value As String)
            sRuta = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el Id del documento.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property IdArchivo() As Integer
        Get
            Return iIdArchivo
        End Get
        Set(ByVal value As Integer)
            iIdArchivo = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el nombre del archivo
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property NombreDocumento() As String
        Get
            Return sNombreDocumento
        End Get
        Set(ByVal value As String)
            sNombreDocumento = value
        End Set
    End Property

    Public Property ModoGuardado() As TipoModoGuardado
        Get
            Return iModoGuardado
        End Get
        Set(ByVal value As TipoModoGuardado)
            iModoGuardado = value
        End Set
    End Property

End Class
End Namespace
