' Runs classWindowsServiceProcessamentoFaturas against the real broker and database and reads back
' what it published. Each test sets the progress settings to the current highest numnf, so only
' the rows the test inserts count as new. It drains every queue before running the service, so
' leftover messages are not counted, and drains again afterwards to read what was published. The
' first test then runs the service a second time to show that the stored progress stops any
' resend.
Imports System.Configuration
Imports System.Text
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop
Imports Newtonsoft.Json.Linq
Imports RabbitMQ.Client
Imports Xunit

' The invoice-publishing service against the broker of the rabbitmq.* settings, which scripts/test.sh starts
' (scripts/rabbitmq.sh), over the units of database/850_servico_faturas.sql.
Public Class ServicoFaturasTests
    ''' <summary>
    ''' Tests address these queues by position: 0 is group A, 1 is group B and 2 is paid invoices.
    ''' </summary>
    Private Shared ReadOnly Filas As String() = {"task_enviar_faturas_grupoA", "task_enviar_faturas_grupoB", "task_enviar_faturas_pagas"}

    ' Takes every message off the queue and returns the NUMNF of each.
    Private Shared Function Retirar(fila As String) As List(Of Double)
        ' NUMNF is read as Double so it compares directly with the Double offsets such as ultima +
        ' 1.
        Return RetirarMensagens(fila).Select(Function(m) CDbl(m("NUMNF"))).ToList()
    End Function

    ' Takes every message off the queue and returns each one whole.
    Private Shared Function RetirarMensagens(fila As String) As List(Of JObject)
        Dim s = ConfigurationManager.AppSettings
        Dim fabrica As New ConnectionFactory With {.HostName = s("rabbitmq.host"), .Port = CInt(s("rabbitmq.port")), .UserName = s("rabbitmq.user"),
                                                   .Password = s("rabbitmq.password"), .VirtualHost = s("rabbitmq.vhost")}
        Dim mensagens As New List(Of JObject)
        Using conexao = fabrica.CreateConnection(), canal = conexao.CreateModel()
            ' Declaring the queue first means BasicGet finds it even when the service has never
            ' published to it.
            canal.QueueDeclare(fila, True, False, False, Nothing)
            ' With autoAck set to True each fetched message leaves the queue at once, and a
            ' Nothing result means the queue is empty.
            Dim mensagem = canal.BasicGet(fila, True)
            While mensagem IsNot Nothing
                mensagens.Add(JObject.Parse(Encoding.UTF8.GetString(mensagem.Body.ToArray())))
                mensagem = canal.BasicGet(fila, True)
            End While
        End Using
        Return mensagens
    End Function

    <Fact>
    Public Sub EnviaAsFaturasNovasEPagasUmaVezEGuardaOProgresso()
        ' IFNULL turns an empty nf table into 0. For example, with a maximum of 850901 the
        ' inserted rows are 850902 to 850904, all above the stored progress.
        Dim ultima As Double = CDbl(repositorioBase.ConsultarTabela("SELECT IFNULL(MAX(`numnf`), 0) FROM `nf`").Rows(0)(0))
        SetConfig("ultima.nf.grupo.a.site", "STRING", CStr(ultima))
        SetConfig("ultima.nf.grupo.b.site", "STRING", CStr(ultima))
        ' Two days back, so a payment dated yesterday falls inside the window of paid invoices
        ' still to send.
        SetConfig("data.servico.enviar.faturas.pagas.site", "STRING", Date.Today.AddDays(-2).ToShortDateString())
        ' Group B's higher number on an earlier route (none): the progress is the highest number sent, not the last route's.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `zona`, `livro`, `conta`, `grupo`, `codclas`, `flgst`, `datapag`, `rota`) VALUES " &
                                 "(@a, '12/2026', '085', '01', '000001', 'A', '2100', '', NULL, NULL), (@b, '12/2026', '085', '01', '000002', 'B', '9100', 'P', @pago, '0850'), " &
                                 "(@c, '12/2026', '085', '01', '000002', 'B', '9100', '', NULL, NULL)",
                                 New With {.a = ultima + 1, .b = ultima + 2, .c = ultima + 3, .pago = Date.Today.AddDays(-1)})
        For Each fila In Filas : Retirar(fila) : Next

        Dim servico As New classWindowsServiceProcessamentoFaturas
        servico.EnviarFaturas()
        servico.EnviarFaturasPagas()

        ' Group B gets both its rows, paid or not, and the paid queue gets only the row with flgst
        ' 'P'.
        Assert.Equal({ultima + 1}, Retirar(Filas(0)))
        Assert.Equal({ultima + 2, ultima + 3}, Retirar(Filas(1)))
        Assert.Single(Retirar(Filas(2)), Function(n) n = ultima + 2)
        Assert.Equal(CStr(ultima + 1), GetConfig("ultima.nf.grupo.a.site"))
        Assert.Equal(CStr(ultima + 3), GetConfig("ultima.nf.grupo.b.site"))
        ' The paid-invoice date moves to today, which keeps yesterday's payment out of the next
        ' run.
        Assert.Equal(Date.Today.ToShortDateString(), GetConfig("data.servico.enviar.faturas.pagas.site"))

        ' Nothing new has been inserted, so this run must find the progress already past every
        ' row.
        servico.EnviarFaturas()
        servico.EnviarFaturasPagas()

        Assert.Empty(Retirar(Filas(0)))
        Assert.Empty(Retirar(Filas(1)))
        Assert.DoesNotContain(ultima + 2, Retirar(Filas(2)))
    End Sub

    <Fact>
    Public Sub AFaturaLevaAMensagemConfigurada()
        Dim ultima As Double = CDbl(repositorioBase.ConsultarTabela("SELECT IFNULL(MAX(`numnf`), 0) FROM `nf`").Rows(0)(0))
        SetConfig("ultima.nf.grupo.a.site", "STRING", CStr(ultima))
        SetConfig("ultima.nf.grupo.b.site", "STRING", CStr(ultima))
        SetConfig("fatura.mensagem", "String", "LEITURA NO DIA 10", "", "Mensagem padrão da fatura.")
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `zona`, `livro`, `conta`, `grupo`, `codclas`, `flgst`) VALUES (@b, '12/2026', '085', '01', '000002', 'B', '9100', '')",
                                 New With {.b = ultima + 1})
        For Each fila In Filas : Retirar(fila) : Next
        Try
            Call New classWindowsServiceProcessamentoFaturas().EnviarFaturas()

            Assert.Equal("LEITURA NO DIA 10", CStr(Assert.Single(RetirarMensagens(Filas(1)))("MENSAGEM")))
        Finally
            ' Empties the message again so that later tests do not publish it.
            SetConfig("fatura.mensagem", "String", "", "", "Mensagem padrão da fatura.")
        End Try
    End Sub
End Class
