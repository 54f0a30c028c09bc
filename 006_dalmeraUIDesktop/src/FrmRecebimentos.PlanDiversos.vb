' Part of the receipts form that exports rows from an items table into an Excel worksheet,
' rebuilds two MySQL scratch tables, and reads one of them back to flag codes. sGeraPlanDiversos
' reads every row of the table named by istrTabela plus the suffix "_itens" and writes one
' worksheet row per record under a fixed header. sCriaTabelaAuxiliar drops and recreates
' Temp_Diferenca and Temp_Codigos, so both start empty on each call. fRetornaCodigosNaoCadastrados
' reads temp_codigos, sets the form-level flag bRelCodigos, and copies each row into
' dt_Relatorio_5. These methods depend on form state initialised elsewhere, such as ExcelPlanilha,
' istrTabela, objAtualizaBancoDados and dt_Relatorio_5.
Imports System.ComponentModel
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.Office.Interop

Partial Class FrmRecebimentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the open worksheet ExcelPlanilha with the contents of the items table. Many of the
    ''' locals declared below are never used by this method.
    ''' </summary>
    Private Sub sGeraPlanDiversos()

        Dim dtTotRec As New DataTable
        Dim dtTotChqDev As New DataTable
        Dim dtTotPend As New DataTable
        Dim tab_periodo As DataTable
        Dim dtrUltReg As DataRow
        Dim varUltReg As String
        Dim vTemReg As Boolean
        Dim vTemData As Boolean
        Dim strMesAno As String
        Dim wstrTransAnterior As String

        Dim dt_item_serv As New DataTable
        Dim dt_item_serv_recbtos As DataTable
        Dim entTempRecbtos As New entidadeTempRecbtos
        Dim repTempRecbtos As New repositorioTempRecbtos
        Dim entTempRecbtosItensContabilidade As New entidadeTempRecbtosItensContabilidade
        Dim repTempRecbtosItensContabilidade As New repositorioTempRecbtosItensContabilidade
        Dim strQuery As String
        Dim nCompetencia As Integer
        Dim vtipodoc As String
        Dim vdatapag As String
        Dim vNumNf As String
        Dim vCodigo As Integer
        Dim i As Integer
        Dim vDescricao As String
        Dim aCursor As String
        Dim vNomeRel As String
        Dim TabPeriodo As String
        Dim vFirst As String
        Dim vLast As String
        Dim vTa As String
        Dim vLivro As String
        Dim vBanco As String
        Dim vConta As String
        Dim vClasse As String
        Dim vzona As String
        Dim vmesano As String
        Dim vnumopecredito As String
        Dim vipc As Integer
        Dim vISS As Double
        Dim vImpRetidos As Double
        Dim vvalor As Double
        Dim vtotal As Double
        Dim vMatricula As String
        Dim intCol As Integer
        Try

            ' Row 1 holds the header. The counter is incremented before each record is written, so
            ' data starts at row 2; for example, the third record lands in row 4.
            i = 1

            ExcelPlanilha.Cells.Item(i, 1).Value = "TIPO"
            ExcelPlanilha.Cells.Item(i, 2).Value = "DATAPAG"
            ExcelPlanilha.Cells.Item(i, 3).Value = "CODIGO"
            ExcelPlanilha.Cells.Item(i, 4).Value = "VALOR"
            ExcelPlanilha.Cells.Item(i, 5).Value = "ID_BANCO"
            ExcelPlanilha.Cells.Item(i, 6).Value = "TA"
            ExcelPlanilha.Cells.Item(i, 7).Value = "ZONA"
            ExcelPlanilha.Cells.Item(i, 8).Value = "LIVRO"
            ExcelPlanilha.Cells.Item(i, 9).Value = "CONTA"
            ExcelPlanilha.Cells.Item(i, 10).Value = "CLASSE"
            ExcelPlanilha.Cells.Item(i, 11).Value = "NOME"
            ExcelPlanilha.Cells.Item(i, 12).Value = "MESANO"
            ExcelPlanilha.Cells.Item(i, 13).Value = "MATRICULA"

            vvalor = 0
            vtotal = 0

            intCol = 0

            ' The table name is built by concatenating istrTabela with "_itens". If istrTabela is
            ' "recb", the query reads recb_itens.
            strQuery = "SELECT *  FROM " & istrTabela & "_itens "
            entTempRecbtosItensContabilidade.TABLE = strQuery
            dt_item_serv_recbtos = repTempRecbtosItensContabilidade.Execute_2(entTempRecbtosItensContabilidade)
            ' When the query returns no rows, the sheet keeps only the header and the progress bar
            ' and label are not touched.
            If dt_item_serv_recbtos.Rows.Count > 0 Then
                lblInfo.Text = "Populando a planilha com os dados...Aguarde !"
                ' BarraProgresso is first called with 0 and the row count. Then, after each row is
                ' written, it is called again with 1 and 0.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt_item_serv_recbtos.Rows.Count, "")

                For Each dtrUltReg In dt_item_serv_recbtos.Rows
                    i = i + 1
                    ' A NULL value becomes 0 in every column except ID_BANCO and TA, which become
                    ' an empty string. NOME and MESANO also fall back to 0. IIf evaluates both
                    ' branches, which is harmless here because reading a DBNull item does not
                    ' throw.
                    ExcelPlanilha.Cells.Item(i, 1).Value = IIf(IsDBNull(dtrUltReg.Item("TIPO")) = True, 0, dtrUltReg.Item("TIPO"))
                    ExcelPlanilha.Cells.Item(i, 2).Value = IIf(IsDBNull(dtrUltReg.Item("DATAPAG")) = True, 0, dtrUltReg.Item("DATAPAG"))
                    ExcelPlanilha.Cells.Item(i, 3).Value = IIf(IsDBNull(dtrUltReg.Item("CODIGO")) = True, 0, dtrUltReg.Item("CODIGO"))
                    ExcelPlanilha.Cells.Item(i, 4).Value = IIf(IsDBNull(dtrUltReg.Item("VALOR")) = True, 0, dtrUltReg.Item("VALOR"))
                    ExcelPlanilha.Cells.Item(i, 5).Value = IIf(IsDBNull(dtrUltReg.Item("ID_BANCO")) = True, "", dtrUltReg.Item("ID_BANCO"))
                    ExcelPlanilha.Cells.Item(i, 6).Value = IIf(IsDBNull(dtrUltReg.Item("TA")) = True, "", dtrUltReg.Item("TA"))
                    ExcelPlanilha.Cells.Item(i, 7).Value = IIf(IsDBNull(dtrUltReg.Item("ZONA")) = True, 0, dtrUltReg.Item("ZONA"))
                    ExcelPlanilha.Cells.Item(i, 8).Value = IIf(IsDBNull(dtrUltReg.Item("LIVRO")) = True, 0, dtrUltReg.Item("LIVRO"))
                    ExcelPlanilha.Cells.Item(i, 9).Value = IIf(IsDBNull(dtrUltReg.Item("CONTA")) = True, 0, dtrUltReg.Item("CONTA"))
                    ExcelPlanilha.Cells.Item(i, 10).Value = IIf(IsDBNull(dtrUltReg.Item("CLASSE")) = True, 0, dtrUltReg.Item("CLASSE"))
                    ExcelPlanilha.Cells.Item(i, 11).Value = IIf(IsDBNull(dtrUltReg.Item("NOME")) = True, 0, dtrUltReg.Item("NOME"))
                    ExcelPlanilha.Cells.Item(i, 12).Value = IIf(IsDBNull(dtrUltReg.Item("MESANO")) = True, 0, dtrUltReg.Item("MESANO"))
                    ExcelPlanilha.Cells.Item(i, 13).Value = IIf(IsDBNull(dtrUltReg.Item("MATRICULA")) = True, 0, dtrUltReg.Item("MATRICULA"))

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next
            End If

        Catch ex As Exception
            ' Any failure stops the export at the current row. Rows already written stay in the
            ' sheet, and the error text comes from Err.Description rather than from ex.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sGeraPlanDiversos" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Recreates the two scratch tables from scratch. Because each CREATE follows a DROP, any rows
    ''' left from an earlier run are discarded, and IF NOT EXISTS never finds an existing table.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Dim wQuery As String
        Try

            wQuery = ""

            wQuery = "DROP TABLE IF EXISTS `Temp_Diferenca`"

            objAtualizaBancoDados.QUERY_NAME = wQuery

            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            wQuery = ""

            wQuery = wQuery & "CREATE TABLE IF NOT EXISTS `Temp_Diferenca` ( " & vbNewLine

            wQuery = wQuery & " `numnf`    VARCHAR(10) DEFAULT NULL, " & vbNewLine
            wQuery = wQuery & " `valor`         DECIMAL(14,2) DEFAULT NULL,        " & vbNewLine

            ' The composite key rejects a second insert with the same numnf and valor pair. In
            ' MySQL, primary key columns are implicitly NOT NULL, despite the DEFAULT NULL
            ' declarations.
            wQuery = wQuery & "  PRIMARY KEY  (`numnf`,`valor`) " & vbNewLine
            wQuery = wQuery & ") ENGINE=InnoDB DEFAULT CHARSET=latin1; "

            objAtualizaBancoDados.QUERY_NAME = wQuery

            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            wQuery = ""

            wQuery = "DROP TABLE IF EXISTS `Temp_Codigos`"

            objAtualizaBancoDados.QUERY_NAME = wQuery

            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            wQuery = ""

            wQuery = wQuery & "CREATE TABLE IF NOT EXISTS `Temp_Codigos` ( " & vbNewLine

            wQuery = wQuery & " `numcodigo`    VARCHAR(10) DEFAULT NULL, " & vbNewLine
            wQuery = wQuery & " `numnf`    VARCHAR(10) DEFAULT NULL, " & vbNewLine
            wQuery = wQuery & " `mesano`    VARCHAR(10) DEFAULT NULL, " & vbNewLine
            wQuery = wQuery & " `ZLC`    VARCHAR(20) DEFAULT NULL, " & vbNewLine

            ' All four columns form the key, so the same code can be stored once for each
            ' combination of numnf, mesano and ZLC.
            wQuery = wQuery & "  PRIMARY KEY  (`numcodigo`,numnf, mesano, ZLC) " & vbNewLine
            wQuery = wQuery & ") ENGINE=InnoDB DEFAULT CHARSET=latin1; "

            objAtualizaBancoDados.QUERY_NAME = wQuery

            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

        Catch ex As Exception
            ' The statements run in order, so a failure skips every later one. For example, if the
            ' first DROP fails, neither table is created.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the codes collected in temp_codigos and appends them to dt_Relatorio_5 for reporting.
    ''' It uses its own entity and repository instances rather than the form-level
    ''' objAtualizaBancoDados.
    ''' </summary>
    Private Sub fRetornaCodigosNaoCadastrados()


        Dim wQuery As String
        Dim dtResultado As DataTable
        Dim vDescricao As String
        Dim vNumNf As String
        Dim vValor As String
        Dim vSigla As String
        Dim entAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repAtualizaBancoDados As New repositorioAtualizaBancoDados


        ' The catch block is empty, so a query failure shows nothing. If Consultar throws,
        ' bRelCodigos keeps whatever value it had before this call.
        Try

            wQuery = ""

            wQuery = wQuery & "SELECT * "
            wQuery = wQuery & "  FROM `temp_codigos` "

            entAtualizaBancoDados.QUERY_NAME = wQuery

            dtResultado = repAtualizaBancoDados.Consultar(entAtualizaBancoDados)
            ' The flag is reset before checking, so a true value from an earlier run does not
            ' survive an empty result.
            bRelCodigos = False
            If dtResultado.Rows.Count > 0 Then
                bRelCodigos = True
                ' The warning is shown once, whatever the number of rows found.
                MsgBox("Existe(m) código(s) que estão na ItensServ, porem NÂO Existe(m) na tabela Codigos, favor verifique ! ")

                For Each dtrUltReg As DataRow In dtResultado.Rows

                    ' Values are added positionally in the order numcodigo, numnf, mesano, ZLC, so
                    ' dt_Relatorio_5 must have four columns in that order. NULLs become 0. Rows
                    ' are appended to whatever the table already holds, because it is not cleared
                    ' here.
                    dt_Relatorio_5.Rows.Add(IIf(IsDBNull(dtrUltReg.Item("numcodigo")) = True, 0, dtrUltReg.Item("numcodigo")),
                                               IIf(IsDBNull(dtrUltReg.Item("numnf")) = True, 0, dtrUltReg.Item("numnf")),
                                               IIf(IsDBNull(dtrUltReg.Item("mesano")) = True, 0, dtrUltReg.Item("mesano")),
                                               IIf(IsDBNull(dtrUltReg.Item("ZLC")) = True, 0, dtrUltReg.Item("ZLC"))
                                               )

                Next
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
