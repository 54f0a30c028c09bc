' Runs one pass of bank return retrieval: it reads a semicolon-separated bank list from
' configuration, fetches each bank's return files through classGlobalRetornoBanco and imports them
' when any come back. RetornoBancos sends SICOOB to ProcessarSicoob, which loops over SICOOB's
' configured scopes, and sends every other bank to ProcessarBanco, which picks the per-bank
' routine. Each processing unit is bracketed by CriarServico, which inserts a services row and
' reads back its ID, and AtualizarServico, which marks that row executed. The retrieval and import
' calls receive the same ID. The module log buffer is reset first and saved with the run summary
' at the end.
Imports dalmera.BLL
Imports dalmera.ENTIDADE

Public Class classWindowsServiceRetornoBanco

    Public Sub RetornoBancos()
        ' The reset must come first because TAREFA is filled from ObterLog at the end, so leftover
        ' text from an earlier run in the same process would be saved again.
        LimparLog()

        Dim classGlobalLog As New classGlobalLogServico
        Dim classGlobalRetornoBanco As New classGlobalRetornoBanco

        classGlobalLog.AdicionarLog("Início do serviço RetornoBancos")

        ' Configurações gerais
        Dim strBancos As String = GetConfig("BANCOS.PIX")
        ' GetConfig returns String.Empty rather than Nothing when the setting is absent, so this
        ' catches both a missing entry and a blank one. The early exit also skips the final
        ' InsertLogServico.
        If String.IsNullOrWhiteSpace(strBancos) Then
            classGlobalLog.AdicionarLog("Nenhum banco configurado")
            Exit Sub
        End If

        Dim banksArray() As String = strBancos.Split(";"c)

        For Each banco As String In banksArray
            ' Trimming and upper-casing turn " sicoob ;caixa economica" into "SICOOB" and "CAIXA
            ' ECONOMICA", which match the exact literals in ProcessarBanco. An empty entry from a
            ' trailing ";" still reaches ProcessarBanco, where no case matches and only log lines
            ' are written.
            banco = banco.Trim().ToUpper()
            classGlobalLog.AdicionarLog($"Iniciando processamento do banco: {banco}")

            ' Only SICOOB can run several scopes; every other bank is processed once under the
            ' boletoHibrido scope.
            If banco = "SICOOB" Then
                ProcessarSicoob(banco, classGlobalRetornoBanco, classGlobalLog)
            Else
                ProcessarBanco(banco, "boletoHibrido", classGlobalRetornoBanco, classGlobalLog)
            End If

            classGlobalLog.AdicionarLog($"Finalizado processamento do banco: {banco}")
        Next

        classGlobalLog.AdicionarLog("Fim do serviço RetornoBancos")
        ' This class has no exception handler, so an exception from any step leaves the method
        ' before this summary row is inserted, for example when CriarServico cannot read back an
        ' ID. ERRO is always empty here.
        Dim objLogservico As New entidadeLogServicos With {
            .IDSERVICO = 1,
            .NOME = "Serviço Retorno Bancos",
            .DATA = Date.Now,
            .ERRO = String.Empty,
            .TAREFA = ObterLog()
        }
        classGlobalLog.InsertLogServico(objLogservico)
    End Sub

    Private Sub ProcessarSicoob(banco As String, classGlobalRetornoBanco As classGlobalRetornoBanco, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog("Início do processamento SICOOB")
        Dim typesScopeArrecadacao As String = GetConfig("ARRECADACAO.TYPE.SCOPE.SICOOB")
        ' Scopes are split but not trimmed, so "boletoHibrido; pix" yields " pix", which matches
        ' neither branch in ProcessarBanco. A missing setting gives a single empty scope, which
        ' creates no service and fetches nothing.
        Dim typesScopeArray() As String = typesScopeArrecadacao.Split(";"c)
        For Each typeScope As String In typesScopeArray
            classGlobalLog.AdicionarLog($"Processando SICOOB - tipo: {typeScope}")
            ProcessarBanco(banco, typeScope, classGlobalRetornoBanco, classGlobalLog)
        Next
        classGlobalLog.AdicionarLog("Fim do processamento SICOOB")
    End Sub

    ''' <summary>
    ''' Creates the service row where one applies, runs the bank-specific fetch-and-import, then
    ''' marks the row executed. Service creation and the Select Case use the same exact bank and
    ''' scope strings, so a new bank needs an entry in both.
    ''' </summary>
    Private Sub ProcessarBanco(banco As String, typeScope As String, classGlobalRetornoBanco As classGlobalRetornoBanco, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog($"Início ProcessarBanco - Banco: {banco}, TypeScope: {typeScope}")

        Dim objServicos As entidadeServicos = Nothing
        Dim intIdServico As Integer = 0
        ' Only SICOOB boletoHibrido, BANCO DO BRASIL and CAIXA create a service here. SICOOB pix
        ' creates one per date window in ProcessarPixSicoob, so objServicos stays Nothing and
        ' intIdServico 0.
        If (banco = "SICOOB" AndAlso typeScope = "boletoHibrido") OrElse banco = "BANCO DO BRASIL" OrElse banco = "CAIXA ECONOMICA" Then
            objServicos = CriarServico(banco, typeScope)
            intIdServico = objServicos.ID
            classGlobalLog.AdicionarLog($"Serviço criado com ID: {intIdServico}")
        End If

        Select Case banco
            Case "SICOOB"
                ' The sleep setting must convert to an integer, because Convert.ToInt32 throws on
                ' the empty string that GetConfig returns for an absent setting. The value is only
                ' passed on to the retrieval call.
                Dim intTimeSleep As Integer = Convert.ToInt32(GetConfig("arrecadacao.automatico.sicoob.sleep"))
                If typeScope = "boletoHibrido" Then
                    ProcessarBoletoHibridoSicoob(classGlobalRetornoBanco, intTimeSleep, intIdServico, typeScope, classGlobalLog)
                ElseIf typeScope = "pix" Then
                    ProcessarPixSicoob(classGlobalRetornoBanco, banco, typeScope, intTimeSleep, classGlobalLog)
                End If

            Case "BANCO DO BRASIL"
                ProcessarBoletoHibridoBancoDoBrasil(classGlobalRetornoBanco, intIdServico, classGlobalLog)
            Case "CAIXA ECONOMICA"
                Dim intTimeSleep As Integer = Convert.ToInt32(GetConfig("arrecadacao.automatico.caixaeconomica.sleep"))
                ' Here objServicos.ID equals intIdServico, because the condition above always
                ' creates a service for CAIXA ECONOMICA.
                ProcessarBoletoHibridoCaixaEconomica(classGlobalRetornoBanco, objServicos.ID, intTimeSleep, classGlobalLog)

        End Select

        ' This is Nothing for SICOOB pix, which records one service per window itself, and for
        ' names outside the handled cases.
        If objServicos IsNot Nothing Then
            AtualizarServico(objServicos)
            classGlobalLog.AdicionarLog($"Serviço atualizado com ID: {objServicos.ID}")
        End If

        classGlobalLog.AdicionarLog($"Fim ProcessarBanco - Banco: {banco}, TypeScope: {typeScope}")
    End Sub

    Private Sub ProcessarBoletoHibridoSicoob(classGlobalRetornoBanco As classGlobalRetornoBanco, intTimeSleep As Integer, intIdServico As Integer, typeScope As String, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog("Início ProcessarBoletoHibridoSicoob")

        ' The boleto window is fixed at one day, from yesterday to today.
        Dim objEntidadeRetornoSicoob As New entidadeRetornoSicoob With {
            .DATAINICIO = Date.Today.AddDays(-1),
            .DATAFIM = Date.Today
        }

        Dim strFilesRetornoSicoob As String = classGlobalRetornoBanco.RetornoSicoob(objEntidadeRetornoSicoob, intTimeSleep, intIdServico, typeScope, classGlobalLog)
        classGlobalLog.AdicionarLog($"Arquivos retornados: {If(String.IsNullOrWhiteSpace(strFilesRetornoSicoob), "Nenhum arquivo", strFilesRetornoSicoob)}")

        ' The import runs only when retrieval returned a non-blank string, which is passed on as
        ' returned.
        If Not String.IsNullOrWhiteSpace(strFilesRetornoSicoob) Then
            classGlobalRetornoBanco.ImportacaoArquivoRetornoSicoob(strFilesRetornoSicoob, intIdServico, typeScope, classGlobalLog)
            classGlobalLog.AdicionarLog("Importação de arquivos concluída")
        End If

        classGlobalLog.AdicionarLog("Fim ProcessarBoletoHibridoSicoob")
    End Sub

    ''' <summary>
    ''' Splits the last 120 days into windows of about a week that never span two months. Each
    ''' window gets its own service row, fetch, import and update.
    ''' </summary>
    Private Sub ProcessarPixSicoob(classGlobalRetornoBanco As classGlobalRetornoBanco, banco As String, typeScope As String, intTimeSleep As Integer, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog("Início ProcessarPixSicoob")

        Dim objEntidadeRetornoSicoob As New entidadeRetornoSicoob

        ' Buscar arquivos de retorno
        Dim dtDataFim As Date = Date.Today
        Dim dtDataInicio As Date = dtDataFim.AddDays(-120)
        Dim dtRanges As New List(Of Date)
        Dim dtAtual As Date = dtDataInicio
        Dim dtFimMes As Date = dtAtual
        Do While dtAtual <= dtDataFim
            dtRanges.Add(dtAtual)

            ' Worked case: with dtAtual on Jan 28, Jan 28 plus 6 is Feb 3, so Jan 31 and Feb 1 are
            ' added and dtAtual moves to Feb 1, then to Feb 7. The resulting windows are Jan 28–31
            ' and Feb 1–7, and the Jan 31–Feb 1 pair is skipped below.
            If dtAtual.Month <> dtAtual.AddDays(6).Month Then
                dtFimMes = New Date(dtAtual.Year, dtAtual.Month, Date.DaysInMonth(dtAtual.Year, dtAtual.Month))
                ' The Contains check stops a duplicate when dtAtual is itself the last day of the
                ' month, which would otherwise produce a zero-length window.
                If Not dtRanges.Contains(dtFimMes) Then
                    dtRanges.Add(dtFimMes)
                End If
                dtRanges.Add(dtFimMes.AddDays(1))
                ' The month's last day followed by the next month's first day forms a pair in two
                ' different months, which the Month comparison below drops. The next real window
                ' therefore starts on the 1st.
                dtAtual = dtFimMes.AddDays(1)
            End If

            dtAtual = dtAtual.AddDays(6)
        Loop

        ' When the stepping stopped before today, today is appended so the final window reaches
        ' it.
        If dtRanges(dtRanges.Count - 1) < dtDataFim Then
            dtRanges.Add(dtDataFim)
        End If

        For i As Integer = 0 To dtRanges.Count - 2
            Dim dataInicio As Date = dtRanges(i)
            Dim dataFim As Date = dtRanges(i + 1)

            If dataInicio.Month = dataFim.Month Then
                Dim objServicos As entidadeServicos = CriarServico(banco, typeScope)
                ' The same request entity is reused and only its dates change per window. Adjacent
                ' windows share their boundary day, which is the end of one window and the start
                ' of the next.
                objEntidadeRetornoSicoob.DATAINICIO = dtRanges(i)
                objEntidadeRetornoSicoob.DATAFIM = dtRanges(i + 1)

                classGlobalLog.AdicionarLog($"Processando PIX SICOOB do dia {objEntidadeRetornoSicoob.DATAINICIO.ToShortDateString()} ao {objEntidadeRetornoSicoob.DATAFIM.ToShortDateString()}")
                Dim strFilesRetornoSicoob As String = classGlobalRetornoBanco.RetornoSicoob(objEntidadeRetornoSicoob, intTimeSleep, objServicos.ID, typeScope, classGlobalLog)
                classGlobalLog.AdicionarLog($"Arquivos retornados: {If(String.IsNullOrWhiteSpace(strFilesRetornoSicoob), "Nenhum arquivo", strFilesRetornoSicoob)}")

                If Not String.IsNullOrWhiteSpace(strFilesRetornoSicoob) Then
                    classGlobalRetornoBanco.ImportacaoArquivoRetornoSicoob(strFilesRetornoSicoob, objServicos.ID, typeScope, classGlobalLog)
                    classGlobalLog.AdicionarLog("Importação de arquivos PIX concluída")
                End If
                AtualizarServico(objServicos)
                classGlobalLog.AdicionarLog($"Serviço PIX atualizado com ID: {objServicos.ID}")
            End If
        Next

        classGlobalLog.AdicionarLog("Fim ProcessarPixSicoob")
    End Sub

    Private Sub ProcessarBoletoHibridoBancoDoBrasil(classGlobalRetornoBanco As classGlobalRetornoBanco, intIdServico As Integer, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog("Início ProcessarBoletoHibridoBancoDoBrasil")

        ' Unlike SICOOB, this call takes no date range or sleep value, only the service ID.
        Dim strFilesRetornoBancoDoBrasil As String = classGlobalRetornoBanco.RetornoBancoDoBrasil(intIdServico, classGlobalLog)
        classGlobalLog.AdicionarLog($"Arquivos retornados: {If(String.IsNullOrWhiteSpace(strFilesRetornoBancoDoBrasil), "Nenhum arquivo", strFilesRetornoBancoDoBrasil)}")

        If Not String.IsNullOrWhiteSpace(strFilesRetornoBancoDoBrasil) Then
            classGlobalRetornoBanco.ImportacaoArquivoRetornoBancoDoBrasil(strFilesRetornoBancoDoBrasil, intIdServico, classGlobalLog)
            classGlobalLog.AdicionarLog("Importação concluída")
        End If

        classGlobalLog.AdicionarLog("Fim ProcessarBoletoHibridoBancoDoBrasil")
    End Sub

    Private Sub ProcessarBoletoHibridoCaixaEconomica(classGlobalRetornoBanco As classGlobalRetornoBanco, intIdServico As Integer, intTimeSleep As Integer, classGlobalLog As classGlobalLogServico)
        classGlobalLog.AdicionarLog("Início ProcessarBoletoHibridoCaixaEconomica")

        ' The sleep value read in ProcessarBanco is passed through unchanged.
        Dim strFilesRetornoCaixaEconomica As String = classGlobalRetornoBanco.RetornoCaixaEconomica(intIdServico, intTimeSleep, classGlobalLog)
        classGlobalLog.AdicionarLog($"Arquivos retornados: {If(String.IsNullOrWhiteSpace(strFilesRetornoCaixaEconomica), "Nenhum arquivo", strFilesRetornoCaixaEconomica)}")

        If Not String.IsNullOrWhiteSpace(strFilesRetornoCaixaEconomica) Then
            classGlobalRetornoBanco.ImportacaoArquivoRetornoCaixaEconomica(strFilesRetornoCaixaEconomica, intIdServico, classGlobalLog)
            classGlobalLog.AdicionarLog("Importação concluída")
        End If

        classGlobalLog.AdicionarLog("Fim ProcessarBoletoHibridoCaixaEconomica")
    End Sub

    ''' <summary>
    ''' Inserts a new unexecuted service row, then reads it back through Select_1 with the same
    ''' entity and takes column 0 of the single row as its ID. Anything other than exactly one row
    ''' throws. On success, DATA is refreshed to the current time and the row is updated, so the
    ''' caller gets an entity carrying a valid ID.
    ''' </summary>
    Private Function CriarServico(banco As String, typeScope As String) As entidadeServicos
        Dim objServicos As entidadeServicos
        Dim objEntidadeServicos As New entidadeServicos
        Dim repositorioServicos As New BLL.Repositorio.repositorioServicos
        objEntidadeServicos = New entidadeServicos With {
                .IDSERVICO = 1,
                .DATA = Date.Today,
                .EXECUTADO = False,
                .QTDTOTAL = 0,
                .QTDEXECUTADO = 0,
                .NOME = $"Serviço Retorno Bancos - {banco} - {typeScope}"
            }
        repositorioServicos.Insert(objEntidadeServicos)
        Dim dtServicos As DataTable = repositorioServicos.Select_1(objEntidadeServicos)
        If dtServicos.Rows.Count.Equals(1) Then
            objEntidadeServicos.ID = Convert.ToInt32(dtServicos.Rows(0)(0))
            objEntidadeServicos.DATA = Date.Now
            repositorioServicos.Update(objEntidadeServicos)
            objServicos = objEntidadeServicos
        Else
            Throw New Exception("Erro ao recuperar ID do serviço.")
        End If
        Return objServicos
    End Function

    Private Sub AtualizarServico(ByRef objServicos As ENTIDADE.entidadeServicos)
        Dim repositorioServicos As New BLL.Repositorio.repositorioServicos
        ' Only the executed flag and timestamp change here; the QTDTOTAL and QTDEXECUTADO values
        ' set at creation are saved as the entity holds them.
        objServicos.EXECUTADO = True
        objServicos.DATA = Date.Now
        repositorioServicos.Update(objServicos)
    End Sub

End Class
