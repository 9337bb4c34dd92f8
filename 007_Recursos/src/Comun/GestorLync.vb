Imports Microsoft.Lync
Imports Microsoft.Lync.Model
Imports Microsoft.Lync.Model.Extensibility
Imports System.Windows.Forms

Namespace Comun

''' <summary>
''' Clase para gestionar las llamadas, colgar etc..
''' </summary>
''' <remarks></remarks>
Public Class GestorLync

    Private myAutomation As Automation
    Private myConversationWindow As ConversationWindow

    ''' <summary>
    ''' Realiza una llamada de voz
    ''' </summary>
    ''' <param name="telefono">Número de teléfono al que se llamará. Debe incluirse el prefijo +34 de España</param>
    Public Sub Llamar(ByVal telefono As String)
        Dim modalidad As AutomationModalities = AutomationModalities.Audio
        Dim strTelefono As List(Of String)
        strTelefono = New List(Of String)
        myAutomation = LyncClient.GetAutomation()

        strTelefono.Add(telefono)

        ' Async Bit
        myAutomation.BeginStartConversation(modalidad, strTelefono, Nothing, AddressOf StartConversationCallback, Nothing)

    End Sub

    ''' <summary>
    ''' Callback de la llamada
    ''' </summary>
    ''' <param name="result">Resultado de la llamada</param>
    Private Sub StartConversationCallback(ByVal result As IAsyncResult)

        Try


            myConversationWindow = myAutomation.EndStartConversation(result)

        Catch ex As LyncClientException
            MessageBox.Show("Call failed.")
        End Try
    End Sub

    ''' <summary>
    ''' Cuelga la llamada
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Colgar()
        If (Not myConversationWindow Is Nothing) AndAlso Not (myConversationWindow.Conversation Is Nothing) AndAlso myConversationWindow.Conversation.State <> Conversation.ConversationState.Terminated Then
            myConversationWindow.Conversation.End()
        End If

    End Sub
End Class

End Namespace
