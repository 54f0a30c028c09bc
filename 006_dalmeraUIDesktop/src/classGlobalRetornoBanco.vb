' Downloads Sicoob return files for a contract and applies the payment settlements they report to
' stored invoices. RetornoSicoob asks the bank API for each of six movement codes, queries the
' file ids for each request, writes every downloaded file into a configured folder and returns
' their names joined by ";". ImportacaoArquivoRetornoSicoob takes that string, opens each file as
' a zip, deserializes each JSON entry into a list whose type depends on the entry name, and hands
' it to lSaveImportacaoArquivoRetornoSicoob, which sends liquidation records to
' ArquivoRetornoLiquidacoesSicoob. Each public routine catches its own exceptions and shows them
' in a message box instead of rethrowing.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports System.IO
Imports Newtonsoft.Json
Imports System.IO.Compression

Public Class classGlobalRetornoBanco
    ''' <summary>
    ''' Overwrites objRetornoSicoob.CODIGOSITUACAO for each movement code, so after a full run the
    ''' caller's object holds the last code, 6. Returns the names with a trailing ";" (files x.zip
    ''' and y.zip give "x.zip;y.zip;"). It returns an empty string when nothing was downloaded, and
    ''' Nothing when an exception ends the routine, since the Catch returns no value.
    ''' </summary>
    Public Function RetornoSicoob(ByRef objRetornoSicoob As entidadeRetornoSicoob) As String
        Dim strArquivosRetorno As String = String.Empty
        Dim strUrlToken As String = String.Empty
        Dim strClientId As String = String.Empty
        Dim strPathCertificado As String = String.Empty
        Dim strPasswordCertificado As String = String.Empty
        Dim strPathCertificadoTrustedServer As String = String.Empty
        Dim strUrlSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado As String = String.Empty
        Dim strUrlConsultarSituacaoSolicitacaoMovimentacao As String = String.Empty
        Dim strUrlDownloadArquivoMovimentacao As String = String.Empty
        Dim numeroContrato As Integer = 0
        Dim strToken As String = String.Empty

        Dim regraNegocioGlobal As BLL.RegraNegocio.regraNegocioGlobal = Nothing
        Dim regraNegocioSicoob As BLL.RegraNegocio.regraNegocioSicoob = Nothing
        Dim objRetornoSolicitarMovimentacao As entidadeSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformadoSicoob = Nothing
        Dim objRetornoConsultarSituacaoSolicitacaoMovimentacaoSicoob As entidadeConsultarSituacaoSolicitacaoMovimentacaoSicoob = Nothing
        Dim objReceberRetornoDownloadArquivoMovimentacao As entidadeDownloadArquivoMovimentacaoSicoob = Nothing
        Dim entidadeNf As entidadeNf = Nothing
        Dim repositorioNf As BLL.Repositorio.repositorioNf = Nothing

        Try
            regraNegocioGlobal = New BLL.RegraNegocio.regraNegocioGlobal
            regraNegocioSicoob = New BLL.RegraNegocio.regraNegocioSicoob
            objRetornoSolicitarMovimentacao = New entidadeSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformadoSicoob
            objRetornoConsultarSituacaoSolicitacaoMovimentacaoSicoob = New entidadeConsultarSituacaoSolicitacaoMovimentacaoSicoob
            objReceberRetornoDownloadArquivoMovimentacao = New entidadeDownloadArquivoMovimentacaoSicoob
            entidadeNf = New entidadeNf
            repositorioNf = New BLL.Repositorio.repositorioNf

            strUrlToken = GetConfig("URL.TOKEN.SICOOB", Nothing, Nothing, "")
            strClientId = GetConfig("CLIENTID.SICOOB", Nothing, Nothing, "")
            strPathCertificado = GetConfig("PATH.CERTIFICADO.SICOOB", Nothing, Nothing, "")
            strPasswordCertificado = GetConfig("PASSWORD.CERTIFICADO.SICOOB", Nothing, Nothing, "")
            strPathCertificadoTrustedServer = GetConfig("PATH.CERTIFICADO.TRUSTEDSERVER.SICOOB", Nothing, Nothing, "")
            strUrlSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado = GetConfig("URL.SOLICITARMOVIMENTACAOCARTEIRACOBRANCAREGISTRADABENEFICIARIOINFORMADO.SICOOB", Nothing, Nothing, "")
            strUrlConsultarSituacaoSolicitacaoMovimentacao = GetConfig("URL.CONSULTARSITUACAOSOLICITACAOMOVIMENTACAO.SICOOB", Nothing, Nothing, "")
            strUrlDownloadArquivoMovimentacao = GetConfig("URL.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB", Nothing, Nothing, "")
            ' Convert.ToInt32 throws on the empty default, so a missing or non-numeric contract
            ' setting ends the routine in the Catch before any request is made.
            numeroContrato = Convert.ToInt32(GetConfig("NUMEROCONTRATO.GERARBOLETO.SICOOB", Nothing, Nothing, ""))


            'Solicitar Retorno

            Dim strMovimentacao As String = "1;2;3;4;5;6"

            ' Each code is sent as CODIGOSITUACAO, which gives one bank request per code.
            Dim arrMovimentacao As String() = strMovimentacao.Split(";"c)
            For Each Movimentacao As String In arrMovimentacao
                ' A new token is requested before every API call in this loop: the request, the
                ' status query and each download.
                strToken = regraNegocioSicoob.GerarToken(strUrlToken, strClientId, strPathCertificado, strPasswordCertificado, strPathCertificadoTrustedServer)
                objRetornoSicoob.CODIGOSITUACAO = Convert.ToInt32(Movimentacao)
                objRetornoSolicitarMovimentacao = regraNegocioSicoob.SolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado(strToken, strClientId, strPathCertificado, strPasswordCertificado, strUrlSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado, numeroContrato, objRetornoSicoob)

                ' The request code is used as a condition, so a numeric code of zero counts as
                ' False and skips the status query for this movement code.
                If objRetornoSolicitarMovimentacao.CODIGOSOLICITACAO Then

                    'Consultar Retorno

                    strToken = regraNegocioSicoob.GerarToken(strUrlToken, strClientId, strPathCertificado, strPasswordCertificado, strPathCertificadoTrustedServer)
                    objRetornoConsultarSituacaoSolicitacaoMovimentacaoSicoob = regraNegocioSicoob.ConsultarSituacaoSolicitacaoMovimentacao(strToken, strClientId, strPathCertificado, strPasswordCertificado, strUrlConsultarSituacaoSolicitacaoMovimentacao, numeroContrato, objRetornoSolicitarMovimentacao.CODIGOSOLICITACAO)

                    ' Files are fetched only when the answer has no MENSAGEM text and a nonzero
                    ' IDARQUIVOS count; a count of zero converts to False.
                    If String.IsNullOrWhiteSpace(objRetornoConsultarSituacaoSolicitacaoMovimentacaoSicoob.MENSAGEM) Then
                        If objRetornoConsultarSituacaoSolicitacaoMovimentacaoSicoob.IDARQUIVOS.Count Then
                            For Each Id As Integer In objRetornoConsultarSituacaoSolicitacaoMovimentacaoSicoob.IDARQUIVOS

                                'Receber o Retorno

                                strToken = regraNegocioSicoob.GerarToken(strUrlToken, strClientId, strPathCertificado, strPasswordCertificado, strPathCertificadoTrustedServer)
                                ' Each file id is downloaded separately under the same request
                                ' code.
                                objReceberRetornoDownloadArquivoMovimentacao = regraNegocioSicoob.DownloadArquivoMovimentacao(strToken, strClientId, strPathCertificado, strPasswordCertificado, strUrlDownloadArquivoMovimentacao, numeroContrato, objRetornoSolicitarMovimentacao.CODIGOSOLICITACAO, Id)

                                ' A name that is blank, contains characters invalid in a file name
                                ' (path separators among them) or is "." or ".." is skipped, so it
                                ' is neither written nor added to the returned list.
                                If Not NomeArquivoSemCaminho(objReceberRetornoDownloadArquivoMovimentacao.NOMEARQUIVO) Then
                                    Continue For
                                End If

                                ' ARQUIVO carries the file content as Base64. Invalid Base64
                                ' throws FormatException and ends the whole routine in the Catch,
                                ' so the names already collected are not returned.
                                Dim arquivoretorno As Byte() = Convert.FromBase64String(objReceberRetornoDownloadArquivoMovimentacao.ARQUIVO)
                                ' The folder setting is joined by plain concatenation, so it must
                                ' end with a path separator. File.WriteAllBytes replaces any
                                ' existing file of the same name.
                                Dim repositorioArquivoRetorno As String = GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB", Nothing, Nothing, "") + objReceberRetornoDownloadArquivoMovimentacao.NOMEARQUIVO
                                File.WriteAllBytes(repositorioArquivoRetorno, arquivoretorno)

                                ' Only names that were actually written are listed, and
                                ' ImportacaoArquivoRetornoSicoob reads exactly these back from the
                                ' same folder.
                                strArquivosRetorno = strArquivosRetorno + objReceberRetornoDownloadArquivoMovimentacao.NOMEARQUIVO + ";"
                            Next
                        End If
                    End If
                End If
            Next

            Return strArquivosRetorno

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornoSicoob" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only for a bare file name: non-blank, free of every character
    ''' Path.GetInvalidFileNameChars reports, and not "." or ".." after trimming. Downloaded names
    ''' and zip entry names both pass through it before being appended to the configured folder.
    ''' </summary>
    Private Function NomeArquivoSemCaminho(ByVal strNome As String) As Boolean
        Return Not String.IsNullOrWhiteSpace(strNome) AndAlso
            strNome.IndexOfAny(Path.GetInvalidFileNameChars()) < 0 AndAlso
            strNome.Trim() <> "." AndAlso strNome.Trim() <> ".."
    End Function

    ''' <summary>
    ''' Expects the ";"-terminated list from RetornoSicoob. An empty string would make Remove(-1)
    ''' throw, and the caller only passes a non-blank one.
    ''' </summary>
    Public Function ImportacaoArquivoRetornoSicoob(ByRef strNomeArquivoRetorno As String)
        Try
            ' Drops the trailing ";" so that Split gives no empty last item: "a.zip;b.zip;"
            ' becomes "a.zip;b.zip" and then two names.
            Dim strArquivosRetorno As String = strNomeArquivoRetorno.Remove(strNomeArquivoRetorno.Length - 1)

            Dim arrNomeArquivoRetorno As String() = strArquivosRetorno.Split(";"c)

            For Each strNomeRetorno As String In arrNomeArquivoRetorno

                Dim strNomeArquivoRetornoRepositorio As String = GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB", Nothing, Nothing, "") + strNomeRetorno
                ' A listed file that no longer exists is skipped, but File.Delete below is still
                ' called for it, and that call does nothing when the file is missing.
                If File.Exists(strNomeArquivoRetornoRepositorio) = True Then

                    ' Every downloaded file is read as a zip archive. A file that is not a valid
                    ' zip throws and ends the import for all remaining names.
                    Using archive As ZipArchive = ZipFile.Open(strNomeArquivoRetornoRepositorio, ZipArchiveMode.Read)

                        For Each entry As ZipArchiveEntry In archive.Entries

                            If Not NomeArquivoSemCaminho(entry.Name) Then
                                Continue For
                            End If

                            Dim NomeArquivoDescompactado As String = GetConfig("CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB", Nothing, Nothing, "") + entry.Name
                            ' ExtractToFile without the overwrite flag throws IOException if a
                            ' file of that name is already in the folder. The Delete at the end of
                            ' each entry removes the extracted copy once it is processed.
                            entry.ExtractToFile(NomeArquivoDescompactado)

                            Dim line As String = String.Empty
                            Dim readAllText As String

                            If File.Exists(NomeArquivoDescompactado) = True Then

                                readAllText = String.Empty
                                Dim sr As StreamReader = New StreamReader(NomeArquivoDescompactado)
                                line = sr.ReadLine

                                ' Comparing a String to Nothing with = also matches an empty
                                ' string, so reading stops at end of file or at the first empty
                                ' line. The lines are joined without line breaks, which JSON
                                ' parsing accepts between tokens.
                                Do Until line = Nothing
                                    readAllText += line
                                    line = sr.ReadLine
                                Loop

                                sr.Close()

                                If Not String.IsNullOrWhiteSpace(readAllText) Then

                                    Dim vcsvObjectos As Object
                                    Dim strTipoArquivo As String = String.Empty

                                    ' Like is applied to the upper-cased name, so matching ignores
                                    ' case. "*AVENC*" must be tested before "*VENC*" because any
                                    ' name containing AVENC also contains VENC; otherwise a name
                                    ' such as RETORNO_AVENCER.JSON would be read as the Vencido
                                    ' type.
                                    If entry.Name.ToString.ToUpper Like "*ENTR*" Then
                                        vcsvObjectos = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobEntrada))(readAllText)
                                        strTipoArquivo = "ENTR"
                                    ElseIf entry.Name.ToString.ToUpper Like "*PROR*" Then
                                        vcsvObjectos = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobProrrogacoes))(readAllText)
                                        strTipoArquivo = "PROR"
                                    ElseIf entry.Name.ToString.ToUpper Like "*AVENC*" Then
                                        vcsvObjectos = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobAVencer))(readAllText)
                                        strTipoArquivo = "AVENC"
                                    ElseIf entry.Name.ToString.ToUpper Like "*VENC*" Then
                                        vcsvObjectos = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobVencido))(readAllText)
                                        strTipoArquivo = "VENC"
                                    ElseIf entry.Name.ToString.ToUpper Like "*LIQUI*" Then
                                        vcsvObjectos = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobLiquidacoes))(readAllText)
                                        strTipoArquivo = "LIQUI"
                                    ElseIf entry.Name.ToString.ToUpper Like "*BAIX*" Then
                                        vcsvObjectos = JsonConvert.DeserializeObject(Of List(Of entidadeArquivoRetornoSicoobBaixas))(readAllText)
                                        strTipoArquivo = "BAIX"
                                    End If

                                    ' vcsvObjectos is typed Object, so Count is resolved late.
                                    ' When no pattern matched, strTipoArquivo stays empty and the
                                    ' save routine has no branch for it.
                                    If vcsvObjectos IsNot Nothing AndAlso vcsvObjectos.Count > 0 Then
                                        ' The tag passed here comes from the same branch that
                                        ' chose the list type, so the typed For Each loops in
                                        ' lSaveImportacaoArquivoRetornoSicoob see matching element
                                        ' types.
                                        lSaveImportacaoArquivoRetornoSicoob(vcsvObjectos, strTipoArquivo)
                                    End If

                                End If
                            End If

                            ' The extracted entry is removed whether or not it was imported.
                            File.Delete(NomeArquivoDescompactado)
                        Next

                    End Using

                End If

                ' The archive is deleted after its entries are processed, so each download is
                ' imported once. If processing threw, the Catch is reached first and the file
                ' stays on disk.
                File.Delete(strNomeArquivoRetornoRepositorio)

            Next

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImportacaoArquivoRetornoSicoob" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Dispatches on the tag set by ImportacaoArquivoRetornoSicoob. Each For Each casts every
    ''' element of the late-bound list to that tag's entity type. Only the LIQUI branch passes
    ''' records on, with one ArquivoRetornoLiquidacoesSicoob call per liquidation using its
    ''' seuNumero, valorLiquido, dataLiquidacao and codigoBarras. An unknown tag matches no branch
    ''' and does nothing.
    ''' </summary>
    Public Function lSaveImportacaoArquivoRetornoSicoob(ByRef vList As Object, ByRef strNomeArquivoRetorno As String)
        Try
            'Verificar Qual o Arquivo para Passar a Entidade Correta ao Método
            If strNomeArquivoRetorno = "ENTR" Then
                For Each i As entidadeArquivoRetornoSicoobEntrada In vList
                Next

            ElseIf strNomeArquivoRetorno = "PROR" Then
                For Each i As entidadeArquivoRetornoSicoobProrrogacoes In vList
                Next

            ElseIf strNomeArquivoRetorno = "AVENC" Then
                For Each i As entidadeArquivoRetornoSicoobAVencer In vList
                Next

            ElseIf strNomeArquivoRetorno = "VENC" Then
                For Each i As entidadeArquivoRetornoSicoobVencido In vList
                Next

            ElseIf strNomeArquivoRetorno = "LIQUI" Then
                For Each i As entidadeArquivoRetornoSicoobLiquidacoes In vList
                    ArquivoRetornoLiquidacoesSicoob(i.seuNumero, i.valorLiquido, i.dataLiquidacao, i.codigoBarras)
                Next

            ElseIf strNomeArquivoRetorno = "BAIX" Then
                For Each i As entidadeArquivoRetornoSicoobBaixas In vList
                Next

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lSaveImportacaoArquivoRetornoSicoob" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Settles one invoice from a liquidation record. strNumNF is parsed as a Double, so a
    ''' non-numeric seuNumero throws. The Catch here then returns to the caller's loop, so later
    ''' records are still processed.
    ''' </summary>
    Public Function ArquivoRetornoLiquidacoesSicoob(ByRef strNumNF As String, ByRef dblValorLiquido As Double, ByRef dataPagamentoLiquidacao As Date, ByRef codigoBarras As String)
        Dim objEntidadeNf As New entidadeNf
        Dim objRepositorioNf As New BLL.Repositorio.repositorioNf
        Dim objRetornoNf As Object

        Dim objentidadeConcorte As New entidadeConcorte
        Dim objRepositorioConcorte As New BLL.Repositorio.repositorioConcorte
        Dim objRetornoConcorte As Object

        Dim objentidadeConvenios As New entidadeConvenios
        Dim objRepositorioConvenios As New BLL.Repositorio.repositorioConvenios

        Try

            objEntidadeNf.NUMNF = Convert.ToDouble(strNumNF)

            objRetornoNf = objRepositorioNf.Select_22(objEntidadeNf)

            ' Nothing changes unless the lookup returns exactly one invoice; zero or several
            ' matches leave the record unapplied.
            If objRetornoNf.Count = 1 Then

                objEntidadeNf = objRetornoNf(0)

                ' An invoice already flagged "P" is left alone, so a liquidation that appears
                ' again in a later file neither pays it twice nor adds a second adjustment. The
                ' stored CODBARRA must also equal the barcode the bank reports.
                If objEntidadeNf.FLGST <> "P" And objEntidadeNf.CODBARRA = codigoBarras Then
                    objEntidadeNf.DATAPAG = dataPagamentoLiquidacao
                    objEntidadeNf.FLGST = "P"
                    objEntidadeNf.BANARREC = 756
                    objEntidadeNf.BANIDENT = "SICOOB"
                    objRepositorioNf.Update_3(objEntidadeNf)

                    'Atualizar o Concorte Caso Exista
                    objentidadeConcorte.CONS_ID = objEntidadeNf.CONS_ID
                    objentidadeConcorte.UNID_ID = objEntidadeNf.UNID_ID
                    objentidadeConcorte.ZONA = objEntidadeNf.ZONA
                    objentidadeConcorte.LIVRO = objEntidadeNf.LIVRO
                    objentidadeConcorte.CONTA = objEntidadeNf.CONTA
                    objentidadeConcorte.NUMNF = objEntidadeNf.NUMNF

                    ' Looks up the row by the six keys copied from the invoice above. Only a
                    ' single match is marked "P" with the payment date; no match is not an error.
                    objRetornoConcorte = objRepositorioConcorte.Select_1(objentidadeConcorte)

                    If objRetornoConcorte.Count = 1 Then
                        objentidadeConcorte = objRetornoConcorte(0)
                        objentidadeConcorte.DATAPAG = dataPagamentoLiquidacao
                        objentidadeConcorte.SIT = "P"
                        objRepositorioConcorte.Update_3(objentidadeConcorte)
                    End If

                    ' A paid amount that differs from VALORTOT creates one convenios entry for the
                    ' difference. With VALORTOT 100.00, a valorLiquido of 103.50 gives CONVENIO
                    ' "9070000099" with VALOR 3.50, and a valorLiquido of 96.00 gives "9080000082"
                    ' with VALOR 4.00. Equal amounts insert nothing.
                    If objEntidadeNf.VALORTOT <> dblValorLiquido Then
                        objentidadeConvenios.ZONA = objEntidadeNf.ZONA
                        objentidadeConvenios.LIVRO = objEntidadeNf.LIVRO
                        objentidadeConvenios.CONTA = objEntidadeNf.CONTA
                        objentidadeConvenios.CONS_ID = objEntidadeNf.CONS_ID
                        objentidadeConvenios.UNID_ID = objEntidadeNf.UNID_ID

                        If dblValorLiquido > objEntidadeNf.VALORTOT Then
                            objentidadeConvenios.CONVENIO = "9070000099"
                            objentidadeConvenios.VALOR = dblValorLiquido - objEntidadeNf.VALORTOT
                            objentidadeConvenios.REF = objEntidadeNf.MESANO & " - DEVOLUÇÃO DE PAGAMENTO A MAIOR"
                        End If

                        If dblValorLiquido < objEntidadeNf.VALORTOT Then
                            objentidadeConvenios.CONVENIO = "9080000082"
                            objentidadeConvenios.VALOR = objEntidadeNf.VALORTOT - dblValorLiquido
                            objentidadeConvenios.REF = objEntidadeNf.MESANO & " - COBRANÇA DE PAGAMENTO A MENOR"
                        End If

                        ' MESANO is prefixed with day 01 and parsed by Convert.ToDateTime under
                        ' the current culture, so it yields the first of the month only where the
                        ' day comes first. DT_FIM is that month's last day from DaysInMonth, for
                        ' example the 29th for February of a leap year.
                        Dim dtamesano As String = "01/" & objEntidadeNf.MESANO
                        Dim dtProcessamento As Date = Convert.ToDateTime(dtamesano)
                        Dim dtInicio As Date = dtProcessamento
                        Dim dtFim As Date = New DateTime(dtProcessamento.Year, dtProcessamento.Month, DateTime.DaysInMonth(dtProcessamento.Year, dtProcessamento.Month))

                        objentidadeConvenios.DT_INI = dtInicio
                        objentidadeConvenios.DT_FIM = dtFim
                        objentidadeConvenios.SIT = "NOVO"
                        objentidadeConvenios.DT_CADASTRO = Date.Now
                        objRepositorioConvenios.Insert(objentidadeConvenios)
                    End If

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ArquivoRetornoLiquidacoesSicoob" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
