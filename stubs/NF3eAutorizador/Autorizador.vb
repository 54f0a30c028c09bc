' Stand-in for the NF3e authorization service (the tax authority behind the NF3e provider), which can't be had
' here. A loopback HTTP server that answers the XML messages NSSuite sends:
'   POST /autorizacao  NF3e        -> retNF3e: checks the access key (Id, check digit, the fields it is made of), the
'                                     issuer (emit/CNPJ, the sender's CNPJ), the environment and the totals
'                                     (total/vNF); authorizes with a protocol number or rejects with a reason
'   POST /evento       eventoNF3e  -> retEventoNF3e: cancels (110111) an authorized key with an event protocol
'   POST /consulta     consSitNF3e -> retConsSitNF3e: answers from what it authorized (protocol and events)
' What it authorized is kept in memory while it runs.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Xml.Linq

Public Class Autorizador

    Private Shared ReadOnly NS As XNamespace = "http://www.portalfiscal.inf.br/nf3e"
    Private Const VerAplic As String = "NF3eAutorizador"
    Private Const Cancelamento As String = "110111"

    Private ReadOnly _ouvinte As New HttpListener()
    Private ReadOnly _notas As New Dictionary(Of String, NotaAutorizada)
    Private _sequencia As Long

    Private Class NotaAutorizada
        Public protNF3e As XElement
        Public nProt As String
        Public ReadOnly procEventos As New List(Of XElement)
    End Class

    Public Sub New(url As String)
        _ouvinte.Prefixes.Add(url.TrimEnd("/"c) & "/")
    End Sub

    Public Sub Iniciar()
        _ouvinte.Start()
        Dim linha As New Thread(AddressOf Atender) With {.IsBackground = True}
        linha.Start()
    End Sub

    Public Sub Parar()
        _ouvinte.Close()
    End Sub

    ' One request at a time, so the kept notes need no lock.
    Private Sub Atender()
        While _ouvinte.IsListening
            Dim contexto As HttpListenerContext
            Try
                contexto = _ouvinte.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Responder(contexto)
        End While
    End Sub

    Private Sub Responder(contexto As HttpListenerContext)
        Dim codigo As Integer = 200
        Dim texto As String
        Try
            Dim pedido As XElement
            Using leitor As New StreamReader(contexto.Request.InputStream, Encoding.UTF8)
                pedido = XElement.Parse(leitor.ReadToEnd())
            End Using
            ' The sender's CNPJ and the receiving environment come from the query string here; the
            ' real service is a SOAP web service over TLS and takes the sender from the client
            ' certificate and the environment from the address called.
            Dim parametros = contexto.Request.QueryString
            Select Case contexto.Request.Url.AbsolutePath.Trim("/"c)
                Case "autorizacao"
                    texto = Autorizar(pedido, parametros("CNPJ"), parametros("tpAmb")).ToString(SaveOptions.DisableFormatting)
                Case "evento"
                    texto = RegistrarEvento(pedido).ToString(SaveOptions.DisableFormatting)
                Case "consulta"
                    texto = Consultar(pedido).ToString(SaveOptions.DisableFormatting)
                Case Else
                    codigo = 404
                    texto = "Serviço não encontrado: " & contexto.Request.Url.AbsolutePath
            End Select
        Catch ex As Exception
            codigo = 400
            texto = ex.Message
        End Try

        Dim bytes As Byte() = Encoding.UTF8.GetBytes(texto)
        contexto.Response.StatusCode = codigo
        contexto.Response.ContentType = If(codigo = 200, "application/xml; charset=utf-8", "text/plain; charset=utf-8")
        contexto.Response.ContentLength64 = bytes.Length
        contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
        contexto.Response.Close()
    End Sub

    Private Function Autorizar(nf3e As XElement, cnpjRemetente As String, tpAmbRecebimento As String) As XElement
        Dim inf As XElement = nf3e.Element(NS + "infNF3e")
        Dim ide As XElement = If(inf Is Nothing, Nothing, inf.Element(NS + "ide"))
        Dim emit As XElement = If(inf Is Nothing, Nothing, inf.Element(NS + "emit"))
        ' Only these elements are looked for here, whereas the real service validates the whole
        ' document against the XML schema and checks its digital signature, which is not read
        ' here.
        If nf3e.Name <> NS + "NF3e" OrElse ide Is Nothing OrElse emit Is Nothing Then
            Return RetNF3e(tpAmbRecebimento, "215", "Falha no schema XML: NF3e sem infNF3e, ide ou emit", Nothing)
        End If
        Dim tpAmb As String = Valor(ide, "tpAmb")

        Dim id As String = CStr(inf.Attribute("Id"))
        Dim chave As String = If(id IsNot Nothing AndAlso id.StartsWith("NF3e"), id.Substring(4), "")
        If chave.Length <> 44 OrElse Not chave.All(AddressOf Char.IsDigit) Then
            Return RetNF3e(tpAmb, "502", "Erro na chave de acesso: campo Id não traz NF3e seguido de 44 dígitos", Nothing)
        End If
        If DigitoVerificador(chave.Substring(0, 43)) <> chave.Substring(43) Then
            Return RetNF3e(tpAmb, "253", "Dígito verificador da chave de acesso composta inválido", Nothing)
        End If

        Dim cnpjEmitente As String = Valor(emit, "CNPJ")
        ' Only the length and the digits are checked here; the real service also checks the CNPJ's
        ' own check digits and the issuer's standing in the tax register.
        If cnpjEmitente.Length <> 14 OrElse Not cnpjEmitente.All(AddressOf Char.IsDigit) Then
            Return RetNF3e(tpAmb, "207", "CNPJ do emitente inválido", Nothing)
        End If
        If Not String.IsNullOrEmpty(cnpjRemetente) AndAlso cnpjRemetente.PadLeft(14, "0"c) <> cnpjEmitente Then
            Return RetNF3e(tpAmb, "213", "CNPJ do emitente difere do CNPJ de quem envia", Nothing)
        End If

        Dim dhEmi As DateTimeOffset
        ' A dhEmi that fails to parse is not rejected here: it stays DateTimeOffset.MinValue and
        ' gives 0101 for yyMM, whereas the real service rejects such a document on its schema.
        DateTimeOffset.TryParse(Valor(ide, "dhEmi"), CultureInfo.InvariantCulture, DateTimeStyles.None, dhEmi)
        Dim composta As String = Valor(ide, "cUF").PadLeft(2, "0"c) & dhEmi.ToString("yyMM") & cnpjEmitente &
                                 Valor(ide, "mod").PadLeft(2, "0"c) & Valor(ide, "serie").PadLeft(3, "0"c) &
                                 Valor(ide, "nNF").PadLeft(9, "0"c) & Valor(ide, "tpEmis") & Valor(ide, "nSiteAutoriz") &
                                 Valor(ide, "cNF").PadLeft(7, "0"c) & Valor(ide, "cDV")
        If composta <> chave Then
            Return RetNF3e(tpAmb, "502", "Erro na chave de acesso: campo Id não corresponde à concatenação dos campos correspondentes", Nothing)
        End If

        If Not String.IsNullOrEmpty(tpAmbRecebimento) AndAlso tpAmbRecebimento <> tpAmb Then
            Return RetNF3e(tpAmbRecebimento, "252", "Ambiente informado diverge do ambiente de recebimento", Nothing)
        End If

        Dim total As XElement = inf.Element(NS + "total")
        Dim vNF As Decimal
        If total Is Nothing OrElse Not Decimal.TryParse(Valor(total, "vNF"), NumberStyles.Number, CultureInfo.InvariantCulture, vNF) Then
            Return RetNF3e(tpAmb, "215", "Falha no schema XML: total da NF3e (total/vNF) não informado", Nothing)
        End If

        If _notas.ContainsKey(chave) Then
            Return RetNF3e(tpAmb, "204", "Duplicidade de NF3e [nProt:" & _notas(chave).nProt & "]", Nothing)
        End If

        Dim nota As New NotaAutorizada With {.nProt = NovoProtocolo(chave)}
        nota.protNF3e = New XElement(NS + "protNF3e", New XAttribute("versao", "1.00"),
            New XElement(NS + "infProt", New XAttribute("Id", "ID" & nota.nProt),
                New XElement(NS + "tpAmb", tpAmb),
                New XElement(NS + "verAplic", VerAplic),
                New XElement(NS + "chNF3e", chave),
                New XElement(NS + "dhRecbto", Agora()),
                New XElement(NS + "nProt", nota.nProt),
                New XElement(NS + "cStat", "100"),
                New XElement(NS + "xMotivo", "Autorizado o uso da NF3e")))
        _notas(chave) = nota
        Return RetNF3e(tpAmb, "100", "Autorizado o uso da NF3e", nota.protNF3e)
    End Function

    ''' <summary>
    ''' The event's signature is not checked here, unlike in the real service.
    ''' </summary>
    Private Function RegistrarEvento(evento As XElement) As XElement
        Dim inf As XElement = evento.Element(NS + "infEvento")
        Dim chave As String = Valor(inf, "chNF3e")
        Dim tpEvento As String = Valor(inf, "tpEvento")
        Dim nSeqEvento As String = Valor(inf, "nSeqEvento")
        Dim tpAmb As String = Valor(inf, "tpAmb")
        Dim detalhe As XElement = inf.Descendants(NS + "evCancNF3e").FirstOrDefault()

        Dim nota As NotaAutorizada = Nothing
        If tpEvento <> Cancelamento OrElse detalhe Is Nothing Then
            Return RetEvento(tpAmb, "491", "Tipo de evento não suportado: " & tpEvento, chave, tpEvento, nSeqEvento, Nothing)
        End If
        If Not _notas.TryGetValue(chave, nota) Then
            Return RetEvento(tpAmb, "217", "NF3e não consta na base de dados", chave, tpEvento, nSeqEvento, Nothing)
        End If
        If nota.procEventos.Any(Function(p) p.Descendants(NS + "tpEvento").First().Value = Cancelamento) Then
            Return RetEvento(tpAmb, "573", "Duplicidade de evento", chave, tpEvento, nSeqEvento, Nothing)
        End If
        If Valor(detalhe, "nProt") <> nota.nProt Then
            Return RetEvento(tpAmb, "222", "Protocolo de autorização de uso difere do cadastrado", chave, tpEvento, nSeqEvento, Nothing)
        End If
        If Valor(detalhe, "xJust").Trim().Length < 15 Then
            Return RetEvento(tpAmb, "597", "Justificativa do cancelamento com menos de 15 caracteres", chave, tpEvento, nSeqEvento, Nothing)
        End If

        Dim ret As XElement = RetEvento(tpAmb, "135", "Evento registrado e vinculado a NF3e", chave, tpEvento, nSeqEvento, NovoProtocolo(chave))
        nota.procEventos.Add(New XElement(NS + "procEventoNF3e", New XAttribute("versao", "1.00"), evento, ret))
        Return ret
    End Function

    Private Function Consultar(consulta As XElement) As XElement
        Dim chave As String = Valor(consulta, "chNF3e")
        Dim tpAmb As String = Valor(consulta, "tpAmb")
        Dim nota As NotaAutorizada = Nothing
        Dim ret As New XElement(NS + "retConsSitNF3e", New XAttribute("versao", "1.00"),
                                New XElement(NS + "tpAmb", tpAmb), New XElement(NS + "verAplic", VerAplic))
        If Not _notas.TryGetValue(chave, nota) Then
            ret.Add(New XElement(NS + "cStat", "217"), New XElement(NS + "xMotivo", "NF3e não consta na base de dados"))
        ElseIf nota.procEventos.Any(Function(p) p.Descendants(NS + "tpEvento").First().Value = Cancelamento) Then
            ret.Add(New XElement(NS + "cStat", "101"), New XElement(NS + "xMotivo", "Cancelamento de NF3e homologado"))
        Else
            ret.Add(New XElement(NS + "cStat", "100"), New XElement(NS + "xMotivo", "Autorizado o uso da NF3e"))
        End If
        If nota IsNot Nothing Then
            ret.Add(New XElement(NS + "cUF", chave.Substring(0, 2)), nota.protNF3e, nota.procEventos)
        End If
        Return ret
    End Function

    Private Shared Function RetNF3e(tpAmb As String, cStat As String, xMotivo As String, protNF3e As XElement) As XElement
        Return New XElement(NS + "retNF3e", New XAttribute("versao", "1.00"),
                            New XElement(NS + "tpAmb", tpAmb),
                            New XElement(NS + "verAplic", VerAplic),
                            New XElement(NS + "cStat", cStat),
                            New XElement(NS + "xMotivo", xMotivo),
                            protNF3e)
    End Function

    Private Shared Function RetEvento(tpAmb As String, cStat As String, xMotivo As String, chave As String,
                                      tpEvento As String, nSeqEvento As String, nProt As String) As XElement
        Dim inf As New XElement(NS + "infEvento",
                                New XElement(NS + "tpAmb", tpAmb),
                                New XElement(NS + "verAplic", VerAplic),
                                New XElement(NS + "cOrgao", Left(chave, 2)),
                                New XElement(NS + "cStat", cStat),
                                New XElement(NS + "xMotivo", xMotivo),
                                New XElement(NS + "chNF3e", chave),
                                New XElement(NS + "tpEvento", tpEvento),
                                New XElement(NS + "nSeqEvento", nSeqEvento))
        If nProt IsNot Nothing Then
            inf.Add(New XElement(NS + "dhRegEvento", Agora()), New XElement(NS + "nProt", nProt))
        End If
        Return New XElement(NS + "retEventoNF3e", New XAttribute("versao", "1.00"), inf)
    End Function

    ' 15 digits: "3", the state code, the year and a running number.
    Private Function NovoProtocolo(chave As String) As String
        _sequencia += 1
        Return "3" & chave.Substring(0, 2) & DateTime.Now.ToString("yy") & _sequencia.ToString("D10")
    End Function

    ' Modulo 11 over the first 43 digits, weights 2 to 9 from the right; remainders 0 and 1 give 0.
    Private Shared Function DigitoVerificador(chave43 As String) As String
        Dim soma As Integer = 0
        Dim peso As Integer = 2
        For i As Integer = chave43.Length - 1 To 0 Step -1
            soma += (AscW(chave43(i)) - AscW("0"c)) * peso
            peso = If(peso = 9, 2, peso + 1)
        Next
        Dim resto As Integer = soma Mod 11
        Return If(resto < 2, "0", (11 - resto).ToString())
    End Function

    Private Shared Function Valor(grupo As XElement, nome As String) As String
        Dim elemento As XElement = If(grupo Is Nothing, Nothing, grupo.Element(NS + nome))
        Return If(elemento Is Nothing, "", elemento.Value)
    End Function

    Private Shared Function Agora() As String
        Return DateTimeOffset.Now.ToString("yyyy-MM-ddTHH:mm:sszzz", CultureInfo.InvariantCulture)
    End Function

End Class
