' Each public method reads its bank's settings through moduleGlobal.GetConfig, asks that bank's
' rule class for a token, sends the cancellation, and compares the returned MENSAGEM with one
' fixed success text. Only on that exact match does the flow go on to GravaBaixaConfirmada, which
' loads the bank row through CarregaDadosBanco and passes its BAN_ID to
' GravaBaixaArrecadacaoAutomatica. That method first creates and closes a service record with
' GravarServico, then inserts the collection entry tagged with the service id. No state is kept
' between calls; every call builds its own entities, repositories and rule objects.
Imports dalmera.BLL.RegraNegocio
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

''' <summary>
''' Cancels an invoice slip or instant-payment charge through a bank API and, on success,
''' records the automatic collection entry against that bank. Each method returns the bank's
''' message, a retry message, or one that tells to record a cancelled slip's entry by hand,
''' and never throws.
''' </summary>
Public Class classGlobalBaixaBanco

#Region "Baixa Sicoob"
    ''' <summary>
    ''' Slip cancellation at Sicoob: typeScope goes only to GerarToken, and the contract number and
    ''' modality read from config are sent with the slip to BaixarBoleto.
    ''' </summary>
    Public Function BaixaSicoob(ByRef objBoletoHibrido As entidadeBoletoHibrido, ByRef objNf As entidadeNf, ByRef typeScope As String) As String

        Dim Resultado As String = String.Empty
        Dim CaminhoUrl As String = String.Empty
        Dim ClientId As String = String.Empty
        Dim CaminhoCrt As String = String.Empty
        Dim SenhaCertificado As String = String.Empty
        Dim CaminhoCertificado As String = String.Empty
        Dim UrlBaixarBoleto As String = String.Empty
        Dim NumeroContrato As Integer = 0
        Dim Modalidade As Integer = 0
        Dim Token As String = String.Empty

        Dim objBanco As entidadeBanco = Nothing
        Try
            objBanco = New entidadeBanco
            Dim objRegraNegocioSicoob As New regraNegocioSicoob
            Dim boleto As New entidadeBaixarBoletosSicoob

            CaminhoUrl = moduleGlobal.GetConfig("URL.TOKEN.SICOOB")
            ClientId = moduleGlobal.GetConfig("CLIENTID.SICOOB")
            CaminhoCrt = moduleGlobal.GetConfig("PATH.CERTIFICADO.SICOOB")
            SenhaCertificado = moduleGlobal.GetConfig("PASSWORD.CERTIFICADO.SICOOB")
            CaminhoCertificado = moduleGlobal.GetConfig("PATH.CERTIFICADO.TRUSTEDSERVER.SICOOB")
            UrlBaixarBoleto = moduleGlobal.GetConfig("URL.BAIXARBOLETO.SICOOB")
            ' Convert.ToInt32 throws on a missing or non-numeric setting, so a bad contract or
            ' modality value ends in the Catch's retry message before any request is sent.
            NumeroContrato = Convert.ToInt32(moduleGlobal.GetConfig("NUMEROCONTRATO.GERARBOLETO.SICOOB"))
            Modalidade = Convert.ToInt32(moduleGlobal.GetConfig("MODALIDADE.GERARBOLETO.SICOOB"))

            ' The token must be obtained first; BaixarBoleto receives it together with the same
            ' client id and certificate used to request it.
            Token = objRegraNegocioSicoob.GerarToken(CaminhoUrl, ClientId, CaminhoCrt, SenhaCertificado, CaminhoCertificado, typeScope)
            Resultado = objRegraNegocioSicoob.BaixarBoleto(Token, ClientId, CaminhoCrt, SenhaCertificado,
                                                           UrlBaixarBoleto, NumeroContrato, Modalidade, objBoletoHibrido).MENSAGEM
            ' The match is exact and case-sensitive: a message that differs in any character, such
            ' as one changed capital letter, skips recording and is returned to the caller as it
            ' is.
            If (Resultado = "OK - boleto baixado com sucesso") Then
                ' GravaBaixaConfirmada catches its own errors, so a recording failure after the
                ' bank has cancelled never falls into the outer Catch and its retry text.
                Resultado = GravaBaixaConfirmada(objNf, objBanco, "756", "SICOOB", Resultado, "Boleto baixado no Sicoob")
            End If
        Catch EX As Exception
            ' Any exception before the bank confirms the cancellation replaces
            ' Resultado with this retry message.
            Resultado = $"Fatura não foi baixada por falha de conexão na api do Sicoob - Tente Novamente {Err.Description}"
        End Try

        BaixaSicoob = Resultado
    End Function

    ''' <summary>
    ''' Pix overload, chosen when the caller passes an entidadePix; it reads the Pix cancel URL and
    ''' a status value sent with the request instead of contract and modality.
    ''' </summary>
    Public Function BaixaSicoob(ByRef objPix As entidadePix, ByRef objNf As entidadeNf, ByRef typeScope As String) As String

        Dim Resultado As String = String.Empty
        Dim CaminhoUrl As String = String.Empty
        Dim ClientId As String = String.Empty
        Dim CaminhoCrt As String = String.Empty
        Dim SenhaCertificado As String = String.Empty
        Dim CaminhoCertificado As String = String.Empty
        Dim UrlBaixarPix As String = String.Empty
        Dim StatusBaixaPix As String = String.Empty
        Dim Token As String = String.Empty

        Dim objBanco As entidadeBanco = Nothing
        Try
            objBanco = New entidadeBanco
            Dim objRegraNegocioSicoob As New regraNegocioSicoob
            Dim boleto As New entidadeBaixarPixSicoob

            CaminhoUrl = moduleGlobal.GetConfig("URL.TOKEN.SICOOB")
            ClientId = moduleGlobal.GetConfig("CLIENTID.SICOOB")
            CaminhoCrt = moduleGlobal.GetConfig("PATH.CERTIFICADO.SICOOB")
            SenhaCertificado = moduleGlobal.GetConfig("PASSWORD.CERTIFICADO.SICOOB")
            CaminhoCertificado = moduleGlobal.GetConfig("PATH.CERTIFICADO.TRUSTEDSERVER.SICOOB")
            UrlBaixarPix = moduleGlobal.GetConfig("URL.BAIXAPIX.SICOOB")
            StatusBaixaPix = moduleGlobal.GetConfig("STATUS.BAIXA.PIX.SICOOB")

            Token = objRegraNegocioSicoob.GerarToken(CaminhoUrl, ClientId, CaminhoCrt, SenhaCertificado, CaminhoCertificado, typeScope)
            Resultado = objRegraNegocioSicoob.BaixarPix(Token, ClientId, CaminhoCrt, SenhaCertificado,
                                                           UrlBaixarPix, StatusBaixaPix, objPix).MENSAGEM

            ' The Pix path tests for the same slip success text used by BaixarBoleto; any other
            ' text from BaixarPix is returned without recording.
            If (Resultado = "OK - boleto baixado com sucesso") Then
                Resultado = GravaBaixaConfirmada(objNf, objBanco, "756", "SICOOB", Resultado, "Pix baixado no Sicoob")
            End If
        Catch EX As Exception
            ' Inside a Catch block the Err object carries the caught exception, so Err.Description
            ' appends its message to the retry text.
            Resultado = $"Fatura não foi baixada por falha de conexão na api do Sicoob - Tente Novamente {Err.Description}"
        End Try

        BaixaSicoob = Resultado
    End Function

    ''' <summary>
    ''' Sends the same Pix cancellation as the BaixaSicoob overload; the returned text is always
    ''' BaixarPix's message or the retry message, since no recording step follows a success.
    ''' </summary>
    Public Function BaixaSicoobFM(ByRef objPix As entidadePix, ByRef objNf As entidadeNf, ByRef typeScope As String) As String

        Dim Resultado As String = String.Empty
        Dim CaminhoUrl As String = String.Empty
        Dim ClientId As String = String.Empty
        Dim CaminhoCrt As String = String.Empty
        Dim SenhaCertificado As String = String.Empty
        Dim CaminhoCertificado As String = String.Empty
        Dim UrlBaixarPix As String = String.Empty
        Dim StatusBaixaPix As String = String.Empty
        Dim Token As String = String.Empty

        Dim objBanco As entidadeBanco = Nothing
        Try
            objBanco = New entidadeBanco
            Dim objRegraNegocioSicoob As New regraNegocioSicoob
            Dim boleto As New entidadeBaixarPixSicoob

            CaminhoUrl = moduleGlobal.GetConfig("URL.TOKEN.SICOOB")
            ClientId = moduleGlobal.GetConfig("CLIENTID.SICOOB")
            CaminhoCrt = moduleGlobal.GetConfig("PATH.CERTIFICADO.SICOOB")
            SenhaCertificado = moduleGlobal.GetConfig("PASSWORD.CERTIFICADO.SICOOB")
            CaminhoCertificado = moduleGlobal.GetConfig("PATH.CERTIFICADO.TRUSTEDSERVER.SICOOB")
            UrlBaixarPix = moduleGlobal.GetConfig("URL.BAIXAPIX.SICOOB")
            StatusBaixaPix = moduleGlobal.GetConfig("STATUS.BAIXA.PIX.SICOOB")

            Token = objRegraNegocioSicoob.GerarToken(CaminhoUrl, ClientId, CaminhoCrt, SenhaCertificado, CaminhoCertificado, typeScope)
            Resultado = objRegraNegocioSicoob.BaixarPix(Token, ClientId, CaminhoCrt, SenhaCertificado,
                                                           UrlBaixarPix, StatusBaixaPix, objPix).MENSAGEM

            If (Resultado = "OK - boleto baixado com sucesso") Then
                objBanco.NRBCO = "756"
                objBanco = Me.CarregaDadosBanco(objBanco)
            End If
        Catch EX As Exception
            Resultado = $"Fatura não foi baixada por falha de conexão na api do Sicoob - Tente Novamente {Err.Description}"
        End Try

        BaixaSicoobFM = Resultado
    End Function

#End Region

#Region "Baixa banco do brasil"

    ''' <summary>
    ''' Banco do Brasil cancellation gets its token from the configured Basic credential only, and
    ''' identifies the slip by its NOSSONUMERO and the agreement number from config.
    ''' </summary>
    Public Function BaixaBancoDoBrasil(ByRef objBoletoHibrido As entidadeBoletoHibrido, ByRef objNf As entidadeNf) As String

        Dim Resultado As String = String.Empty
        Dim CaminhoUrl As String = String.Empty
        Dim Basic As String = String.Empty
        Dim GwDevAppKey As String = String.Empty
        Dim UrlCobranca As String = String.Empty
        Dim NumeroConvenio As Integer = 0
        Dim NossoNumero As String = String.Empty
        Dim Token As String = String.Empty

        Dim objBanco As entidadeBanco = Nothing
        Try
            objBanco = New entidadeBanco
            Dim objRegraNegocioBancoDoBrasil As New regraNegocioBancoDoBrasil
            Dim boleto As New entidadeBaixarBoletosBancoDoBrasil

            CaminhoUrl = moduleGlobal.GetConfig("URL.TOKEN.BANCODOBRASIL")
            Basic = moduleGlobal.GetConfig("BASIC.BANCODOBRASIL")
            GwDevAppKey = moduleGlobal.GetConfig("GWDEVAPPKEY.BANCODOBRASIL")
            UrlCobranca = moduleGlobal.GetConfig("URL.COBRANCA.BANCODOBRASIL")
            NumeroConvenio = Convert.ToInt32(moduleGlobal.GetConfig("NUMEROCONVENIO.BANCODOBRASIL"))

            ' NOSSONUMERO is passed as text here, unlike the Caixa path, which converts it to
            ' Long.
            NossoNumero = objBoletoHibrido.NOSSONUMERO

            ' Token and developer app key are both sent with BaixarBoleto; the app key is not used
            ' to get the token.
            Token = objRegraNegocioBancoDoBrasil.GerarToken(CaminhoUrl, Basic)
            Resultado = objRegraNegocioBancoDoBrasil.BaixarBoleto(UrlCobranca, Token, GwDevAppKey,
                                                                     NossoNumero, NumeroConvenio).MENSAGEM
            If (Resultado = "OK - boleto baixado com sucesso") Then
                Resultado = GravaBaixaConfirmada(objNf, objBanco, "001", "BANCO DO BRASIL", Resultado, "Boleto baixado no Banco do Brasil")
            End If
        Catch EX As Exception
            Resultado = $"Fatura não foi baixada por falha de conexão na api do Banco do Brasil - Tente Novamente {Err.Description}"
        End Try

        BaixaBancoDoBrasil = Resultado
    End Function

#End Region

#Region "Baixa Caixa Economica"

    ''' <summary>
    ''' Caixa cancellation uses a client id, secret and scope from config for the token, and a
    ''' separate API key and beneficiary number for the cancel call.
    ''' </summary>
    Public Function BaixaCaixaEconomica(ByRef objBoletoHibrido As entidadeBoletoHibrido, ByRef objNf As entidadeNf) As String

        Dim Resultado As String = String.Empty
        Dim CaminhoUrl As String = String.Empty
        Dim ClientId As String = String.Empty
        Dim ClientSecret As String = String.Empty
        Dim Scope As String = String.Empty
        Dim UrlBoleto As String = String.Empty
        Dim ApiKey As String = String.Empty
        Dim NumeroBeneficiario As Integer = 0
        Dim Token As String = String.Empty

        Dim objBanco As entidadeBanco = Nothing
        Try
            objBanco = New entidadeBanco
            Dim objRegraNegocioCaixaEconomica As New regraNegocioCaixaEconomica
            Dim boleto As New entidadeBaixarBoletosCaixaEconomica

            CaminhoUrl = moduleGlobal.GetConfig("URL.TOKEN.CAIXAECONOMICA")
            ClientId = moduleGlobal.GetConfig("CLIENTID.CAIXAECONOMICA")
            ClientSecret = moduleGlobal.GetConfig("CLIENTSECRET.CAIXAECONOMICA")
            Scope = moduleGlobal.GetConfig("SCOPE.CAIXAECONOMICA")
            UrlBoleto = moduleGlobal.GetConfig("URL.BOLETO.CAIXAECONOMICA")
            ApiKey = moduleGlobal.GetConfig("APIKEY.CAIXAECONOMICA")
            ' The setting is a string converted implicitly to Integer; a non-numeric value throws
            ' and ends in the retry message.
            NumeroBeneficiario = moduleGlobal.GetConfig("NUMEROBENEFICIARIO.CAIXAECONOMICA")

            Token = objRegraNegocioCaixaEconomica.GerarToken(CaminhoUrl, ClientId, ClientSecret, Scope)
            ' CLng throws on a non-numeric or overflowing NOSSONUMERO, which also lands in the
            ' retry message, after the token was already requested.
            Resultado = objRegraNegocioCaixaEconomica.BaixarBoleto(UrlBoleto, Token, ApiKey,
                                                                      NumeroBeneficiario, CLng(objBoletoHibrido.NOSSONUMERO)).MENSAGEM
            If (Resultado = "OK - boleto baixado com sucesso") Then
                Resultado = GravaBaixaConfirmada(objNf, objBanco, "104", "CAIXA ECONOMICA", Resultado, "Boleto baixado na Caixa Economica")
            End If
        Catch EX As Exception
            Resultado = $"Fatura não foi baixada por falha de conexão na api do Caixa Economica - Tente Novamente {Err.Description}"
        End Try

        BaixaCaixaEconomica = Resultado
    End Function

#End Region

    ''' <summary>
    ''' Records the collection entry of a cancellation that the bank has confirmed, against the
    ''' bank row loaded by its number. The slip is cancelled by then, so a failure here returns a
    ''' message that says not to retry but to record the entry by hand (strBaixado says what was
    ''' cancelled where); otherwise the bank's message strResultado comes back.
    ''' </summary>
    Private Function GravaBaixaConfirmada(ByRef objNf As entidadeNf, ByRef objBanco As entidadeBanco, ByVal strNrBco As String,
                                          ByVal strNomeBanco As String, ByVal strResultado As String, ByVal strBaixado As String) As String
        Try
            ' NRBCO is the only field set on the fresh entidadeBanco before Select_1 receives it.
            objBanco.NRBCO = strNrBco
            objBanco = Me.CarregaDadosBanco(objBanco)
            ' If no bank row was found, BAN_ID is whatever the new entidadeBanco held, and the
            ' entry is still written with it.
            GravaBaixaArrecadacaoAutomatica(objNf, objBanco.BAN_ID, strNomeBanco)
            Return strResultado
        Catch EXGrava As Exception
            Return $"{strBaixado}, mas a arrecadação não foi gravada - Não tente novamente, registre a baixa manualmente {EXGrava.Message}"
        End Try
    End Function

    ''' <summary>
    ''' Inserts one collection entry for the invoice: number, month-year, zone, book, account and
    ''' net value from objNf, the current time, bank id and name, and the service id; it declares no
    ''' return type and returns nothing.
    ''' </summary>
    Private Function GravaBaixaArrecadacaoAutomatica(ByRef objNf As entidadeNf, ByRef intCodigoBanco As Integer, ByRef strNomeBanco As String)

        Dim classArrecadacaoAutomatica As New classGlobalArrecadacaoAutomatica

        ' The service record is created before the entry because its id is stored on the entry; a
        ' failure here stops the insert and reaches GravaBaixaConfirmada's Catch.
        Dim lngCodigoServico As Long = GravarServico(strNomeBanco)

        ' A blank or missing UF is replaced with a single space before the insert.
        Call classArrecadacaoAutomatica.InsertArrecadacaoAutomatica(objNf.NUMNF, objNf.MESANO, objNf.ZONA, objNf.LIVRO, objNf.CONTA, _
                                                       objNf.VALORLIQ, Date.Now(), "B", intCodigoBanco, strNomeBanco, IIf(String.IsNullOrWhiteSpace(objNf.UF), " ", objNf.UF), "OK", lngCodigoServico, "FATURA BAIXADA")
    End Function

    ''' <summary>
    ''' Looks up bank rows matching objBanco and returns the last one enumerated; with no rows the
    ''' input object comes back unchanged.
    ''' </summary>
    Private Function CarregaDadosBanco(ByRef objBanco As entidadeBanco) As entidadeBanco

        Dim resultado As Object
        Dim repBanco = New repositorioBanco
        ' resultado is declared Object, so Count and the cast below are resolved late, at run
        ' time.
        resultado = repBanco.Select_1(objBanco)

        If resultado.Count > 0 Then
            ' Each row overwrites objBanco, so with several matches the last one wins.
            For Each banco As entidadeBanco In CType(resultado, IEnumerable)
                Try
                    objBanco = banco
                Catch ex As Exception
                    Continue For
                End Try
            Next
        End If

        Return objBanco

    End Function

    ''' <summary>
    ''' Creates a service record for the bank run and returns its id: it inserts the record as not
    ''' executed, reads it back to learn the id, then updates it as executed.
    ''' </summary>
    Private Function GravarServico(ByRef strBanco As Object) As Long

        Dim dtSave As New DataTable
        Dim objServico As New entidadeServicos
        Dim lngIDServico As Long


        Dim objRespositoryServicos As New repositorioServicos
        objServico.IDSERVICO = 2

        ' Round-tripping through the short date string keeps only the date part, so the record is
        ' inserted with midnight of today.
        objServico.DATA = Convert.ToDateTime(Date.Now.ToShortDateString)
        objServico.EXECUTADO = False
        objServico.QTDTOTAL = 1
        objServico.QTDEXECUTADO = 1
        objServico.NOME = String.Format("Serviço Baixa Bancos - {0}", strBanco)

        objRespositoryServicos.Insert(objServico)

        ' The id is found by selecting with the same entity just inserted; the first column of the
        ' row is taken as the id.
        dtSave = objRespositoryServicos.Select_1(objServico)

        ' Only exactly one matching row yields an id; with zero or several, lngIDServico stays 0,
        ' so the update runs with ID 0 and 0 is returned.
        If dtSave.Rows.Count = 1 Then
            lngIDServico = Convert.ToInt64(dtSave.Rows(0).ItemArray(0).ToString)
        End If

        objServico.ID = Convert.ToInt32(lngIDServico)
        objServico.EXECUTADO = True
        ' The update replaces the date-only value with the full current time.
        objServico.DATA = CDate(Date.Now)

        objRespositoryServicos.Update(objServico)

        Return lngIDServico

    End Function

End Class
