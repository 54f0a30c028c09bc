' Builds a monthly report of unbilled revenue, in kWh, kW and overrun kW, per consumer class, and
' its per-class totals. Load seeds two month pickers from the "mes.ano.faturamento" setting, sets
' the working table names and fills the class list. cmdProcessar_Click then runs a fixed sequence
' with the controls disabled: CriaTabelaTemporaria, RelatorioPaisagemPadraoColunas, MontaTabela,
' TotalizaRendaNaoFatura, and finally the print handler. TotalizaRendaNaoFatura reads the table
' named in istrTabela, groups it by month and class, and rewrites that month's rows in the
' matching "_total" table. LigDes also records the chosen report type in TipoRel, which other code
' reads.
Option Explicit On

Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop.Util
Imports System.Drawing.Printing
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmRelRendaNaoFaturadaNovo
    Inherits System.Windows.Forms.Form

    'Objetos globais

    Private istrNomClass As Object
    ''' <summary>
    ''' These Object fields, together with istrNomClass, are passed by position to
    ''' RelatorioPaisagemPadraoColunas in cmdProcessar_Click; this file only reads them.
    ''' </summary>
    Private istrNomClass_Contabilidade_itens As Object
    Private istrCondicao As Object
    Private istrCondicao_Contabilidade As Object
    Private istrCondicao_Contabilidade_itens As Object

    ''' <summary>
    ''' Runs the whole report. Each later step depends on the one before, and the controls stay
    ''' disabled until the sequence ends or fails.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click

        Dim i_uf As String

        Try

            ' A spreadsheet path is required only when spreadsheet output is ticked. The check
            ' runs before anything is disabled, so leaving here needs no re-enable.
            If chkPlanilha.Checked = True Then
                If txtArquivo.Text = "" Then
                    MsgBox("Para geração da planilha e necessário informar o local onde será salvo.", MsgBoxStyle.Information, "Geração de Planilha da Contabilização")
                    cmdArquivo.Focus()
                    Exit Sub
                End If
            End If

            ' Disables the inputs so the period or options cannot change mid-run. It also
            ' refreshes TipoRel from the option buttons.
            Call LigDes(False)

            ' If the temporary table cannot be created, the report, the totals and printing are
            ' all skipped. Only the re-enable below still runs.
            If CriaTabelaTemporaria() Then

                'Chama prodecimento de criação do total cadastrado
                Call RelatorioPaisagemPadraoColunas(istrTamCol, istrCabec, istrTemp, istrBranco, istrNomClass, istrCondicao, 0, istrCondicao_Contabilidade, istrCondicao_Contabilidade_itens, istrNomClass_Contabilidade_itens)

                ' Totals are computed only when MontaTabela succeeds. Printing is still triggered
                ' either way.
                If MontaTabela(istrTabela_Plan) Then
                    Call TotalizaRendaNaoFatura()
                End If

                'Processamento concluído
                Call cmdImprimir_Click(cmdImprimir, New System.EventArgs())

            End If

            ' Re-enabling here and in the Catch keeps the form from being left locked. Errors
            ' raised inside TotalizaRendaNaoFatura are handled there and never reach this Catch.
            Call LigDes(True)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: cmdProcessar_Click",
                           "Aviso de Erro",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
            Call LigDes(True)
        End Try


    End Sub


    ''' <summary>
    ''' Esc closes the form and Enter is handed to TabEnter; every other key passes through
    ''' unchanged.
    ''' </summary>
    Private Sub frmRelRendaNaoFaturadaNovo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 27 Then
                Me.Close()
            Else
                If KeyAscii = 13 Then
                    Call TabEnter(KeyAscii, eventArgs)
                End If
            End If

            ' KeyAscii is written back so any change TabEnter made to it reaches the control. A
            ' value of 0 marks the key as consumed, so it is suppressed.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: frmRelRendaNaoFaturadaNovo_KeyPress",
                           "Aviso de Erro",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try


    End Sub


    Private Sub frmRelRendaNaoFaturadaNovo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        Dim imes, iano As Object

        Try

            ' The setting is read as "MM/yyyy", matching the Mid offsets below. Prefixing "01/"
            ' gives the first day of that month, and how the string is parsed depends on the
            ' machine's date format.
            dtpMesAno.Value = "01/" & GetConfig("mes.ano.faturamento", , , "")

            Dim imesano As Object = GetConfig("mes.ano.faturamento", , , "")
            imes = Mid(imesano, 1, 2)
            iano = Mid(imesano, 4, 4)

            ' Moves to the next month for the second picker. Mid returns a String, so late binding
            ' turns "03" + 1 into 4. For example, "03/2024" gives "01/4/2024", and "12/2023" rolls
            ' over to "01/01/2024".
            imes = imes + 1

            If imes = 13 Then
                imes = "01"
                iano = iano + 1
            End If

            dtpMesAnoReverso.Value = "01/" & imes & "/" & iano


            ' istrTabela is the source table for TotalizaRendaNaoFatura, and "_total" is appended
            ' to it to name the totals table.
            istrTabela = "temp_relrendnaofaturnovo"
            istrTabelaAUX = "AUX_REL_RENDA_NAOFATURADA"

            istrTabela_REVERSO = "temp_relrendnaofaturnovo_reverso"
            istrTabelaAUX_REVERSO = "AUX_REL_RENDA_NAOFATURADA_reverso"

            Call CarregaClasses(lsvClasses)

            ' The spreadsheet path controls start hidden.
            Label1.Visible = False
            cmdArquivo.Visible = False
            txtArquivo.Visible = False

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: frmRelRendaNaoFaturadaNovo_Load",
                           "Aviso de Erro",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try


    End Sub


    ''' <summary>
    ''' Enables or disables the form's inputs together. Only the report-type option that is not
    ''' selected gets toggled; the selected one stays enabled and checked.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)

        Try

            dtpMesAno.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo
            cmdProcessar.Enabled = ablnModo

            chkGrupoA.Enabled = ablnModo
            chkGrupoB.Enabled = ablnModo
            chkConsProp.Enabled = ablnModo
            chkAbrePoderesPublicos.Enabled = ablnModo

            If optAnalitico.Checked = True Then
                optSintetico.Enabled = ablnModo
                optAnalitico.Checked = True

                ' TipoRel is 0 for analytic and 1 for synthetic. If neither option is checked,
                ' TipoRel keeps its previous value.
                TipoRel = 0

            ElseIf optSintetico.Checked = True Then
                optAnalitico.Enabled = ablnModo
                optSintetico.Checked = True

                TipoRel = 1
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: LigDes",
                           "Aviso de Erro",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Checks or unchecks every class in lsvClasses to match chktodos. The Short counter limits
    ''' this to 32767 items.
    ''' </summary>
    Private Sub chktodos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chktodos.CheckedChanged

        Try

            Dim it As Short = 0

            If chktodos.Checked = True Then
                For it = 0 To lsvClasses.Items.Count - 1
                    lsvClasses.Items(it).Checked = True
                Next
            ElseIf chktodos.Checked = False Then
                For it = 0 To lsvClasses.Items.Count - 1
                    lsvClasses.Items(it).Checked = False
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: LigDes",
                           "Aviso de Erro",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Recomputes the per-class totals for the month in dtpMesAno and writes one row per class into
    ''' the "_total" table.
    ''' </summary>
    Private Sub TotalizaRendaNaoFatura()

        Dim inumero As Integer
        Dim istrnmclasse, istrclasse As String

        Dim iQTD_KWH_FAT, iVLR_KWH_FAT, iBAN_KWH_FAT As Double
        Dim iQTD_KW_FAT, iVLRKW_FAT As Double
        Dim iQTD_KWU_FAT, iVLRKWU_FAT As Double

        Dim iQTD_KWH_NAOFAT, iVLR_KWH_NAOFAT, iBAN_KWH_NAOFAT As Double
        Dim iQTD_KW_NAOFAT, iVLRKW_NAOFAT As Double
        Dim iQTD_KWU_NAOFAT, iVLRKWU_NAOFAT As Double

        Dim istrSQL As String

        Try

            Me.Cursor = Cursors.WaitCursor

            lblInfo.Text = " Totalizando a renda não faturada, aguarde... "
            lblInfo.Refresh()


            'EXCLUINDO AS INFORMAÇÕES DA TABELA TOTAL, NO PERÍODO INFORMADO...
            istrSQL = ""
            ' The month's existing totals are deleted first, so rerunning the same month replaces
            ' its rows instead of duplicating them. anomes is compared as an unquoted number, e.g.
            ' March 2024 becomes 202403.
            istrSQL = "DELETE FROM `" + istrTabela + "_total` WHERE `anomes` = " + VB6.Format(dtpMesAno.Value, "yyyyMM") + " "
            objExecAtualizaBancoDados.QUERY_NAME = istrSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            'CARREGANDO OS DADOS A SEREM TOTALIZADOS...
            istrSQL = ""
            istrSQL = istrSQL + "  SELECT `anomes`, " + vbNewLine
            ' When the box is ticked, each class name keeps its own group. Otherwise every name
            ' containing 'PODER PÚBLICO' is merged into one group, and MIN(classe) picks the
            ' lowest class code among the merged names.
            If chkAbrePoderesPublicos.CheckState = CheckState.Checked Then
                istrSQL = istrSQL + "      `nmclasse`, MIN(`classe`) `classe`, " + vbNewLine
            Else
                istrSQL = istrSQL + "      IF(INSTR(`nmclasse`,'PODER PÚBLICO')>0,'PODER PÚBLICO',`nmclasse`) `nmclasse`, MIN(`classe`) `classe`," + vbNewLine
            End If
            istrSQL = istrSQL + "          SUM(`qtd_kwh`)     `qtd_kwh`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`qtd_kwh_nao`) `qtd_kwh_nao`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`vlr_kwh`)     `vlr_kwh`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`vlr_kwh_nao`) `vlr_kwh_nao`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`ban_kwh`)     `ban_kwh`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`ban_kwh_nao`) `ban_kwh_nao`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`qtd_kw`)      `qtd_kw`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`qtd_kw_nao`)  `qtd_kw_nao`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`vlrkw`)       `vlrkw`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`vlr_kw_nao`)  `vlr_kw_nao`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`qtd_kwu`)     `qtd_kwu`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`qtd_kwu_nao`) `qtd_kwu_nao`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`vlrkwu`)      `vlrkwu`," + vbNewLine
            istrSQL = istrSQL + "          SUM(`vlr_kwu_nao`) `vlr_kwu_nao`" + vbNewLine
            istrSQL = istrSQL + "    FROM `" + istrTabela + "` " + vbNewLine
            istrSQL = istrSQL + "   WHERE `anomes` = " + VB6.Format(dtpMesAno.Value, "yyyyMM") + " " + vbNewLine
            ' Groups by the first two select columns: the month and the class name, possibly
            ' already rewritten by the IF above.
            istrSQL = istrSQL + "GROUP BY 1, 2 "

            objAtualizaBancoDados.QUERY_NAME = istrSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With no source rows, nothing is inserted, and the month is left with no totals
            ' because the delete has already run.
            If dt.Rows.Count > 0 Then

                ' Starts the progress bar at 0 out of the row count. Each inserted row then
                ' advances it by 1.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " Totalizando ")

                For Each dr As DataRow In dt.Rows

                    ' VARIAVEIS LINHA DE CORPO

                    inumero = IIf(IsDBNull(dr("anomes")) = True, 0, dr("anomes"))
                    ' A NULL name or code becomes 0, which the String variable holds as "0".
                    istrnmclasse = IIf(IsDBNull(dr("nmclasse")) = True, 0, dr("nmclasse"))
                    istrclasse = IIf(IsDBNull(dr("classe")) = True, 0, dr("classe"))


                    ' NULL sums, from groups whose values are all NULL, are stored as 0.
                    iQTD_KWH_FAT = IIf(IsDBNull(dr("qtd_kwh")) = True, 0, dr("qtd_kwh"))
                    iVLR_KWH_FAT = IIf(IsDBNull(dr("vlr_kwh")) = True, 0, dr("vlr_kwh"))
                    iBAN_KWH_FAT = IIf(IsDBNull(dr("ban_kwh")) = True, 0, dr("ban_kwh"))

                    iQTD_KW_FAT = IIf(IsDBNull(dr("qtd_kw")) = True, 0, dr("qtd_kw"))
                    iVLRKW_FAT = IIf(IsDBNull(dr("vlrkw")) = True, 0, dr("vlrkw"))

                    iQTD_KWU_FAT = IIf(IsDBNull(dr("qtd_kwu")) = True, 0, dr("qtd_kwu"))
                    iVLRKWU_FAT = IIf(IsDBNull(dr("vlrkwu")) = True, 0, dr("vlrkwu"))

                    iQTD_KWH_NAOFAT = IIf(IsDBNull(dr("qtd_kwh_nao")) = True, 0, dr("qtd_kwh_nao"))
                    iVLR_KWH_NAOFAT = IIf(IsDBNull(dr("vlr_kwh_nao")) = True, 0, dr("vlr_kwh_nao"))
                    iBAN_KWH_NAOFAT = IIf(IsDBNull(dr("ban_kwh_nao")) = True, 0, dr("ban_kwh_nao"))

                    iQTD_KW_NAOFAT = IIf(IsDBNull(dr("qtd_kw_nao")) = True, 0, dr("qtd_kw_nao"))
                    iVLRKW_NAOFAT = IIf(IsDBNull(dr("vlr_kw_nao")) = True, 0, dr("vlr_kw_nao"))

                    iQTD_KWU_NAOFAT = IIf(IsDBNull(dr("qtd_kwu_nao")) = True, 0, dr("qtd_kwu_nao"))
                    iVLRKWU_NAOFAT = IIf(IsDBNull(dr("vlr_kwu_nao")) = True, 0, dr("vlr_kwu_nao"))

                    'Gravando as informações na tabela de TOTAL
                    istrSQL = ""
                    istrSQL = istrSQL + "INSERT INTO `" + istrTabela + "_total` ("
                    ' Columns alternate billed and unbilled in the same order as the VALUES list
                    ' below. The grouped classe value goes into codclasse.
                    istrSQL = istrSQL + "`anomes`,`nmclasse`,`codclasse`,"
                    istrSQL = istrSQL + "`qtd_kwh`,`qtd_kwh_nao`,`vlr_kwh`,`vlr_kwh_nao`,`ban_kwh`,`ban_kwh_nao`,"
                    istrSQL = istrSQL + "`qtd_kw`,`qtd_kw_nao`,`vlrkw`,`vlr_kw_nao`,"
                    istrSQL = istrSQL + "`qtd_kwu`,`qtd_kwu_nao`,`vlrkwu`,`vlr_kwu_nao`) VALUES ("
                    ' The month is written unquoted as a number, e.g. 202403.
                    istrSQL = istrSQL & inumero & ","
                    ' Backslashes are doubled and single quotes are doubled so the name survives
                    ' inside the quoted SQL literal. For example, O'X becomes 'O''X'.
                    istrSQL = istrSQL + "'" + Replace(Replace(istrnmclasse, "\", "\\"), "'", "''") + "',"
                    istrSQL = istrSQL + "'" + Replace(Replace(istrclasse, "\", "\\"), "'", "''") + "',"

                    'Kilowatt-hora
                    istrSQL = istrSQL + Replace(iQTD_KWH_FAT, ",", ".") + ","
                    ' Each Double is turned into text using the current culture. Under a
                    ' comma-decimal culture 1234.5 becomes "1234,5", which would split the SQL
                    ' value in two, so the comma is replaced with a dot.
                    istrSQL = istrSQL + Replace(iQTD_KWH_NAOFAT, ",", ".") + ","

                    istrSQL = istrSQL + Replace(iVLR_KWH_FAT, ",", ".") + ","
                    istrSQL = istrSQL + Replace(iVLR_KWH_NAOFAT, ",", ".") + ","

                    istrSQL = istrSQL + Replace(iBAN_KWH_FAT, ",", ".") + ","
                    istrSQL = istrSQL + Replace(iBAN_KWH_NAOFAT, ",", ".") + ","

                    'Kilowatt
                    istrSQL = istrSQL + Replace(iQTD_KW_FAT, ",", ".") + ","
                    istrSQL = istrSQL + Replace(iQTD_KW_NAOFAT, ",", ".") + ","

                    istrSQL = istrSQL + Replace(iVLRKW_FAT, ",", ".") + ","
                    istrSQL = istrSQL + Replace(iVLRKW_NAOFAT, ",", ".") + ","

                    'Kilowatt-ultrapassagem
                    istrSQL = istrSQL + Replace(iQTD_KWU_FAT, ",", ".") + ","
                    istrSQL = istrSQL + Replace(iQTD_KWU_NAOFAT, ",", ".") + ","

                    istrSQL = istrSQL + Replace(iVLRKWU_FAT, ",", ".") + ","
                    istrSQL = istrSQL + Replace(iVLRKWU_NAOFAT, ",", ".") + ")"

                    objExecAtualizaBancoDados.QUERY_NAME = istrSQL
                    ' Each group is sent as its own INSERT. A failure stops the loop, leaving the
                    ' rows inserted so far in place.
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Totalizando ")

                Next

            End If


        Catch ex As Exception
            ' The error is reported but not rethrown, so cmdProcessar_Click carries on to
            ' printing.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: TotalizaRendaNaoFatura",
                           "Aviso de Erro",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try

    End Sub

End Class
