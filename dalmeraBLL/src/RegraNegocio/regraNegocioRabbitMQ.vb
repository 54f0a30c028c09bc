Imports System.Text
Imports RabbitMQ.Client
Imports dalmera.ENTIDADE.Global

Namespace RegraNegocio
    ''' <summary>
    ''' Hands messages (JSON of paid and issued invoices) to the company site's workers through a durable RabbitMQ
    ''' queue. The broker is the one the app settings rabbitmq.host, rabbitmq.port, rabbitmq.user, rabbitmq.password
    ''' and rabbitmq.vhost name (127.0.0.1:5672, guest, "/" when unset); errors reach the caller.
    ''' </summary>
    Public Class regraNegocioRabbitMQ

        Public Sub Send(mensagem As String, fila As String)
            Dim fabrica As New ConnectionFactory With {
                .HostName = Configuracao("rabbitmq.host", "127.0.0.1"),
                .Port = CInt(Configuracao("rabbitmq.port", "5672")),
                .UserName = Configuracao("rabbitmq.user", "guest"),
                .Password = Configuracao("rabbitmq.password", "guest"),
                .VirtualHost = Configuracao("rabbitmq.vhost", "/")}
            Using conexao = fabrica.CreateConnection()
                Using canal = conexao.CreateModel()
                    canal.QueueDeclare(fila, True, False, False, Nothing)
                    Dim propriedades = canal.CreateBasicProperties()
                    propriedades.Persistent = True
                    canal.BasicPublish("", fila, False, propriedades, New ReadOnlyMemory(Of Byte)(Encoding.UTF8.GetBytes(mensagem)))
                End Using
            End Using
        End Sub

        Private Shared Function Configuracao(chave As String, padrao As String) As String
            Dim valor As String = AppSettingsWrapper.GetValue(chave)
            Return If(String.IsNullOrEmpty(valor), padrao, valor)
        End Function
    End Class
End Namespace
