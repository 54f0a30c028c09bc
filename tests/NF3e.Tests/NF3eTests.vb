' Exercises the NF3e client end to end. MontarNF3e builds a complete invoice object whose access
' key comes from Chave. One test serializes that object and checks the XML shape, and the others
' send it through NSSuite to the authorization service that AutorizadorEmExecucao starts once for
' the class. Emission and cancellation write their files into a fresh temp folder from NovaPasta,
' which each test then reads or counts. NovoNumero gives each emission its own nine-digit invoice
' number, so repeated runs do not reuse one.
Imports System.Configuration
Imports System.IO
Imports System.Xml.Linq
Imports System.Xml.Serialization
Imports dalmera.SuiteClient
Imports Newtonsoft.Json
Imports NF3e.Schema
Imports Xunit

' Starts the NF3e authorization stand-in at the configured address, unless one already answers there.
Public Class AutorizadorEmExecucao
    Implements IDisposable
    ''' <summary>
    ''' Holds the service only when this fixture started it. It stays Nothing when another instance
    ''' was already listening, so Dispose leaves that one running.
    ''' </summary>
    Private ReadOnly _servico As NF3eAutorizador.Autorizador

    Public Sub New()
        ' An HttpListenerException from Iniciar is swallowed so the tests still run against
        ' whatever serves the address; any other exception fails the fixture.
        Try
            Dim servico As New NF3eAutorizador.Autorizador(ConfigurationManager.AppSettings(NSSuite.ChaveUrl))
            servico.Iniciar()
            ' Assigned only after Iniciar returns, so a start that throws leaves nothing for
            ' Dispose to stop.
            _servico = servico
        Catch ex As Net.HttpListenerException
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _servico IsNot Nothing Then _servico.Parar()
    End Sub
End Class

''' <summary>
''' xUnit builds one AutorizadorEmExecucao for all tests of this class and disposes it after the
''' last, so the service is up before any NSSuite call here.
''' </summary>
Public Class NF3eTests
    Implements IClassFixture(Of AutorizadorEmExecucao)

    ''' <summary>
    ''' Every element of the serialized invoice and of the saved proc and event files is looked up
    ''' in this namespace; an XName without it finds nothing.
    ''' </summary>
    Private Shared ReadOnly NS As XNamespace = "http://www.portalfiscal.inf.br/nf3e"
    Private Const CNPJ As String = "11222333000181"

    ' The 44-digit key as 006's "ide" query makes it: cUF, yyMM, CNPJ, mod, serie, nNF, tpEmis, nSiteAutoriz, cNF
    ' and the modulo-11 check digit.
    Private Shared Function Chave(nNF As String, cNF As String) As String
        ' 43 digits: 2+4+14+2+3+9+1+1+7. nNF must have at most 9 digits and cNF at most 7, since
        ' PadLeft only pads, and every character must be a digit for the CInt below.
        Dim semDv As String = "35" & "2612" & CNPJ & "66" & "001" & nNF.PadLeft(9, "0"c) & "2" & "0" & cNF.PadLeft(7, "0"c)
        Dim soma As Integer = 0
        For i As Integer = 0 To 42
            ' Weights run 2 to 9 starting from the rightmost digit and then restart: i=0 (the last
            ' digit) gets 2, i=7 gets 9, i=8 gets 2 again.
            soma += CInt(semDv(42 - i).ToString()) * (2 + i Mod 8)
        Next
        ' A remainder of 0 or 1 gives digit 0; otherwise the digit is 11 minus the remainder, e.g.
        ' soma 300 leaves 3 and gives 8. The result has 44 digits.
        Return semDv & If(soma Mod 11 < 2, 0, 11 - soma Mod 11).ToString()
    End Function

    ' A TNF3e built as frmExportaNF3E builds it: the groups filled from its queries' columns (enum codes through
    ' Enum.Parse as PreencherObjeto does), the optional groups set to Nothing, the taxes as its Preencher* set them.
    Private Shared Function MontarNF3e(nNF As String, cNF As String) As TNF3e
        Dim chNF3e As String = Chave(nNF, cNF)
        Dim xmlNf3e = New TNF3e()
        xmlNf3e.infNF3e = New TNF3einfNF3e()
        xmlNf3e.infNF3e.versao = "1.00"
        ' Id is the prefix plus the same key, and cDV below is its last digit, so the fields and
        ' the key agree unless a test changes one afterwards.
        xmlNf3e.infNF3e.Id = "NF3e" & chNF3e
        ' ide repeats the key's parts: serie "1" is the key's "001", cNF is padded to 7 as in
        ' Chave, and tpEmis "2" and nSiteAutoriz "0" match the key's digits.
        xmlNf3e.infNF3e.ide = New TNF3einfNF3eide With {
            .cUF = "35", .tpAmb = "2", .mod = "66", .serie = "1", .nNF = nNF, .cNF = cNF.PadLeft(7, "0"c),
            .cDV = Right(chNF3e, 1), .dhEmi = "2026-12-01T00:00:00-03:00", .tpEmis = "2", .nSiteAutoriz = "0",
            .cMunFG = "3550308", .finNF3e = [Enum].Parse(GetType(TFinNF3e), "1", True), .verProc = "1",
            .dhCont = "2026-12-01T00:00:00-03:00", .xJust = "Sistema Off-line"}
        xmlNf3e.infNF3e.emit = New TNF3einfNF3eemit With {.CNPJ = CNPJ, .IE = "110042490114", .xNome = "DISTRIBUIDORA"}
        xmlNf3e.infNF3e.emit.enderEmit = New TEndeEmi With {.xLgr = "RUA A", .nro = "10", .xBairro = "CENTRO", .cMun = "3550308", .xMun = "SAO PAULO", .CEP = "01001000", .UF = "SP"}
        xmlNf3e.infNF3e.dest = New TNF3einfNF3edest With {.xNome = "CONSUMIDOR", .CPF = "12345678909", .indIEDest = "9"}
        xmlNf3e.infNF3e.dest.enderDest = New TEndeEmi With {.xLgr = "RUA B", .nro = "S/N", .xBairro = "CENTRO", .cMun = "3550308", .xMun = "SAO PAULO", .CEP = "01001000", .UF = "SP"}
        xmlNf3e.infNF3e.acessante = New TNF3einfNF3eacessante With {.idAcesso = "123", .tpAcesso = "0", .tpFase = "1", .tpGrpTensao = "08", .tpModTar = "01", .latGPS = "0.000000", .longGPS = "0.000000"}
        ' Groups left Nothing are not written by XmlSerializer, and the serialization test expects
        ' gSub, gJudic, gSCEE and infAdic to be absent from infNF3e.
        xmlNf3e.infNF3e.gSub = Nothing
        xmlNf3e.infNF3e.gJudic = Nothing
        xmlNf3e.infNF3e.gGrContrat = New List(Of TNF3einfNF3egGrContrat) From {New TNF3einfNF3egGrContrat With {.nContrat = "01", .tpGrContrat = "4", .tpPosTar = "0", .qUnidContrat = "100.000000"}}
        xmlNf3e.infNF3e.gMed = New List(Of TNF3einfNF3egMed) From {New TNF3einfNF3egMed With {.nMed = "01", .idMedidor = "M1", .dMedAnt = "2026-11-01", .dMedAtu = "2026-12-01"}}
        xmlNf3e.infNF3e.gSCEE = Nothing

        ' nItem comes from Convert.ToInt32 of text, as a query column would give it.
        Dim det As New TNF3einfNF3eNFdetdet With {.nItem = Convert.ToInt32("1")}
        det.gAjusteNF3eAnt = Nothing
        det.detItemAnt = Nothing
        det.detItem = New TNF3einfNF3eNFdetdetdetItem()
        ' The amounts agree: qFaturada 100 times vItem 0.80 gives vProd 80.00. That is the base of
        ' every tax below and also total.vNF.
        det.detItem.prod = New TNF3einfNF3eNFdetdetdetItemprod With {.indOrigemQtd = "1", .cProd = "1", .xProd = "CONSUMO", .cClass = "0100101", .CFOP = "5258", .uMed = "2", .qFaturada = "100.0000", .vItem = "0.80", .vProd = "80.00"}
        det.detItem.prod.gMedicao = New TNF3einfNF3eNFdetdetdetItemprodgMedicao With {.nMed = "01"}
        ' vMed is vMedAtu minus vMedAnt, 1100 - 1000 = 100, times vConst 1.
        det.detItem.prod.gMedicao.gMedida = New TMedida With {.tpGrMed = "01", .cPosTarif = "0", .vMedAnt = "1000.0000", .vMedAtu = "1100.0000", .vConst = "1.000000", .vMed = "100.0000"}
        ' Cast from the integer code; the test expects this uMed written as "2".
        det.detItem.prod.gMedicao.gMedida.uMed = CType(2, TUMed)
        det.detItem.gTarif = Nothing
        ' tpBand Item2 is written as "2", and the serialization test checks that dIniAdBand comes
        ' out as a date without a time.
        det.detItem.gAdBand = New List(Of TNF3einfNF3eNFdetdetdetItemgAdBand) From {New TNF3einfNF3eNFdetdetdetItemgAdBand With {
            .dIniAdBand = #11/1/2026#, .dFimAdBand = #12/1/2026#, .tpBand = TBand.Item2, .vAdBand = "0.01885", .vAdBandAplic = "0.01885", .motDifBand = "02"}}
        det.detItem.imposto = New TNF3einfNF3eNFdetdetdetItemimposto()
        det.detItem.imposto.indSemCST = Nothing
        ' 18% of 80.00 is 14.40, the value repeated in ICMSTot.
        det.detItem.imposto.ICMS00 = New TNF3einfNF3eNFdetdetdetItemimpostoICMS00 With {
            .CST = TNF3einfNF3eNFdetdetdetItemimpostoICMS00CSTEnum.Item00, .vBC = "80.00", .pICMS = "18.00", .vICMS = "14.40"}
        Dim pis As New TNF3einfNF3eNFdetdetdetItemimpostoPIS With {.vBC = "80.00", .pPIS = "1.65", .vPIS = "1.32"}
        ' Set from an integer after the initializer; the test expects it written as "01".
        pis.CST = 1
        det.detItem.imposto.PIS = pis
        ' indDoacao left Nothing keeps that element out. IBS UF at 0.10% of 80.00 gives 0.08 and
        ' the municipal part is 0, so vIBS is 0.08; CBS at 0.90% gives 0.72.
        det.detItem.imposto.IBSCBS = New TTribNF3e With {.CST = "000", .cClassTrib = "000001", .indDoacao = Nothing,
            .gIBSCBS = New TCIBS With {.vBC = "80.00", .gIBSUF = New TCIBSgIBSUF With {.pIBSUF = "0.10", .vIBSUF = "0.08"},
                                       .gIBSMun = New TCIBSgIBSMun With {.pIBSMun = "0.00", .vIBSMun = "0.00"}, .vIBS = "0.08",
                                       .gCBS = New TCIBSgCBS With {.pCBS = "0.90", .vCBS = "0.72"}}}
        Dim nfDet As New TNF3einfNF3eNFdet With {.det = New List(Of TNF3einfNF3eNFdetdet) From {det}}
        xmlNf3e.infNF3e.NFdet = New List(Of TNF3einfNF3eNFdet) From {nfDet}

        ' vPIS 1.32 is 1.65% of 80.00, as in the PIS group.
        xmlNf3e.infNF3e.total = New TNF3einfNF3etotal With {.vProd = "80.00", .vCOFINS = "6.08", .vCOFINSEfet = "0.00", .vPIS = "1.32", .vPISEfet = "0.00", .vNF = "80.00"}
        xmlNf3e.infNF3e.total.ICMSTot = New TNF3einfNF3etotalICMSTot With {.vBC = "80.00", .vICMS = "14.40", .vICMSDeson = "0.00", .vFCP = "0.00", .vBCST = "0.00", .vST = "0.00", .vFCPST = "0.00"}
        xmlNf3e.infNF3e.total.vRetTribTot = New TNF3einfNF3etotalvRetTribTot With {.vRetPIS = "0.00", .vRetCofins = "0.00", .vRetCSLL = "0.00", .vIRRF = "0.00"}
        xmlNf3e.infNF3e.gFat = New TNF3einfNF3egFat With {.CompetFat = "202612", .dVencFat = "2026-12-20", .dProxLeitura = "2027-01-01", .codBarras = "83600000000800000000000000000000000000000000"}
        Dim hist As New TANEELgHistFat With {.xGrandFat = "Consumo", .gGrandFat = New List(Of TANEELgHistFatgGrandFat) From {
            New TANEELgHistFatgGrandFat With {.CompetFat = "202611", .vFat = "95.0000", .uMed = CType(Convert.ToInt32("2"), TUMed), .qtdDias = "30"}}}
        xmlNf3e.infNF3e.gANEEL = New TANEEL With {.gHistFat = New List(Of TANEELgHistFat) From {hist}}
        xmlNf3e.infNF3e.infAdic = Nothing
        xmlNf3e.infNF3e.gRespTec = New TRespTec With {.CNPJ = CNPJ, .xContato = "Fornecedor Exemplo", .email = "contato@fornecedor.example", .fone = "11900000000"}
        Return xmlNf3e
    End Function

    <Fact>
    Public Sub TNF3e_SerializaNoLeiauteNF3eComAChave()
        Dim nf As TNF3e = MontarNF3e("123", "4567")
        Dim memoria As New MemoryStream()
        ' Call on a New expression uses the serializer without a variable.
        Call New XmlSerializer(GetType(TNF3e)).Serialize(memoria, nf)
        ' Rewound so XDocument.Load reads from the start; after Serialize the position is at the
        ' end.
        memoria.Position = 0
        Dim doc As XDocument = XDocument.Load(memoria)

        Assert.Equal(NS + "NF3e", doc.Root.Name)
        Dim inf As XElement = doc.Root.Element(NS + "infNF3e")
        Assert.Equal("NF3e" & Chave("123", "4567"), inf.Attribute("Id").Value)
        ' The order is the order in which the serializer writes the members, and null groups are
        ' missing rather than empty.
        Assert.Equal({"ide", "emit", "dest", "acessante", "gGrContrat", "gMed", "NFdet", "total", "gFat", "gANEEL", "gRespTec"},
                     inf.Elements().Select(Function(e) e.Name.LocalName).ToArray())
        Assert.Equal("1", inf.Element(NS + "ide").Element(NS + "finNF3e").Value)
        Dim detItem As XElement = inf.Descendants(NS + "detItem").Single()
        ' gAdBand comes before prod in detItem, whatever order MontarNF3e set them in.
        Assert.Equal({"gAdBand", "prod", "imposto"}, detItem.Elements().Select(Function(e) e.Name.LocalName).ToArray())
        Assert.Equal("2026-11-01", detItem.Element(NS + "gAdBand").Element(NS + "dIniAdBand").Value)
        Assert.Equal("2", detItem.Element(NS + "gAdBand").Element(NS + "tpBand").Value)
        Assert.Equal("2", detItem.Descendants(NS + "gMedida").Single().Element(NS + "uMed").Value)
        Dim imposto As XElement = detItem.Element(NS + "imposto")
        Assert.Equal({"ICMS00", "PIS", "IBSCBS"}, imposto.Elements().Select(Function(e) e.Name.LocalName).ToArray())
        Assert.Equal("00", imposto.Element(NS + "ICMS00").Element(NS + "CST").Value)
        ' The PIS CST, set to 1, must come out zero-padded.
        Assert.Equal("01", imposto.Element(NS + "PIS").Element(NS + "CST").Value)
        Assert.Null(imposto.Element(NS + "IBSCBS").Element(NS + "indDoacao"))
        Assert.Equal("2", inf.Descendants(NS + "gGrandFat").Single().Element(NS + "uMed").Value)

        ' The text NSSuite sends carries the same document, without the xsi/xsd declarations.
        Dim enviado As XElement = XElement.Parse(nf.ToXMLString())
        ' An equal element count in both trees shows that ToXMLString drops nothing from the body.
        Assert.Equal(doc.Root.Descendants().Count(), enviado.Descendants().Count())
        ' The only namespace declaration allowed on the root is the NF3e one.
        Assert.Empty(enviado.Attributes().Where(Function(a) a.IsNamespaceDeclaration AndAlso a.Value <> NS.NamespaceName))
    End Sub

    Private Shared Function Emitir(nf As TNF3e, caminho As String) As EmitirSincronoRetNF3e
        ' The service answers in JSON, read into EmitirSincronoRetNF3e. caminho is where the
        ' authorized document is saved, since the emission test reads procNF3e from it.
        Return JsonConvert.DeserializeObject(Of EmitirSincronoRetNF3e)(
            NSSuite.emitirNF3eSincrono(nf.ToXMLString(), "xml", "11.222.333/0001-81", "X", "2", caminho, False))
    End Function

    Private Shared Function NovaPasta() As String
        ' A fresh folder per call under the temp path, named with a 32-hex-digit Guid, so the file
        ' counts in the tests see only that test's output.
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "nf3e-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ' A number not sent before, so that a stand-in that is already running answers as for a new invoice.
    Private Shared Function NovoNumero() As String
        ' Ticks modulo 900000000 falls in 0 to 899999999; adding 100000000 gives 100000000 to
        ' 999999999, always nine digits, the width Chave pads nNF to.
        Return (DateTime.UtcNow.Ticks Mod 900000000L + 100000000L).ToString()
    End Function

    <Fact>
    Public Sub NSSuite_EmiteAutorizadaECancela()
        Dim caminho As String = NovaPasta()
        Dim nNF As String = NovoNumero()
        Dim ret As EmitirSincronoRetNF3e = Emitir(MontarNF3e(nNF, "7654321"), caminho)

        ' The emission must come back with cStat 100, and the key it returns must equal the one
        ' computed here from the same nNF and cNF.
        Assert.Equal("100", ret.cStat)
        Assert.Equal(Chave(nNF, "7654321"), ret.chNF3e)
        ' The authorized document is saved in caminho as the key plus "-procNF3e.xml", and the
        ' protocol inside it must be the one returned.
        Dim proc As XDocument = XDocument.Load(Path.Combine(caminho, ret.chNF3e & "-procNF3e.xml"))
        Assert.Equal(ret.nProt, proc.Descendants(NS + "infProt").Single().Element(NS + "nProt").Value)

        ' dhEvento is local time in sortable form with a fixed -03:00 offset appended, whatever
        ' the machine's zone.
        Dim cancelar As New CancelarReqNF3e With {.chNF3e = ret.chNF3e, .nProt = ret.nProt, .tpAmb = "2",
                                                  .dhEvento = DateTime.Now.ToString("s") & "-03:00", .xJust = "Cancelar Nota Fiscal"}
        Dim download As New DownloadEventoReqNF3e With {.chNF3e = ret.chNF3e, .tpEvento = "CANC", .nSeqEvento = "1", .tpDown = "XP", .tpAmb = "2"}
        ' Sends the cancellation and fetches the event with the download request into caminho. The
        ' result is a text message, not JSON.
        Dim resposta As String = NSSuite.cancelarNF3eESalvar("66", cancelar, download, caminho, CNPJ, False, False)

        ' Like with * on both sides passes if the phrase appears anywhere in the response; on
        ' failure the response is shown as the assert message.
        Assert.True(resposta Like "*NF3e cancelado com sucesso*", resposta)
        ' The event file name joins a fixed prefix, the key and a suffix; the retEventoNF3e inside
        ' must carry cStat 135.
        Dim evento As XDocument = XDocument.Load(Path.Combine(caminho, "110111" & ret.chNF3e & "01-procEventoNF3e.xml"))
        Assert.Equal("135", evento.Descendants(NS + "retEventoNF3e").Single().Descendants(NS + "cStat").Single().Value)
    End Sub

    <Fact>
    Public Sub NSSuite_RejeitaChaveQueNaoCorrespondeAosCampos()
        Dim caminho As String = NovaPasta()
        Dim nf As TNF3e = MontarNF3e(NovoNumero(), "1111111")
        ' Changed after MontarNF3e built Id and cDV from "1111111", so the key no longer matches
        ' ide.cNF.
        nf.infNF3e.ide.cNF = "2222222"
        Dim ret As EmitirSincronoRetNF3e = Emitir(nf, caminho)

        Assert.Equal("502", ret.cStat)
        Assert.Contains("chave de acesso", ret.motivo)
        ' A rejected emission leaves the folder empty.
        Assert.Empty(Directory.GetFiles(caminho))
    End Sub

    <Fact>
    Public Sub NSSuite_CancelamentoComProtocoloErradoDevolveOMotivo()
        Dim caminho As String = NovaPasta()
        Dim ret As EmitirSincronoRetNF3e = Emitir(MontarNF3e(NovoNumero(), "3333333"), caminho)
        Assert.Equal("100", ret.cStat)

        ' A protocol that differs from the one returned at emission.
        Dim cancelar As New CancelarReqNF3e With {.chNF3e = ret.chNF3e, .nProt = "999999999999999", .tpAmb = "2",
                                                  .dhEvento = DateTime.Now.ToString("s") & "-03:00", .xJust = "Cancelar Nota Fiscal"}
        Dim download As New DownloadEventoReqNF3e With {.chNF3e = ret.chNF3e, .tpEvento = "CANC", .nSeqEvento = "1", .tpDown = "XP", .tpAmb = "2"}
        Dim resposta As String = NSSuite.cancelarNF3eESalvar("66", cancelar, download, caminho, CNPJ, False, False)

        ' Here the response is exactly the rejection reason, not a success message.
        Assert.Equal("Protocolo de autorização de uso difere do cadastrado", resposta)
        ' Only the file written by the emission remains; no event file is saved.
        Assert.Single(Directory.GetFiles(caminho))
    End Sub

End Class
