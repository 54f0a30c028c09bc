' Stand-in for Microsoft.Graph v4's GraphServiceClient and DelegateAuthenticationProvider (the mail
' service is not rebuilt here): Users(id).SendMail(message).Request().PostAsync() hands the request to
' the caller's authentication delegate, as the real client does, then writes the message to the
' outbox folder.
Imports System.Net.Http

Public Delegate Function AuthenticateRequestAsyncDelegate(request As HttpRequestMessage) As Task

Public Class DelegateAuthenticationProvider

    Private ReadOnly _autenticar As AuthenticateRequestAsyncDelegate

    Public Sub New(authenticateRequestAsyncDelegate As AuthenticateRequestAsyncDelegate)
        _autenticar = authenticateRequestAsyncDelegate
    End Sub

    Friend Function AuthenticateRequestAsync(request As HttpRequestMessage) As Task
        Return _autenticar(request)
    End Function

End Class

Public Class GraphServiceClient

    Friend ReadOnly Autenticacao As DelegateAuthenticationProvider

    ''' <summary>
    ''' httpProvider is ignored here.
    ''' </summary>
    Public Sub New(authenticationProvider As DelegateAuthenticationProvider, Optional httpProvider As Object = Nothing)
        Autenticacao = authenticationProvider
    End Sub

    Public Function Users(id As String) As UserRequestBuilder
        Return New UserRequestBuilder(Me, id)
    End Function

End Class

Public Class UserRequestBuilder

    Private ReadOnly _cliente As GraphServiceClient
    Private ReadOnly _usuario As String

    Friend Sub New(cliente As GraphServiceClient, usuario As String)
        _cliente = cliente
        _usuario = usuario
    End Sub

    ''' <summary>
    ''' saveToSentItems is ignored here; in Graph it decides whether the sent message is kept in
    ''' Sent Items.
    ''' </summary>
    Public Function SendMail(message As Message, Optional saveToSentItems As Boolean? = Nothing) As UserSendMailRequestBuilder
        Return New UserSendMailRequestBuilder(_cliente, _usuario, message)
    End Function

End Class

Public Class UserSendMailRequestBuilder

    Private ReadOnly _pedido As UserSendMailRequest

    Friend Sub New(cliente As GraphServiceClient, usuario As String, mensagem As Message)
        _pedido = New UserSendMailRequest(cliente, usuario, mensagem)
    End Sub

    Public Function Request() As UserSendMailRequest
        Return _pedido
    End Function

End Class
