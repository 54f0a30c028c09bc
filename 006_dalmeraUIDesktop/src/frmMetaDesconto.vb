' Builds a monthly reduction-target table from billing data. One click runs three steps, in a
' fixed order, against the table meta_desconto, whose rows are keyed by the year-month taken from
' dtpFaturas. Consumo_Ref clears that month's rows and inserts one row per zona/livro/conta
' holding the September–December 2020 consumption scaled to 30 days. Consumo_Apurado then writes
' the September–December 2021 figures into those rows, and Meta_Reducao reads them back to set the
' target, the achieved reduction and the participation flag. The later steps only update rows the
' first step inserted, matched on cons_id, unid_id, zona, livro, conta and mesano, so they must
' run after it.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Compatibility.VB6

Public Class frmMetaDesconto
    Inherits Form

    ''' <summary>
    ''' Entity and repository pair used to read results through Consultar; each SQL text is passed
    ''' by setting QUERY_NAME before the call.
    ''' </summary>
    Dim objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados  ' cria um objeto obj a partir da camada de entidade
    Dim repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados  ' cria um objeto repositorio a partir da camada de negocio-repositorio

    ''' <summary>
    ''' Second pair that Consumo_Ref and Consumo_Apurado use to run DELETE, INSERT and UPDATE
    ''' statements through Execute.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados  ' cria um objeto obj a partir da camada de entidade
    Dim repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados  ' cria um objeto repositorio a partir da camada de negocio-repositorio

    ''' <summary>
    ''' Shared result tables: each step reloads dt with its own SELECT, and dt1 holds the
    ''' connection-date lookup in Consumo_Ref.
    ''' </summary>
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable


    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The button is disabled while the three steps run, so a second click cannot start an
    ''' overlapping run.
    ''' </summary>
    Private Sub cmdProcessar_Click(sender As Object, e As EventArgs) Handles cmdProcessar.Click
        Try
            cmdProcessar.Enabled = False
            ' Each step catches and reports its own errors, so a failure in one shows a message
            ' box and the next step still runs.
            Consumo_Ref()
            Consumo_Apurado()
            Meta_Reducao()

            cmdProcessar.Enabled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The picker defaults to today, so the month processed is the current one unless the user
    ''' changes it.
    ''' </summary>
    Private Sub Form_Load() Handles Me.Load
        Me.dtpFaturas.Value = Date.Now
    End Sub

    ''' <summary>
    ''' First step: it rebuilds this month's rows in meta_desconto from 2020 invoices, one row per
    ''' grouped account, with reference consumption normalised to 30 days and the unit's connection
    ''' date.
    ''' </summary>
    Private Sub Consumo_Ref()
        Dim Query As String
        Dim AnoMesFat As String
        Dim Zona As String
        Dim Livro As String
        Dim Conta As String
        Dim Cons_id As Long
        Dim Unid_id As Long
        Dim Grupo As String
        Dim Consumo_faturado As Double
        Dim Consumo_referencia_propor As Double
        Dim Dias As Integer
        Dim Ocorrencia As Integer
        Dim DataLigacao As String
        Dim Classe As String

        Try
            Me.lblInfo.Text = "Consumo Faturado 09/2020 a 12/2020.... "
            Me.lblInfo.Refresh()

            ' The picked month becomes the mesano key for every row written; it does not change
            ' the billing period read, which is fixed in the queries below.
            AnoMesFat = Support.Format(Me.dtpFaturas.Value, "YYYYMM")

            ' DELETAR INSERT
            Query = ""
            ' Removing the month's rows first lets the process be rerun for the same month without
            ' producing duplicate inserts.
            Query = "DELETE FROM `meta_desconto` WHERE `mesano` = " & AnoMesFat
            ' EXECUTAR
            objExecAtualizaBancoDados.QUERY_NAME = Query
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            ' DELETADO

            Query = ""
            Query &= "SELECT `zona`, " & vbNewLine
            Query &= "       `livro`, " & vbNewLine
            Query &= "       `conta`, " & vbNewLine
            Query &= "       `unid_id`, " & vbNewLine
            Query &= "       `cons_id`, " & vbNewLine
            Query &= "       `grupo`, " & vbNewLine
            Query &= "       `anomes_fat`, " & vbNewLine
            Query &= "       `codclas`," & vbNewLine
            ' Consumption is the sum, over all of the group's invoices, of the values returned by
            ' buscavaloritem for the listed item codes in itensserv.
            Query &= "       SUM(buscavaloritem(`itensserv`,'0302010080')+buscavaloritem(`itensserv`,'0302010180')+buscavaloritem(`itensserv`,'0302010280')+buscavaloritem(`itensserv`,'0302010380')+buscavaloritem(`itensserv`,'0302010081')+buscavaloritem(`itensserv`,'0302010082')+buscavaloritem(`itensserv`,'0302010083')++buscavaloritem(`itensserv`,'0302010010')+buscavaloritem(`itensserv`,'0302010011')) consumo_faturado,"
            ' The highest value found for this item in the group is kept; Meta_Reducao later
            ' treats any value above zero as grounds for non-participation.
            Query &= "       MAX(buscavaloritem(`itensserv`,'90410000')) ocorrencia, "
            Query &= "       SUM(dias) dias"
            Query &= "  FROM `nf` " & vbNewLine
            ' The reference period is hard-coded to September through December 2020, whatever
            ' month is picked.
            Query &= " WHERE `anomes_fat` between 202009 AND 202012"
            ' Rows are skipped when the first two characters of codclas match one of the listed
            ' class prefixes.
            Query &= "   AND mid(codclas, 1,2) NOT in(61,62,63,64,81,82,83)"
            Query &= "   AND `flgst` <> 'C' "
            ' Only invoices with every one of these flag columns at zero are counted.
            Query &= "   AND `livreespecial` = 0 AND `livre_verde` = 0 AND `parcialmente_cativo` = 0 AND `micro_geracao` = 0 AND `micro_geracao_distribuida` = 0"
            Query &= " GROUP BY `zona`, `livro`, `conta`"


            objAtualizaBancoDados.QUERY_NAME = Query
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                ' The progress bar is set up with the total row count, then advanced by one after
                ' each insert.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
                For Each dr As DataRow In dt.Rows

                    Dias = 0
                    DataLigacao = ""

                    Zona = IIf(IsDBNull(dr("zona")), "", dr("zona"))
                    Livro = IIf(IsDBNull(dr("livro")), "", dr("livro"))
                    Conta = IIf(IsDBNull(dr("conta")), "", dr("conta"))
                    Cons_id = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                    Unid_id = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                    Grupo = IIf(IsDBNull(dr("grupo")), 0, dr("grupo"))

                    Consumo_faturado = Arredondar(IIf(IsDBNull(dr("consumo_faturado")), 0, dr("consumo_faturado")), 2)
                    Ocorrencia = IIf(IsDBNull(dr("ocorrencia")), 0, dr("ocorrencia"))
                    ' Null day counts default to 1 so the per-day division below always has a
                    ' divisor.
                    Dias = IIf(IsDBNull(dr("dias")), 1, dr("dias"))
                    Classe = IIf(IsDBNull(dr("codclas")), "", dr("codclas"))

                    ' BUSCA DATA DA LIGACÃO DA UC
                    Query = ""
                    Query &= "SELECT unid_id, data_ligacao "
                    Query &= "  FROM `uc_faturamento` "
                    Query &= " WHERE `id` = " & Unid_id & " "


                    objAtualizaBancoDados.QUERY_NAME = Query
                    dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    ' If the unit has several rows, the data_ligacao of the last one read is kept.
                    If dt1.Rows.Count > 0 Then
                        For Each dr1 As DataRow In dt1.Rows
                            DataLigacao = IIf(IsDBNull(dr1("data_ligacao")), "", dr1("data_ligacao"))
                        Next
                    End If

                    ' Units with no connection date are given today's date, which places them
                    ' after the 30/09/2020 cutoff used in Meta_Reducao.
                    If IsNothing(DataLigacao) Or DataLigacao = "" Then
                        DataLigacao = Support.Format(Date.Now, "yyyy-mm-dd")
                    End If

                    If Dias = 0 Then
                        Dias = 1
                    End If
                    ' Scales consumption to a 30-day month: for example 1220 over 122 billed days
                    ' gives 1220 / 122 * 30 = 300.
                    Consumo_referencia_propor = Arredondar(((Consumo_faturado / Dias) * 30), 2)

                    Query = ""
                    Query &= "INSERT INTO `meta_desconto` SET " & vbNewLine
                    Query &= "            `mesano`    = " & AnoMesFat & ", " & vbNewLine
                    Query &= "            `zona`   = '" & Zona & "', " & vbNewLine
                    Query &= "            `livro`   = '" & Livro & "', " & vbNewLine
                    Query &= "            `conta`   = '" & Conta & "', " & vbNewLine
                    Query &= "            `cons_id` = " & Cons_id & ", " & vbNewLine
                    Query &= "            `unid_id` = " & Unid_id & ", " & vbNewLine
                    Query &= "            `grupo` = '" & Grupo & "', " & vbNewLine
                    Query &= "            `classe` = '" & Classe & "', " & vbNewLine
                    Query &= "            `Ocorrencia` = '" & Ocorrencia & "', " & vbNewLine
                    Query &= "            `data_ligacao` = '" & Support.Format(DataLigacao, "yyyy-MM-dd") & "', " & vbNewLine
                    ' Replace turns a comma decimal separator from the number-to-text conversion
                    ' into a point for the SQL text, so 12,5 is written as 12.5.
                    Query &= "            `Consumo_referencia` = " & Replace(Consumo_faturado, ",", ".") & "," & vbNewLine
                    Query &= "            `dias_referencia` = " & Dias & ", " & vbNewLine
                    Query &= "            `Consumo_referencia_propor` = " & Replace(Consumo_referencia_propor, ",", ".") & vbNewLine


                    ' EXECUTAR
                    objExecAtualizaBancoDados.QUERY_NAME = Query
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    ' EXECUTADO
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next
            End If


            Me.lblInfo.Text = "Consumo Faturado 09/2020 a 12/2020.... "
            Me.lblInfo.Refresh()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Consumo_Ref", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Second step: it totals September–December 2021 consumption per account and writes it, with
    ''' its 30-day figure, into the rows Consumo_Ref created for the same month.
    ''' </summary>
    Private Sub Consumo_Apurado()
        Dim Query As String
        Dim AnoMesFat As String

        Dim Zona As String
        Dim Livro As String
        Dim Conta As String
        Dim Cons_id As Long
        Dim Unid_id As Long
        Dim Grupo As String
        Dim Consumo_faturado As Double
        Dim Consumo_referencia_propor As Double
        Dim Consumo_apurado As Double
        Dim Consumo_apurado_propor As Double

        Dim Dias_apurado As Integer
        Dim Dias As Integer
        Dim Ocorrencia As Integer
        Dim Classe As String

        Try
            Me.lblInfoF.Text = "Consumo Faturado 09/2021 a 12/2021.... "
            Me.lblInfoF.Refresh()

            AnoMesFat = Support.Format(Me.dtpFaturas.Value, "YYYYMM")

            Query = ""
            Query &= "SELECT `zona`, " & vbNewLine
            Query &= "       `livro`, " & vbNewLine
            Query &= "       `conta`, " & vbNewLine
            Query &= "       `unid_id`, " & vbNewLine
            Query &= "       `cons_id`, " & vbNewLine
            Query &= "       `grupo`, " & vbNewLine
            Query &= "       `anomes_fat`, " & vbNewLine
            Query &= "       `codclas`, " & vbNewLine
            Query &= "       SUM(buscavaloritem(`itensserv`,'0302010080')+buscavaloritem(`itensserv`,'0302010180')+buscavaloritem(`itensserv`,'0302010280')+buscavaloritem(`itensserv`,'0302010380')+buscavaloritem(`itensserv`,'0302010081')+buscavaloritem(`itensserv`,'0302010082')+buscavaloritem(`itensserv`,'0302010083')++buscavaloritem(`itensserv`,'0302010010')+buscavaloritem(`itensserv`,'0302010011')) consumo_faturado,"
            Query &= "       MAX(buscavaloritem(`itensserv`,'90410000')) ocorrencia,"
            Query &= "       SUM(dias) dias"
            Query &= "  FROM `nf` " & vbNewLine
            Query &= " WHERE `anomes_fat` between 202109 AND 202112"
            Query &= "   AND mid(codclas, 1,2) NOT in(61,62,63,64,81,82,83)"
            Query &= "   AND `flgst` <> 'C' "
            Query &= "   AND `livreespecial` = 0 AND `livre_verde` = 0 AND `parcialmente_cativo` = 0 AND `micro_geracao` = 0 AND `micro_geracao_distribuida` = 0"
            Query &= " GROUP BY `zona`, `livro`, `conta`"
            ' The UNION brings in the same totals from nftransicao, so an account billed in both
            ' tables yields two rows, and each of them runs the UPDATE below.
            Query &= " UNION         " & vbNewLine
            Query &= "SELECT `zona`, " & vbNewLine
            Query &= "       `livro`, " & vbNewLine
            Query &= "       `conta`, " & vbNewLine
            Query &= "       `unid_id`, " & vbNewLine
            Query &= "       `cons_id`, " & vbNewLine
            Query &= "       `grupo`, " & vbNewLine
            Query &= "       `anomes_fat`, " & vbNewLine
            Query &= "       `codclas`, " & vbNewLine
            Query &= "       SUM(buscavaloritem(`itensserv`,'0302010080')+buscavaloritem(`itensserv`,'0302010180')+buscavaloritem(`itensserv`,'0302010280')+buscavaloritem(`itensserv`,'0302010380')+buscavaloritem(`itensserv`,'0302010081')+buscavaloritem(`itensserv`,'0302010082')+buscavaloritem(`itensserv`,'0302010083')++buscavaloritem(`itensserv`,'0302010010')+buscavaloritem(`itensserv`,'0302010011')) consumo_faturado,"
            Query &= "       MAX(buscavaloritem(`itensserv`,'90410000')) ocorrencia,"
            Query &= "       SUM(dias) dias"
            Query &= "  FROM `nftransicao` " & vbNewLine
            Query &= " WHERE `anomes_fat` between 202109 AND 202112"
            Query &= "   AND mid(codclas, 1,2) NOT in(61,62,63,64,81,82,83)"
            Query &= "   AND `flgst` <> 'C' "
            Query &= "   AND `livreespecial` = 0 AND `livre_verde` = 0 AND `parcialmente_cativo` = 0 AND `micro_geracao` = 0 AND `micro_geracao_distribuida` = 0"
            Query &= " GROUP BY `zona`, `livro`, `conta`"

            objAtualizaBancoDados.QUERY_NAME = Query
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                BarraProgresso(ProgressBarF, lblPrecF, lblInfoF, 0, dt.Rows.Count, "")
                For Each dr As DataRow In dt.Rows

                    Dias_apurado = 0
                    Zona = IIf(IsDBNull(dr("zona")), "", dr("zona"))
                    Livro = IIf(IsDBNull(dr("livro")), "", dr("livro"))
                    Conta = IIf(IsDBNull(dr("conta")), "", dr("conta"))
                    Cons_id = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                    Unid_id = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                    Ocorrencia = IIf(IsDBNull(dr("ocorrencia")), 0, dr("ocorrencia"))

                    ' Dias_apurado is read twice; the second read, defaulting nulls to 1, is the
                    ' value used.
                    Dias_apurado = IIf(IsDBNull(dr("dias")), 0, dr("dias"))
                    Consumo_apurado = Arredondar(IIf(IsDBNull(dr("consumo_faturado")), 0, dr("consumo_faturado")), 2)
                    Dias_apurado = IIf(IsDBNull(dr("dias")), 1, dr("dias"))

                    If Dias_apurado = 0 Then
                        Dias_apurado = 1
                    End If

                    ' Same 30-day scaling as the reference: 900 over 90 days gives 900 / 90 * 30 =
                    ' 300.
                    Consumo_apurado_propor = Arredondar(((Consumo_apurado / Dias_apurado) * 30), 2)

                    Query = ""
                    ' Only matching rows are changed; an account with 2021 invoices but no row
                    ' from Consumo_Ref is not added here.
                    Query &= "UPDATE `meta_desconto` "
                    Query &= " SET `Consumo_apurado` = " & Replace(Consumo_apurado, ",", ".") & "," & vbNewLine
                    ' Ocorrencia is overwritten with the 2021 value, so the flag Meta_Reducao
                    ' checks reflects the later period.
                    Query &= "     `Ocorrencia` = '" & Ocorrencia & "', " & vbNewLine
                    Query &= "     `dias_apurado` = " & Dias_apurado & ", " & vbNewLine
                    Query &= "     `Consumo_apurado_propor` = " & Replace(Consumo_apurado_propor, ",", ".") & vbNewLine
                    Query &= " WHERE `cons_id`  = " & Cons_id & " "
                    Query &= " AND `unid_id` = " & Unid_id & " "
                    Query &= " AND `zona` = '" & Zona & "'"
                    Query &= " AND `livro` = '" & Livro & "'"
                    Query &= " AND `conta` = '" & Conta & "'"
                    Query &= " AND `mesano` = " & AnoMesFat & ""

                    ' EXECUTAR
                    objExecAtualizaBancoDados.QUERY_NAME = Query
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    ' EXECUTADO
                    BarraProgresso(ProgressBarF, lblPrecF, lblInfoF, 1, 0, "")
                Next
            End If

            Me.lblInfoF.Text = "Consumo Faturado 09/2021 a 12/2021.... "
            Me.lblInfoF.Refresh()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Consumo_Apurado", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Final step: it reads every row for the month, derives the target and the achieved reduction
    ''' from the two 30-day figures, decides participation, and writes all three back to the same
    ''' row.
    ''' </summary>
    Private Sub Meta_Reducao()
        Dim Query As String
        Dim AnoMesFat As String

        Dim Zona As String
        Dim Livro As String
        Dim Conta As String
        Dim Cons_id As Long
        Dim Unid_id As Long
        Dim Consumo_faturado As Double
        Dim Consumo_referencia_propor As Double
        Dim Consumo_apurado_propor As Double

        Dim Meta_reducao_mensal As Double
        Dim Reducao_apurada As Double

        Dim Ocorrencia As Integer

        Dim strParticipa As String
        Dim Consumo_Ref As Double
        Dim Consumo_Apurado As Double
        Dim Data_SGM As Date

        Try
            Me.lblInfoF.Text = "Calculando a Meta"
            Me.lblInfoF.Refresh()

            AnoMesFat = Support.Format(Me.dtpFaturas.Value, "YYYYMM")

            Query = ""
            Query &= "SELECT *"
            Query &= "  FROM `meta_desconto` " & vbNewLine
            Query &= " WHERE `mesano` = " & AnoMesFat & ""
            ' The rows are processed in account order, which also fixes the order in which the
            ' progress bar advances.
            Query &= " ORDER BY `conta`   "
            objAtualizaBancoDados.QUERY_NAME = Query
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                BarraProgresso(ProgressBarF, lblPrecF, lblInfoF, 0, dt.Rows.Count, "")
                For Each dr As DataRow In dt.Rows


                    strParticipa = ""
                    Ocorrencia = 0
                    ' Resetting per row keeps one row's values from carrying into the next when a
                    ' column is null.
                    Data_SGM = CDate("1900-01-01")

                    Zona = IIf(IsDBNull(dr("zona")), "", dr("zona"))
                    Livro = IIf(IsDBNull(dr("livro")), "", dr("livro"))
                    Conta = IIf(IsDBNull(dr("conta")), "", dr("conta"))
                    Cons_id = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                    Unid_id = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                    Ocorrencia = IIf(IsDBNull(dr("ocorrencia")), 0, dr("ocorrencia"))  ' OCORRENCIA
                    ' A null connection date becomes 1900-01-01, which falls before the cutoff and
                    ' so does not by itself exclude the row.
                    Data_SGM = IIf(IsDBNull(dr("data_ligacao")), "1900-01-01", dr("data_ligacao"))  'DATA DA LIGACAO
                    Consumo_Ref = IIf(IsDBNull(dr("Consumo_referencia_propor")), 0, dr("Consumo_referencia_propor"))
                    Consumo_Apurado = IIf(IsDBNull(dr("Consumo_apurado_propor")), 0, dr("Consumo_apurado_propor"))

                    ' The monthly target is 10% of the reference: a reference of 300 gives a
                    ' target of 30.
                    Meta_reducao_mensal = Arredondar((Consumo_Ref * 10) / 100, 2)

                    ' Reduction is reference minus achieved: 300 - 280 = 20; if the achieved
                    ' figure is 320 the result is -20, which is then clamped to 0.
                    Reducao_apurada = Consumo_Ref - Consumo_Apurado

                    If Reducao_apurada < 0 Then
                        Reducao_apurada = 0
                    End If

                    ' A row is marked N if Ocorrencia is above zero or the unit was connected
                    ' after 30/09/2020; only rows that pass both checks are marked S.
                    If Ocorrencia > 0 Then
                        strParticipa = "N"
                    ElseIf Data_SGM > CDate("30/09/2020") Then
                        strParticipa = "N"
                    Else
                        strParticipa = "S"
                    End If

                    Query = ""
                    Query &= "UPDATE `meta_desconto` "
                    Query &= " SET `Meta_reducao_mensal` = " & Replace(Meta_reducao_mensal, ",", ".") & "," & vbNewLine
                    Query &= "     `Reducao_mensal_apurada` = " & Replace(Reducao_apurada, ",", ".") & "," & vbNewLine
                    Query &= "     `Participa` = '" & strParticipa & "'" & vbNewLine
                    Query &= " WHERE `cons_id`  = " & Cons_id & " "
                    Query &= " AND `unid_id` = " & Unid_id & " "
                    Query &= " AND `zona` = '" & Zona & "'"
                    Query &= " AND `livro` = '" & Livro & "'"
                    Query &= " AND `conta` = '" & Conta & "'"
                    Query &= " AND `mesano` = " & AnoMesFat & ""

                    ' EXECUTAR
                    objAtualizaBancoDados.QUERY_NAME = Query
                    ' Here the update goes through the reading pair, since no query result is
                    ' pending while the loop runs over dt.
                    repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
                    ' EXECUTADO
                    BarraProgresso(ProgressBarF, lblPrecF, lblInfoF, 1, 0, "")
                Next
            End If

            ' This message is shown after the loop ends, including when the month had no rows to
            ' process.
            MsgBox("Meta de redução gerada com sucesso.", vbInformation, "Mensagem do Sistema")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Meta_Reducao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
