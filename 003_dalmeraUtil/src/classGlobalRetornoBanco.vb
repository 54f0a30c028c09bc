' Downloads bank return data through the business-rule classes of three banks, saves it as files,
' imports those files and settles the matching invoices in the database. Each bank follows the
' same two-stage path. A Retorno method calls the API, requesting a fresh token for each call and,
' for some banks, pausing between calls; it writes files and returns their names joined with ';'.
' An Importacao method later splits those names, deserializes each file with Newtonsoft.Json and
' passes the records to an lSave method, which finds the invoices and calls
' ArquivoRetornoLiquidacoes to route each one to the boleto or PIX settlement routine. Two
' instance counters are shared by all of these calls and written to the service record, so
' concurrent imports on one instance would mix their counts.
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL.RegraNegocio
Imports dalmera.ENTIDADE
Imports System.IO
Imports System.IO.Compression
Imports Newtonsoft.Json

''' <summary>
''' Holds state only in the two counters below; every method builds its own repositories, entities
''' and business-rule objects on each call, so nothing else carries over between calls.
''' </summary>
Public Class classGlobalRetornoBanco
    ''' <summary>
    ''' Running count of invoice rows handed to settlement by the PIX, Banco do Brasil and Caixa
    ''' lSave methods, written as QTDTOTAL. The PIX path resets it only on its first page, so it
    ''' accumulates across all pages of one run; the other two reset it for each file.
    ''' </summary>
    Dim intCountGeral As Integer = 0
    ''' <summary>
    ''' Incremented inside the settlement routines each time a liquidation or refund row is
    ''' recorded, then read back by the lSave methods as QTDEXECUTADO. Because the routines and the
    ''' lSave methods share it, it only holds a meaningful value when read by the same instance
    ''' right after those calls.
    ''' </summary>
    Dim intCountExecutado As Integer = 0

#Region "Metodos considerando retorno de banco"

    ''' <summary>
    ''' Dispatcher for the SICOOB download stage. typeScope is lowered before matching, so 'PIX' and
    ''' 'pix' both reach RetornoSicoobPix. An unknown scope is logged and the method returns an
    ''' empty string, which the later import step splits into a single empty name and logs as not
    ''' found. The ByRef entity is changed by the callee, so the caller sees the last movement type
    ''' written into it.
    ''' </summary>
    Public Function RetornoSicoob(ByRef objRetornoSicoob As entidadeRetornoSicoob, ByRef intTimeSleep As Integer, ByRef intIdServico As Integer, ByRef typeScope As String, classGlobalLog As classGlobalLogServico) As String
        Dim strNomeArquivoRetorno As String = String.Empty

        classGlobalLog.AdicionarLog($"Início RetornoSicoob | Tipo:{typeScope} | Serviço:{intIdServico} | Período:{objRetornoSicoob.DATAINICIO:dd/MM/yyyy} até {objRetornoSicoob.DATAFIM:dd/MM/yyyy}")

        ' Only this dispatch uses the lowered value; typeScope itself is passed on unchanged, and
        ' ArquivoRetornoLiquidacoes later compares it as written against 'boletoHibrido' and
        ' 'pix', so the caller's spelling still matters further down.
        Select Case typeScope.ToLower()
            Case "boletohibrido"
                classGlobalLog.AdicionarLog("Executando retorno SICOOB Boleto Híbrido")
                strNomeArquivoRetorno = RetornoSicoobBoletoHibrido(objRetornoSicoob, intTimeSleep, intIdServico, typeScope, classGlobalLog)

            Case "pix"
                classGlobalLog.AdicionarLog("Executando retorno SICOOB PIX")
                strNomeArquivoRetorno = RetornoSicoobPix(objRetornoSicoob, intTimeSleep, intIdServico, typeScope, classGlobalLog)

            Case Else
                classGlobalLog.AdicionarLog($"Tipo de retorno inválido informado: {typeScope}")
        End Select

        classGlobalLog.AdicionarLog($"Fim RetornoSicoob | Arquivos retornados: {If(String.IsNullOrWhiteSpace(strNomeArquivoRetorno), "Nenhum", strNomeArquivoRetorno)}")
        Return strNomeArquivoRetorno
    End Function

    ''' <summary>
    ''' Asks regraNegocioSicoob for a new token on every call; nothing is cached, so each API
    ''' request in the methods below costs one extra token request. The scope argument is the
    ''' typeScope chosen by the caller, so boleto and PIX runs request tokens with different scopes.
    ''' </summary>
    Private Function ObterTokenSicoob(strUrlToken As String, strClientId As String, strPathCertificado As String, strPasswordCertificado As String, strPathCertificadoTrustedServer As String, strTypeScope As String, ByVal classGlobalLog As classGlobalLogServico, ByVal regraNegocioSicoob As regraNegocioSicoob) As String
        classGlobalLog.AdicionarLog("Gerando novo token SICOOB")
        Return regraNegocioSicoob.GerarToken(strUrlToken, strClientId, strPathCertificado, strPasswordCertificado, strPathCertificadoTrustedServer, strTypeScope)
    End Function

    ''' <summary>
    ''' Runs, for each movement type from 1 to 6, a three-step exchange: request a movement, query
    ''' its status to learn the file ids, then download each file. A downloaded file arrives as
    ''' Base64 text, is decoded and written under the SICOOB download folder, and its name is
    ''' appended with a trailing ';', so two files give 'x;y;'. A failure in one type or in one file
    ''' is logged and the loop continues, so the returned list may hold only part of the files.
    ''' </summary>
    Public Function RetornoSicoobBoletoHibrido(ByRef objRetornoSicoob As entidadeRetornoSicoob, ByRef intTimeSleep As Integer, ByRef intIdServico As Integer, ByRef strTypeSocpe As String, classGlobalLog As classGlobalLogServico) As String
        Dim strNomeArquivoRetorno As String = String.Empty

        Dim strUrlToken As String = GetConfig("URL.TOKEN.SICOOB")
        Dim strClientId As String = GetConfig("CLIENTID.SICOOB")
        Dim strPathCertificado As String = GetConfig("PATH.CERTIFICADO.SICOOB")
        Dim strPasswordCertificado As String = GetConfig("PASSWORD.CERTIFICADO.SICOOB")
        Dim strPathCertificadoTrustedServer As String = GetConfig("PATH.CERTIFICADO.TRUSTEDSERVER.SICOOB")

        Dim strUrlSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado As String = GetConfig("URL.SOLICITARMOVIMENTACAOCARTEIRACOBRANCAREGISTRADABENEFICIARIOINFORMADO.SICOOB")
        Dim strUrlConsultarSituacaoSolicitacaoMovimentacao As String = GetConfig("URL.CONSULTARSITUACAOSOLICITACAOMOVIMENTACAO.SICOOB")
        Dim strUrlDownloadArquivoMovimentacao As String = GetConfig("URL.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB")

        ' A non-numeric contract setting throws here, outside the per-type Try, so the exception
        ' leaves the method before any request is made instead of being logged per movement type.
        Dim intNumeroContrato As Integer = Convert.ToInt32(GetConfig("NUMEROCONTRATO.GERARBOLETO.SICOOB"))

        Dim objSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado As New entidadeSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformadoSicoob()
        Dim objConsultarSituacaoSolicitacaoMovimentacao As New entidadeConsultarSituacaoSolicitacaoMovimentacaoSicoob()
        Dim objDownloadArquivoMovimentacao As New entidadeDownloadArquivoMovimentacaoSicoob()
        Dim regraNegocio As New regraNegocioSicoob()
        ' The six types are requested in order; each is written into
        ' objRetornoSicoob.CODIGOSITUACAO before its request, and since that entity is shared with
        ' the caller, it ends holding the last type attempted.
        Dim arrTypesMovimentations As String() = "1;2;3;4;5;6".Split(";"c)

        For Each strTypeMovimentation As String In arrTypesMovimentations
            Try
                ' Pauses before every API call so consecutive requests are spaced by intTimeSleep
                ' milliseconds; the pause also runs before the very first request of the loop.
                TempoEsperaEntreApi(intTimeSleep)

                objRetornoSicoob.CODIGOSITUACAO = Convert.ToInt32(strTypeMovimentation)

                classGlobalLog.AdicionarLog($"Solicitando movimentação SICOOB | Tipo: {strTypeMovimentation}")
                objSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado =
            regraNegocio.SolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado(
                ObterTokenSicoob(strUrlToken, strClientId, strPathCertificado, strPasswordCertificado, strPathCertificadoTrustedServer, strTypeSocpe, classGlobalLog, regraNegocio),
                strClientId,
                strPathCertificado,
                strPasswordCertificado,
                strUrlSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado,
                intNumeroContrato,
                objRetornoSicoob)

                ' A zero CODIGOSOLICITACAO means the request gave back no id, so there is nothing
                ' to query; the type is skipped without the status or download calls and without
                ' their pauses.
                If objSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado.CODIGOSOLICITACAO = 0 Then
                    classGlobalLog.AdicionarLog($"Nenhuma solicitação encontrada para movimentação {strTypeMovimentation}")
                    Continue For
                End If

                TempoEsperaEntreApi(intTimeSleep)
                classGlobalLog.AdicionarLog($"Consultando situação da solicitação SICOOB: {objSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado.CODIGOSOLICITACAO}")
                objConsultarSituacaoSolicitacaoMovimentacao = regraNegocio.ConsultarSituacaoSolicitacaoMovimentacao(
                    ObterTokenSicoob(strUrlToken, strClientId, strPathCertificado, strPasswordCertificado, strPathCertificadoTrustedServer, strTypeSocpe, classGlobalLog, regraNegocio),
                    strClientId,
                    strPathCertificado,
                    strPasswordCertificado,
                    strUrlConsultarSituacaoSolicitacaoMovimentacao,
                    intNumeroContrato,
                    objSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado.CODIGOSOLICITACAO)

                ' An empty MENSAGEM is taken as success. Any message, even with file ids present,
                ' is logged as no files for this type and nothing is downloaded.
                If String.IsNullOrWhiteSpace(objConsultarSituacaoSolicitacaoMovimentacao.MENSAGEM) Then
                    ' If IDARQUIVOS is Nothing, .Count throws and the outer Catch logs the whole
                    ' type as failed; an empty list only logs that no file is available.
                    If objConsultarSituacaoSolicitacaoMovimentacao.IDARQUIVOS.Count <> 0 Then
                        For Each idArquivo As Integer In objConsultarSituacaoSolicitacaoMovimentacao.IDARQUIVOS
                            ' Each file id has its own Try, so one failed download does not stop
                            ' the remaining ids of the same request, and files already written
                            ' keep their names in the list.
                            Try
                                TempoEsperaEntreApi(intTimeSleep)
                                objDownloadArquivoMovimentacao =
                            regraNegocio.DownloadArquivoMovimentacao(
                                ObterTokenSicoob(strUrlToken, strClientId, strPathCertificado, strPasswordCertificado, strPathCertificadoTrustedServer, strTypeSocpe, classGlobalLog, regraNegocio),
                                strClientId,
                                strPathCertificado,
                                strPasswordCertificado,
                                strUrlDownloadArquivoMovimentacao,
                                intNumeroContrato,
                                objSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado.CODIGOSOLICITACAO,
                                idArquivo)

                                ' Only a download without MENSAGEM is decoded. ARQUIVO holds the
                                ' archive as Base64 text; invalid Base64 makes
                                ' Convert.FromBase64String throw FormatException, which the
                                ' per-file Catch logs.
                                If String.IsNullOrWhiteSpace(objDownloadArquivoMovimentacao.MENSAGEM) Then
                                    Dim dataZip As Byte() = Convert.FromBase64String(objDownloadArquivoMovimentacao.ARQUIVO)
                                    ' The path is the folder setting concatenated directly with
                                    ' NOMEARQUIVO, with no separator added, so the setting must
                                    ' end with a path separator. WriteAllBytes replaces a file of
                                    ' the same name already in the folder.
                                    File.WriteAllBytes(GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB") & objDownloadArquivoMovimentacao.NOMEARQUIVO, dataZip)
                                    classGlobalLog.AdicionarLog($"Arquivo baixado: {objDownloadArquivoMovimentacao.NOMEARQUIVO}")
                                    ' This ';'-terminated list is what
                                    ' ImportacaoArquivoRetornoSicoobBoletoHibrido later trims and
                                    ' splits; a name is added only after the file was written
                                    ' without error.
                                    strNomeArquivoRetorno &= objDownloadArquivoMovimentacao.NOMEARQUIVO & ";"
                                End If
                            Catch ex As Exception
                                classGlobalLog.AdicionarLog($"Erro ao baixar arquivo ID {idArquivo} - {ex.Message}")
                            End Try
                        Next
                    Else
                        classGlobalLog.AdicionarLog($"Nenhum arquivo disponível para movimentação {strTypeMovimentation}")
                    End If
                Else
                    classGlobalLog.AdicionarLog($"Nenhum arquivo disponível para movimentação {strTypeMovimentation}")
                End If

            Catch ex As Exception
                classGlobalLog.AdicionarLog($"Erro ao processar tipo movimentação {strTypeMovimentation} - {ex.Message}")
            End Try
        Next

        classGlobalLog.AdicionarLog($"Fim RetornoSicoobBoletoHibrido | Arquivos retornados: {If(String.IsNullOrWhiteSpace(strNomeArquivoRetorno), "Nenhum", strNomeArquivoRetorno)}")
        Return strNomeArquivoRetorno
    End Function
    ''' <summary>
    ''' Queries PIX charges by date for status CONCLUIDA and lets regraNegocioSicoob write each
    ''' result page into the download folder. Page 0 is fetched first; its saved file tells how many
    ''' pages exist. When there is more than one page, the list is cleared and every page from 0 is
    ''' fetched again, so the returned list holds one name per page, each ending in ';'.
    ''' </summary>
    Public Function RetornoSicoobPix(ByRef objRetornoSicoob As entidadeRetornoSicoob, ByRef intTimeSleep As Integer, ByRef intIdServico As Integer, ByRef strTypeSocpe As String, classGlobalLog As classGlobalLogServico) As String
        Dim strNomeArquivoRetorno As String = String.Empty
        ' Starts at 0 so the first query asks for page 0; after that call it is overwritten with
        ' the page count read from the saved file, and that count bounds the paging loop.
        Dim nPaginacao As Integer = 0
        Dim strUrlToken As String = GetConfig("URL.TOKEN.SICOOB")
        Dim strClientId As String = GetConfig("CLIENTID.SICOOB")
        Dim strPathCertificado As String = GetConfig("PATH.CERTIFICADO.SICOOB")
        Dim strPasswordCertificado As String = GetConfig("PASSWORD.CERTIFICADO.SICOOB")
        Dim strPathCertificadoTrustedServer As String = GetConfig("PATH.CERTIFICADO.TRUSTEDSERVER.SICOOB")
        Dim strUrlConsultarPixporData As String = GetConfig("URL.CONSULTAPIXPORDATA.SICOOB")

        Dim regraNegocio As New regraNegocioSicoob()
        ' A one-element list, so the loop body runs once, for CONCLUIDA only; the string is passed
        ' to ConsultarPixPorData together with the period taken from objRetornoSicoob.
        Dim arrTypesMovimentations As String() = "CONCLUIDA".Split(";"c)

        For Each strTypeMovimentation As String In arrTypesMovimentations
            Try
                TempoEsperaEntreApi(intTimeSleep)

                classGlobalLog.AdicionarLog($"=== Início movimentação PIX Tipo: {strTypeMovimentation} ===")

                classGlobalLog.AdicionarLog("Consultando PIX por data (página 0)...")
                ' ConsultarPixPorData receives the download folder and returns the name of the
                ' page file it saved there; a blank result means page 0 brought nothing, and the
                ' paging step is skipped.
                Dim nomeArquivo As String = regraNegocio.ConsultarPixPorData(ObterTokenSicoob(strUrlToken, strClientId, strPathCertificado, strPasswordCertificado, strPathCertificadoTrustedServer, strTypeSocpe, classGlobalLog, regraNegocio),
                                                                                    strClientId,
                                                                                    strPathCertificado,
                                                                                    strPasswordCertificado,
                                                                                    strUrlConsultarPixporData,
                                                                                    objRetornoSicoob.DATAINICIO,
                                                                                    objRetornoSicoob.DATAFIM,
                                                                                    strTypeMovimentation,
                                                                                    nPaginacao,
                                                                                    GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB"))

                If Not String.IsNullOrWhiteSpace(nomeArquivo) Then
                    strNomeArquivoRetorno &= nomeArquivo & ";"

                    ' Reads the page-0 file just saved to get quantidadeDePaginas. When that count
                    ' is above 1, the reader also moves the page-0 file into the processed folder,
                    ' so it is not imported twice once the loop below downloads page 0 again.
                    nPaginacao = ConsultaPaginacaoPixSicoob(strNomeArquivoRetorno, classGlobalLog)
                    ' Example: a count of 3 drops the page-0 name and requests pages 0, 1 and 2,
                    ' giving 'p0;p1;p2;'. A count of 0 or 1 keeps the single page-0 name already
                    ' in the list, and that file stays in the download folder for the import.
                    If nPaginacao > 1 Then
                        classGlobalLog.AdicionarLog($"Existem {nPaginacao} páginas de movimentação PIX.")

                        ' Cleared because the page-0 file has just been moved away; keeping its
                        ' name would make the import log it as not found, while the loop below
                        ' adds a fresh page-0 name.
                        strNomeArquivoRetorno = String.Empty

                        ' Pages are zero-based, so the last index requested is nPaginacao - 1.
                        For paginaAtual As Integer = 0 To nPaginacao - 1
                            ' A page that fails is logged and skipped while the other pages still
                            ' download, so the final list can lack some pages.
                            Try
                                TempoEsperaEntreApi(intTimeSleep)
                                classGlobalLog.AdicionarLog($"Consultando PIX por data (página {paginaAtual})...")
                                nomeArquivo = regraNegocio.ConsultarPixPorData(ObterTokenSicoob(strUrlToken, strClientId, strPathCertificado, strPasswordCertificado, strPathCertificadoTrustedServer, strTypeSocpe, classGlobalLog, regraNegocio),
                                                                                    strClientId,
                                                                                    strPathCertificado,
                                                                                    strPasswordCertificado,
                                                                                    strUrlConsultarPixporData,
                                                                                    objRetornoSicoob.DATAINICIO,
                                                                                    objRetornoSicoob.DATAFIM,
                                                                                    strTypeMovimentation,
                                                                                    paginaAtual,
                                                                                    GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB"))

                                If Not String.IsNullOrWhiteSpace(nomeArquivo) Then
                                    strNomeArquivoRetorno &= nomeArquivo & ";"
                                Else
                                    classGlobalLog.AdicionarLog($"Nenhum arquivo na página {paginaAtual}.")
                                End If

                            Catch ex As Exception
                                classGlobalLog.AdicionarLog($"Erro ao consultar página {paginaAtual} - {ex.Message}")
                            End Try
                        Next
                    End If
                Else
                    classGlobalLog.AdicionarLog("Nenhuma movimentação PIX encontrada neste período.")
                End If

                classGlobalLog.AdicionarLog($"=== Fim movimentação PIX Tipo: {strTypeMovimentation} ===")

            Catch ex As Exception
                classGlobalLog.AdicionarLog($"Erro ao processar movimentação PIX {strTypeMovimentation} - {ex.Message}")
            End Try
        Next

        classGlobalLog.AdicionarLog($"Fim RetornoSicoobPix | Arquivos retornados: {If(String.IsNullOrWhiteSpace(strNomeArquivoRetorno), "Nenhum", strNomeArquivoRetorno)}")
        Return strNomeArquivoRetorno
    End Function

    ''' <summary>
    ''' Import dispatcher matching RetornoSicoob, using the same lowered scope test on the
    ''' ';'-joined names produced by the download stage. Declared without As, so it returns Object,
    ''' and since nothing is returned explicitly the result is always Nothing.
    ''' </summary>
    Public Function ImportacaoArquivoRetornoSicoob(ByRef strNomeArquivoRetorno As String, ByRef intIdServico As Integer, ByRef typeScope As String, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog($"Início Importação | Tipo: {typeScope} | Arquivo(s): {strNomeArquivoRetorno}")

        Select Case typeScope.ToLower()
            Case "boletohibrido"
                ImportacaoArquivoRetornoSicoobBoletoHibrido(strNomeArquivoRetorno, intIdServico, typeScope, classGlobalLog)
                classGlobalLog.AdicionarLog("Importação Boleto Híbrido concluída.")

            Case "pix"
                ImportacaoArquivoRetornoSicoobPix(strNomeArquivoRetorno, intIdServico, typeScope, classGlobalLog)
                classGlobalLog.AdicionarLog("Importação PIX concluída.")

            Case Else
                classGlobalLog.AdicionarLog($"Tipo de retorno inválido informado: {typeScope}")
        End Select

        classGlobalLog.AdicionarLog("Fim Importação Arquivos de Retorno")
    End Function
    ''' <summary>
    ''' Opens each downloaded archive, extracts every entry into the download folder under the entry
    ''' name, deserializes it into a list typed by that name and hands it to
    ''' lSaveImportacaoArquivoRetornoSicoobBoletoHibrido. Extracted liquidation JSON is moved to the
    ''' processed folder and every other entry is deleted; the archive itself is deleted after all
    ''' its entries were tried.
    ''' </summary>
    Public Function ImportacaoArquivoRetornoSicoobBoletoHibrido(ByRef strNomeArquivoRetorno As String, ByRef intIdServico As Integer, ByRef typeScope As String, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog($"Início Importação Sicoob BoletoHibrido | Arquivos: {strNomeArquivoRetorno}")

        ' TrimEnd removes the trailing ';' so Split yields no final empty name. An empty input
        ' still gives one empty name whose path is just the folder; File.Exists is False for a
        ' folder, so it is logged as not found and skipped.
        Dim arrNomeArquivoRetorno As String() = strNomeArquivoRetorno.TrimEnd(";"c).Split(";"c)

        For Each stringNomeArquivoRetorno As String In arrNomeArquivoRetorno
            Try
                Dim strPathZip As String = GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB") & stringNomeArquivoRetorno
                classGlobalLog.AdicionarLog($"Processando arquivo ZIP: {stringNomeArquivoRetorno}")

                ' Listed names missing on disk are logged and skipped; the remaining names in the
                ' list are still processed.
                If Not File.Exists(strPathZip) Then
                    classGlobalLog.AdicionarLog($"Arquivo não encontrado: {strPathZip}")
                    Continue For
                End If

                ' The archive is disposed at End Using, before File.Delete below, so its file
                ' handle is released before the archive is removed.
                Using archive As ZipArchive = ZipFile.Open(strPathZip, ZipArchiveMode.Read)
                    For Each entry As ZipArchiveEntry In archive.Entries
                        Try
                            ' Entries are extracted flat under entry.Name, so entries with the
                            ' same name in different archive folders would resolve to the same
                            ' path in the download folder.
                            Dim strPathJson As String = GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB") & entry.Name
                            Dim strPathMove As String = GetConfig("CAMINHO.MOVEDOWNLOADARQUIVOMOVIMENTACAO.SICOOB") & entry.Name

                            classGlobalLog.AdicionarLog($"Extraindo arquivo: {entry.Name}")
                            ' ExtractToFile without the overwrite flag throws IOException if a
                            ' file with that name is already in the folder; the entry's Catch logs
                            ' it and moves to the next entry.
                            entry.ExtractToFile(strPathJson)

                            If Not File.Exists(strPathJson) Then
                                classGlobalLog.AdicionarLog($"Falha ao extrair arquivo: {entry.Name}")
                                Continue For
                            End If

                            classGlobalLog.AdicionarLog($"Processando arquivo: {entry.Name}")

                            classGlobalLog.AdicionarLog($"Lendo arquivo JSON: {strPathJson}")
                            Dim json As String = File.ReadAllText(strPathJson)

                            ' A blank entry skips both the import and the move/delete step, so its
                            ' extracted copy remains in the download folder.
                            If String.IsNullOrWhiteSpace(json) Then
                                classGlobalLog.AdicionarLog($"Arquivo vazio: {entry.Name}")
                                Continue For
                            End If

                            Dim objArquivo As Object = Nothing
                            Dim strTipoRetorno As String = String.Empty
                            ' Select Case True takes the first test that holds, so order matters:
                            ' AVENC must come before VENC, because any name containing AVENC also
                            ' contains VENC. A name matching none of the tests leaves objArquivo
                            ' Nothing and strTipoRetorno empty.
                            Select Case True
                                Case entry.Name.ToUpper.Contains("ENTR")
                                    objArquivo = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobEntrada))(json)
                                    strTipoRetorno = "ENTR"
                                Case entry.Name.ToUpper.Contains("PROR")
                                    objArquivo = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobProrrogacoes))(json)
                                    strTipoRetorno = "PROR"
                                Case entry.Name.ToUpper.Contains("AVENC")
                                    objArquivo = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobAVencer))(json)
                                    strTipoRetorno = "AVENC"
                                Case entry.Name.ToUpper.Contains("VENC")
                                    objArquivo = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobVencido))(json)
                                    strTipoRetorno = "VENC"
                                Case entry.Name.ToUpper.Contains("LIQUI")
                                    objArquivo = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobLiquidacoes))(json)
                                    strTipoRetorno = "LIQUI"
                                Case entry.Name.ToUpper.Contains("BAIX")
                                    objArquivo = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobBaixas))(json)
                                    strTipoRetorno = "BAIX"
                            End Select

                            ' objArquivo is declared as Object, so .Count is resolved at run time
                            ' on whichever List(Of T) was deserialized; a JSON body of null
                            ' deserializes to Nothing and takes the no-records branch.
                            If objArquivo IsNot Nothing AndAlso objArquivo.Count > 0 Then
                                classGlobalLog.AdicionarLog($"Importando {objArquivo.Count} registros do arquivo {entry.Name}")
                                lSaveImportacaoArquivoRetornoSicoobBoletoHibrido(objArquivo, strTipoRetorno, intIdServico, typeScope, classGlobalLog)
                            Else
                                classGlobalLog.AdicionarLog($"Nenhum registro encontrado no arquivo {entry.Name}")
                            End If

                            ' Only liquidation JSON is kept, in the processed folder; all other
                            ' kinds are deleted whether or not they imported anything. File.Move
                            ' throws if the processed folder already holds that name, which the
                            ' entry's Catch logs.
                            If entry.Name.ToString.ToUpper.Contains("LIQUI") Then
                                File.Move(strPathJson, strPathMove)
                                classGlobalLog.AdicionarLog($"Arquivo LIQUI movido: {entry.Name}")
                            Else
                                File.Delete(strPathJson)
                                classGlobalLog.AdicionarLog($"Arquivo deletado: {entry.Name}")
                            End If

                        Catch ex As Exception
                            classGlobalLog.AdicionarLog($"Erro ao processar entry {entry.Name} - {ex.Message}")
                        End Try
                    Next
                End Using

                ' Reached even when some entries failed, because each entry has its own Catch;
                ' once the archive is deleted, entries that failed cannot be extracted again from
                ' it.
                File.Delete(strPathZip)
                classGlobalLog.AdicionarLog($"ZIP original deletado: {stringNomeArquivoRetorno}")

            Catch ex As Exception
                classGlobalLog.AdicionarLog($"Erro ao processar ZIP {stringNomeArquivoRetorno} - {ex.Message}")
            End Try
        Next

        classGlobalLog.AdicionarLog("Importação Boleto Híbrido concluída.")
    End Function

    ''' <summary>
    ''' Reads each PIX page file saved by RetornoSicoobPix, deserializes it as
    ''' entidadeConsultarPixPorDataSicoob and passes it to lSaveImportacaoArquivoRetornoSicoobPix
    ''' with the tag 'RETORNOPIXSICOOB'. After the attempt, files whose name contains JSON_PIX_ are
    ''' moved to the processed folder and all others are deleted. Returns Nothing, like the other
    ''' import methods declared without As.
    ''' </summary>
    Public Function ImportacaoArquivoRetornoSicoobPix(ByRef strNomeArquivoRetorno As String, ByRef intIdServico As Integer, ByRef typeScope As String, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog($"Início Importação Sicoob PIX | Arquivos: {strNomeArquivoRetorno}")

        Dim arrNomeArquivoRetorno As String() = strNomeArquivoRetorno.TrimEnd(";"c).Split(";"c)

        For Each stringNomeArquivoRetorno As String In arrNomeArquivoRetorno
            Try
                Dim strPathJson As String = GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB") & stringNomeArquivoRetorno
                Dim strPathMove As String = GetConfig("CAMINHO.MOVEDOWNLOADARQUIVOMOVIMENTACAO.SICOOB") & stringNomeArquivoRetorno

                If Not File.Exists(strPathJson) Then
                    classGlobalLog.AdicionarLog($"Arquivo não encontrado: {strPathJson}")
                    Continue For
                End If

                classGlobalLog.AdicionarLog($"Processando arquivo: {stringNomeArquivoRetorno}")

                classGlobalLog.AdicionarLog($"Lendo arquivo JSON: {strPathJson}")
                Dim objJson As String = File.ReadAllText(strPathJson)

                ' A blank file is skipped before the move/delete step, so it stays in the download
                ' folder.
                If String.IsNullOrWhiteSpace(objJson) Then
                    classGlobalLog.AdicionarLog("Arquivo não corresponde ao padrão JSON_PIX")
                    Continue For
                End If

                ' The name test is case-insensitive through ToUpper; the same test below decides
                ' move versus delete, so a PIX file is kept in the processed folder even if it
                ' held no charges.
                If stringNomeArquivoRetorno.ToString.ToUpper.Contains("JSON_PIX_") Then
                    classGlobalLog.AdicionarLog("Arquivo identificado como retorno PIX")

                    Dim objJsonPix As entidadeConsultarPixPorDataSicoob = JsonConvert.DeserializeObject(Of entidadeConsultarPixPorDataSicoob)(objJson)

                    If objJsonPix IsNot Nothing AndAlso objJsonPix.cobs IsNot Nothing AndAlso objJsonPix.cobs.Count > 0 Then
                        classGlobalLog.AdicionarLog($"Quantidade de registros PIX encontrados: {objJsonPix.cobs.Count}")
                        ' The save method checks this tag with an exact comparison; any other
                        ' string makes it do nothing after its empty-list check.
                        lSaveImportacaoArquivoRetornoSicoobPix(objJsonPix, "RETORNOPIXSICOOB", intIdServico, typeScope, classGlobalLog)
                    Else
                        classGlobalLog.AdicionarLog("Nenhum registro PIX encontrado no arquivo")
                    End If
                Else
                    classGlobalLog.AdicionarLog($"Arquivo não corresponde ao padrão JSON_PIX")
                End If

                If stringNomeArquivoRetorno.ToString.ToUpper.Contains("JSON_PIX_") Then
                    classGlobalLog.AdicionarLog($"Movendo arquivo para pasta de processados: {strPathMove}")
                    File.Move(strPathJson, strPathMove)
                Else
                    classGlobalLog.AdicionarLog($"Deletando arquivo: {strPathJson}")
                    File.Delete(strPathJson)
                End If

            Catch ex As Exception
                classGlobalLog.AdicionarLog($"Erro ao processar arquivo {stringNomeArquivoRetorno} - {ex.Message}")
            End Try
        Next

        classGlobalLog.AdicionarLog("Fim Importação Sicoob PIX")
    End Function

    ''' <summary>
    ''' Receives the deserialized list and its kind tag. Database writes happen only for the LIQUI
    ''' tag: it stores the list size as QTDTOTAL, settles each liquidation through
    ''' ArquivoRetornoLiquidacoes using seuNumero as the invoice number, and then stores the
    ''' executed count as QTDEXECUTADO. Always returns Nothing.
    ''' </summary>
    Public Function lSaveImportacaoArquivoRetornoSicoobBoletoHibrido(ByRef vList As Object, ByRef strNomeArquivoRetorno As String, ByRef intIdServico As Integer, ByRef typeScope As String, classGlobalLog As classGlobalLogServico)
        ' vList is declared as Object, so .Count is resolved at run time; Nothing or an empty list
        ' returns before any service counter is touched.
        If vList Is Nothing OrElse vList.Count = 0 Then
            classGlobalLog.AdicionarLog("Lista de retorno vazia.")
            Return Nothing
        End If

        Dim objBanco As New entidadeBanco()
        Dim objServicos As New entidadeServicos()
        Dim Reposicao_Servicos As New repositorioServicos()

        classGlobalLog.AdicionarLog($"Processando retorno SICOOB - Tipo: {strNomeArquivoRetorno} | Registros: {vList.Count}")

        Select Case strNomeArquivoRetorno.ToUpper
            Case "ENTR"
                For Each obj As entidadeArquivoRetornoSicoobEntrada In vList
                Next

            Case "PROR"
                For Each obj As entidadeArquivoRetornoSicoobProrrogacoes In vList
                Next

            Case "AVENC"
                For Each obj As entidadeArquivoRetornoSicoobAVencer In vList
                Next

            Case "VENC"
                For Each obj As entidadeArquivoRetornoSicoobVencido In vList
                Next

            Case "LIQUI"
                classGlobalLog.AdicionarLog("Processando liquidações.")

                ' QTDTOTAL is the number of records in the file and is written before processing
                ' begins, so a run that stops halfway still shows the expected total next to a
                ' smaller executed count.
                objServicos.QTDTOTAL = vList.Count
                objServicos.ID = intIdServico
                Reposicao_Servicos.Update_1(objServicos)

                ' Reset because the settlement routines called below increment this shared field;
                ' without the reset, counts left from an earlier call on the same instance would
                ' be added in.
                intCountExecutado = 0

                objBanco.NRBCO = "756" ' SICOOB
                ' CarregaDadosBanco fills the bank row by number; if no row matches, the object
                ' comes back with only NRBCO set and BAN_ID at its default value, which is then
                ' stored as the collecting bank.
                objBanco = CarregaDadosBanco(objBanco)

                For Each objLiquidacao As entidadeArquivoRetornoSicoobLiquidacoes In vList
                    Try
                        ArquivoRetornoLiquidacoes(objLiquidacao.seuNumero,
                                                  objLiquidacao.valorLiquido,
                                                  objLiquidacao.dataLiquidacao,
                                                  objLiquidacao.dataVencimentoTitulo,
                                                  "SICOOB",
                                                  objBanco.BAN_ID,
                                                  Convert.ToInt64(intIdServico),
                                                  String.Empty,
                                                  typeScope,
                                                  classGlobalLog)
                    Catch ex As Exception
                        classGlobalLog.AdicionarLog($"Erro liquidação: {objLiquidacao.seuNumero} | {ex.Message}")
                    End Try
                Next

                classGlobalLog.AdicionarLog($"Liquidações processadas: {intCountExecutado}")
                objServicos.QTDEXECUTADO = intCountExecutado
                objServicos.ID = intIdServico
                ' QTDEXECUTADO counts only the rows the settlement routines recorded, so it can be
                ' lower than QTDTOTAL when invoices were already paid, closed, or failed the
                ' due-date or bar-code checks.
                Reposicao_Servicos.Update_2(objServicos)

            Case "BAIX"
                For Each obj As entidadeArquivoRetornoSicoobBaixas In vList
                Next
        End Select

        classGlobalLog.AdicionarLog("Fim processamento retorno SICOOB.")
        Return Nothing
    End Function

    ''' <summary>
    ''' Processes one PIX page. For each charge with status CONCLUIDA it finds local invoice records
    ''' by txid, stored as NOSSONUMERO, derives the amount, the payment date and the due date from
    ''' the charge, and settles each match through ArquivoRetornoLiquidacoes with that record's
    ''' MESANO. Counters restart only on page 0 and are written to the service record after every
    ''' page, so the stored totals grow page by page. No value is returned explicitly.
    ''' </summary>
    Public Function lSaveImportacaoArquivoRetornoSicoobPix(ByRef vList As Object, ByRef strNomeArquivoRetorno As String, ByRef intIdServico As Integer, ByRef typeScope As String, classGlobalLog As classGlobalLogServico)
        Dim vReturn
        Dim objBanco As New entidadeBanco()
        Dim objNf As New entidadeNfPix()
        Dim Reposicao_NfPix As New repositorioNfPix()
        Dim objServicos As New entidadeServicos()
        Dim Reposicao_Servicos As New repositorioServicos

        classGlobalLog.AdicionarLog($"Início da importação do arquivo PIX SICOOB: {strNomeArquivoRetorno}")

        ' Validação de entrada
        If vList Is Nothing OrElse vList.cobs Is Nothing OrElse vList.cobs.Count = 0 Then
            classGlobalLog.AdicionarLog("Nenhum registro PIX encontrado para processar.")
            Return Nothing
        End If

        If strNomeArquivoRetorno = "RETORNOPIXSICOOB" Then

            ' The page index comes from the file itself: page 0, or any value below 1, starts the
            ' counts of a new run, while later pages add to them. This sits outside any Try, so a
            ' missing paging block throws out of the method before any charge is handled.
            If CInt(vList.parametros.paginacao.paginaAtual) < 1 Then
                intCountGeral = 0
                intCountExecutado = 0
                classGlobalLog.AdicionarLog("Primeira página: contadores reiniciados")
            End If

            objBanco.NRBCO = "756" ' SICOOB
            objBanco = CarregaDadosBanco(objBanco)

            ' cobs and every member read from regPix are resolved at run time because vList is
            ' Object; a member absent from the deserialized data throws inside the per-charge Try
            ' and only that charge is skipped.
            For Each regPix In vList.cobs
                Try
                    ' Charges in any other status are skipped without a log line.
                    If regPix.status = "CONCLUIDA" Then
                        objNf.NOSSONUMERO = regPix.txid

                        ' The txid is matched against NOSSONUMERO; one txid can match several
                        ' invoice records, and each of them is settled with the same payment.
                        vReturn = Reposicao_NfPix.Select(objNf)
                        If Not vReturn.Count = 0 Then
                            For Each objNfLiquidada As entidadeNfPix In vReturn
                                Try
                                    ' Due date equals the creation time plus expiracao seconds;
                                    ' for example, creation at 10:00 with expiracao 86400 gives
                                    ' 10:00 on the next day, and only the date part is kept
                                    ' further down.
                                    Dim dtHoraInicial As DateTime = DateTime.Parse(Convert.ToString(regPix.calendario.criacao))
                                    Dim dtHoraFinal As DateTime = dtHoraInicial.AddSeconds(CDbl(regPix.calendario.expiracao))

                                    ' The payment time of the first pix entry is read as UTC text
                                    ' and shifted to the Brazil zone before its date is taken, so
                                    ' with a -3 hour offset a payment at 01:30 UTC falls on the
                                    ' previous local day.
                                    Dim dataHShort As DateTime = ConverterUtcParaBrasilia(Convert.ToString(regPix.pix(0).horario))
                                    Dim strNumNF As String = Convert.ToString(objNfLiquidada.NUMNF)
                                    Dim dblValor As Double = Convert.ToDouble(regPix.valor.original.Replace(".", ","))
                                    ' ToShortDateString followed by Convert.ToDateTime drops the
                                    ' time of day, leaving midnight of the same date; both steps
                                    ' use the current culture, so they stay consistent with each
                                    ' other.
                                    Dim dtLiquidacao = Convert.ToDateTime(dataHShort.ToShortDateString())
                                    Dim dtVencimento = Convert.ToDateTime(dtHoraFinal.ToShortDateString())

                                    ArquivoRetornoLiquidacoes(strNumNF,
                                                              dblValor,
                                                              dtLiquidacao,
                                                              dtVencimento,
                                                              "SICOOB",
                                                              objBanco.BAN_ID,
                                                              Convert.ToInt64(intIdServico),
                                                              Convert.ToString(objNfLiquidada.MESANO),
                                                              typeScope,
                                                              classGlobalLog)

                                    ' Counts invoice records handed to settlement on this page,
                                    ' including records the settlement routine then skipped, and
                                    ' feeds QTDTOTAL; an exception during settlement jumps past
                                    ' it.
                                    intCountGeral += 1

                                    classGlobalLog.AdicionarLog($"PIX processado: TXID={regPix.txid}, Valor={regPix.valor.original}, NUMNF={objNfLiquidada.NUMNF}")

                                Catch exPix As Exception
                                    classGlobalLog.AdicionarLog($"Erro ao processar registro PIX TXID={regPix.txid} - {exPix.Message}")
                                End Try
                            Next
                        Else
                            classGlobalLog.AdicionarLog($"Nenhuma nota fiscal encontrada para TXID={regPix.txid}")
                        End If
                    End If
                Catch exItem As Exception
                    classGlobalLog.AdicionarLog($"Erro ao processar PIX TXID={regPix.txid}: {exItem.Message}{vbCrLf}{exItem.StackTrace}")
                End Try
            Next

            ' Both counters are written after every page; when several pages are imported, the
            ' write after the last page holds the totals for the whole run.
            objServicos.QTDTOTAL = intCountGeral
            objServicos.ID = intIdServico
            Reposicao_Servicos.Update_1(objServicos)

            objServicos.QTDEXECUTADO = intCountExecutado
            objServicos.ID = intIdServico
            Reposicao_Servicos.Update_2(objServicos)

            classGlobalLog.AdicionarLog($"Fim da importação do arquivo PIX SICOOB: {strNomeArquivoRetorno}. Total processado: {intCountGeral}")
        End If
    End Function

    ''' <summary>
    ''' Reads the given saved PIX files and returns quantidadeDePaginas from the last one that had
    ''' charges, or 0 when none had any. Once the count read so far exceeds 1, the file is moved to
    ''' the processed folder, so RetornoSicoobPix can download page 0 afresh; with a count of 0 or 1
    ''' the file is left where it is for the import.
    ''' </summary>
    Private Function ConsultaPaginacaoPixSicoob(ByRef strNomeArquivoRetorno As String, classGlobalLog As classGlobalLogServico) As Integer
        Dim totalPages As Integer = 0

        classGlobalLog.AdicionarLog($"Início ConsultaPaginacaoPixSicoob. Arquivos recebidos: {strNomeArquivoRetorno}")

        Dim arrNomeArquivoRetorno As String() = strNomeArquivoRetorno.TrimEnd(";"c).Split(";"c)
        classGlobalLog.AdicionarLog($"Quantidade de arquivos para análise: {arrNomeArquivoRetorno.Length}")

        For Each stringNomeArquivoRetorno As String In arrNomeArquivoRetorno
            Try
                Dim strPathJson As String = GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB") & stringNomeArquivoRetorno
                Dim strPathMove As String = GetConfig("CAMINHO.MOVEDOWNLOADARQUIVOMOVIMENTACAO.SICOOB") & stringNomeArquivoRetorno

                If Not File.Exists(strPathJson) Then
                    classGlobalLog.AdicionarLog($"Arquivo não encontrado: {strPathJson}")
                    Continue For
                End If

                classGlobalLog.AdicionarLog($"Processando arquivo: {stringNomeArquivoRetorno}")

                classGlobalLog.AdicionarLog($"Lendo arquivo JSON: {strPathJson}")
                Dim objJson As String = File.ReadAllText(strPathJson)

                If String.IsNullOrWhiteSpace(objJson) Then
                    classGlobalLog.AdicionarLog("Arquivo não corresponde ao padrão JSON_PIX")
                    Continue For
                End If

                ' Verifica se é o arquivo de PIX
                If stringNomeArquivoRetorno.ToString.ToUpper.Contains("JSON_PIX_") Then
                    classGlobalLog.AdicionarLog("Arquivo identificado como JSON_PIX")

                    ' Only the paging block is used here; the charges in this file are imported
                    ' later by ImportacaoArquivoRetornoSicoobPix, not by this method.
                    Dim objJsonPix As entidadeConsultarPixPorDataSicoob = JsonConvert.DeserializeObject(Of entidadeConsultarPixPorDataSicoob)(objJson)

                    If objJsonPix IsNot Nothing AndAlso objJsonPix.cobs IsNot Nothing AndAlso objJsonPix.cobs.Count > 0 Then
                        ' Overwrites any value taken from an earlier file, so with several files
                        ' the last one with charges decides the page count.
                        totalPages = objJsonPix.parametros.paginacao.quantidadeDePaginas
                    Else
                        classGlobalLog.AdicionarLog($"Nenhum registro PIX encontrado no arquivo: {stringNomeArquivoRetorno}")
                    End If
                Else
                    classGlobalLog.AdicionarLog($"Arquivo ignorado (não é JSON_PIX): {stringNomeArquivoRetorno}")
                End If

                ' Move ou deleta o arquivo
                If totalPages > 1 Then
                    If stringNomeArquivoRetorno.ToString.ToUpper.Contains("JSON_PIX_") Then
                        classGlobalLog.AdicionarLog($"Movendo arquivo para pasta de processados: {strPathMove}")
                        File.Move(strPathJson, strPathMove)
                    Else
                        classGlobalLog.AdicionarLog($"Removendo arquivo não utilizado: {strPathJson}")
                        File.Delete(strPathJson)
                    End If
                End If

                classGlobalLog.AdicionarLog($"Finalizado processamento do arquivo: {stringNomeArquivoRetorno}")

            Catch ex As Exception
                classGlobalLog.AdicionarLog($"Erro ao processar arquivo {stringNomeArquivoRetorno} - {ex.Message}")
            End Try
        Next

        classGlobalLog.AdicionarLog($"Fim ConsultaPaginacaoPixSicoob. Paginação encontrada: {totalPages}")
        Return totalPages
    End Function
#End Region

#Region "Banco Do Brasil"

    ''' <summary>
    ''' Same per-call token pattern as SICOOB, authenticated with the Basic credential setting;
    ''' every listing call and every per-title lookup requests its own token.
    ''' </summary>
    Private Function ObterTokenBancoDoBrasil(strUrlToken As String, strBasic As String, ByVal classGlobalLog As classGlobalLogServico, ByVal regraNegocioBancoDoBrasil As regraNegocioBancoDoBrasil) As String
        classGlobalLog.AdicionarLog("Gerando novo token Banco do Brasil")
        Return regraNegocioBancoDoBrasil.GerarToken(strUrlToken, strBasic)
    End Function

    ''' <summary>
    ''' Lists boletos for movement codes A and B through regraNegocioBancoDoBrasil, which writes
    ''' each result into the Banco do Brasil download folder and returns the file name. The names
    ''' are joined with trailing ';' for ImportacaoArquivoRetornoBancoDoBrasil. Unlike the SICOOB
    ''' and Caixa downloads, no pause is taken between these calls.
    ''' </summary>
    Public Function RetornoBancoDoBrasil(ByRef intIdServico As Integer, classGlobalLog As classGlobalLogServico) As String
        classGlobalLog.AdicionarLog("Início do processamento de retorno Banco do Brasil")

        Dim strNomeArquivoRetorno As String = String.Empty
        Dim strNomeArquivo As String = String.Empty

        Dim strUrlToken As String = GetConfig("URL.TOKEN.BANCODOBRASIL")
        Dim strBasic As String = GetConfig("BASIC.BANCODOBRASIL")
        Dim strDevAppKey As String = GetConfig("GWDEVAPPKEY.BANCODOBRASIL")
        Dim strUrlCobranca As String = GetConfig("URL.COBRANCA.BANCODOBRASIL")
        ' Agency and account are parsed before the loop, so a non-numeric setting throws out of
        ' the method instead of being logged for each movement code.
        Dim intAgencia As Integer = Convert.ToInt32(GetConfig("AGENCIABENEFICIARIO.BANCODOBRASIL"))
        Dim intConta As Integer = Convert.ToInt32(GetConfig("CONTABENEFICIARIO.BANCODOBRASIL"))

        classGlobalLog.AdicionarLog("Configurações do Banco do Brasil carregadas com sucesso")

        Dim regraNegocio As New regraNegocioBancoDoBrasil()
        Dim objIncluirBoletosBancoDoBrasil As New entidadeIncluirBoletosBancoDoBrasil()
        ' Each code gets its own ListarBoletos call and file; a failed code is logged and the
        ' other still runs.
        Dim arrTypesMovimentations As String() = "A;B".Split(";"c)

        For Each strTypeMovimentation As String In arrTypesMovimentations
            Try
                classGlobalLog.AdicionarLog($"Consultando movimentação tipo: {strTypeMovimentation}")

                ' ListarBoletos receives the download folder and returns the name of the file it
                ' saved, or a blank value when the code had nothing, in which case nothing is
                ' added to the list.
                strNomeArquivo = regraNegocio.ListarBoletos(
                strUrlCobranca,
                ObterTokenBancoDoBrasil(strUrlToken, strBasic, classGlobalLog, regraNegocio),
                strDevAppKey,
                strTypeMovimentation,
                intAgencia,
                intConta,
                GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.BANCODOBRASIL"))

                If Not String.IsNullOrWhiteSpace(strNomeArquivo) Then
                    classGlobalLog.AdicionarLog($"Arquivo(s) retornado(s): {strNomeArquivo}")
                    strNomeArquivoRetorno &= strNomeArquivo & ";"
                Else
                    classGlobalLog.AdicionarLog($"Nenhum arquivo disponível para movimentação {strTypeMovimentation}")
                End If

            Catch ex As Exception
                classGlobalLog.AdicionarLog($"Erro ao processar movimentação {strTypeMovimentation}: {ex.Message}")
            End Try
        Next

        classGlobalLog.AdicionarLog($"Fim do processamento Banco do Brasil. Arquivos retornados: {strNomeArquivoRetorno}")
        Return strNomeArquivoRetorno
    End Function

    ''' <summary>
    ''' Reads each saved file; names containing JSON_BOLETO_ are deserialized as
    ''' entidadeArquivoRetornoBancoDoBrasil and sent to lSaveImportacaoArquivoRetornoBancoDoBrasil
    ''' when they hold boletos, then moved to the processed folder; any other name is deleted. Blank
    ''' files are skipped and stay in place.
    ''' </summary>
    Public Function ImportacaoArquivoRetornoBancoDoBrasil(ByRef strNomeArquivoRetorno As String, ByRef intIdServico As Integer, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog("Início da importação do arquivo de retorno do Banco do Brasil")

        Dim arrNomeArquivoRetorno As String() = strNomeArquivoRetorno.TrimEnd(";"c).Split(";"c)

        For Each stringNomeArquivoRetorno As String In arrNomeArquivoRetorno
            Try
                classGlobalLog.AdicionarLog($"Processando arquivo: {stringNomeArquivoRetorno}")

                Dim strPathJson As String = GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.BANCODOBRASIL") & stringNomeArquivoRetorno
                Dim strPathMove As String = GetConfig("CAMINHO.MOVEDOWNLOADARQUIVOMOVIMENTACAO.BANCODOBRASIL") & stringNomeArquivoRetorno

                If Not File.Exists(strPathJson) Then
                    classGlobalLog.AdicionarLog($"Arquivo não encontrado: {strPathJson}")
                    Continue For
                End If

                classGlobalLog.AdicionarLog($"Lendo arquivo JSON: {strPathJson}")
                Dim objJson As String = File.ReadAllText(strPathJson)

                If String.IsNullOrWhiteSpace(objJson) Then
                    classGlobalLog.AdicionarLog($"Arquivo vazio: {stringNomeArquivoRetorno}")
                    Continue For
                End If

                ' The name test is case-insensitive through ToUpper; the same test below decides
                ' between moving and deleting, independent of whether any boleto was saved.
                If stringNomeArquivoRetorno.ToString.ToUpper.Contains("JSON_BOLETO_") Then
                    Dim arqBb As entidadeArquivoRetornoBancoDoBrasil = JsonConvert.DeserializeObject(Of entidadeArquivoRetornoBancoDoBrasil)(objJson)

                    ' Logs 0 both for a null body and for a missing boletos list, so the count
                    ' line itself never throws.
                    classGlobalLog.AdicionarLog($"Quantidade de boletos encontrados: {If(arqBb Is Nothing OrElse arqBb.boletos Is Nothing, 0, arqBb.boletos.Count)}")

                    If arqBb IsNot Nothing AndAlso arqBb.boletos IsNot Nothing AndAlso arqBb.boletos.Count > 0 Then
                        lSaveImportacaoArquivoRetornoBancoDoBrasil(arqBb, "RETORNOBOLETOSBB", intIdServico, classGlobalLog)
                        classGlobalLog.AdicionarLog("Boletos processados e gravados com sucesso")
                    Else
                        classGlobalLog.AdicionarLog($"Nenhum registro encontrado no arquivo")
                    End If
                Else
                    classGlobalLog.AdicionarLog($"Arquivo não corresponde ao padrão JSON_BOLETO")
                End If

                If stringNomeArquivoRetorno.ToString.ToUpper.Contains("JSON_BOLETO_") Then
                    File.Move(strPathJson, strPathMove)
                    classGlobalLog.AdicionarLog($"Arquivo movido para pasta de processados: {strPathMove}")
                Else
                    File.Delete(strPathJson)
                    classGlobalLog.AdicionarLog($"Arquivo removido por não corresponder ao padrão: {strPathJson}")
                End If

            Catch ex As Exception
                classGlobalLog.AdicionarLog($"Erro ao processar arquivo {stringNomeArquivoRetorno}: {ex.Message}")
            End Try
        Next

        classGlobalLog.AdicionarLog("Fim da importação dos arquivos de retorno do Banco do Brasil")
    End Function

    ''' <summary>
    ''' Settles boletos whose codigoEstadoTituloCobranca is 6, the state the log lines call
    ''' LIQUIDADO. For each one it finds invoice records by numeroBoletoBB as NOSSONUMERO, asks the
    ''' API for that title to obtain the receipt date, and settles each record through
    ''' ArquivoRetornoLiquidacoes with valorPago and dataVencimento from the file. Counters restart
    ''' for each file and are written to the service record at the end.
    ''' </summary>
    Public Function lSaveImportacaoArquivoRetornoBancoDoBrasil(ByRef vList As Object, ByRef strNomeArquivoRetorno As String, ByRef intIdServico As Integer, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog("Início do processamento de liquidação de boletos do Banco do Brasil")

        Dim strUrlToken As String = GetConfig("URL.TOKEN.BANCODOBRASIL")
        Dim strBasic As String = GetConfig("BASIC.BANCODOBRASIL")
        Dim strDevAppKey As String = GetConfig("GWDEVAPPKEY.BANCODOBRASIL")
        Dim strUrlCobranca As String = GetConfig("URL.COBRANCA.BANCODOBRASIL")
        ' Read before the tag check, so a non-numeric convênio setting throws even on a call that
        ' would otherwise return early.
        Dim intNumeroConvenio As Integer = Convert.ToInt32(GetConfig("NUMEROCONVENIO.BANCODOBRASIL"))

        Dim vReturn
        Dim regraNegocio As New regraNegocioBancoDoBrasil()
        Dim objListarBoletoPorTituloDeCobrancaBancoDoBrasil As New entidadeListarBoletoPorTituloDeCobrancaBancoDoBrasil()
        Dim objBanco As New entidadeBanco()
        Dim objNf As New entidadeNfPix()
        Dim Reposicao_NfPix As New repositorioNfPix()
        Dim objServicos As New entidadeServicos()
        Dim Reposicao_Servicos As New repositorioServicos()

        ' Only the exact tag 'RETORNOBOLETOSBB' is processed; the import passes that string.
        If strNomeArquivoRetorno <> "RETORNOBOLETOSBB" Then
            classGlobalLog.AdicionarLog("Tipo de retorno não corresponde ao esperado.")
            Return Nothing
        End If

        objBanco.NRBCO = "001" ' Banco do Brasil
        objBanco = CarregaDadosBanco(objBanco)

        ' Reset for each file, so the service totals written at the end describe this file alone.
        intCountGeral = 0
        intCountExecutado = 0

        classGlobalLog.AdicionarLog($"Quantidade de boletos recebidos no arquivo: {vList.boletos.Count}")

        ' boleto is resolved at run time because vList is Object, so numeroBoletoBB,
        ' codigoEstadoTituloCobranca, valorPago and dataVencimento are looked up per record; a
        ' failure affects only that boleto.
        For Each boleto In vList.boletos
            Try
                classGlobalLog.AdicionarLog($"Processando boleto Nosso Número: {boleto.numeroBoletoBB}")

                ' 6 is the one state this code settles; every other state is logged and skipped.
                If boleto.codigoEstadoTituloCobranca = 6 Then
                    classGlobalLog.AdicionarLog($"Boleto identificado como LIQUIDADO")

                    ' objNf is reused for every boleto and only NOSSONUMERO is assigned on it
                    ' before the lookup.
                    objNf.NOSSONUMERO = boleto.numeroBoletoBB
                    vReturn = Reposicao_NfPix.Select(objNf)

                    ' A boleto with no local invoice record is skipped before any API call is
                    ' made.
                    If vReturn.Count = 0 Then
                        classGlobalLog.AdicionarLog($"Nosso número não encontrado no sistema: {boleto.numeroBoletoBB}")
                        Continue For
                    End If

                    For Each objNfLiquidada As entidadeNfPix In vReturn
                        Try
                            classGlobalLog.AdicionarLog($"Consultando API BB para título: {objNf.NOSSONUMERO}")
                            ' One API lookup per matching invoice record, each with a new token,
                            ' all for the same nosso número.
                            objListarBoletoPorTituloDeCobrancaBancoDoBrasil = regraNegocio.ListarBoletoPorTituloDeCobranca(
                            strUrlCobranca,
                            ObterTokenBancoDoBrasil(strUrlToken, strBasic, classGlobalLog, regraNegocio),
                            objNf.NOSSONUMERO,
                            strDevAppKey,
                            intNumeroConvenio)

                            ' Only the exact message 'OK' counts as success; anything else is
                            ' logged and this record is not settled.
                            If objListarBoletoPorTituloDeCobrancaBancoDoBrasil.MENSAGEM = "OK" Then
                                classGlobalLog.AdicionarLog($"Dados do título obtidos com sucesso na API")

                                Dim strNumNF As String = Convert.ToString(objNfLiquidada.NUMNF)
                                Dim dblValor As Double = boleto.valorPago
                                ' The receipt date comes with '.' separators; replacing them with
                                ' '/' lets Convert.ToDateTime read a day.month.year value as
                                ' day/month/year under the current culture.
                                Dim dtLiquidacao As Date = Convert.ToDateTime(objListarBoletoPorTituloDeCobrancaBancoDoBrasil.DATARECEBIMENTOTITULO.Replace(".", "/"))
                                Dim dtVencimento As Date = Convert.ToDateTime(boleto.dataVencimento)

                                ' With a bank name other than SICOOB, ArquivoRetornoLiquidacoes
                                ' always takes the boleto routine, so empty MESANO and typeScope
                                ' are enough here; the due-date check there compares
                                ' dataVencimento from the file.
                                ArquivoRetornoLiquidacoes(strNumNF,
                                                          dblValor,
                                                          dtLiquidacao,
                                                          dtVencimento,
                                                          "BANCO DO BRASIL",
                                                          objBanco.BAN_ID,
                                                          Convert.ToInt64(intIdServico),
                                                          String.Empty,
                                                          String.Empty,
                                                          classGlobalLog)

                                boleto.valorPago = dblValor

                                ' Counts settled invoice records for QTDTOTAL; it is incremented
                                ' only after the settlement call returns without throwing.
                                intCountGeral += 1

                                classGlobalLog.AdicionarLog($"Liquidação registrada NF: {objNfLiquidada.NUMNF}")
                            Else
                                classGlobalLog.AdicionarLog($"Erro ao consultar dados do título na API do Banco do Brasil")
                            End If

                        Catch exDetalhe As Exception
                            classGlobalLog.AdicionarLog($"Erro ao processar NF: {objNfLiquidada.NUMNF} | Nosso Número: {objNf.NOSSONUMERO} | Erro: {exDetalhe.Message}")
                        End Try
                    Next
                Else
                    classGlobalLog.AdicionarLog($"Boleto ignorado. Status: {boleto.codigoEstadoTituloCobranca}")
                End If

            Catch exBoleto As Exception
                classGlobalLog.AdicionarLog($"Erro ao processar boleto {boleto.numeroBoletoBB} - {exBoleto.Message}")
            End Try
        Next

        classGlobalLog.AdicionarLog($"Total boletos encontrados: {intCountGeral}")
        classGlobalLog.AdicionarLog($"Total boletos processados: {intCountExecutado}")

        objServicos.QTDTOTAL = intCountGeral
        objServicos.ID = intIdServico
        Reposicao_Servicos.Update_1(objServicos)

        objServicos.QTDEXECUTADO = intCountExecutado
        objServicos.ID = intIdServico
        Reposicao_Servicos.Update_2(objServicos)

        classGlobalLog.AdicionarLog("Fim do processamento de liquidações do Banco do Brasil")
        Return Nothing
    End Function


#End Region

#Region "Caixa Econômica"

    ''' <summary>
    ''' Requests a token with the client id, secret and scope settings; it is called once per boleto
    ''' queried, with no caching.
    ''' </summary>
    Private Function ObterTokenCaixaEconomica(strUrlToken As String, strClientId As String, strClientSecret As String, strScope As String, ByVal classGlobalLog As classGlobalLogServico, ByVal regraNegocioCaixaEconomica As regraNegocioCaixaEconomica) As String
        classGlobalLog.AdicionarLog("Gerando novo token Caixa Economica")
        Return regraNegocioCaixaEconomica.GerarToken(strUrlToken, strClientId, strClientSecret, strScope)
    End Function

    ''' <summary>
    ''' Works from local data instead of a date range: it takes every invoice record whose bank is
    ''' CAIXA ECONOMICA, skips those that already have an automatic-collection record for the same
    ''' NUMNF, MESANO and BANARREC, and queries the API for each remaining nosso número with a pause
    ''' before each call. Each call saves one file; the names are joined with trailing ';'.
    ''' </summary>
    Public Function RetornoCaixaEconomica(ByRef intIdServico As Integer, ByRef intTimeSleep As Integer, classGlobalLog As classGlobalLogServico) As String
        classGlobalLog.AdicionarLog("Início do processamento de retorno da Caixa Econômica")

        Dim strNomeArquivoRetorno As String = String.Empty

        Dim strUrlToken As String = GetConfig("URL.TOKEN.CAIXAECONOMICA")
        Dim strClientId As String = GetConfig("CLIENTID.CAIXAECONOMICA")
        Dim strClientSecret As String = GetConfig("CLIENTSECRET.CAIXAECONOMICA")
        Dim strScope As String = GetConfig("SCOPE.CAIXAECONOMICA")
        Dim strUrlBoleto As String = GetConfig("URL.BOLETO.CAIXAECONOMICA")
        Dim strApikey As String = GetConfig("APIKEY.CAIXAECONOMICA")
        Dim intNumeroBeneficiario As Integer = Convert.ToInt32(GetConfig("NUMEROBENEFICIARIO.CAIXAECONOMICA"))

        classGlobalLog.AdicionarLog("Configurações da API da Caixa carregadas com sucesso")

        Dim objNfPix As New entidadeNfPix()
        Dim Reposicao_NfPix As New repositorioNfPix()
        Dim objArrecadacaoAutomatica As New entidadeArrecadacaoAutomatica()
        Dim Reposicao_ArrecadacaoAutomatica As New repositorioArrecadacaoAutomatica()
        Dim regraNegocioCaixaEconomica As New regraNegocioCaixaEconomica()

        ' This exact string is also the BANIDENT that the write-off code maps to the Caixa
        ' configuration key.
        objNfPix.BANIDENT = "CAIXA ECONOMICA"

        classGlobalLog.AdicionarLog("Buscando boletos vinculados à Caixa Econômica")
        Dim vReturn = Reposicao_NfPix.Select(objNfPix)

        ' With no records the empty string is returned, which the import later splits into one
        ' empty name and logs as not found.
        If vReturn.Count = 0 Then
            classGlobalLog.AdicionarLog("Nenhum boleto encontrado para Caixa Econômica")
            Return strNomeArquivoRetorno
        End If

        classGlobalLog.AdicionarLog($"Quantidade de boletos encontrados: {vReturn.Count}")

        For Each objNfPixItem As entidadeNfPix In vReturn
            Try
                classGlobalLog.AdicionarLog($"Processando boleto - Nosso Número: {objNfPixItem.NOSSONUMERO}")

                Dim strNomeArquivo As String = String.Empty

                ' objArrecadacaoAutomatica is reused across records, but all three fields used for
                ' the lookup are reassigned each time, so no value carries over from the previous
                ' record.
                objArrecadacaoAutomatica.NUMNF = objNfPixItem.NUMNF
                objArrecadacaoAutomatica.MESANO = objNfPixItem.MESANO
                objArrecadacaoAutomatica.BANARREC = objNfPixItem.BANARREC

                ' Verifica se já foi processado
                If Reposicao_ArrecadacaoAutomatica.SelectArrecadacaoAutomaticaNf(objArrecadacaoAutomatica).Count <> 0 Then
                    classGlobalLog.AdicionarLog($"Boleto já processado anteriormente. NF: {objNfPixItem.NUMNF}")
                    Continue For
                End If

                classGlobalLog.AdicionarLog($"Aguardando {intTimeSleep}ms antes de chamar API")
                TempoEsperaEntreApi(intTimeSleep)

                classGlobalLog.AdicionarLog("Consultando API da Caixa Econômica")
                ' CLng throws on a non-numeric NOSSONUMERO; the per-record Catch logs it and the
                ' loop moves on to the next boleto.
                strNomeArquivo = regraNegocioCaixaEconomica.ListarBoletos(
            strUrlBoleto,
            ObterTokenCaixaEconomica(strUrlToken, strClientId, strClientSecret, strScope, classGlobalLog, regraNegocioCaixaEconomica),
            strApikey,
            intNumeroBeneficiario,
            CLng(objNfPixItem.NOSSONUMERO),
            GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.CAIXAECONOMICA"))

                If Not String.IsNullOrWhiteSpace(strNomeArquivo) Then
                    classGlobalLog.AdicionarLog($"Arquivo retornado pela API: {strNomeArquivo}")
                    strNomeArquivoRetorno &= strNomeArquivo & ";"
                Else
                    classGlobalLog.AdicionarLog($"Nenhuma movimentação encontrada para o boleto: {objNfPixItem.NOSSONUMERO}")
                End If

            Catch ex As Exception
                classGlobalLog.AdicionarLog($"Erro ao processar boleto {objNfPixItem.NOSSONUMERO} - {ex.Message}")
            End Try
        Next

        classGlobalLog.AdicionarLog($"Processamento finalizado. Arquivos retornados: {strNomeArquivoRetorno}")

        Return strNomeArquivoRetorno
    End Function

    ''' <summary>
    ''' Same read, check and move pattern as the other banks, keyed on names containing
    ''' JSON_BOLETO_CAIXA_. Each file holds a single boleto, so it produces at most one call to
    ''' lSaveImportacaoArquivoRetornoCaixaEconomica. Matching files are moved even when their
    ''' structure was invalid; others are deleted. Returns Nothing.
    ''' </summary>
    Public Function ImportacaoArquivoRetornoCaixaEconomica(ByRef strNomeArquivoRetorno As String, ByRef intIdServico As Integer, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog("Início da importação de arquivos de retorno da Caixa Econômica")

        Dim arrNomeArquivoRetorno As String() = strNomeArquivoRetorno.TrimEnd(";"c).Split(";"c)

        For Each stringNomeArquivoRetorno As String In arrNomeArquivoRetorno
            Try
                Dim strPathJson As String = GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.CAIXAECONOMICA") & stringNomeArquivoRetorno
                Dim strPathMove As String = GetConfig("CAMINHO.MOVEDOWNLOADARQUIVOMOVIMENTACAO.CAIXAECONOMICA") & stringNomeArquivoRetorno

                If Not File.Exists(strPathJson) Then
                    classGlobalLog.AdicionarLog($"Arquivo não encontrado: {strPathJson}")
                    Continue For
                End If

                classGlobalLog.AdicionarLog($"Lendo arquivo JSON: {strPathJson}")
                Dim objJson As String = File.ReadAllText(strPathJson)

                If String.IsNullOrWhiteSpace(objJson) Then
                    classGlobalLog.AdicionarLog($"Arquivo vazio: {stringNomeArquivoRetorno}")
                    Continue For
                End If

                ' Checked through ToUpper, so the prefix match is case-insensitive; only these
                ' names are parsed and then moved.
                If stringNomeArquivoRetorno.ToString.ToUpper.Contains("JSON_BOLETO_CAIXA_") Then
                    classGlobalLog.AdicionarLog("Arquivo identificado como retorno de boletos da Caixa Econômica")

                    Dim arqCe As entidadeArquivoRetornoCaixaEconomica = JsonConvert.DeserializeObject(Of entidadeArquivoRetornoCaixaEconomica)(objJson)

                    ' Only dados_cadastrais is checked here; the save method also reads
                    ' dados_complementares, so if that block is missing the save throws, this
                    ' Catch logs it, and the move below is not reached.
                    If arqCe IsNot Nothing AndAlso arqCe.dados_cadastrais IsNot Nothing Then
                        lSaveImportacaoArquivoRetornoCaixaEconomica(arqCe, "RETORNOBOLETOSCE", intIdServico, classGlobalLog)
                        classGlobalLog.AdicionarLog($"Dados enviados para processamento")
                    Else
                        classGlobalLog.AdicionarLog($"Estrutura JSON inválida ou vazia")
                    End If
                End If

                If stringNomeArquivoRetorno.ToString.ToUpper.Contains("JSON_BOLETO_CAIXA_") Then
                    File.Move(strPathJson, strPathMove)
                    classGlobalLog.AdicionarLog($"Arquivo movido para pasta de processados: {strPathMove}")
                Else
                    File.Delete(strPathJson)
                    classGlobalLog.AdicionarLog($"Arquivo excluído por não corresponder ao padrão esperado: {strPathJson}")
                End If

            Catch ex As Exception
                classGlobalLog.AdicionarLog($"Erro ao processar arquivo {stringNomeArquivoRetorno} - {ex.Message}")
            End Try
        Next
    End Function

    ''' <summary>
    ''' Settles a single boleto: when situacao is 'LIQUIDADO' it finds invoice records by
    ''' dados_complementares.nosso_numero and settles each through ArquivoRetornoLiquidacoes with
    ''' valor_pago and data_vencimento from the file. Exit Function on a wrong tag or on no match
    ''' returns before the service record is updated.
    ''' </summary>
    Public Function lSaveImportacaoArquivoRetornoCaixaEconomica(ByRef vItem As Object, ByRef strNomeArquivoRetorno As String, ByRef intIdServico As Integer, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog("Início do processamento de liquidação da Caixa Econômica")

        Dim vReturn
        Dim objBanco As New entidadeBanco()
        Dim objNf As New entidadeNfPix()
        Dim Reposicao_NfPix As New repositorioNfPix()
        Dim objServicos As New entidadeServicos()
        Dim Reposicao_Servicos As New repositorioServicos()

        If strNomeArquivoRetorno <> "RETORNOBOLETOSCE" Then
            classGlobalLog.AdicionarLog("Tipo de retorno não corresponde à Caixa Econômica")
            Exit Function
        End If

        ' Counters restart for every file, so the totals written at the end cover this one boleto.
        intCountGeral = 0
        intCountExecutado = 0

        classGlobalLog.AdicionarLog($"Status do boleto retornado: {vItem.dados_cadastrais.situacao}")

        ' Only the exact text 'LIQUIDADO' settles; any other situation skips straight to the
        ' counter update, which then writes zero counts.
        If vItem.dados_cadastrais.situacao = "LIQUIDADO" Then
            classGlobalLog.AdicionarLog("Boleto identificado como LIQUIDADO")

            ' The nosso número is read from dados_complementares, not from dados_cadastrais.
            objNf.NOSSONUMERO = vItem.dados_complementares.nosso_numero
            classGlobalLog.AdicionarLog($"Buscando Nosso Número no sistema: {objNf.NOSSONUMERO}")

            vReturn = Reposicao_NfPix.Select(objNf)
            If vReturn.Count = 0 Then
                classGlobalLog.AdicionarLog("Nosso Número não encontrado no sistema")
                Exit Function
            End If

            classGlobalLog.AdicionarLog($"Quantidade de registros encontrados: {vReturn.Count}")

            objBanco.NRBCO = "104" ' Caixa Econômica
            ' Bank data are loaded only after a match is found, so unmatched boletos cost no bank
            ' lookup.
            objBanco = CarregaDadosBanco(objBanco)

            For Each objNfLiquidada As entidadeNfPix In vReturn
                Try
                    classGlobalLog.AdicionarLog($"Registrando liquidação da NF: {objNfLiquidada.NUMNF}")

                    Dim strNumNF As String = Convert.ToString(objNfLiquidada.NUMNF)
                    ' valor_pago is resolved at run time and converted to Double on assignment.
                    Dim dblValor As Double = vItem.dados_cadastrais.valor_pago
                    Dim dtLiquidacao As DateTime = DateTime.Now.AddDays(-1)
                    Dim dtVencimento As DateTime = Convert.ToDateTime(vItem.dados_cadastrais.data_vencimento)

                    ' The bank name 'CAIXA ECONOMICA' sends each record to the boleto settlement
                    ' routine, whose due-date check compares data_vencimento from the file.
                    ArquivoRetornoLiquidacoes(strNumNF,
                                              dblValor,
                                              dtLiquidacao,
                                              dtVencimento,
                                              "CAIXA ECONOMICA",
                                              objBanco.BAN_ID,
                                              Convert.ToInt64(intIdServico),
                                              String.Empty,
                                              String.Empty,
                                              classGlobalLog)

                    vItem.dados_cadastrais.valor_pago = dblValor
                    intCountGeral += 1

                    classGlobalLog.AdicionarLog($"Liquidação registrada com sucesso - NF: {objNfLiquidada.NUMNF}")
                Catch ex As Exception
                    classGlobalLog.AdicionarLog($"Erro ao registrar liquidação da NF {objNfLiquidada.NUMNF} - {ex.Message}")
                End Try
            Next
        Else
            classGlobalLog.AdicionarLog("Boleto ignorado pois não está liquidado")
        End If

        objServicos.QTDTOTAL = intCountGeral
        objServicos.ID = intIdServico
        Reposicao_Servicos.Update_1(objServicos)

        objServicos.QTDEXECUTADO = intCountExecutado
        objServicos.ID = intIdServico
        Reposicao_Servicos.Update_2(objServicos)

        classGlobalLog.AdicionarLog("Fim do processamento de liquidação da Caixa Econômica")
    End Function

#End Region

#Region "Arquivo Retorno"

    ''' <summary>
    ''' Common entry point for all banks: it finds the invoice rows for strNumNF and sends each to
    ''' the boleto or PIX settlement routine. For SICOOB, typeScope chooses both the lookup and the
    ''' routine; any other bank always uses Select_22 and the boleto routine. The PIX lookup narrows
    ''' by strMesAno through Consulta_Nf_Arrecadacao_Automatica.
    ''' </summary>
    Public Function ArquivoRetornoLiquidacoes(ByRef strNumNF As String, ByRef dblValorLiquido As Double, ByRef dataPagamentoLiquidacao As Date, ByRef dataVencimentoLiquidacao As Date, ByRef strNomeBanco As String, ByRef intCodigoBanco As Integer, ByRef longIdServico As Long, ByRef strMesAno As String, ByRef typeScope As String, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog($"Início processamento liquidação NF: {strNumNF} | Banco: {strNomeBanco}")

        Dim vReturn
        Dim objNf As New entidadeNf()
        Dim Reposicao_Nf As New repositorioNf()

        objNf.NUMNF = Convert.ToDouble(strNumNF)

        ' For SICOOB, any typeScope other than the two values below matches no Case, vReturn stays
        ' Nothing and the check below returns with a not-found log.
        If strNomeBanco = "SICOOB" Then
            Select Case typeScope
                ' Matched as written, because typeScope is not lowered in this method.
                Case "boletoHibrido"
                    classGlobalLog.AdicionarLog("Consulta NF para boleto híbrido - SICOOB")
                    vReturn = Reposicao_Nf.Select_22(objNf)
                Case "pix"
                    classGlobalLog.AdicionarLog("Consulta NF para liquidação PIX - SICOOB")
                    objNf.MESANO = strMesAno
                    vReturn = Reposicao_Nf.Consulta_Nf_Arrecadacao_Automatica(objNf)
            End Select
        Else
            classGlobalLog.AdicionarLog($"Consulta NF padrão para banco: {strNomeBanco}")
            vReturn = Reposicao_Nf.Select_22(objNf)
        End If

        ' Nothing, meaning no branch ran, and an empty result are both treated as no invoice
        ' found.
        If vReturn Is Nothing OrElse vReturn.Count = 0 Then
            classGlobalLog.AdicionarLog($"Nenhuma NF encontrada para: {strNumNF}")
            Exit Function
        End If

        classGlobalLog.AdicionarLog($"Quantidade de NF encontradas: {vReturn.Count}")

        ' Each invoice row has its own Try, so a failure while settling one row does not stop the
        ' other rows for the same number.
        For Each objNfImportacaoArrecadacao As entidadeNf In vReturn
            Try
                classGlobalLog.AdicionarLog($"Processando liquidação da NF: {objNfImportacaoArrecadacao.NUMNF}")

                If strNomeBanco = "SICOOB" Then
                    Select Case typeScope
                        Case "boletoHibrido"
                            ArquivoRetornoLiquidacoesBoletoHibrido(objNfImportacaoArrecadacao, dataVencimentoLiquidacao, dataPagamentoLiquidacao, intCodigoBanco, strNomeBanco, dblValorLiquido, longIdServico, typeScope, classGlobalLog)
                        Case "pix"
                            ArquivoRetornoLiquidacoesPix(objNfImportacaoArrecadacao, strMesAno, dataPagamentoLiquidacao, intCodigoBanco, strNomeBanco, dblValorLiquido, longIdServico, typeScope, classGlobalLog)
                    End Select
                Else
                    ArquivoRetornoLiquidacoesBoletoHibrido(objNfImportacaoArrecadacao, dataVencimentoLiquidacao, dataPagamentoLiquidacao, intCodigoBanco, strNomeBanco, dblValorLiquido, longIdServico, typeScope, classGlobalLog)
                End If

                classGlobalLog.AdicionarLog($"Liquidação registrada com sucesso - NF: {objNfImportacaoArrecadacao.NUMNF}")
            Catch ex As Exception
                classGlobalLog.AdicionarLog($"Erro ao registrar liquidação da NF {objNfImportacaoArrecadacao.NUMNF} - {ex.Message}")
            End Try
        Next
    End Function
    ''' <summary>
    ''' Settles one invoice row against a boleto payment. It first requires the bank's due date to
    ''' match the invoice, allowing the invoice to be one day later, and a non-empty bar code, then
    ''' branches on FLGST: open invoices are marked paid with cut-off, difference convênio and
    ''' refund records; paid invoices with a different payment date get a duplicate-payment refund;
    ''' cancelled invoices look for replacement invoices or else get a cancellation refund. Each
    ''' recorded case writes an automatic-collection row and adds one to intCountExecutado.
    ''' </summary>
    Public Function ArquivoRetornoLiquidacoesBoletoHibrido(ByRef entidadeNf As entidadeNf, ByRef dataVencimentoLiquidacao As Date,
                                                   ByRef dataPagamentoLiquidacao As Date,
                                                   ByRef intCodigoBanco As Integer,
                                                   ByRef strNomeBanco As String,
                                                   ByRef dblValorLiquido As Double,
                                                   ByRef longIdServico As Long,
                                                   ByRef typeScope As String,
                                                   classGlobalLog As classGlobalLogServico)

        classGlobalLog.AdicionarLog($"[INICIO] Processando liquidação NF {entidadeNf.NUMNF}/{entidadeNf.MESANO}")

        Dim vAlerta As String = String.Empty
        ' Declared without a type, so these are Object and resolved at run time; they hold
        ' repository results reused across the branches below.
        Dim vReturn, vStatus, vReturnPix
        Dim objNf As New entidadeNf()
        Dim Reposicao_Nf As New repositorioNf()
        Dim objConcorte As New entidadeConcorte()
        Dim Reposicao_Concorte As New repositorioConcorte()
        Dim objConvenio As New entidadeConvenios()
        Dim Reposicao_Convenios As New repositorioConvenios()
        Dim objDevolucao As New entidadeDevolucao()
        Dim Reposicao_Devolucao As New repositorioDevolucao()
        Dim objArrecadacaoAutomatica As New entidadeArrecadacaoAutomatica()
        Dim Reposicao_ArrecadacaoAutomatica As New repositorioArrecadacaoAutomatica()
        Dim objNfPix As New entidadeNfPix()
        Dim Reposicao_NfPix As New repositorioNfPix()

        Dim dataVencimentoAjustada As Date = dataVencimentoLiquidacao

        ' Example: the bank reports day 9 and the invoice says day 10, so the first test differs,
        ' the date becomes day 10 and the second test passes. If the invoice says day 8, the date
        ' still becomes day 10 and the row is skipped.
        If entidadeNf.DATAVENC <> dataVencimentoAjustada Then
            classGlobalLog.AdicionarLog($"Ajustando data vencimento NF {entidadeNf.NUMNF}")
            dataVencimentoAjustada = dataVencimentoAjustada.AddDays(1)
        End If

        If entidadeNf.DATAVENC <> dataVencimentoAjustada Then
            classGlobalLog.AdicionarLog($"NF {entidadeNf.NUMNF} ignorada. Data vencimento não confere.")
            Exit Function
        End If

        ' Only invoices carrying a bar-code image are settled; rows without one are left untouched
        ' and nothing is counted.
        If String.IsNullOrWhiteSpace(entidadeNf.CODBARRA_IMAGEM) Then
            classGlobalLog.AdicionarLog($"NF {entidadeNf.NUMNF} ignorada. Sem código de barras.")
            Exit Function
        End If

        classGlobalLog.AdicionarLog($"Status atual da NF {entidadeNf.NUMNF}: {entidadeNf.FLGST}")

        ' Any status other than P, C, J or R is treated as open and liquidated. P and C have their
        ' own branches below; J and R rows match no branch and are only logged.
        If Not {"P", "C", "J", "R"}.Contains(entidadeNf.FLGST) Then

            classGlobalLog.AdicionarLog($"NF {entidadeNf.NUMNF} será liquidada.")
            vAlerta = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - LIQUIDADO"

            entidadeNf.DATAPAG = dataPagamentoLiquidacao
            entidadeNf.FLGST = "P"
            entidadeNf.BANARREC = intCodigoBanco
            entidadeNf.BANIDENT = strNomeBanco
            ' Update_3 saves the paid status and the bank fields first; the cut-off, convênio and
            ' refund steps that follow each write separately.
            Reposicao_Nf.Update_3(entidadeNf)

            classGlobalLog.AdicionarLog($"NF {entidadeNf.NUMNF} atualizada para PAGA.")

            ' objConcorte is first a probe built from the invoice keys; when found, it is replaced
            ' by the stored row, so the update writes that row back with the new date and
            ' situation.
            objConcorte.CONS_ID = entidadeNf.CONS_ID
            objConcorte.UNID_ID = entidadeNf.UNID_ID
            objConcorte.ZONA = entidadeNf.ZONA
            objConcorte.LIVRO = entidadeNf.LIVRO
            objConcorte.CONTA = entidadeNf.CONTA
            objConcorte.NUMNF = entidadeNf.NUMNF
            vStatus = Reposicao_Concorte.Select_1(objConcorte)

            ' Updated only when exactly one row matches; zero or several rows leave the cut-off
            ' table unchanged and are only logged.
            If vStatus.Count = 1 Then
                objConcorte = vStatus(0)
                objConcorte.DATAPAG = dataPagamentoLiquidacao
                objConcorte.SIT = "P"
                Reposicao_Concorte.Update_3(objConcorte)
                classGlobalLog.AdicionarLog($"CONCORTE atualizado para NF {entidadeNf.NUMNF}")
            Else
                classGlobalLog.AdicionarLog($"CONCORTE não encontrado ou duplicado para NF {entidadeNf.NUMNF}")
            End If

            ' Any difference between the invoice value and the paid value creates a convênio;
            ' equal values skip this block, and vAlerta keeps the LIQUIDADO text.
            If entidadeNf.VALORLIQ <> dblValorLiquido Then
                classGlobalLog.AdicionarLog($"Diferença de valor detectada NF {entidadeNf.NUMNF} | Valor NF: {entidadeNf.VALORLIQ} | Pago: {dblValorLiquido}")

                ' The convênio gets the invoice keys and bank; exactly one of the two branches
                ' below then sets the code, value and reference, since the two values are known to
                ' differ.
                objConvenio.ZONA = entidadeNf.ZONA
                objConvenio.LIVRO = entidadeNf.LIVRO
                objConvenio.CONTA = entidadeNf.CONTA
                objConvenio.CONS_ID = entidadeNf.CONS_ID
                objConvenio.UNID_ID = entidadeNf.UNID_ID
                objConvenio.NUMNF = entidadeNf.NUMNF
                objConvenio.BANARREC = intCodigoBanco
                objConvenio.BANIDENT = strNomeBanco
                objConvenio.USUARIO_CADASTRO = "ARRECADACAO_AUTO"

                ' Overpayment: the extra amount becomes a convênio with the refund reference, so
                ' an invoice of 100.00 paid with 120.00 gives VALOR 20.00; the underpayment branch
                ' below gives the shortfall, so a payment of 90.00 gives 10.00.
                If dblValorLiquido > entidadeNf.VALORLIQ Then
                    classGlobalLog.AdicionarLog("Pagamento a MAIOR detectado.")
                    objConvenio.CONVENIO = "9070000099"
                    objConvenio.VALOR = dblValorLiquido - entidadeNf.VALORLIQ
                    objConvenio.REF = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - DEVOLUÇÃO DE PAGAMENTO A MAIOR"
                End If

                If dblValorLiquido < entidadeNf.VALORLIQ Then
                    classGlobalLog.AdicionarLog("Pagamento a MENOR detectado.")
                    objConvenio.CONVENIO = "9080000004"
                    objConvenio.VALOR = entidadeNf.VALORLIQ - dblValorLiquido
                    objConvenio.REF = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - COBRANÇA DE PAGAMENTO A MENOR"
                End If

                ' DT_INI is the first day of the month after payment and DT_FIM the last day of
                ' that month: a payment on 15 March gives 1 April to 30 April, and a December
                ' payment rolls into January of the next year. The string is built day first, so
                ' it is read as intended under a culture that parses dd/MM.
                Dim dataEmUmMesSoma As Date = Convert.ToDateTime("01/" & dataPagamentoLiquidacao.Month.ToString & "/" & dataPagamentoLiquidacao.Year.ToString()).AddMonths(1)
                Dim dataInicioLimiteMesGerar As New Date(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month, Date.DaysInMonth(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month))

                objConvenio.DT_INI = dataEmUmMesSoma
                objConvenio.DT_FIM = dataInicioLimiteMesGerar
                objConvenio.SIT = "NOVO"
                objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                ' Insert_3 saves the convênio with SIT 'NOVO' and DT_CADASTRO equal to the payment
                ' date.
                Reposicao_Convenios.Insert_3(objConvenio)

                ' vAlerta now carries the convênio reference, so the automatic-collection row
                ' records the difference instead of the plain LIQUIDADO text.
                vAlerta = objConvenio.REF

                classGlobalLog.AdicionarLog($"Registro de convênio criado para NF {entidadeNf.NUMNF}")

                ' Only an overpayment creates a refund row; an underpayment stays as the charge
                ' convênio alone.
                If objConvenio.CONVENIO = "9070000099" Then
                    objDevolucao.NF = entidadeNf.NUMNF
                    objDevolucao.MESANO = entidadeNf.MESANO
                    objDevolucao.DATAEMIS = DateTime.Now
                    objDevolucao.VALOR = dblValorLiquido - entidadeNf.VALORLIQ
                    objDevolucao.BANARREC = intCodigoBanco
                    objDevolucao.ZONA = entidadeNf.ZONA
                    objDevolucao.LIVRO = entidadeNf.LIVRO
                    objDevolucao.CONTA = entidadeNf.CONTA
                    objDevolucao.TA = entidadeNf.TA
                    Reposicao_Devolucao.Insert(objDevolucao)
                    classGlobalLog.AdicionarLog($"Registro de devolução criado para NF {entidadeNf.NUMNF}")
                End If
            End If

            classGlobalLog.AdicionarLog($"Gravando arrecadação automática NF {entidadeNf.NUMNF}")
            ' Type 'L' row recording the liquidation with the paid amount as Decimal; a blank UF
            ' is sent as a single space.
            GravaLiquidacaoArrecadacaoAutomatica(entidadeNf.NUMNF,
                                                        entidadeNf.MESANO,
                                                        entidadeNf.ZONA,
                                                        entidadeNf.LIVRO,
                                                        entidadeNf.CONTA,
                                                        Convert.ToDecimal(dblValorLiquido),
                                                        dataPagamentoLiquidacao,
                                                        "L",
                                                        intCodigoBanco,
                                                        strNomeBanco,
                                                        IIf(String.IsNullOrWhiteSpace(entidadeNf.UF), " ", entidadeNf.UF),
                                                        "OK",
                                                        longIdServico,
                                                        vAlerta)
            ' This is the counter that the lSave methods read back as QTDEXECUTADO.
            intCountExecutado += 1
            classGlobalLog.AdicionarLog($"Processamento finalizado para NF {entidadeNf.NUMNF}")
        ElseIf entidadeNf.FLGST = "P" Then
            classGlobalLog.AdicionarLog($"NF {entidadeNf.NUMNF} já está PAGA. Verificando possível pagamento duplicado.")

            ' The same payment date is treated as the payment already recorded, so nothing is
            ' written; a different date is handled as a second payment of an already paid invoice.
            If entidadeNf.DATAPAG <> dataPagamentoLiquidacao Then
                classGlobalLog.AdicionarLog($"Pagamento duplicado detectado NF {entidadeNf.NUMNF}. Data original: {entidadeNf.DATAPAG} | Nova data: {dataPagamentoLiquidacao}")

                ' These fields form the probe for SelectCount_3; the full convênio is filled in
                ' only when the probe finds none.
                objConvenio.ZONA = entidadeNf.ZONA
                objConvenio.LIVRO = entidadeNf.LIVRO
                objConvenio.CONTA = entidadeNf.CONTA
                objConvenio.NUMNF = entidadeNf.NUMNF
                objConvenio.CONVENIO = "9070000082"
                objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                objConvenio.BANARREC = intCodigoBanco
                objConvenio.BANIDENT = strNomeBanco

                ' SelectCount_3 returns a table whose first cell holds the number of convênios
                ' already matching the probe; only zero creates the duplicate-payment refund, so
                ' reprocessing the same payment does not create it twice.
                If Convert.ToInt32(Reposicao_Convenios.SelectCount_3(objConvenio).Rows(0).ItemArray(0).ToString) = 0 Then
                    classGlobalLog.AdicionarLog($"Criando registro de DEVOLUÇÃO DUPLICIDADE para NF {entidadeNf.NUMNF}")

                    objConvenio.ZONA = entidadeNf.ZONA
                    objConvenio.LIVRO = entidadeNf.LIVRO
                    objConvenio.CONTA = entidadeNf.CONTA
                    objConvenio.CONS_ID = entidadeNf.CONS_ID
                    objConvenio.UNID_ID = entidadeNf.UNID_ID
                    objConvenio.NUMNF = entidadeNf.NUMNF
                    objConvenio.BANARREC = intCodigoBanco
                    objConvenio.BANIDENT = strNomeBanco
                    objConvenio.USUARIO_CADASTRO = "ARRECADACAO_AUTO"
                    objConvenio.CONVENIO = "9070000082"
                    ' The whole paid amount is refunded, because the invoice had already been
                    ' settled by an earlier payment.
                    objConvenio.VALOR = dblValorLiquido
                    objConvenio.REF = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - DEVOLUÇÃO DE DUP.PAGTO"

                    ' Same window as the difference convênio: from the first to the last day of
                    ' the month after payment.
                    Dim dataEmUmMesSoma As Date = Convert.ToDateTime("01/" & dataPagamentoLiquidacao.Month.ToString & "/" & dataPagamentoLiquidacao.Year.ToString()).AddMonths(1)
                    Dim dataInicioLimiteMesGerar As New Date(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month, Date.DaysInMonth(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month))

                    objConvenio.DT_INI = dataEmUmMesSoma
                    objConvenio.DT_FIM = dataInicioLimiteMesGerar
                    objConvenio.SIT = "NOVO"
                    objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                    Reposicao_Convenios.Insert_3(objConvenio)
                    classGlobalLog.AdicionarLog($"Convênio criado para devolução NF {entidadeNf.NUMNF} valor {dblValorLiquido}")

                    vAlerta = objConvenio.REF

                    ' The refund row carries the full paid amount and the invoice's TA.
                    objDevolucao.NF = entidadeNf.NUMNF
                    objDevolucao.MESANO = entidadeNf.MESANO
                    objDevolucao.DATAEMIS = DateTime.Now
                    objDevolucao.VALOR = dblValorLiquido
                    objDevolucao.BANARREC = intCodigoBanco
                    objDevolucao.ZONA = entidadeNf.ZONA
                    objDevolucao.LIVRO = entidadeNf.LIVRO
                    objDevolucao.CONTA = entidadeNf.CONTA
                    objDevolucao.TA = entidadeNf.TA
                    Reposicao_Devolucao.Insert(objDevolucao)
                    classGlobalLog.AdicionarLog($"Registro de devolução criado NF {entidadeNf.NUMNF}")

                    classGlobalLog.AdicionarLog($"Gravando arrecadação automática tipo DUPLICIDADE NF {entidadeNf.NUMNF}")
                    GravaLiquidacaoArrecadacaoAutomatica(entidadeNf.NUMNF,
                                         entidadeNf.MESANO,
                                         entidadeNf.ZONA,
                                         entidadeNf.LIVRO,
                                         entidadeNf.CONTA,
                                         Convert.ToDecimal(dblValorLiquido),
                                         dataPagamentoLiquidacao,
                                         "D",
                                         intCodigoBanco,
                                         strNomeBanco,
                                         IIf(String.IsNullOrWhiteSpace(entidadeNf.UF), " ", entidadeNf.UF),
                                         "OK",
                                         longIdServico,
                                         vAlerta)
                    ' Counted only when the refund was created; an existing convênio leaves both
                    ' the counter and the collection table untouched.
                    intCountExecutado += 1
                Else
                    classGlobalLog.AdicionarLog($"Convênio de devolução já existe para NF {entidadeNf.NUMNF}")
                End If
            End If
        ElseIf entidadeNf.FLGST = "C" Then
            classGlobalLog.AdicionarLog($"NF {entidadeNf.NUMNF} está CANCELADA. Verificando processamento.")
            ' Conforme a DOC :
            ' primeiro verifico se existe arrecadação automatica para essa nota
            objArrecadacaoAutomatica.NUMNF = entidadeNf.NUMNF
            objArrecadacaoAutomatica.MESANO = entidadeNf.MESANO
            objArrecadacaoAutomatica.ZONA = entidadeNf.ZONA
            objArrecadacaoAutomatica.LIVRO = entidadeNf.LIVRO
            objArrecadacaoAutomatica.CONTA = entidadeNf.CONTA
            objArrecadacaoAutomatica.VALOR = Convert.ToDecimal(dblValorLiquido)
            objArrecadacaoAutomatica.DATA = dataPagamentoLiquidacao
            objArrecadacaoAutomatica.TIPO = "D" ' duplicidade
            objArrecadacaoAutomatica.BANARREC = intCodigoBanco
            objArrecadacaoAutomatica.BANIDENT = strNomeBanco
            objArrecadacaoAutomatica.UF = IIf(String.IsNullOrWhiteSpace(entidadeNf.UF), " ", entidadeNf.UF)
            ' A matching row means this payment was already handled for the cancelled invoice, so
            ' none of the replacement or refund steps run again and nothing is counted.
            If Reposicao_ArrecadacaoAutomatica.Select(objArrecadacaoAutomatica).Count = 0 Then
                ' aqui é porque não localizou o (numnf,mesano,zona,livro,conta e tipo=d)
                classGlobalLog.AdicionarLog($"Nenhuma arrecadação encontrada. Buscando NF substituta cancelada {entidadeNf.NUMNF}")

                objNf.CANCELADA_NUMNF = entidadeNf.NUMNF
                ' Ao cancelar a nota,um trabalho gera uma NOTA SUBSTITUTA
                vReturn = Reposicao_Nf.Select_Nf_Cancelada(objNf)
                ' Each replacement found is either liquidated with this payment, when open, or
                ' leads to a cancellation refund for the original invoice, when it is itself
                ' closed.
                If Not vReturn.Count = 0 Then
                    classGlobalLog.AdicionarLog($"Encontradas {vReturn.Count} NFs substitutas para {entidadeNf.NUMNF}")

                    For Each objNfSubstituta As entidadeNf In vReturn
                        classGlobalLog.AdicionarLog($"Processando NF substituta {objNfSubstituta.NUMNF}")
                        ' esta nota substituta pode ter sido liquidada e até gerado convenio apos liquidar 
                        ' só que essa liquidação não foi feita pois não foi encontrada essa nota como não cancelada conforme processo
                        ' que acho ele esta desatualizado desde o inicio onde  apos o cancelamento não é gerada mais de uma nota
                        ' para menos de um ano. pois não teria meses na divida caso a prefeitura tenha um progrma warante pagamento integra
                        ' onde o cidadao paga qualquer importancia para ficar em ordem. então o processo precisa ser revisado ...não fiz a revisão , pois
                        ' esse conjunto de linas acima funciona bem do jeito que está quando o cliente regulariza a divida integralmente...acho espero
                        ' porem acresente aqui uma regra, para achar essa nota substituta mesmo cancelada e efetuar a liquidação para quitar 
                        ' essa continue liquidando normalmente ...deu certo
                        If Not {"P", "C", "J", "R"}.Contains(objNfSubstituta.FLGST) Then
                            ' NOTA LIQUIDADA
                            classGlobalLog.AdicionarLog($"Atualizando NF {objNfSubstituta.NUMNF} para PAGA")
                            ' An open replacement is liquidated exactly as an open invoice would
                            ' be, using the replacement's own keys and value for the cut-off and
                            ' difference steps.
                            vAlerta = $"{objNfSubstituta.NUMNF} - {objNfSubstituta.MESANO} - LIQUIDADO"
                            objNfSubstituta.DATAPAG = dataPagamentoLiquidacao
                            objNfSubstituta.FLGST = "P"
                            objNfSubstituta.BANARREC = intCodigoBanco
                            objNfSubstituta.BANIDENT = strNomeBanco
                            Reposicao_Nf.Update_3(objNfSubstituta)

                            objConcorte.CONS_ID = objNfSubstituta.CONS_ID
                            objConcorte.UNID_ID = objNfSubstituta.UNID_ID
                            objConcorte.ZONA = objNfSubstituta.ZONA
                            objConcorte.LIVRO = objNfSubstituta.LIVRO
                            objConcorte.CONTA = objNfSubstituta.CONTA
                            objConcorte.NUMNF = objNfSubstituta.NUMNF
                            ' The replacement's cut-off row is updated only when exactly one row
                            ' matches; neither case writes a log line.
                            vStatus = Reposicao_Concorte.Select_1(objConcorte)
                            If vStatus.Count = 1 Then
                                ' NOTA LIQUIDADA
                                objConcorte = vStatus(0)
                                objConcorte.DATAPAG = dataPagamentoLiquidacao
                                objConcorte.SIT = "P"
                                Reposicao_Concorte.Update_3(objConcorte)
                            End If
                            ' Difference checks use the replacement's VALORLIQ, because the
                            ' payment now settles that invoice and not the cancelled one.
                            If objNfSubstituta.VALORLIQ <> dblValorLiquido Then
                                'CONVENIOS DE DIFERENÇAS 9070000099 9080000004 NOVO - 10
                                'DEVOLUÇAO A MAIOR / COBRANÇA A MENOR -
                                objConvenio.ZONA = objNfSubstituta.ZONA
                                objConvenio.LIVRO = objNfSubstituta.LIVRO
                                objConvenio.CONTA = objNfSubstituta.CONTA
                                objConvenio.CONS_ID = objNfSubstituta.CONS_ID
                                objConvenio.UNID_ID = objNfSubstituta.UNID_ID
                                objConvenio.NUMNF = objNfSubstituta.NUMNF
                                objConvenio.BANARREC = intCodigoBanco
                                objConvenio.BANIDENT = strNomeBanco
                                objConvenio.USUARIO_CADASTRO = "ARRECADACAO_AUTO"
                                If dblValorLiquido > objNfSubstituta.VALORLIQ Then
                                    objConvenio.CONVENIO = "9070000099"
                                    objConvenio.VALOR = dblValorLiquido - objNfSubstituta.VALORLIQ
                                    objConvenio.REF = $"{objNfSubstituta.NUMNF} - {objNfSubstituta.MESANO} - DEVOLUÇÃO DE PAGAMENTO A MAIOR"
                                End If
                                If dblValorLiquido < objNfSubstituta.VALORLIQ Then
                                    objConvenio.CONVENIO = "9080000004"
                                    objConvenio.VALOR = objNfSubstituta.VALORLIQ - dblValorLiquido
                                    objConvenio.REF = $"{objNfSubstituta.NUMNF} - {objNfSubstituta.MESANO} - COBRANÇA DE PAGAMENTO A MENOR"
                                End If
                                Dim dataEmUmMesSoma As Date = Convert.ToDateTime("01/" & dataPagamentoLiquidacao.Month.ToString & "/" & dataPagamentoLiquidacao.Year.ToString()).AddMonths(1)
                                Dim dataInicioLimiteMesGerar As New Date(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month, Date.DaysInMonth(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month))
                                objConvenio.DT_INI = dataEmUmMesSoma
                                objConvenio.DT_FIM = dataInicioLimiteMesGerar
                                objConvenio.SIT = "NOVO"
                                objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                                Reposicao_Convenios.Insert_3(objConvenio)
                                vAlerta = objConvenio.REF
                                If objConvenio.CONVENIO = "9070000099" Then
                                    objDevolucao.NF = objNfSubstituta.NUMNF
                                    objDevolucao.MESANO = objNfSubstituta.MESANO
                                    objDevolucao.DATAEMIS = System.DateTime.Now
                                    objDevolucao.VALOR = dblValorLiquido - objNfSubstituta.VALORLIQ
                                    objDevolucao.BANARREC = intCodigoBanco
                                    objDevolucao.ZONA = objNfSubstituta.ZONA
                                    objDevolucao.LIVRO = objNfSubstituta.LIVRO
                                    objDevolucao.CONTA = objNfSubstituta.CONTA
                                    objDevolucao.TA = objNfSubstituta.TA
                                    Reposicao_Devolucao.Insert(objDevolucao)
                                End If
                            End If
                            ' After liquidating a replacement, its bank charge rows with the same
                            ' NUMNF, MESANO and GRUPO are looked up so each one can be written off
                            ' at its bank.
                            objNfPix.NUMNF = objNfSubstituta.NUMNF
                            objNfPix.MESANO = objNfSubstituta.MESANO
                            objNfPix.GRUPO = objNfSubstituta.GRUPO
                            vReturnPix = Reposicao_NfPix.Select(objNfPix)
                            If Not vReturnPix.Count = 0 Then
                                For Each objNfPixBaixada As entidadeNfPix In vReturnPix
                                    ' BANIDENT must match these spellings exactly; charges of
                                    ' other banks are left alone. For SICOOB, typeScope picks
                                    ' boleto or PIX, and any other value writes off nothing.
                                    Select Case objNfPixBaixada.BANIDENT
                                        Case "SICOOB"
                                            If typeScope = "boletoHibrido" Then
                                                BaixaBoletoHibrido(objNfPixBaixada, objNfSubstituta, typeScope)
                                            ElseIf typeScope = "pix" Then
                                                BaixaPix(objNfPixBaixada, objNfSubstituta, typeScope)
                                            End If
                                        Case "BANCO DO BRASIL"
                                            BaixaBoletoHibrido(objNfPixBaixada, objNfSubstituta, String.Empty)
                                        Case "CAIXA ECONOMICA"
                                            BaixaBoletoHibrido(objNfPixBaixada, objNfSubstituta, String.Empty)
                                    End Select
                                Next
                            End If
                        Else
                            ' A closed replacement means this payment has nothing to settle, so
                            ' the original cancelled invoice gets a cancellation refund; the count
                            ' check lets several closed replacements still produce a single
                            ' refund.
                            objConvenio.ZONA = entidadeNf.ZONA
                            objConvenio.LIVRO = entidadeNf.LIVRO
                            objConvenio.CONTA = entidadeNf.CONTA
                            objConvenio.NUMNF = entidadeNf.NUMNF
                            objConvenio.CONVENIO = "9070000081"
                            objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                            objConvenio.BANARREC = intCodigoBanco
                            objConvenio.BANIDENT = strNomeBanco
                            If Convert.ToInt32(Reposicao_Convenios.SelectCount_3(objConvenio).Rows(0).ItemArray(0).ToString) = 0 Then
                                objConvenio.ZONA = entidadeNf.ZONA
                                objConvenio.LIVRO = entidadeNf.LIVRO
                                objConvenio.CONTA = entidadeNf.CONTA
                                objConvenio.CONS_ID = entidadeNf.CONS_ID
                                objConvenio.UNID_ID = entidadeNf.UNID_ID
                                objConvenio.NUMNF = entidadeNf.NUMNF
                                objConvenio.BANARREC = intCodigoBanco
                                objConvenio.BANIDENT = strNomeBanco
                                objConvenio.USUARIO_CADASTRO = "ARRECADACAO_AUTO"
                                objConvenio.CONVENIO = "9070000081"
                                objConvenio.VALOR = dblValorLiquido
                                objConvenio.REF = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - DEVOLUÇÃO POR FATURA CANCELADA"
                                Dim dataEmUmMesSoma As Date = Convert.ToDateTime("01/" & dataPagamentoLiquidacao.Month.ToString & "/" & dataPagamentoLiquidacao.Year.ToString()).AddMonths(1)
                                Dim dataInicioLimiteMesGerar As New Date(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month, Date.DaysInMonth(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month))
                                objConvenio.DT_INI = dataEmUmMesSoma
                                objConvenio.DT_FIM = dataInicioLimiteMesGerar
                                objConvenio.SIT = "NOVO"
                                objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                                Reposicao_Convenios.Insert_3(objConvenio)
                                vAlerta = objConvenio.REF
                                objDevolucao.NF = entidadeNf.NUMNF
                                objDevolucao.MESANO = entidadeNf.MESANO
                                objDevolucao.DATAEMIS = DateTime.Now
                                objDevolucao.VALOR = dblValorLiquido
                                objDevolucao.BANARREC = intCodigoBanco
                                objDevolucao.ZONA = entidadeNf.ZONA
                                objDevolucao.LIVRO = entidadeNf.LIVRO
                                objDevolucao.CONTA = entidadeNf.CONTA
                                objDevolucao.TA = entidadeNf.TA
                                Reposicao_Devolucao.Insert(objDevolucao)
                            End If
                        End If
                        classGlobalLog.AdicionarLog($"Baixando títulos bancários NF {objNfSubstituta.NUMNF}")
                    Next objNfSubstituta
                Else
                    classGlobalLog.AdicionarLog($"Nenhuma NF substituta encontrada para NF cancelada {entidadeNf.NUMNF}. Criando devolução.")
                    ' With no replacement at all, the full amount is refunded against the
                    ' cancelled invoice, again only when no convênio with these fields exists yet.
                    objConvenio.ZONA = entidadeNf.ZONA
                    objConvenio.LIVRO = entidadeNf.LIVRO
                    objConvenio.CONTA = entidadeNf.CONTA
                    objConvenio.NUMNF = entidadeNf.NUMNF
                    objConvenio.CONVENIO = "9070000081"
                    objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                    objConvenio.BANARREC = intCodigoBanco
                    objConvenio.BANIDENT = strNomeBanco
                    If Convert.ToInt32(Reposicao_Convenios.SelectCount_3(objConvenio).Rows(0).ItemArray(0).ToString) = 0 Then
                        objConvenio.ZONA = entidadeNf.ZONA
                        objConvenio.LIVRO = entidadeNf.LIVRO
                        objConvenio.CONTA = entidadeNf.CONTA
                        objConvenio.CONS_ID = entidadeNf.CONS_ID
                        objConvenio.UNID_ID = entidadeNf.UNID_ID
                        objConvenio.NUMNF = entidadeNf.NUMNF
                        objConvenio.BANARREC = intCodigoBanco
                        objConvenio.BANIDENT = strNomeBanco
                        objConvenio.USUARIO_CADASTRO = "ARRECADACAO_AUTO"
                        objConvenio.CONVENIO = "9070000081"
                        objConvenio.VALOR = dblValorLiquido
                        objConvenio.REF = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - DEVOLUÇÃO POR FATURA CANCELADA"
                        Dim dataEmUmMesSoma As Date = Convert.ToDateTime("01/" & dataPagamentoLiquidacao.Month.ToString & "/" & dataPagamentoLiquidacao.Year.ToString()).AddMonths(1)
                        Dim dataInicioLimiteMesGerar As New Date(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month, Date.DaysInMonth(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month))
                        objConvenio.DT_INI = dataEmUmMesSoma
                        objConvenio.DT_FIM = dataInicioLimiteMesGerar
                        objConvenio.SIT = "NOVO"
                        objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                        Reposicao_Convenios.Insert_3(objConvenio)
                        vAlerta = objConvenio.REF
                        objDevolucao.NF = entidadeNf.NUMNF
                        objDevolucao.MESANO = entidadeNf.MESANO
                        objDevolucao.DATAEMIS = DateTime.Now
                        objDevolucao.VALOR = dblValorLiquido
                        objDevolucao.BANARREC = intCodigoBanco
                        objDevolucao.ZONA = entidadeNf.ZONA
                        objDevolucao.LIVRO = entidadeNf.LIVRO
                        objDevolucao.CONTA = entidadeNf.CONTA
                        objDevolucao.TA = entidadeNf.TA
                        Reposicao_Devolucao.Insert(objDevolucao)
                    End If
                    classGlobalLog.AdicionarLog($"Registro de devolução criado para NF cancelada {entidadeNf.NUMNF}")
                End If

                classGlobalLog.AdicionarLog($"Gravando arrecadação automática devolução NF {entidadeNf.NUMNF}")
                ' A type 'D' row is written in every cancelled-invoice case that reaches here,
                ' even when a replacement was liquidated; that row is what the existence check at
                ' the start of this branch finds on a later run.
                GravaLiquidacaoArrecadacaoAutomatica(entidadeNf.NUMNF,
                                                     entidadeNf.MESANO,
                                                     entidadeNf.ZONA,
                                                     entidadeNf.LIVRO,
                                                     entidadeNf.CONTA,
                                                     Convert.ToDecimal(dblValorLiquido),
                                                     dataPagamentoLiquidacao,
                                                     "D",
                                                     intCodigoBanco,
                                                     strNomeBanco,
                                                     IIf(String.IsNullOrWhiteSpace(entidadeNf.UF), " ", entidadeNf.UF),
                                                     "OK",
                                                     longIdServico,
                                                     vAlerta)
                intCountExecutado += 1
                classGlobalLog.AdicionarLog($"Processamento finalizado NF {entidadeNf.NUMNF}")
            Else
                classGlobalLog.AdicionarLog($"Arrecadação automática já existente para NF {entidadeNf.NUMNF}")
            End If
        End If
        classGlobalLog.AdicionarLog($"[FIM] Processando liquidação NF {entidadeNf.NUMNF}/{entidadeNf.MESANO}")
    End Function

    ''' <summary>
    ''' PIX counterpart of the boleto routine, with the same status branches, convênio rules, refund
    ''' rows and counter. It has no due-date check; a row is processed only when its MESANO equals
    ''' strMesAno, taken from the PIX charge's invoice record, and the bar-code test uses
    ''' IsNullOrEmpty, so a whitespace-only value passes here.
    ''' </summary>
    Public Function ArquivoRetornoLiquidacoesPix(ByRef entidadeNf As entidadeNf, ByRef strMesAno As String, ByRef dataPagamentoLiquidacao As Date, ByRef intCodigoBanco As Integer, ByRef strNomeBanco As String, ByRef dblValorLiquido As Double, ByRef longIdServico As Long, ByRef typeScope As String, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog($"[INICIO] Processando liquidação NF {entidadeNf.NUMNF}/{entidadeNf.MESANO}")

        Dim vAlerta As String = String.Empty
        Dim vReturn, vStatus, vReturnPix
        Dim objNf As New entidadeNf()
        Dim Reposicao_Nf As New repositorioNf()
        Dim objConcorte As New entidadeConcorte()
        Dim Reposicao_Concorte As New repositorioConcorte()
        Dim objConvenio As New entidadeConvenios()
        Dim Reposicao_Convenios As New repositorioConvenios()
        Dim objDevolucao As New entidadeDevolucao()
        Dim Reposicao_Devolucao As New repositorioDevolucao()
        Dim objArrecadacaoAutomatica As New entidadeArrecadacaoAutomatica()
        Dim Reposicao_ArrecadacaoAutomatica As New repositorioArrecadacaoAutomatica()
        Dim objNfPix As New entidadeNfPix()
        Dim Reposicao_NfPix As New repositorioNfPix()

        ' A Select Case with a single Case acts as an equality filter; a row from another month
        ' matches nothing, and only the start and end lines are logged.
        Select Case entidadeNf.MESANO
            Case strMesAno
                If Not String.IsNullOrEmpty(entidadeNf.CODBARRA_IMAGEM) Then
                    classGlobalLog.AdicionarLog($"Iniciando processamento NF {entidadeNf.NUMNF} - {entidadeNf.MESANO}")

                    ' Open statuses are the same as in the boleto routine: anything outside P, C,
                    ' J and R.
                    If Not {"P", "C", "J", "R"}.Contains(entidadeNf.FLGST) Then
                        classGlobalLog.AdicionarLog($"NF {entidadeNf.NUMNF} apta para liquidação.")
                        vAlerta = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - LIQUIDADO"
                        entidadeNf.DATAPAG = dataPagamentoLiquidacao
                        entidadeNf.FLGST = "P"
                        entidadeNf.BANARREC = intCodigoBanco
                        entidadeNf.BANIDENT = strNomeBanco
                        Reposicao_Nf.Update_3(entidadeNf)
                        classGlobalLog.AdicionarLog($"NF {entidadeNf.NUMNF} atualizada para status P.")
                        objConcorte.CONS_ID = entidadeNf.CONS_ID
                        objConcorte.UNID_ID = entidadeNf.UNID_ID
                        objConcorte.ZONA = entidadeNf.ZONA
                        objConcorte.LIVRO = entidadeNf.LIVRO
                        objConcorte.CONTA = entidadeNf.CONTA
                        objConcorte.NUMNF = entidadeNf.NUMNF
                        ' The cut-off row is probed with the invoice keys and updated only when
                        ' exactly one row matches.
                        vStatus = Reposicao_Concorte.Select_1(objConcorte)

                        If vStatus.Count = 1 Then
                            objConcorte = vStatus(0)
                            objConcorte.DATAPAG = dataPagamentoLiquidacao
                            objConcorte.SIT = "P"
                            Reposicao_Concorte.Update_3(objConcorte)
                            classGlobalLog.AdicionarLog($"CONCORTE atualizado NF {entidadeNf.NUMNF}")
                        Else
                            classGlobalLog.AdicionarLog($"CONCORTE não encontrado ou duplicado NF {entidadeNf.NUMNF}")
                        End If
                        ' Difference handling follows the boleto routine: an invoice of 80.00 paid
                        ' by PIX with 80.50 creates a 0.50 convênio plus a refund row, while 79.50
                        ' creates only a 0.50 charge convênio.
                        If entidadeNf.VALORLIQ <> dblValorLiquido Then
                            classGlobalLog.AdicionarLog($"Diferença valor NF {entidadeNf.NUMNF} | Valor NF: {entidadeNf.VALORLIQ} | Pago: {dblValorLiquido}")
                            objConvenio.ZONA = entidadeNf.ZONA
                            objConvenio.LIVRO = entidadeNf.LIVRO
                            objConvenio.CONTA = entidadeNf.CONTA
                            objConvenio.CONS_ID = entidadeNf.CONS_ID
                            objConvenio.UNID_ID = entidadeNf.UNID_ID
                            objConvenio.NUMNF = entidadeNf.NUMNF
                            objConvenio.BANARREC = intCodigoBanco
                            objConvenio.BANIDENT = strNomeBanco
                            objConvenio.USUARIO_CADASTRO = "ARRECADACAO_AUTO"
                            If dblValorLiquido > entidadeNf.VALORLIQ Then
                                classGlobalLog.AdicionarLog($"Pagamento a MAIOR NF {entidadeNf.NUMNF}")
                                objConvenio.CONVENIO = "9070000099"
                                objConvenio.VALOR = dblValorLiquido - entidadeNf.VALORLIQ
                                objConvenio.REF = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - DEVOLUÇÃO DE PAGAMENTO A MAIOR"
                            End If
                            If dblValorLiquido < entidadeNf.VALORLIQ Then
                                classGlobalLog.AdicionarLog($"Pagamento a MENOR NF {entidadeNf.NUMNF}")
                                objConvenio.CONVENIO = "9080000004"
                                objConvenio.VALOR = entidadeNf.VALORLIQ - dblValorLiquido
                                objConvenio.REF = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - COBRANÇA DE PAGAMENTO A MENOR"
                            End If
                            Dim dataEmUmMesSoma As Date = Convert.ToDateTime("01/" & dataPagamentoLiquidacao.Month.ToString & "/" & dataPagamentoLiquidacao.Year.ToString()).AddMonths(1)
                            Dim dataInicioLimiteMesGerar As New Date(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month, Date.DaysInMonth(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month))
                            objConvenio.DT_INI = dataEmUmMesSoma
                            objConvenio.DT_FIM = dataInicioLimiteMesGerar
                            objConvenio.SIT = "NOVO"
                            objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                            Reposicao_Convenios.Insert_3(objConvenio)
                            classGlobalLog.AdicionarLog($"Convênio criado NF {entidadeNf.NUMNF} | Tipo {objConvenio.CONVENIO}")

                            vAlerta = objConvenio.REF
                            If objConvenio.CONVENIO = "9070000099" Then
                                objDevolucao.NF = entidadeNf.NUMNF
                                objDevolucao.MESANO = entidadeNf.MESANO
                                objDevolucao.DATAEMIS = System.DateTime.Now
                                objDevolucao.VALOR = dblValorLiquido - entidadeNf.VALORLIQ
                                objDevolucao.BANARREC = intCodigoBanco
                                objDevolucao.ZONA = entidadeNf.ZONA
                                objDevolucao.LIVRO = entidadeNf.LIVRO
                                objDevolucao.CONTA = entidadeNf.CONTA
                                objDevolucao.TA = entidadeNf.TA
                                Reposicao_Devolucao.Insert(objDevolucao)
                                classGlobalLog.AdicionarLog($"Registro devolução criado NF {entidadeNf.NUMNF}")
                            End If
                        End If
                        ' Written for every liquidation, with vAlerta holding either the LIQUIDADO
                        ' text or the convênio reference set above.
                        GravaLiquidacaoArrecadacaoAutomatica(entidadeNf.NUMNF,
                                                             entidadeNf.MESANO,
                                                             entidadeNf.ZONA,
                                                             entidadeNf.LIVRO,
                                                             entidadeNf.CONTA,
                                                             Convert.ToDecimal(dblValorLiquido),
                                                             dataPagamentoLiquidacao,
                                                             "L",
                                                             intCodigoBanco,
                                                             strNomeBanco,
                                                             IIf(String.IsNullOrWhiteSpace(entidadeNf.UF), " ", entidadeNf.UF),
                                                             "OK", longIdServico, vAlerta)
                        classGlobalLog.AdicionarLog($"Liquidação registrada NF {entidadeNf.NUMNF}")
                        intCountExecutado += 1
                    Else
                        classGlobalLog.AdicionarLog($"NF {entidadeNf.NUMNF} já possui status {entidadeNf.FLGST}")
                        ' P and C are handled below, as the log lines name them paid and
                        ' cancelled; any other closed status only produces the status log above.
                        If entidadeNf.FLGST = "P" Then
                            classGlobalLog.AdicionarLog($"Verificando duplicidade pagamento NF {entidadeNf.NUMNF}")

                            ' As in the boleto routine, an equal payment date is treated as the
                            ' payment already recorded and nothing is written.
                            If entidadeNf.DATAPAG <> dataPagamentoLiquidacao Then
                                classGlobalLog.AdicionarLog($"Pagamento duplicado detectado NF {entidadeNf.NUMNF}")
                                objConvenio.ZONA = entidadeNf.ZONA
                                objConvenio.LIVRO = entidadeNf.LIVRO
                                objConvenio.CONTA = entidadeNf.CONTA
                                objConvenio.NUMNF = entidadeNf.NUMNF
                                objConvenio.CONVENIO = "9070000082"
                                objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                                objConvenio.BANARREC = intCodigoBanco
                                objConvenio.BANIDENT = strNomeBanco

                                ' A nonzero count from SelectCount_3 for these fields skips the
                                ' refund, so importing the same page again does not add a second
                                ' duplicate-payment refund.
                                If Convert.ToInt32(Reposicao_Convenios.SelectCount_3(objConvenio).Rows(0).ItemArray(0).ToString) = 0 Then
                                    objConvenio.ZONA = entidadeNf.ZONA
                                    objConvenio.LIVRO = entidadeNf.LIVRO
                                    objConvenio.CONTA = entidadeNf.CONTA
                                    objConvenio.CONS_ID = entidadeNf.CONS_ID
                                    objConvenio.UNID_ID = entidadeNf.UNID_ID
                                    objConvenio.NUMNF = entidadeNf.NUMNF
                                    objConvenio.BANARREC = intCodigoBanco
                                    objConvenio.BANIDENT = strNomeBanco
                                    objConvenio.USUARIO_CADASTRO = "ARRECADACAO_AUTO"
                                    objConvenio.CONVENIO = "9070000082"
                                    objConvenio.VALOR = dblValorLiquido
                                    objConvenio.REF = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - DEVOLUÇÃO DE DUP.PAGTO"
                                    Dim dataEmUmMesSoma As Date = Convert.ToDateTime("01/" & dataPagamentoLiquidacao.Month.ToString & "/" & dataPagamentoLiquidacao.Year.ToString()).AddMonths(1)
                                    Dim dataInicioLimiteMesGerar As New Date(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month, Date.DaysInMonth(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month))
                                    objConvenio.DT_INI = dataEmUmMesSoma
                                    objConvenio.DT_FIM = dataInicioLimiteMesGerar
                                    objConvenio.SIT = "NOVO"
                                    objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                                    Reposicao_Convenios.Insert_3(objConvenio)
                                    classGlobalLog.AdicionarLog($"Convênio devolução duplicidade criado NF {entidadeNf.NUMNF}")
                                    vAlerta = objConvenio.REF
                                    objDevolucao.NF = entidadeNf.NUMNF
                                    objDevolucao.MESANO = entidadeNf.MESANO
                                    objDevolucao.DATAEMIS = DateTime.Now
                                    objDevolucao.VALOR = dblValorLiquido
                                    objDevolucao.BANARREC = intCodigoBanco
                                    objDevolucao.ZONA = entidadeNf.ZONA
                                    objDevolucao.LIVRO = entidadeNf.LIVRO
                                    objDevolucao.CONTA = entidadeNf.CONTA
                                    objDevolucao.TA = entidadeNf.TA
                                    Reposicao_Devolucao.Insert(objDevolucao)
                                    classGlobalLog.AdicionarLog($"Devolução duplicidade registrada NF {entidadeNf.NUMNF}")
                                    GravaLiquidacaoArrecadacaoAutomatica(entidadeNf.NUMNF,
                                                                         entidadeNf.MESANO,
                                                                         entidadeNf.ZONA,
                                                                         entidadeNf.LIVRO,
                                                                         entidadeNf.CONTA,
                                                                         Convert.ToDecimal(dblValorLiquido),
                                                                         dataPagamentoLiquidacao,
                                                                         "D",
                                                                         intCodigoBanco,
                                                                         strNomeBanco,
                                                                         IIf(String.IsNullOrWhiteSpace(entidadeNf.UF), " ", entidadeNf.UF),
                                                                         "OK", longIdServico, vAlerta)
                                    classGlobalLog.AdicionarLog($"Registro arrecadação duplicidade NF {entidadeNf.NUMNF}")
                                    intCountExecutado += 1
                                Else
                                    classGlobalLog.AdicionarLog($"Convênio duplicidade já existente NF {entidadeNf.NUMNF}")
                                End If
                            End If
                        ElseIf entidadeNf.FLGST = "C" Then
                            classGlobalLog.AdicionarLog($"NF {entidadeNf.NUMNF} CANCELADA. Verificando substitutas.")
                            ' Conforme a DOC :
                            ' primeiro verifico se existe arrecadação automatica para essa nota
                            objArrecadacaoAutomatica.NUMNF = entidadeNf.NUMNF
                            objArrecadacaoAutomatica.MESANO = entidadeNf.MESANO
                            objArrecadacaoAutomatica.ZONA = entidadeNf.ZONA
                            objArrecadacaoAutomatica.LIVRO = entidadeNf.LIVRO
                            objArrecadacaoAutomatica.CONTA = entidadeNf.CONTA
                            objArrecadacaoAutomatica.VALOR = Convert.ToDecimal(dblValorLiquido)
                            objArrecadacaoAutomatica.DATA = dataPagamentoLiquidacao
                            objArrecadacaoAutomatica.TIPO = "D" ' duplicidade
                            objArrecadacaoAutomatica.BANARREC = intCodigoBanco
                            objArrecadacaoAutomatica.BANIDENT = strNomeBanco
                            objArrecadacaoAutomatica.UF = IIf(String.IsNullOrWhiteSpace(entidadeNf.UF), " ", entidadeNf.UF)

                            ' A matching row means this payment was already handled for the
                            ' cancelled invoice, so the replacement and refund steps are not
                            ' repeated.
                            If Reposicao_ArrecadacaoAutomatica.Select(objArrecadacaoAutomatica).Count = 0 Then

                                classGlobalLog.AdicionarLog($"Nenhuma arrecadação encontrada NF {entidadeNf.NUMNF}")

                                ' aqui é porque não localizou o (numnf,mesano,zona,livro,conta e tipo=d)
                                objNf.CANCELADA_NUMNF = entidadeNf.NUMNF
                                ' Ao calcerlar a nota,um trabalho gera uma NOTA SUBSTITUTA
                                vReturn = Reposicao_Nf.Select_Nf_Cancelada(objNf)
                                If Not vReturn.Count = 0 Then
                                    classGlobalLog.AdicionarLog($"Encontradas {vReturn.Count} NFs substitutas para NF {entidadeNf.NUMNF}")
                                    For Each objNfSubstituta As entidadeNf In vReturn
                                        classGlobalLog.AdicionarLog($"Processando NF substituta {objNfSubstituta.NUMNF}")
                                        ' esta nota substituta pode ter sido liquidada e até gerado convenio apos liquidar 
                                        ' só que essa liquidação não foi feita pois não foi encontrada essa nota como não cancelada conforme processo
                                        ' que acho ele esta desatualizado desde o inicio onde  apos o cancelamento não é gerada mais de uma nota
                                        ' para menos de um ano. pois não teria meses na divida caso a prefeitura tenha um progrma warante pagamento integra
                                        ' onde o cidadao paga qualquer importancia para ficar em ordem. então o processo precisa ser revisado ...não fiz a revisão , pois
                                        ' esse conjunto de linas acima funciona bem do jeito que está quando o cliente regulariza a divida integralmente...acho espero
                                        ' porem acresente aqui uma regra, para achar essa nota substituta mesmo cancelada e efetuar a liquidação para quitar 
                                        ' essa continue liquidando normalmente ...deu certo
                                        If Not {"P", "C", "J", "R"}.Contains(objNfSubstituta.FLGST) Then
                                            ' NOTA LIQUIDADA
                                            vAlerta = $"{objNfSubstituta.NUMNF} - {objNfSubstituta.MESANO} - LIQUIDADO"
                                            ' An open replacement is liquidated with this PIX
                                            ' payment and then has its bank charges written off
                                            ' further below.
                                            objNfSubstituta.DATAPAG = dataPagamentoLiquidacao
                                            objNfSubstituta.FLGST = "P"
                                            objNfSubstituta.BANARREC = intCodigoBanco
                                            objNfSubstituta.BANIDENT = strNomeBanco
                                            Reposicao_Nf.Update_3(objNfSubstituta)
                                            objConcorte.CONS_ID = objNfSubstituta.CONS_ID
                                            objConcorte.UNID_ID = objNfSubstituta.UNID_ID
                                            objConcorte.ZONA = objNfSubstituta.ZONA
                                            objConcorte.LIVRO = objNfSubstituta.LIVRO
                                            objConcorte.CONTA = objNfSubstituta.CONTA
                                            objConcorte.NUMNF = objNfSubstituta.NUMNF
                                            vStatus = Reposicao_Concorte.Select_1(objConcorte)
                                            If vStatus.Count = 1 Then
                                                ' NOTA LIQUIDADA
                                                objConcorte = vStatus(0)
                                                objConcorte.DATAPAG = dataPagamentoLiquidacao
                                                objConcorte.SIT = "P"
                                                Reposicao_Concorte.Update_3(objConcorte)
                                            End If
                                            ' An underpaid replacement gets only the charge
                                            ' convênio; an overpaid one also gets a refund row for
                                            ' the extra amount.
                                            If objNfSubstituta.VALORLIQ <> dblValorLiquido Then
                                                'CONVENIOS DE DIFERENÇAS 9070000099 9080000004 NOVO - 10
                                                'DEVOLUÇAO A MAIOR / COBRANÇA A MENOR -
                                                objConvenio.ZONA = objNfSubstituta.ZONA
                                                objConvenio.LIVRO = objNfSubstituta.LIVRO
                                                objConvenio.CONTA = objNfSubstituta.CONTA
                                                objConvenio.CONS_ID = objNfSubstituta.CONS_ID
                                                objConvenio.UNID_ID = objNfSubstituta.UNID_ID
                                                objConvenio.NUMNF = objNfSubstituta.NUMNF
                                                objConvenio.BANARREC = intCodigoBanco
                                                objConvenio.BANIDENT = strNomeBanco
                                                objConvenio.USUARIO_CADASTRO = "ARRECADACAO_AUTO"
                                                If dblValorLiquido > objNfSubstituta.VALORLIQ Then
                                                    objConvenio.CONVENIO = "9070000099"
                                                    objConvenio.VALOR = dblValorLiquido - objNfSubstituta.VALORLIQ
                                                    objConvenio.REF = $"{objNfSubstituta.NUMNF} - {objNfSubstituta.MESANO} - DEVOLUÇÃO DE PAGAMENTO A MAIOR"
                                                End If
                                                If dblValorLiquido < objNfSubstituta.VALORLIQ Then
                                                    objConvenio.CONVENIO = "9080000004"
                                                    objConvenio.VALOR = objNfSubstituta.VALORLIQ - dblValorLiquido
                                                    objConvenio.REF = $"{objNfSubstituta.NUMNF} - {objNfSubstituta.MESANO} - COBRANÇA DE PAGAMENTO A MENOR"
                                                End If
                                                Dim dataEmUmMesSoma As Date = Convert.ToDateTime("01/" & dataPagamentoLiquidacao.Month.ToString & "/" & dataPagamentoLiquidacao.Year.ToString()).AddMonths(1)
                                                Dim dataInicioLimiteMesGerar As New Date(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month, Date.DaysInMonth(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month))
                                                objConvenio.DT_INI = dataEmUmMesSoma
                                                objConvenio.DT_FIM = dataInicioLimiteMesGerar
                                                objConvenio.SIT = "NOVO"
                                                objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                                                Reposicao_Convenios.Insert_3(objConvenio)
                                                vAlerta = objConvenio.REF
                                                If objConvenio.CONVENIO = "9070000099" Then
                                                    objDevolucao.NF = objNfSubstituta.NUMNF
                                                    objDevolucao.MESANO = objNfSubstituta.MESANO
                                                    objDevolucao.DATAEMIS = System.DateTime.Now
                                                    objDevolucao.VALOR = dblValorLiquido - objNfSubstituta.VALORLIQ
                                                    objDevolucao.BANARREC = intCodigoBanco
                                                    objDevolucao.ZONA = objNfSubstituta.ZONA
                                                    objDevolucao.LIVRO = objNfSubstituta.LIVRO
                                                    objDevolucao.CONTA = objNfSubstituta.CONTA
                                                    objDevolucao.TA = objNfSubstituta.TA
                                                    Reposicao_Devolucao.Insert(objDevolucao)
                                                End If
                                            End If

                                            ' ENTÃO DEVO LOCALIZAR OS 3 BANCOS COM BAIXA
                                            objNfPix.NUMNF = objNfSubstituta.NUMNF
                                            objNfPix.MESANO = objNfSubstituta.MESANO
                                            objNfPix.GRUPO = objNfSubstituta.GRUPO
                                            ' A replacement without charge rows simply has nothing
                                            ' to write off.
                                            vReturnPix = Reposicao_NfPix.Select(objNfPix)
                                            If Not vReturnPix.Count = 0 Then
                                                For Each objNfPixBaixada As entidadeNfPix In vReturnPix
                                                    ' SICOOB charges follow typeScope; Banco do Brasil
                                                    ' and Caixa charges always go through the boleto
                                                    ' write-off with an empty scope.
                                                    Select Case objNfPixBaixada.BANIDENT
                                                        Case "SICOOB"
                                                            If typeScope = "boletoHibrido" Then
                                                                BaixaBoletoHibrido(objNfPixBaixada, objNfSubstituta, typeScope)
                                                            ElseIf typeScope = "pix" Then
                                                                BaixaPix(objNfPixBaixada, objNfSubstituta, typeScope)
                                                            End If
                                                        Case "BANCO DO BRASIL"
                                                            BaixaBoletoHibrido(objNfPixBaixada, objNfSubstituta, String.Empty)
                                                        Case "CAIXA ECONOMICA"
                                                            BaixaBoletoHibrido(objNfPixBaixada, objNfSubstituta, String.Empty)
                                                    End Select
                                                Next
                                            End If
                                        Else
                                            ' A closed replacement leads to a cancellation refund
                                            ' for the original invoice, created once thanks to the
                                            ' count check even when several replacements are
                                            ' closed.
                                            objConvenio.ZONA = entidadeNf.ZONA
                                            objConvenio.LIVRO = entidadeNf.LIVRO
                                            objConvenio.CONTA = entidadeNf.CONTA
                                            objConvenio.NUMNF = entidadeNf.NUMNF
                                            objConvenio.CONVENIO = "9070000081"
                                            objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                                            objConvenio.BANARREC = intCodigoBanco
                                            objConvenio.BANIDENT = strNomeBanco
                                            If Convert.ToInt32(Reposicao_Convenios.SelectCount_3(objConvenio).Rows(0).ItemArray(0).ToString) = 0 Then
                                                objConvenio.ZONA = entidadeNf.ZONA
                                                objConvenio.LIVRO = entidadeNf.LIVRO
                                                objConvenio.CONTA = entidadeNf.CONTA
                                                objConvenio.CONS_ID = entidadeNf.CONS_ID
                                                objConvenio.UNID_ID = entidadeNf.UNID_ID
                                                objConvenio.NUMNF = entidadeNf.NUMNF
                                                objConvenio.BANARREC = intCodigoBanco
                                                objConvenio.BANIDENT = strNomeBanco
                                                objConvenio.USUARIO_CADASTRO = "ARRECADACAO_AUTO"
                                                objConvenio.CONVENIO = "9070000081"
                                                objConvenio.VALOR = dblValorLiquido
                                                objConvenio.REF = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - DEVOLUÇÃO POR FATURA CANCELADA"
                                                Dim dataEmUmMesSoma As Date = Convert.ToDateTime("01/" & dataPagamentoLiquidacao.Month.ToString & "/" & dataPagamentoLiquidacao.Year.ToString()).AddMonths(1)
                                                Dim dataInicioLimiteMesGerar As New Date(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month, Date.DaysInMonth(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month))
                                                objConvenio.DT_INI = dataEmUmMesSoma
                                                objConvenio.DT_FIM = dataInicioLimiteMesGerar
                                                objConvenio.SIT = "NOVO"
                                                objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                                                Reposicao_Convenios.Insert_3(objConvenio)
                                                vAlerta = objConvenio.REF
                                                objDevolucao.NF = entidadeNf.NUMNF
                                                objDevolucao.MESANO = entidadeNf.MESANO
                                                objDevolucao.DATAEMIS = DateTime.Now
                                                objDevolucao.VALOR = dblValorLiquido
                                                objDevolucao.BANARREC = intCodigoBanco
                                                objDevolucao.ZONA = entidadeNf.ZONA
                                                objDevolucao.LIVRO = entidadeNf.LIVRO
                                                objDevolucao.CONTA = entidadeNf.CONTA
                                                objDevolucao.TA = entidadeNf.TA
                                                Reposicao_Devolucao.Insert(objDevolucao)
                                            End If
                                        End If
                                        classGlobalLog.AdicionarLog($"NF substituta liquidada {objNfSubstituta.NUMNF}")
                                    Next
                                Else
                                    ' With no replacement invoice, the full payment on the
                                    ' cancelled invoice becomes a refund, unless a convênio with
                                    ' the same probe fields is already registered.
                                    objConvenio.ZONA = entidadeNf.ZONA
                                    objConvenio.LIVRO = entidadeNf.LIVRO
                                    objConvenio.CONTA = entidadeNf.CONTA
                                    objConvenio.NUMNF = entidadeNf.NUMNF
                                    objConvenio.CONVENIO = "9070000081"
                                    objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                                    objConvenio.BANARREC = intCodigoBanco
                                    objConvenio.BANIDENT = strNomeBanco
                                    ' When the count is nonzero nothing is inserted and vAlerta
                                    ' stays empty, so the type 'D' row below is written without a
                                    ' reference.
                                    If Convert.ToInt32(Reposicao_Convenios.SelectCount_3(objConvenio).Rows(0).ItemArray(0).ToString) = 0 Then
                                        objConvenio.ZONA = entidadeNf.ZONA
                                        objConvenio.LIVRO = entidadeNf.LIVRO
                                        objConvenio.CONTA = entidadeNf.CONTA
                                        objConvenio.CONS_ID = entidadeNf.CONS_ID
                                        objConvenio.UNID_ID = entidadeNf.UNID_ID
                                        objConvenio.NUMNF = entidadeNf.NUMNF
                                        objConvenio.BANARREC = intCodigoBanco
                                        objConvenio.BANIDENT = strNomeBanco
                                        objConvenio.USUARIO_CADASTRO = "ARRECADACAO_AUTO"
                                        objConvenio.CONVENIO = "9070000081"
                                        objConvenio.VALOR = dblValorLiquido
                                        objConvenio.REF = $"{entidadeNf.NUMNF} - {entidadeNf.MESANO} - DEVOLUÇÃO POR FATURA CANCELADA"
                                        Dim dataEmUmMesSoma As Date = Convert.ToDateTime("01/" & dataPagamentoLiquidacao.Month.ToString & "/" & dataPagamentoLiquidacao.Year.ToString()).AddMonths(1)
                                        Dim dataInicioLimiteMesGerar As New Date(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month, Date.DaysInMonth(dataEmUmMesSoma.Year, dataEmUmMesSoma.Month))
                                        objConvenio.DT_INI = dataEmUmMesSoma
                                        objConvenio.DT_FIM = dataInicioLimiteMesGerar
                                        objConvenio.SIT = "NOVO"
                                        objConvenio.DT_CADASTRO = dataPagamentoLiquidacao
                                        Reposicao_Convenios.Insert_3(objConvenio)
                                        vAlerta = objConvenio.REF


                                        objDevolucao.NF = entidadeNf.NUMNF
                                        objDevolucao.MESANO = entidadeNf.MESANO
                                        objDevolucao.DATAEMIS = DateTime.Now
                                        objDevolucao.VALOR = dblValorLiquido
                                        objDevolucao.BANARREC = intCodigoBanco
                                        objDevolucao.ZONA = entidadeNf.ZONA
                                        objDevolucao.LIVRO = entidadeNf.LIVRO
                                        objDevolucao.CONTA = entidadeNf.CONTA
                                        objDevolucao.TA = entidadeNf.TA
                                        Reposicao_Devolucao.Insert(objDevolucao)
                                        classGlobalLog.AdicionarLog($"Liquidação devolução registrada NF {entidadeNf.NUMNF}")
                                    Else
                                        ' já existia arrecadação autoamtica para essa NF
                                        classGlobalLog.AdicionarLog($"Arrecadação automática já existente NF {entidadeNf.NUMNF}")
                                    End If
                                End If

                                ' nesse ponto como ja tem uma arrecadação eu só gravo a arrecadação para que o processo de cancelado desconsiderar essa nota  depois
                                classGlobalLog.AdicionarLog($"Gravando arrecadação automática devolução NF {entidadeNf.NUMNF}")
                                ' This type 'D' row is written whenever the probe found nothing,
                                ' whatever happened with replacements, so the next run's probe at
                                ' the start of this branch finds it and stops.
                                GravaLiquidacaoArrecadacaoAutomatica(entidadeNf.NUMNF,
                                                                        entidadeNf.MESANO,
                                                                      entidadeNf.ZONA,
                                                                      entidadeNf.LIVRO,
                                                                      entidadeNf.CONTA,
                                                                      Convert.ToDecimal(dblValorLiquido),
                                                                      dataPagamentoLiquidacao,
                                                                      "D",
                                                                      intCodigoBanco,
                                                                      strNomeBanco,
                                                                      IIf(String.IsNullOrWhiteSpace(entidadeNf.UF), " ", entidadeNf.UF),
                                                                      "OK", longIdServico, vAlerta)
                                intCountExecutado += 1
                            End If
                        End If
                    End If
                End If
        End Select
        classGlobalLog.AdicionarLog($"[FIM] Processando liquidação NF {entidadeNf.NUMNF}/{entidadeNf.MESANO}")
    End Function

#Region "Metodos Aux"
    ''' <summary>
    ''' Blocks the calling thread for the given number of milliseconds; zero or a negative value
    ''' skips the pause, so a setting of 0 turns the spacing between API calls off.
    ''' </summary>
    Private Sub TempoEsperaEntreApi(intTempoEntreApi As Integer)
        If intTempoEntreApi > 0 Then
            System.Threading.Thread.Sleep(intTempoEntreApi)
        End If
    End Sub

    ''' <summary>
    ''' Wrapper that creates a new classGlobalArrecadacaoAutomatica per call and forwards every
    ''' argument unchanged; strRef receives the vAlerta text built by the settlement routines, and
    ''' strTipo is 'L' for liquidations and 'D' for refunds in the calls above.
    ''' </summary>
    Private Function GravaLiquidacaoArrecadacaoAutomatica(ByRef dblNumNF As Double, ByRef strMesAno As String, ByRef strZona As String, ByRef strLivro As String, ByRef strConta As String, ByRef decValor As Decimal, ByRef data As Date, ByRef strTipo As String, ByRef intCodigoBanco As Integer, ByRef strNomeBanco As String, ByRef strUf As String, ByRef strExecutadoSistema As String, ByRef longIdServico As Long, ByRef strRef As String)
        Dim classGlobalArrecadacaoAutomatica As New classGlobalArrecadacaoAutomatica()
        classGlobalArrecadacaoAutomatica.InsertArrecadacaoAutomatica(dblNumNF, strMesAno, strZona, strLivro, strConta, decValor, data, strTipo, intCodigoBanco, strNomeBanco, strUf, strExecutadoSistema, longIdServico, strRef)
    End Function
    Private Function AtualizaLiquidacaoArrecadacaoAutomatica(ByRef dblNumNF As Double, ByRef strMesAno As String, ByRef strZona As String, ByRef strLivro As String, ByRef strConta As String, ByRef decValor As Decimal, ByRef data As Date, ByRef strTipo As String, ByRef intCodigoBanco As Integer, ByRef strNomeBanco As String, ByRef strUf As String, ByRef strExecutadoSistema As String, ByRef longIdServico As Long, ByRef strRef As String)
        Dim classGlobalArrecadacaoAutomatica As New classGlobalArrecadacaoAutomatica()
        classGlobalArrecadacaoAutomatica.UpdateArrecadacaoAutomatica(dblNumNF, strMesAno, strZona, strLivro, strConta, decValor, data, strTipo, intCodigoBanco, strNomeBanco, strUf, strExecutadoSistema, longIdServico, strRef)
    End Function
    Private Function ConsultaLiquidacaoArrecadacaoAutomatica(ByRef dblNumNF As Double, ByRef strMesAno As String, ByRef strZona As String, ByRef strLivro As String, ByRef strConta As String, ByRef decValor As Decimal, ByRef data As Date, ByRef strTipo As String, ByRef intCodigoBanco As Integer, ByRef strNomeBanco As String, ByRef strUf As String, ByRef strExecutadoSistema As String, ByRef longIdServico As Long, ByRef strRef As String) As Boolean
        Dim classGlobalArrecadacaoAutomatica As New classGlobalArrecadacaoAutomatica()
        Return classGlobalArrecadacaoAutomatica.SelectArrecadacaoAutomatica(dblNumNF, strMesAno, strZona, strLivro, strConta, decValor, data, strTipo, intCodigoBanco, strNomeBanco, strUf, strExecutadoSistema, longIdServico, strRef)
    End Function
    ''' <summary>
    ''' Loads the bank row for the NRBCO already set on objBanco. If several rows match, the loop
    ''' keeps the last one; if none match, the same object comes back holding only the fields the
    ''' caller set.
    ''' </summary>
    Private Function CarregaDadosBanco(ByRef objBanco As entidadeBanco) As entidadeBanco
        ' Carrega banco
        Dim Reposicao_Banco As New repositorioBanco
        Dim vListBanco = Reposicao_Banco.Select_1(objBanco)
        If vListBanco.Count > 0 Then
            For Each objBancoLoad As ENTIDADE.entidadeBanco In vListBanco
                Try
                    objBanco = objBancoLoad
                Catch ex As Exception
                End Try
            Next
        End If
        Return objBanco
    End Function
#End Region

#Region "Baixas"
    ''' <summary>
    ''' Writes off a bank charge linked to a liquidated replacement invoice. BANIDENT picks a
    ''' configuration key, and the write-off runs only if that key exists in the configuration table
    ''' and its trimmed value is 'S'. Unknown bank names return at once.
    ''' </summary>
    Private Sub BaixaBoletoHibrido(ByVal objNfPix As entidadeNfPix, ByVal objNf As entidadeNf, ByRef typeScope As String)
        Dim Reposicao_NfPix As New repositorioNfPix()
        Dim objConfiguracoes As New entidadeConfiguracoes()
        Dim Reposicao_Configuracao As New repositorioConfiguracoes()
        Dim classGlobalBaixaBanco As New classGlobalBaixaBanco()
        Dim strNomeBanco As String = String.Empty

        ' The value is trimmed and upper-cased before matching, so ' sicoob ' still selects the
        ' SICOOB key.
        Select Case objNfPix.BANIDENT.ToUpper.Trim
            Case "SICOOB"
                strNomeBanco = "arrecadacao.automatico.sicoob"
            Case "BANCO DO BRASIL"
                strNomeBanco = "arrecadacao.automatico.bancodobrasil"
            Case "CAIXA ECONOMICA"
                strNomeBanco = "arrecadacao.automatico.caixaeconomica"
            Case Else
                Exit Sub
        End Select

        objConfiguracoes.NOME = strNomeBanco
        ' IIf turns the row count into True or False; on True the configured value is trimmed and
        ' compared with 'S', on False the literal 'N' is compared, so a missing key always counts
        ' as disabled.
        If If(IIf(Reposicao_Configuracao.Select(objConfiguracoes).Count <> 0, True, False) = True, Trim(GetConfig(strNomeBanco)), "N") = "S" Then
            Dim objBoletoHibrido As New entidadeBoletoHibrido()
            ' Only NUMNF and NOSSONUMERO are copied onto the boleto object passed to the bank
            ' write-off.
            objBoletoHibrido.NUMNF = objNfPix.NUMNF
            objBoletoHibrido.NOSSONUMERO = objNfPix.NOSSONUMERO
            Dim vAlerta As String = String.Empty

            Select Case objNfPix.BANIDENT.ToUpper.Trim
                Case "SICOOB"
                    ' typeScope is forwarded only to the SICOOB write-off; the Banco do Brasil and
                    ' Caixa calls receive just the boleto and the invoice.
                    classGlobalBaixaBanco.BaixaSicoob(objBoletoHibrido, objNf, typeScope)
                Case "BANCO DO BRASIL"
                    classGlobalBaixaBanco.BaixaBancoDoBrasil(objBoletoHibrido, objNf)
                Case "CAIXA ECONOMICA"
                    classGlobalBaixaBanco.BaixaCaixaEconomica(objBoletoHibrido, objNf)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' PIX write-off for SICOOB charges only; any other bank name does nothing. The charge's
    ''' NOSSONUMERO is used as TXID, matching how lSaveImportacaoArquivoRetornoSicoobPix pairs txid
    ''' with NOSSONUMERO, and the same 'S' configuration test applies.
    ''' </summary>
    Private Sub BaixaPix(ByVal objNfPix As entidadeNfPix, ByVal objNf As entidadeNf, ByRef typeScope As String)
        Dim Reposicao_NfPix As New repositorioNfPix()
        Dim objConfiguracoes As New entidadeConfiguracoes()
        Dim Reposicao_Configuracao As New repositorioConfiguracoes()
        Dim classGlobalBaixaBanco As New classGlobalBaixaBanco()
        Dim strNomeBanco As String = String.Empty

        Select Case objNfPix.BANIDENT.ToUpper.Trim
            Case "SICOOB"
                strNomeBanco = "arrecadacao.automatico.sicoob"
                objConfiguracoes.NOME = strNomeBanco
                ' VERIFICA SE A CONFIGURAÇÃO JÁ EXISTE NA TABELA
                If If(IIf(Reposicao_Configuracao.Select(objConfiguracoes).Count <> 0, True, False) = True, Trim(GetConfig(strNomeBanco)), "N") = "S" Then
                    Dim objPix As New entidadePix()
                    objPix.TXID = objNfPix.NOSSONUMERO
                    Dim vAlerta As String = String.Empty

                    Select Case objNfPix.BANIDENT.ToUpper.Trim
                        Case "SICOOB"
                            classGlobalBaixaBanco.BaixaSicoob(objPix, objNf, typeScope)
                    End Select
                End If
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Parses horarioUtc strictly as 'dd/MM/yyyy HH:mm:ss', treats it as UTC and converts it to the
    ''' Brazil zone; any other layout throws FormatException, which the PIX record's Catch logs.
    ''' Example: 01:30:00 UTC becomes 22:30:00 on the previous day with a -3 hour offset.
    ''' </summary>
    Private Function ConverterUtcParaBrasilia(horarioUtc As String) As DateTime
        Dim formato As String = "dd/MM/yyyy HH:mm:ss"
        ' AssumeUniversal with AdjustToUniversal keeps the parsed value in UTC with Kind Utc, as
        ' ConvertTimeFromUtc expects; a value of Kind Local would make that call throw.
        Dim dt As DateTime = DateTime.ParseExact(horarioUtc, formato, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.AdjustToUniversal Or System.Globalization.DateTimeStyles.AssumeUniversal)

        Dim fusoBrasilia As TimeZoneInfo
        ' Only TimeZoneNotFoundException triggers the second lookup; any other error from the
        ' first lookup leaves the method.
        Try
            ' No Windows: hora de Brasília padrão (sem considerar horário de verão)
            fusoBrasilia = TimeZoneInfo.FindSystemTimeZoneById("E. South America Standard Time")
        Catch ex As TimeZoneNotFoundException
            ' Em Linux/Mac: fuso de São Paulo (pode considerar DST, mas para Brasil já padronizado)
            fusoBrasilia = TimeZoneInfo.FindSystemTimeZoneById("America/Sao_Paulo")
        End Try

        Return TimeZoneInfo.ConvertTimeFromUtc(dt, fusoBrasilia)
    End Function

#End Region

End Class
