' Stands in for the Lync client API (Microsoft.Lync.Model), which can't be had here. A plain
' stand-in: with no Lync client to ask, a call starts a conversation that only exists in memory
' and is ended when hung up.

Namespace Microsoft.Lync.Model

    Public Class LyncClientException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class LyncClient
        Public Shared Function GetAutomation() As Microsoft.Lync.Model.Extensibility.Automation
            Return New Microsoft.Lync.Model.Extensibility.Automation
        End Function
    End Class

End Namespace

Namespace Microsoft.Lync.Model.Conversation

    Public Enum ConversationState
        Inactive = 0
        Active = 1
        Terminated = 3
    End Enum

    Public Class Conversation
        Public Property Participants As New List(Of String)
        Public Property State As ConversationState = ConversationState.Active
        Public Sub [End]()
            State = ConversationState.Terminated
        End Sub
    End Class

End Namespace

Namespace Microsoft.Lync.Model.Conversation.AudioVideo

    Public Enum AVModalityState
        Disconnected = 0
        Connected = 1
    End Enum

End Namespace

Namespace Microsoft.Lync.Model.Extensibility

    <Flags>
    Public Enum AutomationModalities
        InstantMessage = 1
        Audio = 2
        Video = 4
    End Enum

    Public Class ConversationWindow
        Public Property Conversation As Microsoft.Lync.Model.Conversation.Conversation
    End Class

    Friend Class ResultadoConversacion
        Implements IAsyncResult
        Public Property Ventana As ConversationWindow
        Public Property AsyncState As Object Implements IAsyncResult.AsyncState
        Public ReadOnly Property AsyncWaitHandle As Threading.WaitHandle = New Threading.ManualResetEvent(True) Implements IAsyncResult.AsyncWaitHandle
        Public ReadOnly Property CompletedSynchronously As Boolean = True Implements IAsyncResult.CompletedSynchronously
        Public ReadOnly Property IsCompleted As Boolean = True Implements IAsyncResult.IsCompleted
    End Class

    Public Class Automation
        ''' <summary>
        ''' Unlike the Lync API, which has the running Lync client open a conversation window and
        ''' completes later, this stub ignores modalities and contextData and runs the callback at
        ''' once on the calling thread, before this call returns.
        ''' </summary>
        Public Function BeginStartConversation(ByVal modalities As AutomationModalities, ByVal participantUris As IEnumerable(Of String),
                                               ByVal contextData As IEnumerable(Of KeyValuePair(Of Object, Object)),
                                               ByVal callback As AsyncCallback, ByVal state As Object) As IAsyncResult
            Dim conversacion As New Microsoft.Lync.Model.Conversation.Conversation
            conversacion.Participants.AddRange(participantUris)
            Dim resultado As New ResultadoConversacion With {.Ventana = New ConversationWindow With {.Conversation = conversacion}, .AsyncState = state}
            If callback IsNot Nothing Then callback(resultado)
            Return resultado
        End Function

        Public Function EndStartConversation(ByVal asyncResult As IAsyncResult) As ConversationWindow
            Return CType(asyncResult, ResultadoConversacion).Ventana
        End Function
    End Class

End Namespace
