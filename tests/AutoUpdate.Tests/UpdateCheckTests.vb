Imports System.IO
Imports System.Net
Imports AutoUpdate
Imports System.Windows.Forms
Imports Xunit

' The update check as frmPrincipal starts it: modUpdate.IniciaVerificacao against a folder or an HTTP source.
Public Class UpdateCheckTests
    Implements IDisposable

    Private ReadOnly pastaLocal As String = My.Application.Info.DirectoryPath
    Private ReadOnly origem As String = Path.Combine(Path.GetTempPath(), "upd-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        modPrincipal.strAssemblyName = "sistema"
        modPrincipal.intIdUsuario = 0
        Directory.CreateDirectory(Path.Combine(origem, "sistema"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(origem, True)
    End Sub

    ' update.dat lists one file with version 0.0.0.0 and the given date (UTC), as MontaUpdateDat writes it.
    Private Sub EscreverUpdateDat(arquivo As String, data As Date)
        File.WriteAllText(Path.Combine(origem, "sistema", "update.dat"), arquivo & ";0.0.0.0;" & data.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & vbCrLf & vbCrLf & "DD" & vbCrLf)
        File.WriteAllText(Path.Combine(origem, "sistema", arquivo), "conteudo novo")
    End Sub

    Private Function Verificar(tipo As modPrincipal.TipoUpdate) As String
        modUpdate.strAtualizacaoDisponivel = ""
        modUpdate.IniciaVerificacao("N", tipo)
        modUpdate.threadAutoUpdate.Join(30000)
        Return modUpdate.strAtualizacaoDisponivel
    End Function

    <Fact>
    Public Sub PastaDeRedeComArquivoNovo_IndicaAtualizacao()
        modPrincipal.strRemotePath = origem & "/"
        EscreverUpdateDat("novo_" & Guid.NewGuid().ToString("N") & ".dll", Date.UtcNow)
        Assert.Equal("S", Verificar(modPrincipal.TipoUpdate.RedeLocal))
    End Sub

    <Fact>
    Public Sub HttpSemArquivoMaisNovo_NaoIndicaAtualizacao()
        Dim nome As String = "local_" & Guid.NewGuid().ToString("N") & ".txt"
        File.WriteAllText(Path.Combine(pastaLocal, nome), "atual")
        Try
            EscreverUpdateDat(nome, Date.UtcNow.AddDays(-10))
            Using servidor As New ServidorArquivos(origem)
                modPrincipal.strRemotePath = servidor.Url
                Assert.Equal("N", Verificar(modPrincipal.TipoUpdate.Internet))
            End Using
        Finally
            File.Delete(Path.Combine(pastaLocal, nome))
        End Try
    End Sub

    <Fact>
    Public Sub FonteInacessivel_IndicaErro()
        modPrincipal.strRemotePath = Path.Combine(origem, "nao_existe") & "/"
        Assert.Equal("E", Verificar(modPrincipal.TipoUpdate.RedeLocal))
        Assert.Contains("update.dat", modUpdate.strMensagemErro)
    End Sub

    <Fact>
    Public Sub ExecutarAtualizacao_RecusaArquivoForaDaPastaUpdate()
        ' The apply step downloads update.dat, then refuses a listed name that leaves UPDATE\ before any download.
        File.WriteAllText(Path.Combine(origem, "sistema", "update.dat"), "..\fora.dll;0.0.0.0;" & Date.UtcNow.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & vbCrLf & vbCrLf)
        Using servidor As New ServidorArquivos(origem)
            modPrincipal.strRemotePath = servidor.Url
            modPrincipal.mTipoUpdate = modPrincipal.TipoUpdate.Internet
            Using caixas As New Caixas(), dono As New Form(), frm As New frmAtualizacaoAutomatica()
                frm.Owner = dono
                Assert.False(frm.ExecutarAtualizacao())
                Assert.Contains("Nome de arquivo inválido no arquivo `update.dat`: ..\fora.dll", String.Join("|", caixas.Textos))
            End Using
        End Using
        Assert.True(Directory.Exists(Path.Combine(pastaLocal, "UPDATE")))
        Assert.False(File.Exists(Path.Combine(pastaLocal, "fora.dll")))
    End Sub

    <Fact>
    Public Sub PastaDeRedeComArquivoDeMesmaData_NaoIndicaAtualizacao()
        ' A local file whose write time is the very second update.dat lists is current.
        Dim nome As String = "local_" & Guid.NewGuid().ToString("N") & ".txt"
        Dim agora As Date = Date.UtcNow
        Dim data As New Date(agora.Year, agora.Month, agora.Day, agora.Hour, agora.Minute, agora.Second, DateTimeKind.Utc)
        File.WriteAllText(Path.Combine(pastaLocal, nome), "atual")
        File.SetLastWriteTimeUtc(Path.Combine(pastaLocal, nome), data)
        Try
            modPrincipal.strRemotePath = origem & "/"
            EscreverUpdateDat(nome, data)
            Assert.Equal("N", Verificar(modPrincipal.TipoUpdate.RedeLocal))
        Finally
            File.Delete(Path.Combine(pastaLocal, nome))
        End Try
    End Sub

    <Fact>
    Public Sub ListaGeradaEmOutraCultura_LeADataDoArquivo()
        ' MontaUpdateDat run on a machine in en-US lists a file of 3 Feb; the check, on a pt-BR machine, finds it current.
        Dim nome As String = "local_" & Guid.NewGuid().ToString("N") & ".txt"
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        File.WriteAllText(Path.Combine(pastaLocal, nome), "atual")
        File.SetLastWriteTimeUtc(Path.Combine(pastaLocal, nome), New Date(2026, 2, 3, 10, 0, 0, DateTimeKind.Utc))
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            Using caixas As New Caixas()
                modUpdate.MontaUpdateDat("update.dat;version.dat", "")
            End Using
            Dim linha As String = File.ReadAllLines(Path.Combine(pastaLocal, "update.dat")).First(Function(l) l.Contains(nome & ";"))
            ' The line's version and date, under the name relative to the program folder.
            File.WriteAllText(Path.Combine(origem, "sistema", "update.dat"), nome & linha.Substring(linha.IndexOf(nome & ";") + nome.Length) & vbCrLf & vbCrLf)
            ' The check's thread takes the culture of the thread that starts it.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
            modPrincipal.strRemotePath = origem & "/"
            Assert.Equal("N", Verificar(modPrincipal.TipoUpdate.RedeLocal))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
            File.Delete(Path.Combine(pastaLocal, nome))
        End Try
    End Sub

    <Fact>
    Public Sub HttpSemTamanhoComArquivoNovo_IndicaAtualizacao()
        ' update.dat sent with no Content-Length is read whole, so the new file it lists is found.
        EscreverUpdateDat("novo_" & Guid.NewGuid().ToString("N") & ".dll", Date.UtcNow)
        Using servidor As New ServidorArquivos(origem, True)
            modPrincipal.strRemotePath = servidor.Url
            Assert.Equal("S", Verificar(modPrincipal.TipoUpdate.Internet))
        End Using
    End Sub

    <Fact>
    Public Sub Http_PedeUpdateDatSemCache()
        ' update.dat is asked for with no-cache, so a cache on the way does not answer with an old list.
        EscreverUpdateDat("novo_" & Guid.NewGuid().ToString("N") & ".dll", Date.UtcNow)
        Using servidor As New ServidorArquivos(origem)
            modPrincipal.strRemotePath = servidor.Url
            Verificar(modPrincipal.TipoUpdate.Internet)
            Assert.Equal({"no-cache"}, servidor.CacheControl)
        End Using
    End Sub

    <Fact>
    Public Sub ExecutarAtualizacao_ContaVersaoComParteDeDoisDigitosComoMaisNova()
        ' A local 2.9.3.0 against a listed 10.0.0.0: the apply step counts the file among those to update.
        Dim nome As String = "versao_" & Guid.NewGuid().ToString("N") & ".dll"
        File.Copy(GetType(Assert).Assembly.Location, Path.Combine(pastaLocal, nome))
        Try
            File.WriteAllText(Path.Combine(origem, "sistema", "update.dat"), nome & ";10.0.0.0;" & Date.UtcNow.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & vbCrLf & vbCrLf)
            Using servidor As New ServidorArquivos(origem)
                modPrincipal.strRemotePath = servidor.Url
                modPrincipal.mTipoUpdate = modPrincipal.TipoUpdate.Internet
                Using caixas As New Caixas(), dono As New Form(), frm As New frmAtualizacaoAutomatica()
                    frm.Owner = dono
                    Dim geral = DirectCast(frm.Controls.Find("pbGeral", True)(0), ProgressBarEx)
                    frm.ExecutarAtualizacao()
                    Assert.Equal(1, geral.Maximum)
                End Using
            End Using
        Finally
            File.Delete(Path.Combine(pastaLocal, nome))
        End Try
    End Sub
End Class

' A folder served over loopback HTTP, as the update server serves update.dat and the files.
Public Class ServidorArquivos
    Implements IDisposable
    Private ReadOnly listener As New HttpListener()
    Private ReadOnly pasta As String
    Private ReadOnly semTamanho As Boolean
    Public ReadOnly Url As String
    ' The Cache-Control header of each request, in order.
    Public ReadOnly CacheControl As New List(Of String)

    ' semTamanho: the files go chunked, with no Content-Length, as some servers and proxies send them.
    Public Sub New(pasta As String, Optional semTamanho As Boolean = False)
        Me.pasta = pasta
        Me.semTamanho = semTamanho
        Dim porta As Integer = New Random().Next(20000, 40000)
        Url = "http://127.0.0.1:" & porta & "/"
        listener.Prefixes.Add(Url)
        listener.Start()
        Task.Run(AddressOf Atender)
    End Sub

    Private Sub Atender()
        While listener.IsListening
            Try
                Dim ctx = listener.GetContext()
                SyncLock CacheControl
                    CacheControl.Add(ctx.Request.Headers("Cache-Control"))
                End SyncLock
                Dim arquivo = Path.Combine(pasta, ctx.Request.Url.AbsolutePath.TrimStart("/"c))
                If File.Exists(arquivo) Then
                    Dim bytes = File.ReadAllBytes(arquivo)
                    If semTamanho Then ctx.Response.SendChunked = True Else ctx.Response.ContentLength64 = bytes.Length
                    ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                Else
                    ctx.Response.StatusCode = 404
                End If
                ctx.Response.Close()
            Catch
            End Try
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub
End Class
