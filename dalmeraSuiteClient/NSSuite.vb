Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Newtonsoft.Json

''' <summary>
''' The NF3e client: sends the NF3e XML for authorization, registers cancel events and fetches their XML, talking to
''' the authorization service at the URL of the app setting "nf3e.autorizador.url" (of the program's .config).
''' Service messages are XML in the NF3e namespace: NF3e to "autorizacao" (answer retNF3e), eventoNF3e to "evento"
''' (answer retEventoNF3e), consSitNF3e to "consulta" (answer retConsSitNF3e).
''' </summary>
Public Class NSSuite

    Public Const ChaveUrl As String = "nf3e.autorizador.url"
    Private Shared ReadOnly NS As XNamespace = "http://www.portalfiscal.inf.br/nf3e"
    Private Const EventoCancelamento As String = "110111"

    ''' <summary>
    ''' Sends the NF3e and returns the answer as EmitirSincronoRetNF3e JSON. When authorized and tpDown has "X", the
    ''' nf3eProc is saved in caminho as {chNF3e}-procNF3e.xml. A failure to reach the service comes back as status
    ''' 500 with the error in motivo.
    ''' </summary>
    Public Shared Function emitirNF3eSincrono(conteudo As String, tpConteudo As String, CNPJ As String, tpDown As String,
                                              tpAmb As String, caminho As String, exibeNaTela As Boolean) As String
        Dim ret As New EmitirSincronoRetNF3e
        Try
            If Not String.Equals(tpConteudo, "xml", StringComparison.OrdinalIgnoreCase) Then
                Throw New ArgumentException("Tipo de conteúdo não suportado: " & tpConteudo)
            End If
            Dim nf3e As XElement = XElement.Parse(conteudo)
            Dim resposta As XElement = XElement.Parse(Enviar("autorizacao", nf3e.ToString(SaveOptions.DisableFormatting), CNPJ, tpAmb))

            ret.status = 200
            ret.cStat = resposta.Element(NS + "cStat").Value
            ret.xMotivo = resposta.Element(NS + "xMotivo").Value
            ret.motivo = ret.xMotivo

            Dim prot As XElement = resposta.Element(NS + "protNF3e")
            If prot IsNot Nothing Then
                Dim infProt As XElement = prot.Element(NS + "infProt")
                ret.chNF3e = infProt.Element(NS + "chNF3e").Value
                ret.nProt = infProt.Element(NS + "nProt").Value
                ret.dhRecbto = infProt.Element(NS + "dhRecbto").Value

                Dim proc As New XElement(NS + "nf3eProc", New XAttribute("versao", "1.00"), nf3e, prot)
                ret.xml = proc.ToString(SaveOptions.DisableFormatting)
                If tpDown.ToUpper().Contains("X") Then
                    Salvar(caminho, ret.chNF3e & "-procNF3e.xml", ret.xml)
                End If
            End If
        Catch ex As Exception
            ret.status = 500
            ret.motivo = ex.Message
        End Try

        If exibeNaTela Then MessageBox.Show(ret.motivo, "NF3e")
        Return JsonConvert.SerializeObject(ret)
    End Function

    ''' <summary>
    ''' Registers the cancel event of an authorized NF3e and then fetches the event XML (downloadEventoReq) into
    ''' caminho. Returns JSON whose motivo is "NF3e cancelado com sucesso" when the event was registered; otherwise
    ''' the service's reason, or the error, as plain text. abrirArquivo opens the saved event XML.
    ''' </summary>
    Public Shared Function cancelarNF3eESalvar(modelo As String, cancelarReq As CancelarReqNF3e, downloadEventoReq As DownloadEventoReqNF3e,
                                               caminho As String, CNPJ As String, exibeNaTela As Boolean, abrirArquivo As Boolean) As String
        Dim retorno As String
        Try
            If modelo <> "66" Then Throw New ArgumentException("Modelo de documento não suportado: " & modelo)

            Dim evento As New XElement(NS + "eventoNF3e", New XAttribute("versao", "1.00"),
                New XElement(NS + "infEvento", New XAttribute("Id", "ID" & EventoCancelamento & cancelarReq.chNF3e & "001"),
                    New XElement(NS + "cOrgao", Left(cancelarReq.chNF3e, 2)),
                    New XElement(NS + "tpAmb", cancelarReq.tpAmb),
                    New XElement(NS + "CNPJ", SoDigitos(CNPJ)),
                    New XElement(NS + "chNF3e", cancelarReq.chNF3e),
                    New XElement(NS + "dhEvento", cancelarReq.dhEvento),
                    New XElement(NS + "tpEvento", EventoCancelamento),
                    New XElement(NS + "nSeqEvento", "1"),
                    New XElement(NS + "detEvento", New XAttribute("versaoEvento", "1.00"),
                        New XElement(NS + "evCancNF3e",
                            New XElement(NS + "descEvento", "Cancelamento"),
                            New XElement(NS + "nProt", cancelarReq.nProt),
                            New XElement(NS + "xJust", cancelarReq.xJust)))))

            Dim infEvento As XElement = XElement.Parse(Enviar("evento", evento.ToString(SaveOptions.DisableFormatting), CNPJ, cancelarReq.tpAmb)).Element(NS + "infEvento")
            Dim cStat As String = infEvento.Element(NS + "cStat").Value

            If cStat = "135" OrElse cStat = "155" Then
                Dim ret As New EmitirSincronoRetNF3e With {
                    .status = 200,
                    .motivo = "NF3e cancelado com sucesso",
                    .chNF3e = cancelarReq.chNF3e,
                    .cStat = cStat,
                    .xMotivo = infEvento.Element(NS + "xMotivo").Value,
                    .nProt = infEvento.Element(NS + "nProt").Value,
                    .dhRecbto = infEvento.Element(NS + "dhRegEvento").Value
                }
                Dim arquivo As String = Nothing
                ret.xml = BaixarEvento(downloadEventoReq, caminho, CNPJ, arquivo)
                retorno = JsonConvert.SerializeObject(ret)
                If abrirArquivo AndAlso arquivo IsNot Nothing Then Process.Start(arquivo)
            Else
                retorno = infEvento.Element(NS + "xMotivo").Value
            End If
        Catch ex As Exception
            retorno = ex.Message
        End Try

        If exibeNaTela Then MessageBox.Show(retorno, "NF3e")
        Return retorno
    End Function

    ''' <summary>
    ''' Consults the key and returns the procEventoNF3e of the asked event and sequence; with tpDown "X" it is
    ''' saved in caminho as {tpEvento}{chNF3e}{nSeqEvento}-procEventoNF3e.xml (arquivo).
    ''' </summary>
    Private Shared Function BaixarEvento(req As DownloadEventoReqNF3e, caminho As String, CNPJ As String, ByRef arquivo As String) As String
        Dim consulta As New XElement(NS + "consSitNF3e", New XAttribute("versao", "1.00"),
            New XElement(NS + "tpAmb", req.tpAmb),
            New XElement(NS + "xServ", "CONSULTAR"),
            New XElement(NS + "chNF3e", req.chNF3e))
        Dim resposta As XElement = XElement.Parse(Enviar("consulta", consulta.ToString(SaveOptions.DisableFormatting), CNPJ, req.tpAmb))

        Dim tpEvento As String = If(req.tpEvento = "CANC", EventoCancelamento, req.tpEvento)
        Dim procEvento As XElement = resposta.Elements(NS + "procEventoNF3e").FirstOrDefault(
            Function(p) p.Descendants(NS + "tpEvento").First().Value = tpEvento AndAlso
                        CInt(p.Descendants(NS + "nSeqEvento").First().Value) = CInt(req.nSeqEvento))
        If procEvento Is Nothing Then
            Throw New InvalidOperationException("Evento " & req.tpEvento & " da NF3e " & req.chNF3e & " não encontrado na consulta.")
        End If

        Dim xml As String = procEvento.ToString(SaveOptions.DisableFormatting)
        If req.tpDown.ToUpper().Contains("X") Then
            arquivo = Salvar(caminho, tpEvento & req.chNF3e & CInt(req.nSeqEvento).ToString("00") & "-procEventoNF3e.xml", xml)
        End If
        Return xml
    End Function

    ''' <summary>Posts the XML to the service path and returns the answer's XML text.</summary>
    Private Shared Function Enviar(servico As String, xml As String, CNPJ As String, tpAmb As String) As String
        Dim url As String = ConfigurationManager.AppSettings(ChaveUrl)
        If String.IsNullOrWhiteSpace(url) Then
            Throw New ConfigurationErrorsException("Configuração """ & ChaveUrl & """ (endereço do autorizador NF3e) não informada.")
        End If
        Using cliente As New WebClient()
            cliente.Encoding = Encoding.UTF8
            cliente.Headers(HttpRequestHeader.ContentType) = "application/xml; charset=utf-8"
            cliente.QueryString.Add("CNPJ", SoDigitos(CNPJ))
            cliente.QueryString.Add("tpAmb", tpAmb)
            Return cliente.UploadString(url.TrimEnd("/"c) & "/" & servico, "POST", xml)
        End Using
    End Function

    Private Shared Function Salvar(caminho As String, nome As String, xml As String) As String
        Dim arquivo As String = Path.Combine(caminho, nome)
        File.WriteAllText(arquivo, "<?xml version=""1.0"" encoding=""utf-8""?>" & xml, New UTF8Encoding(False))
        Return arquivo
    End Function

    Private Shared Function SoDigitos(texto As String) As String
        Return New String(texto.Where(AddressOf Char.IsDigit).ToArray())
    End Function

End Class
