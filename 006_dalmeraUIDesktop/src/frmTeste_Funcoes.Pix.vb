' Test and utility handlers of this form: they register a Pix charge, settle hybrid bank slips for
' an invoice, render invoice XMLs to PDF, and generate a cross-schema INSERT script. The
' settlement path goes from Button3_Click to BaixaBoletoHibrido, which reads a per-bank
' configuration switch and removes the invoice's Pix record only when the bank call returns the
' exact success text. btnImprimirNF3e_Click reads each XML, pulls extra tables through
' BuscaDadosNF3e and passes everything to PdfNF3eGenerator. btnGerarScript_Click reads column
' metadata and passes each table's columns to GerarInsertFormatado, which builds the aligned SQL
' text.
Imports System.Text.RegularExpressions
Imports System.Xml
Imports GemBox.Spreadsheet.WebForms
Imports Microsoft.Graph
Imports PdfSharp
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.UI.Desktop.frmArrecadacao
Imports dalmera.Util

Partial Public Class frmTeste_Funcoes
    Inherits Form


    ''' <summary>
    ''' Maps an invoice into a Pix entity and sends it to classAPIPix. IIf evaluates both branches,
    ''' so each field is read even when DBNull, and DBNull becomes 0, an empty string or today's
    ''' date. Only a bank string that upper-cases to the single matched name triggers a request; any
    ''' other value builds the entity and sends nothing. The objBanco parameter is not read here.
    ''' </summary>
    Public Sub GerarPix(objNf As entidadeNfTransicao, strBanco As String, objBanco As entidadeBanco, grupo As String)
        Dim objEntidade As New entidadePix

        Dim pix As New classAPIPix

        ' Sets the API object to work from the transition-invoice entity type passed in here.
        pix.blnUsarNFTransicao = True

        objEntidade.NUMNF = IIf(IsDBNull(objNf.NUMNF), 0, objNf.NUMNF)
        objEntidade.ROTA = Trim(IIf(IsDBNull(objNf.ROTA), "", objNf.ROTA))
        objEntidade.VALOR = IIf(IsDBNull(objNf.VALORLIQ), 0, objNf.VALORLIQ)
        objEntidade.DATAVENCIMENTO = IIf(IsDBNull(objNf.DATAVENC), Date.Now, objNf.DATAVENC)
        objEntidade.CPFCNPJ = Trim(IIf(IsDBNull(objNf.entidadeCONSUM.CPF_CNPJ), "", objNf.entidadeCONSUM.CPF_CNPJ))
        objEntidade.NOME = Trim(IIf(IsDBNull(objNf.entidadeUCFATURAMENTO.NOME), "", objNf.entidadeUCFATURAMENTO.NOME))
        objEntidade.GRUPO = grupo
        objEntidade.MESANO = IIf(IsDBNull(objNf.MESANO), "", objNf.MESANO)

#If DEBUG Then
        ' In debug builds a fixed transaction id is set, so repeated runs refer to the same
        ' charge.
        objEntidade.TXID = "6BO8JJJRVDFACN333701151759532360750"
#End If
        ' The charge is built with overdue generation switched off.
        objEntidade.GERAR_VENCIDO = False

        Dim json As String = String.Empty

        Select Case (strBanco.ToUpper)
            Case "SICOOB"
                json = pix.ModificarPixSicoob(objEntidade, "pix")
        End Select

    End Sub

    ''' <summary>
    ''' Queries banks matching objBanco and overwrites the ByRef argument with each returned row, so
    ''' the last row wins and the caller's variable changes too. With no rows the input object is
    ''' returned unchanged.
    ''' </summary>
    Private Function CarregaDadosBanco(ByRef objBanco As entidadeBanco) As entidadeBanco
        Dim objRepositorio As New repositorioBanco()

        Dim objBancoRetorno = objRepositorio.Select_2(objBanco)
        If (objBancoRetorno.Count > 0) Then
            For Each objItemBanco As entidadeBanco In objBancoRetorno
                Try
                    objBanco = objItemBanco
                Catch ex As Exception

                End Try
            Next
        End If

        Return objBanco
    End Function

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' This scope is accepted by the check in BaixaBoletoHibrido; a value other than it or
        ' boletoVencido would stop that method before any bank call.
        Dim typeScope As String = "boletoHibrido"

        Try
            Dim objNfEntidade As New entidadeNf
            Dim objPixEntidade As New entidadeNfPix
            Dim objPixRepositorio As New repositorioNfPix

            ' The Pix lookup uses only NUMNF and MESANO; zone, book, account, state and value
            ' below go to the bank call through objNfEntidade.
            objPixEntidade.NUMNF = "1265742"
            objPixEntidade.MESANO = "09/2026"

            objNfEntidade.NUMNF = "1265742"
            objNfEntidade.MESANO = "09/2026"
            objNfEntidade.ZONA = "002"
            objNfEntidade.LIVRO = "09"
            objNfEntidade.CONTA = "000174"
            objNfEntidade.UF = "RJ"
            objNfEntidade.VALORLIQ = 313.94

            Dim dtPix = objPixRepositorio.Select(objPixEntidade)

            If (dtPix.Count <> 0) Then
                For Each objItem As entidadeNfPix In dtPix
                    ' This comparison is exact and case-sensitive, while BaixaBoletoHibrido trims
                    ' and upper-cases BANIDENT, so a value with other casing or spaces is skipped
                    ' here.
                    Select Case (objItem.BANIDENT)
                        Case "SICOOB"
                            BaixaBoletoHibrido(objItem, objNfEntidade, typeScope)
                    End Select
                Next
            End If

        Catch ex As Exception
            ' The message reports Err.Description and a routine name that differs from this
            ' handler's name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Settles one Pix record for the single supported bank. It first builds the configuration key,
    ''' then requires that key to exist and hold S, calls the bank settlement with a slip built from
    ''' NUMNF and NOSSONUMERO, and deletes the Pix record only on exact success text.
    ''' </summary>
    Private Sub BaixaPix(objNfPix As entidadeNfPix, objNf As entidadeNf, ByRef typeScope As String)
        Dim objRepositorio As New repositorioNfPix
        Dim objConfig As New entidadeConfiguracoes
        Dim objRepositorioConfig As New repositorioConfiguracoes
        Dim objGlobalBaixa As New classGlobalBaixaBanco

        ' The placeholder becomes a dot-prefixed lowercase bank suffix, giving keys of the form
        ' arrecadacao.automatico.<suffix> that must match stored configuration names exactly.
        Const script As String = "arrecadacao.automatico%Value%"
        Dim nomeScript = String.Empty

        Select Case (objNfPix.BANIDENT.ToUpper.Trim)
            Case "SICOOB"
                nomeScript = script.Replace("%Value%", ".sicoob")
            Case Else
                Exit Sub
        End Select

        objConfig.NOME = nomeScript
        Dim dtConfig As Object = objRepositorioConfig.Select(objConfig)
        ' The existence check runs before GetConfig so that a missing key yields N, turning
        ' automatic settlement off instead of reading an absent setting.
        Dim blnFind As Object = IIf(dtConfig.Count <> 0, True, False)
        ' Only S, after trimming, enables settlement; any other stored value, including lowercase
        ' s, leaves the record untouched.
        Dim enableScriptAutomatico As Object = IIf(blnFind = True, Trim(GetConfig(nomeScript)), "N")

        If (enableScriptAutomatico = "S") Then
            Dim objBancoBoleto = New entidadeNfBoleto()
            objBancoBoleto.NUMNF = objNfPix.NUMNF
            objBancoBoleto.NOSSONUMERO = objNfPix.NOSSONUMERO

            Dim json As String = String.Empty

            Select Case (objNfPix.BANIDENT.ToUpper().Trim)
                Case "SICOOB"
                    json = objGlobalBaixa.BaixaSicoob(objBancoBoleto, objNf, typeScope)
            End Select

            ' Any other response, including a differently worded success, keeps the Pix record so
            ' it can be retried.
            If json = "OK - boleto baixado com sucesso" Then
                objRepositorio.Delete(objNfPix)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as BaixaPix but for hybrid slips and three banks. After the configuration check it
    ''' also requires typeScope to be boletoVencido or boletoHibrido, then dispatches by the
    ''' trimmed, upper-cased bank name. Only the first bank's call receives typeScope; the other two
    ''' take the slip and invoice alone.
    ''' </summary>
    Private Sub BaixaBoletoHibrido(objNfPix As entidadeNfPix, objNf As entidadeNf, ByRef typeScope As String)
        Dim objRepositorio As New repositorioNfPix
        Dim objConfig As New entidadeConfiguracoes
        Dim objRepositorioConfig As New repositorioConfiguracoes
        Dim objGlobalBaixa As New classGlobalBaixaBanco

        Const script As String = "arrecadacao.automatico%Value%"
        Dim nomeScript = String.Empty

        Select Case (objNfPix.BANIDENT.ToUpper.Trim)
            Case "SICOOB"
                nomeScript = script.Replace("%Value%", ".sicoob")
            Case "BANCO DO BRASIL"
                nomeScript = script.Replace("%Value%", ".bancodobrasil")
            Case "CAIXA ECONOMICA"
                nomeScript = script.Replace("%Value%", ".caixaeconomica")
            Case Else
                ' Unknown banks leave before any configuration or database read.
                Exit Sub
        End Select

        objConfig.NOME = nomeScript
        Dim dtConfig As Object = objRepositorioConfig.Select(objConfig)
        Dim blnFind As Object = IIf(dtConfig.Count <> 0, True, False)
        Dim enableScriptAutomatico As Object = IIf(blnFind = True, Trim(GetConfig(nomeScript)), "N")

        If (enableScriptAutomatico = "S") Then

            Const typeBoleto As String = "boletoHibrido"

            ' Both accepted scopes share the empty branch and fall through to settlement; the
            ' scope check runs after the configuration read, so a rejected scope still costs one
            ' query.
            Select Case (typeScope)
                Case "boletoVencido", "boletoHibrido"
                Case Else
                    Exit Sub
            End Select

            Dim objBancoBoleto = New entidadeBoletoHibrido()
            objBancoBoleto.NUMNF = objNfPix.NUMNF
            objBancoBoleto.NOSSONUMERO = objNfPix.NOSSONUMERO

            Dim json As String = String.Empty

            Select Case (objNfPix.BANIDENT.ToUpper().Trim)
                Case "SICOOB"
                    json = objGlobalBaixa.BaixaSicoob(objBancoBoleto, objNf, typeScope)
                Case "BANCO DO BRASIL"
                    json = objGlobalBaixa.BaixaBancoDoBrasil(objBancoBoleto, objNf)
                Case "CAIXA ECONOMICA"
                    json = objGlobalBaixa.BaixaCaixaEconomica(objBancoBoleto, objNf)
            End Select

            ' The Pix record is deleted only when the bank returns this exact text, for any of the
            ' three banks.
            If json = "OK - boleto baixado com sucesso" Then
                objRepositorio.Delete(objNfPix)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renders a PDF for each processed invoice XML in a fixed folder. Each file is handled in its
    ''' own Try, so one failure is counted and logged while the loop goes on; a summary, and when
    ''' errors occur a log file in the same folder, close the run.
    ''' </summary>
    Private Sub btnImprimirNF3e_Click(sender As Object, e As EventArgs) Handles btnImprimirNF3e.Click
        Try
            Dim pasta As String = "C:\Users\Carlos Pereira\Desktop\NOVEMBRO_2026"

            Dim caminhoLogo As String = "C:\DDS\NF3e\logo_horizontal.png"
            ' corBarra and logotipoBytes live outside the loop, so a colour or logo taken from one
            ' file's configuration stays in effect for later files whose configuration row lacks
            ' those values.
            Dim corBarra As String = "#0072BC"

            Dim logotipoBytes As Byte() = Nothing

            ' With modoTeste False every matching XML in the folder is processed; True restricts
            ' the run to the single named file and also shows the first error in a dialog.
            Dim modoTeste As Boolean = False
            Dim nomeArquivoTeste As String = "42261086531175000140660000002468532003280704-procNF3e.xml"
            If Not System.IO.Directory.Exists(pasta) Then
                MessageBox.Show("Pasta não encontrada: " & pasta)
                Exit Sub
            End If

            Dim arquivos As String()

            If modoTeste Then
                Dim arquivoTeste As String = System.IO.Path.Combine(pasta, nomeArquivoTeste)

                If Not IO.File.Exists(arquivoTeste) Then
                    MessageBox.Show("XML de teste não encontrado:" & vbCrLf & arquivoTeste)
                    Exit Sub
                End If

                arquivos = {arquivoTeste}
            Else
                ' Only the top level is searched, and only names ending in -procNF3e.xml.
                arquivos = System.IO.Directory.GetFiles(pasta, "*-procNF3e.xml", System.IO.SearchOption.TopDirectoryOnly)
            End If

            If arquivos.Length = 0 Then
                MessageBox.Show("Nenhum XML de NF3e encontrado na pasta.")
                Exit Sub
            End If

            Dim gerador As New PdfNF3eGenerator()

            Dim totalGerados As Integer = 0
            Dim totalErros As Integer = 0
            Dim mensagensErro As New List(Of String)

            For Each arquivoXml As String In arquivos

                ' etapaAtual, numeroNf3e and competFat are reset per file and copied into the
                ' error text, showing how far a failing file got. The configuration lookup and
                ' logo fetch run while the stage still reads LEITURAS.
                Dim etapaAtual As String = "LEITURA XML"
                Dim numeroNf3e As String = ""
                Dim competFat As String = ""

                Try
                    Dim doc = XDocument.Load(arquivoXml)

                    ' Matching on LocalName finds ide and gFat at any depth whatever XML namespace
                    ' the document uses; the first match is taken.
                    Dim nodeIde = doc.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "ide")
                    Dim nodeGFat = doc.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "gFat")

                    If nodeIde Is Nothing OrElse nodeGFat Is Nothing Then
                        Throw New Exception("Grupo ide ou gFat não encontrado no XML.")
                    End If

                    ' nNF and CompetFat are looked up only among direct children of ide and gFat.
                    Dim nodeNNF = nodeIde.Elements().FirstOrDefault(Function(x) x.Name.LocalName = "nNF")

                    If nodeNNF IsNot Nothing Then
                        numeroNf3e = nodeNNF.Value.Trim()
                    End If

                    Dim nodeCompetFat = nodeGFat.Elements().FirstOrDefault(Function(x) x.Name.LocalName = "CompetFat")

                    If nodeCompetFat IsNot Nothing Then
                        competFat = nodeCompetFat.Value.Trim()
                    End If

                    If String.IsNullOrWhiteSpace(numeroNf3e) Then
                        Throw New Exception("Número da NF3e não encontrado.")
                    End If

                    ' The billing reference must be exactly six digits, e.g. 202611 passes while
                    ' 11/2026 or an empty value throws and is logged.
                    If Not Regex.IsMatch(competFat, "^\d{6}$") Then
                        Throw New Exception("Referência da fatura inválida: " & competFat)
                    End If

                    etapaAtual = "ITENS"
                    Dim dtItens = BuscaDadosNF3e("itens", numeroNf3e, competFat, "nf")

                    etapaAtual = "HISTÓRICO"
                    Dim dtHistorico = BuscaDadosNF3e("aneel", numeroNf3e, competFat, "nf")

                    etapaAtual = "LEITURAS"
                    Dim dtLeituras = BuscaDadosNF3e("leituras", numeroNf3e, competFat, "nf")

                    Dim dtConfig As DataTable = BuscaDadosNF3e(
                        "config",
                        numeroNf3e,
                        competFat,
                        "nf"
                    )

                    ' Only the first configuration row is used; with no rows the colour and logo
                    ' from earlier files or the defaults stay.
                    If dtConfig.Rows.Count > 0 Then

                        Dim rowConfig As DataRow = dtConfig.Rows(0)

                        ' =========================
                        ' VALOR CUSTOMIZADO
                        ' =========================
                        If Not IsDBNull(rowConfig("valor")) Then

                            Dim valor As String = rowConfig("valor").ToString().Trim()

                            If valor <> "" Then
                                corBarra = valor
                            End If

                        End If

                        ' =========================
                        ' LOGO
                        ' =========================
                        If Not IsDBNull(rowConfig("logotipo")) Then

                            ' The stored logo value is passed to ObterLogoURL, which returns the
                            ' image bytes handed to the generator.
                            logotipoBytes = ObterLogoURL(rowConfig("logotipo"))

                        End If

                    End If

                    etapaAtual = "GERAÇÃO PDF"

                    ' The PDF is written beside its XML with only the extension changed, e.g.
                    ' x-procNF3e.xml becomes x-procNF3e.pdf, overwriting an existing file of that
                    ' name.
                    Dim saida As String = System.IO.Path.ChangeExtension(arquivoXml, ".pdf")

                    Dim ok As Boolean = gerador.GerarPdf(
                        arquivoXml,
                        saida,
                        corBarra,
                        "",
                        dtItens,
                        dtHistorico,
                        dtLeituras,
                        logotipoBytes
                    )

                    ' A False result is turned into an exception so it is counted and logged like
                    ' any other failure.
                    If Not ok Then
                        Throw New Exception("GerarPdf retornou False.")
                    End If

                    totalGerados += 1

                Catch ex As Exception

                    totalErros += 1

                    Dim msgErro As String =
                    "Arquivo: " & System.IO.Path.GetFileName(arquivoXml) & vbCrLf &
                    "Etapa: " & etapaAtual & vbCrLf &
                    "Número NF3e: " & numeroNf3e & vbCrLf &
                    "Referência: " & competFat & vbCrLf &
                    "Erro: " & ex.ToString()

                    mensagensErro.Add(msgErro)

                End Try

            Next

            Dim resumo As String =
            "Processamento finalizado!" & vbCrLf & vbCrLf &
            "XMLs encontrados: " & arquivos.Length & vbCrLf &
            "PDFs gerados: " & totalGerados & vbCrLf &
            "Erros: " & totalErros

            If mensagensErro.Count > 0 Then

                Dim caminhoLog As String = System.IO.Path.Combine(pasta, "Erros_Geracao_PDF.txt")

                ' The log is rewritten on each run that has errors, with entries separated by a
                ' dashed line.
                System.IO.File.WriteAllText(
                caminhoLog,
                String.Join(vbCrLf & vbCrLf & "----------------------------------------" & vbCrLf & vbCrLf, mensagensErro),
                System.Text.Encoding.UTF8
            )

                resumo &= vbCrLf & vbCrLf & "Log de erros:" & vbCrLf & caminhoLog

                If modoTeste Then
                    MessageBox.Show(
                    mensagensErro(0),
                    "Diagnóstico NF3e",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error
                )
                End If

            End If

            MessageBox.Show(
            resumo,
            "Geração de DANF3e",
            MessageBoxButtons.OK,
            If(totalErros > 0, MessageBoxIcon.Warning, MessageBoxIcon.Information)
        )

        Catch ex As Exception
            ' Reached only by failures outside the per-file Try, such as an unreadable folder or
            ' an error writing the log.
            MessageBox.Show(ex.ToString(), "Erro ao gerar PDFs", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads column metadata for tables common to both schemas, groups the rows by table and writes
    ''' one INSERT ... SELECT per table into converter.txt on the desktop, replacing any earlier
    ''' file. The copy runs from fatwin into fatf_norsavel.
    ''' </summary>
    Private Sub btnGerarScript_Click(sender As Object, e As EventArgs) Handles btnGerarScript.Click
        Dim objEntidade As New entidadeAtualizaBancoDados
        Dim objRepositorio As New repositorioAtualizaBancoDados

        Dim strQuery As String

        Dim sb As New System.Text.StringBuilder

        ' Only columns of fatf_norsavel that also exist by name in fatwin are selected, and only
        ' for fatwin tables whose table_rows is above 0. They are ordered by ordinal_position, so
        ' each INSERT lists columns in destination order.
        strQuery &= " SELECT `c`.`table_name`, " & ControlChars.CrLf
        strQuery &= "        `c`.`column_name`, " & ControlChars.CrLf
        strQuery &= "        `c`.`ordinal_position` " & ControlChars.CrLf
        strQuery &= " FROM `information_schema`.`columns` `c` " & ControlChars.CrLf
        strQuery &= " WHERE `c`.`table_schema` = 'fatf_norsavel' " & ControlChars.CrLf
        strQuery &= "   AND EXISTS ( SELECT 1 " & ControlChars.CrLf
        strQuery &= "                FROM `information_schema`.`columns` `c2` " & ControlChars.CrLf
        strQuery &= "                WHERE `c2`.`table_schema` = 'fatwin' " & ControlChars.CrLf
        strQuery &= "                  AND `c2`.`table_name` = `c`.`table_name` " & ControlChars.CrLf
        strQuery &= "                  AND `c2`.`column_name` = `c`.`column_name`) " & ControlChars.CrLf
        strQuery &= "   AND EXISTS ( SELECT 1 " & ControlChars.CrLf
        strQuery &= "                FROM `information_schema`.`tables` `t` " & ControlChars.CrLf
        strQuery &= "                WHERE `t`.`table_schema` = 'fatwin' " & ControlChars.CrLf
        strQuery &= "                  AND `t`.`table_name` = `c`.`table_name` " & ControlChars.CrLf
        strQuery &= "                  AND `t`.`table_rows` > 0 ) " & ControlChars.CrLf
        strQuery &= " ORDER BY `c`.`table_name`, `c`.`ordinal_position`; " & ControlChars.CrLf

        objEntidade.QUERY_NAME = strQuery

        ' The query text is sent through the repository's Consultar, which returns the metadata
        ' rows as a DataTable.
        Dim objDataTable As DataTable = objRepositorio.Consultar(objEntidade)

        ' Group By keeps the rows of each table in their query order, so column lists stay in
        ' ordinal order.
        Dim Tabelas = From row In objDataTable
                      Group By Tabela = row("table_name").ToString()
                          Into Colunas = Group

        For Each objTabela In Tabelas
            Dim nomeTabela = objTabela.Tabela
            Dim colunas = objTabela.Colunas.Select(Function(c) c("column_name").ToString()).ToList()

            sb.AppendLine(GerarInsertFormatado(nomeTabela, colunas, "fatf_norsavel", "fatwin"))
        Next

        Dim caminho As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "converter.txt")
        IO.File.WriteAllText(caminho, sb.ToString(), System.Text.Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Builds one aligned INSERT INTO baseDestino.table (...) SELECT ... FROM baseOrigem.table
    ''' statement for the given columns, ten per line, then a DESC line for both tables so their
    ''' structures can be compared. Needs at least one column, since Max over an empty list throws.
    ''' </summary>
    Private Function GerarInsertFormatado(nomeTabela As String, colunas As List(Of String), baseDestino As String, baseOrigem As String) As String

        Dim sb As New Text.StringBuilder

        sb.AppendLine($" -- TABELA {nomeTabela.ToUpper} -- ")
        sb.AppendLine("")

        sb.Append($"INSERT INTO `{baseDestino}`.`{nomeTabela}` ( ")

        Dim colunasPorLinha As Integer = 10
        Dim totalColunas As Integer = colunas.Count
        Dim processadas As Integer = 0

        ' Each column cell gets the width of the longest name plus 2 for its backticks, e.g. a
        ' longest name of 10 characters gives 12-character cells, so columns line up vertically.
        Dim padding = colunas.Max(Function(c) c.Length)
        Dim espacosNovaLinha As String = ""

        ' The 20 is the fixed text of the first line: "INSERT INTO `" (13) + "`.`" (3) + "` ( "
        ' (4). Continuation lines then start under the first column, e.g. 20 + 11 + 7 = 38 spaces
        ' for baseDestino "fatf_norsavel" and nomeTabela "clientes".
        Dim indent = 20 + baseDestino.Length + nomeTabela.Length

        ' Columns go out in blocks of ten; with 23 columns processadas moves to 10, 20 and 30,
        ' breaking the line after the first two blocks only.
        While processadas < totalColunas
            Dim bloco = colunas.Skip(processadas).Take(colunasPorLinha).ToList()

            For i As Integer = 0 To bloco.Count - 1
                Dim colFormatada = $"`{bloco(i)}`".PadRight(CInt(padding) + 2)

                ' The comma is left off only for the overall last column, not the last of each
                ' block.
                If processadas + i = totalColunas - 1 Then
                    sb.Append(colFormatada)
                Else
                    sb.Append(colFormatada & ",")
                End If
            Next

            processadas += colunasPorLinha

            If processadas < totalColunas Then
                sb.AppendLine()

                espacosNovaLinha = New String(" "c, indent)
                sb.Append(espacosNovaLinha)
            End If
        End While

        sb.AppendLine(" ) ")
        sb.AppendLine("")
        ' Indenting by indent minus 7 and then writing SELECT plus a space (7 characters) starts
        ' the first SELECT column under the first INSERT column; e.g. 31 spaces and SELECT give
        ' 38. indent is at least 20, so the subtraction never goes negative.
        espacosNovaLinha = New String(" "c, indent - 7)
        sb.Append($"{espacosNovaLinha}SELECT ")

        processadas = 0
        While processadas < totalColunas
            Dim bloco = colunas.Skip(processadas).Take(colunasPorLinha).ToList()

            For i As Integer = 0 To bloco.Count - 1
                Dim colFormatada = $"`{bloco(i)}`".PadRight(CInt(padding) + 2)

                If processadas + i = totalColunas - 1 Then
                    sb.Append(colFormatada)
                Else
                    sb.Append(colFormatada & ",")
                End If
            Next

            processadas += colunasPorLinha

            If processadas < totalColunas Then
                sb.AppendLine()

                ' Continuation lines add seven spaces to stand in for the SELECT keyword, keeping
                ' the alignment.
                sb.Append($"{espacosNovaLinha}       ")
            End If
        End While

        sb.AppendLine()
        sb.AppendLine($"{espacosNovaLinha}FROM `{baseOrigem}`.`{nomeTabela}`;")
        sb.AppendLine()
        sb.AppendLine($" -- DESC `{baseOrigem}`.`{nomeTabela}`; DESC `{baseDestino}`.`{nomeTabela}`;")

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Opens the receipts form as a modal dialog owned by this form, with its report property set
    ''' to Recebimento before it is shown.
    ''' </summary>
    Private Sub btnArrecadacaoAntigo_Click(sender As Object, e As EventArgs) Handles btnArrecadacaoAntigo.Click
        Dim objFrmRecebimentos As New FrmRecebimentos()

        objFrmRecebimentos.sRelatorio = "Recebimento"

        objFrmRecebimentos.ShowDialog(Me)
    End Sub


End Class
