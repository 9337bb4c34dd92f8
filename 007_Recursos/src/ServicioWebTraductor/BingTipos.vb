Imports System.Xml.Serialization

Namespace ServicioWebTraductor

    ''' <summary>
    ''' Body of the Search call (element SearchRequest). No caller fills any field of it.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/LiveSearch/2008/03/Search")>  _
    Public Class SearchRequest
    End Class

    ''' <summary>
    ''' Reply of the Search call. No caller reads any field of it.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/LiveSearch/2008/03/Search")>  _
    Public Class SearchResponse
    End Class

    ''' <summary>
    ''' Completion data for SearchAsync. Result throws if the call failed or was cancelled.
    ''' </summary>
    Public Class SearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As SearchResponse
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), SearchResponse)
            End Get
        End Property
    End Class

    Public Delegate Sub SearchCompletedEventHandler(ByVal sender As Object, ByVal e As SearchCompletedEventArgs)

End Namespace
