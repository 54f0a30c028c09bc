' Gets Microsoft Graph access tokens through MSAL in three ways: an interactive sign-in, a
' username/password sign-in, and an app-only client-credentials request. The two user flows build
' a public client on the multi-tenant authority and ask only for the mail-sending scope. The
' app-only flow builds a confidential client for a single tenant with the .default scope. Only the
' app-only token is cached, in shared fields checked on every call. AuthResult returns the
' interactive token together with the account name that actually signed in.
Imports System.IO
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Microsoft.Identity.Client
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports dalmera.SuiteClient

Public Class AuthHelper

    Private Shared ReadOnly clientId As String = "YOUR_CLIENT_ID"
    Private Shared ReadOnly tenantId As String = "common"  ' Multi-tenant + personal accounts
    Private Shared ReadOnly scopes As String() = {"https://graph.microsoft.com/Mail.Send"}

    Private Shared ReadOnly tenantIdEmpresa As String = "YOUR_TENANT_ID"
    Private Shared ReadOnly clientSecretEmpresa As String = System.Configuration.ConfigurationManager.AppSettings("clientSecretEmpresa")
    Private Shared ReadOnly scopesEmpresa As String() = {"https://graph.microsoft.com/.default"}

    ' Variáveis de cache (opcional)
    Private Shared _accessToken As String = Nothing
    Private Shared _tokenExpiraEm As DateTime = DateTime.MinValue


    Public Shared Async Function ObterAccessTokenAsync(emailDoUsuario As String) As Task(Of AuthResult)
        Dim app = PublicClientApplicationBuilder.Create(clientId).
            WithAuthority(AzureCloudInstance.AzurePublic, tenantId, True).
            WithRedirectUri($"https://login.microsoftonline.com/{tenantId}/oauth2/nativeclient").
            Build()

        Dim authRequestBuilder = app.AcquireTokenInteractive(scopes)
        ' The login hint only pre-fills the email, and ForceLogin makes the user enter credentials
        ' on every call, so EmailUsado can name a different account than the one passed in.
        authRequestBuilder = authRequestBuilder.WithLoginHint(emailDoUsuario)
        Dim result = Await authRequestBuilder.WithPrompt(Prompt.ForceLogin).ExecuteAsync()

        Dim retorno As New AuthResult() With {
            .AccessToken = result.AccessToken,
            .EmailUsado = result.Account.Username
        }

        Return retorno
    End Function

    Public Shared Async Function ObterAccessTokenComSenhaAsync(emailDoUsuario As String, senhaUsuario As String) As Task(Of String)
        Dim app = PublicClientApplicationBuilder.Create(clientId).
                  WithAuthority(AzureCloudInstance.AzurePublic, tenantId, True).
                  Build()

        ' The password is copied character by character into a SecureString because that is the
        ' type the username/password call takes.
        Dim senha As New System.Security.SecureString()
        For Each c As Char In senhaUsuario
            senha.AppendChar(c)
        Next

        Dim result = Await app.AcquireTokenByUsernamePassword(scopes, emailDoUsuario, senha).ExecuteAsync()
        Return result.AccessToken
    End Function


    Public Shared Async Function ObterAccessTokenAutomaticoAsync() As Task(Of String)


        If _accessToken IsNot Nothing AndAlso DateTime.UtcNow < _tokenExpiraEm Then
            Return _accessToken
        End If

        Dim app = ConfidentialClientApplicationBuilder.Create(clientId).
                  WithClientSecret(clientSecretEmpresa).
                  WithAuthority($"https://login.microsoftonline.com/{tenantIdEmpresa}", True).
                  Build()

        Try
            Dim result = Await app.AcquireTokenForClient(scopesEmpresa).ExecuteAsync()

            _accessToken = result.AccessToken
            ' The expiry is stored 60 seconds early, so a token ending at 12:00:00 UTC is reused
            ' only until 11:59:00, after which the check above requests a new one.
            _tokenExpiraEm = result.ExpiresON.utcDateTime.AddSeconds(-60)

            Return _accessToken
        Catch ex As MsalServiceException
            ' Only MsalServiceException is rewrapped, keeping just its message; any other
            ' exception propagates unchanged.
            Throw New Exception("Erro ao obter token automático: " & ex.Message)
        End Try
    End Function

    
End Class

Public Class AuthResult
    Public Property AccessToken As String
    Public Property EmailUsado As String

End Class
