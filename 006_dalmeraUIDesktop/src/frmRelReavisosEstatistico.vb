' Builds a per-bairro statistical report of reaviso records for one month and prints it as three
' Crystal Reports. On print, the form reads the month's concorte rows and nf rows, each
' left-joined to uc_faturamento. It adds counts and amounts per bairro into the grids mfgDados and
' mfgUnidades, appends a TOTAL row to each grid, and writes every other row into three temporary
' AUX_REL_REAVISO_ESTATISTICO tables. The load handler creates those tables and the close handler
' drops them. lPrint then reads each table back into a DataSet and shows it modally, with the
' period, a text of the chosen filters and the current time as parameters. Checkbox handlers
' re-check a partner box when one is cleared, and the month picker derives the base date that
' splits overdue items from items still to fall due.
Option Strict Off
Option Explicit On
Imports System.Data
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL

''' <summary>
''' Form whose two grids serve as the working area for the totals. The grids are filled in memory
''' first, and only their finished rows reach the database tables that the reports read.
''' </summary>
Friend Class frmRelReavisosEstatistico
	Inherits System.Windows.Forms.Form
	Dim istrTam, istrTaC, istrCab, istrTab As String
	''' <summary>
	''' Receive the company details from ModuloGlobal.sDadosEmpresa just before the reports are
	''' printed.
	''' </summary>
	Dim sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa As String
	Dim sBairroEmpresa, sFoneEmpresa, sWebEmpresa As String
    ''' <summary>
    ''' Byte array handed to the same sDadosEmpresa call together with the company text fields.
    ''' </summary>
    Dim Limagem() As Byte
    ''' <summary>
    ''' Query pair: QUERY_NAME holds SELECT text and Consultar returns a DataTable. The pair is
    ''' reused for every read, so each read must set QUERY_NAME before calling Consultar.
    ''' </summary>
    Dim objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Result of the concorte query in cmdImprimir; dt2 holds the nf query and dt3 the group table
    ''' read back by lPrint.
    ''' </summary>
    Dim dt As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable
    ''' <summary>
    ''' Command pair used with Execute for the DELETE, INSERT, CREATE and DROP statements, kept
    ''' apart from the query pair used for reads.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Report name that cmdImprimir sets before each lPrint call; lPrint receives it as its
    ''' argument.
    ''' </summary>
    Dim sNomeRelatorio As String
    ''' <summary>
    ''' Summary of the checked filters built by sCarregaSitucaoGrupo, for example "Situação atual da
    ''' U.C.(Ligados) - Grupo (A)", and copied into sSituacao.
    ''' </summary>
    Dim lstrAuxSituacao As String
    Dim sGrupo As String
    ''' <summary>
    ''' sPeriodo and sSituacao are passed to every report as the Periodo and Situacao parameters.
    ''' </summary>
    Dim sPeriodo As String
    Dim sSituacao As String
	''' <summary>
	''' Clearing Cortados while Desligados is also clear checks Ligados, so this box cannot leave
	''' all three of these state filters cleared. Setting Ligados to Checked raises Ligados' own
	''' handler, but that handler only acts on Unchecked, so the change does not cascade.
	''' </summary>
	Private Sub chkCortados_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCortados.CheckStateChanged
		
		On Error GoTo TrataErro
		If chkCortados.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			If chkDesligados.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkLigados.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		End If
		
		Exit Sub
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkCortados_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Same rule from the Desligados side: clearing it while Cortados is clear checks Ligados.
	''' </summary>
	Private Sub chkDesligados_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDesligados.CheckStateChanged
		
		On Error GoTo TrataErro
		If chkDesligados.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			If chkCortados.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkLigados.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		End If
		
		Exit Sub
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkDesligados_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Clearing group A checks group B, and chkGrupoB_CheckStateChanged does the reverse. Together
	''' they stop these boxes from both being cleared, which keeps the group part of the situation
	''' text and the group filter meaningful.
	''' </summary>
	Private Sub chkGrupoA_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoA.CheckStateChanged
		
		On Error GoTo TrataErro
		If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		Exit Sub
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkGrupoA_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub chkGrupoB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoB.CheckStateChanged
		
		On Error GoTo TrataErro
		If chkGrupoB.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		Exit Sub
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkGrupoB_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Clearing Ligados while Desligados is clear checks Cortados. chkDesativados has no handler,
	''' so its state is never changed by these rules.
	''' </summary>
	Private Sub chkLigados_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLigados.CheckStateChanged
		
		On Error GoTo TrataErro
		If chkLigados.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			If chkDesligados.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkCortados.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		End If
		
		Exit Sub
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkLigados_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Also reached from the Esc key through frmRelReavisosEstatistico_KeyPress.
	''' </summary>
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Runs the whole report in a fixed order: lock the controls, reset the grids, empty the aux
	''' tables, add up the concorte rows, add up the nf rows, write the TOTAL rows, copy the grid
	''' rows into the aux tables, and then print three reports. Each step reads what the step before
	''' it left in the grids or tables.
	''' </summary>
	Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        On Error GoTo TrataErro

        Me.Cursor = Cursors.WaitCursor

        ' Disabling comes first so that the filters cannot change mid-run. MontaGrade must run
        ' before any adding, because AdicionaGrade and AdicionaGradeUnidades add to whatever rows
        ' already exist.
        Call LigDes(False)
        Call MontaGrade()

        Dim lstrNumNF As String
		Dim lstrNumCONTA As String
		Dim lstrGrupo As String
		Dim lstrSit, lstrDat As String
		Dim ldatReav, ldatEntr, ldatPrazoReav, ldatCorte, ldatPag, ldatPrazo, ldatVenc As Date
		Dim dblValor As Double
		Dim dblNF As Double
		Dim lintReavisos, lintEntregues, lintNaoEntregues, lintSuspensos, lintPagosNoPrazo, lintPagosForaPrazo, lintPagosEntregues, lintPagosNaoEntregues As Integer
		Dim vntEmAbertoNaoEntregues, lintSuspensosPago, lintSuspensosEmAberto, lintVencidos, lintAVencer As Integer
		Dim i, z2 As Integer
		Dim dblVlrAux, dblVlrAux2 As Double
		Dim lblnOK As Boolean
		Dim ldatDataBase, ldatAuxMesAno As Date
		Dim lstrBairro As String
		
        Dim lstrSQL = ""

        ' Empties the three aux tables so rows from an earlier print on this form are not reported
        ' again. The tables themselves are created by sCriaTabelaAuxiliares during Load.
        lstrSQL = "Delete from AUX_REL_REAVISO_ESTATISTICO_QTDE"
        objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        lstrSQL = ""
        lstrSQL = "Delete from AUX_REL_REAVISO_ESTATISTICO_VLR"
        objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        lstrSQL = ""
        lstrSQL = "Delete from AUX_REL_REAVISO_ESTATISTICO_QTDE_VLR"
        objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


        ' Turns off repainting while thousands of cells may be written. Each grid gets Redraw back
        ' only inside its own totals block below.
        mfgDados.Redraw = False
        mfgUnidades.Redraw = False

        z2 = 0

        ' The base date comes from dtpBase, which dtpMesAno_ValueChanged sets. It decides whether
        ' an item counts as overdue or still to fall due.
        ldatDataBase = dtpBase.Value

        ldatAuxMesAno = "01/" & VB6.Format(dtpMesAno.Value, "mm/yyyy")

        ldatVenc = UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "mm/yyyy")

        lstrSQL = ""

        ' The LEFT JOIN keeps concorte rows that have no matching unit. Because the
        ' third-character ta test sits inside ON, rows whose third ta character is neither A nor B
        ' also get no join and fall back to 'não definido' and 'I'.
        lstrSQL = lstrSQL & "    SELECT `concorte`.`zona`, "
        lstrSQL = lstrSQL & "           `concorte`.`livro`, "
        lstrSQL = lstrSQL & "           `concorte`.`conta`, "
        lstrSQL = lstrSQL & "           `concorte`.`cons_id`, "
        lstrSQL = lstrSQL & "           `concorte`.`unid_id`, "
        lstrSQL = lstrSQL & "           `concorte`.`rota`, "
        lstrSQL = lstrSQL & "           `concorte`.`nome`, "
        lstrSQL = lstrSQL & "           `concorte`.`numnf`, "
        lstrSQL = lstrSQL & "           `concorte`.`mesano`, "
        lstrSQL = lstrSQL & "           `concorte`.`datareav`, "
        lstrSQL = lstrSQL & "           `concorte`.`prazoreav`, "
        lstrSQL = lstrSQL & "           `concorte`.`dataentrega`, "
        lstrSQL = lstrSQL & "           `concorte`.`datacorte`, "
        lstrSQL = lstrSQL & "           `concorte`.`datapag`, "
        lstrSQL = lstrSQL & "           `concorte`.`dataprazo`, "
        lstrSQL = lstrSQL & "           `concorte`.`datavenc`, "
        lstrSQL = lstrSQL & "           `concorte`.`medidor`, "
        lstrSQL = lstrSQL & "           `concorte`.`valor`, "
        lstrSQL = lstrSQL & "           `concorte`.`sit`, "
        lstrSQL = lstrSQL & "           IFNULL(`uc_faturamento`.`bairro`,'não definido') AS `bairro_uc`, "
        lstrSQL = lstrSQL & "           IFNULL(`uc_faturamento`.`situacao`,'I') AS `situacao_uc` "
        lstrSQL = lstrSQL & "      FROM `concorte` "
        lstrSQL = lstrSQL & " LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`id` = `concorte`.`unid_id` AND `uc_faturamento`.`zona` = `concorte`.`zona` AND `uc_faturamento`.`livro` = `concorte`.`livro` AND `uc_faturamento`.`conta` = `concorte`.`conta` AND MID(`concorte`.`ta`, 3, 1) in('A','B')) "
        ' Month match is a text comparison against mesano. For example, a picker value in March
        ' gives '03/' followed by the four-digit year.
        lstrSQL = lstrSQL & "     WHERE `concorte`.`mesano` = '" & VB6.Format(dtpMesAno.Value, "mm/yyyy") & "' "

        ' A group clause is added only when exactly one group box is checked. With both checked,
        ' no clause is added, so every row of the month is read, including rows whose third ta
        ' character is neither A nor B.
        If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked And chkGrupoB.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            lstrSQL = lstrSQL & "       AND MID(`concorte`.`ta`, 3, 1) = 'A'"
        ElseIf chkGrupoA.CheckState = System.Windows.Forms.CheckState.Unchecked And chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstrSQL = lstrSQL & "       AND MID(`concorte`.`ta`, 3, 1) = 'B'"
        End If

        objAtualizaBancoDados.QUERY_NAME = lstrSQL
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

        ' BarraProgresso is called with 0 and the row count before the loop, and with 1 after each
        ' row.
        If dt.Rows.Count > 0 Then
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
            For Each aux As DataRow In dt.Rows
                ' Missing dates become the 1 January 1900 sentinel, so the later tests against
                ' "01/01/1900" mean "this date is present". A null valor becomes 0, a null sit
                ' becomes "R" and a null situacao_uc becomes "I".
                lstrBairro = Trim(IIf(IsDBNull(aux("bairro_uc")), "", aux("bairro_uc")))
                ldatReav = IIf(IsDBNull(aux("datareav")), "1900-01-01", aux("datareav"))
                ldatEntr = IIf(IsDBNull(aux("dataentrega")), "1900-01-01", aux("dataentrega"))
                ldatPrazoReav = IIf(IsDBNull(aux("prazoreav")), "1900-01-01", aux("prazoreav"))
                ldatCorte = IIf(IsDBNull(aux("datacorte")), "1900-01-01", aux("datacorte"))
                ldatPag = IIf(IsDBNull(aux("datapag")), "1900-01-01", aux("datapag"))
                ldatPrazo = IIf(IsDBNull(aux("dataprazo")), "1900-01-01", aux("dataprazo"))
                ldatVenc = IIf(IsDBNull(aux("datavenc")), "1900-01-01", aux("datavenc"))
                dblValor = IIf(IsDBNull(aux("valor")), 0, aux("valor"))
                lstrSit = Trim(IIf(IsDBNull(aux("sit")), "R", aux("sit")))
                lstrDat = Trim(IIf(IsDBNull(aux("situacao_uc")), "I", aux("situacao_uc")))
                ' The effective deadline is the later of the reaviso deadline and dataprazo. For
                ' example, with prazoreav on 15 March and dataprazo on 10 March, ldatPrazo becomes
                ' 15 March.
                If ldatPrazoReav > ldatPrazo Then ldatPrazo = ldatPrazoReav
                ' Every flag is 0 or 1 so it can be summed per bairro. lintReavisos is 1 when a
                ' delivery date exists, and lintEntregues is its complement, 1 when there is no
                ' delivery date.
                lintReavisos = IIf(ldatEntr <> "01/01/1900", 1, 0)
                lintEntregues = IIf(lintReavisos = 0, 1, 0)
                lintSuspensos = IIf(ldatCorte <> "01/01/1900", 1, 0)
                ' Paid on or before ldatPrazo counts as on time, and paid after it counts as late.
                ' For example, with a deadline of 15 March, a payment on 12 March gives 1 and 0.
                ' When both deadlines are missing, ldatPrazo stays at the sentinel, so any payment
                ' counts as late.
                lintPagosNoPrazo = IIf(ldatPag <> "01/01/1900" And ldatPag <= ldatPrazo, 1, 0)
                lintPagosForaPrazo = IIf(ldatPag <> "01/01/1900" And ldatPag > ldatPrazo, 1, 0)
                lintPagosEntregues = IIf(ldatPag <> "01/01/1900" And lintReavisos = 1, 1, 0)
                lintPagosNaoEntregues = IIf(ldatPag <> "01/01/1900" And lintReavisos = 0, 1, 0)
                ' Works out to 1 exactly when the row has no delivery date and no payment date. If
                ' the row has no delivery date, lintEntregues is 1, and lintPagosNaoEntregues is
                ' then 0 only when unpaid.
                vntEmAbertoNaoEntregues = IIf(lintPagosNaoEntregues = 0 And lintEntregues = 1, 1, 0)

                ' Rows with a datacorte are split by whether any payment date exists, so for a
                ' suspended row exactly one of these two flags is 1.
                lintSuspensosPago = IIf((lintPagosNoPrazo + lintPagosForaPrazo) > 0 And lintSuspensos = 1, 1, 0)
                lintSuspensosEmAberto = IIf((lintPagosNoPrazo + lintPagosForaPrazo) = 0 And lintSuspensos = 1, 1, 0)

                ' Only rows whose sit is "E" and that have a deadline are counted here. For
                ' example, with a base date of 10 April, a deadline of 5 April gives lintVencidos
                ' 1, while a deadline of 10 April gives lintAVencer 1.
                lintVencidos = IIf(ldatPrazo <> "01/01/1900" And ldatPrazo < ldatDataBase And lstrSit = "E", 1, 0)
                lintAVencer = IIf(ldatPrazo <> "01/01/1900" And ldatPrazo >= ldatDataBase And lstrSit = "E", 1, 0)

                lblnOK = True

                Select Case lstrDat
                    Case "L"
                        lblnOK = IIf(chkLigados.CheckState = System.Windows.Forms.CheckState.Checked, True, False)
                    Case "D"
                        lblnOK = IIf(chkDesligados.CheckState = System.Windows.Forms.CheckState.Checked, True, False)
                    Case "C"
                        lblnOK = IIf(chkCortados.CheckState = System.Windows.Forms.CheckState.Checked, True, False)
                    Case "I"
                        lblnOK = IIf(chkDesativados.CheckState = System.Windows.Forms.CheckState.Checked, True, False)
                    Case Else
                        lblnOK = False
                End Select

                If lblnOK Then
                    ' Arguments bind by position. Column 1 receives the constant 1, so it counts
                    ' every accepted row. Column 2 then gets lintReavisos, column 3 gets
                    ' lintEntregues, and so on, each flag one column to the right of its own
                    ' name's parameter.
                    Call AdicionaGrade(lstrBairro, 1, lintReavisos, lintEntregues, lintSuspensos, lintPagosNoPrazo, lintPagosForaPrazo, lintPagosEntregues, lintPagosNaoEntregues, vntEmAbertoNaoEntregues, lintSuspensosPago, lintSuspensosEmAberto, lintVencidos, lintAVencer, dblValor)
                End If

                ' Progress moves for every row read, whether or not the state filter accepted it.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
            Next
        End If

        lstrSQL = ""

        ' One row per invoice of the month. Only the bairro is taken from the unit, joined under
        ' the same left-join pattern but keyed on nf.grupo.
        lstrSQL = lstrSQL & "    SELECT `nf`.`numnf`, "
        lstrSQL = lstrSQL & "           `nf`.`mesano`, "
        lstrSQL = lstrSQL & "           `nf`.`mesano_ref`, "
        lstrSQL = lstrSQL & "           `nf`.`zona`, "
        lstrSQL = lstrSQL & "           `nf`.`livro`, "
        lstrSQL = lstrSQL & "           `nf`.`conta`, "
        lstrSQL = lstrSQL & "           `nf`.`cons_id`, "
        lstrSQL = lstrSQL & "           `nf`.`unid_id`, "
        lstrSQL = lstrSQL & "           `nf`.`rota`, "
        lstrSQL = lstrSQL & "           `nf`.`codclas`, "
        lstrSQL = lstrSQL & "           `nf`.`grupo`, "
        lstrSQL = lstrSQL & "           `nf`.`flgst`, "
        lstrSQL = lstrSQL & "           `nf`.`ta`, "
        lstrSQL = lstrSQL & "           `nf`.`valortot`, "
        lstrSQL = lstrSQL & "           `nf`.`valorliq`, "
        lstrSQL = lstrSQL & "           IFNULL(`uc_faturamento`.`bairro`,'não definido') AS `bairro_uc` "
        lstrSQL = lstrSQL & "      FROM `nf` "
        lstrSQL = lstrSQL & " LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`id` = `nf`.`unid_id` AND `uc_faturamento`.`zona` = `nf`.`zona` AND `uc_faturamento`.`livro` = `nf`.`livro` AND `uc_faturamento`.`conta` = `nf`.`conta` AND `nf`.`grupo` in ('A','B')) "
        lstrSQL = lstrSQL & "     WHERE `nf`.`mesano` = '" & VB6.Format(dtpMesAno.Value, "mm/yyyy") & "' "

        ' Same group-filter rule as the concorte query, applied to nf.grupo.
        If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked And chkGrupoB.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            lstrSQL = lstrSQL & "       AND `nf`.`grupo` = 'A'"
        ElseIf chkGrupoA.CheckState = System.Windows.Forms.CheckState.Unchecked And chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstrSQL = lstrSQL & "       AND `nf`.`grupo` = 'B'"
        End If

        objAtualizaBancoDados.QUERY_NAME = lstrSQL
        dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

        If dt2.Rows.Count > 0 Then
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt2.Rows.Count, "")
            For Each aux As DataRow In dt2.Rows
                lstrBairro = Trim(IIf(IsDBNull(aux("bairro_uc")), "", aux("bairro_uc")))
                ' A null grupo becomes "B". AdicionaGradeUnidades treats any value other than "A"
                ' as group B.
                lstrGrupo = Trim(IIf(IsDBNull(aux("grupo")), "B", aux("grupo")))
                dblVlrAux = IIf(IsDBNull(aux("valortot")), 0, aux("valortot"))
                dblNF = IIf(IsDBNull(aux("valorliq")), 0, aux("valorliq"))
                ' The net value is used when it is positive; otherwise the total value is used.
                ' For example, valorliq 0 and valortot 80 give 80, while valorliq 70 and valortot
                ' 80 give 70.
                dblValor = IIf(dblNF > 0, dblNF, dblVlrAux)

                Call AdicionaGradeUnidades(lstrBairro, lstrGrupo, dblValor)
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
            Next
        End If

        ' Sorting runs before the TOTAL row is appended, so TOTAL stays last and the loops below
        ' can treat rows 1 to Rows-2 as data rows.
        With mfgUnidades
            If .Rows > 1 Then
                .Col = 0
                .Sort = 1
                .Redraw = True
                .Rows = .Rows + 1
                .set_TextMatrix(.Rows - 1, 0, "TOTAL")
                For i = 1 To .Rows - 2
                    ' Normalises each data cell: empty or non-numeric text becomes 0, counts get
                    ' no decimals and amounts get two. Rows created only by AdicionaGrade start
                    ' with empty group cells.
                    .set_TextMatrix(i, 1, FormatNumber(IIf(IsNumeric(.get_TextMatrix(i, 1)), .get_TextMatrix(i, 1), 0), 0))
                    .set_TextMatrix(i, 2, FormatNumber(IIf(IsNumeric(.get_TextMatrix(i, 2)), .get_TextMatrix(i, 2), 0), 0))
                    .set_TextMatrix(i, 4, FormatNumber(IIf(IsNumeric(.get_TextMatrix(i, 4)), .get_TextMatrix(i, 4), 0), 2))
                    .set_TextMatrix(i, 5, FormatNumber(IIf(IsNumeric(.get_TextMatrix(i, 5)), .get_TextMatrix(i, 5), 0), 2))

                    ' Column 3 is the sum of the two group counts and column 6 the sum of the two
                    ' group amounts. For example, counts "3" and "2" give "5", and amounts "10.00"
                    ' and "5.50" give "15.50".
                    .set_TextMatrix(i, 3, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(i, 1)), .get_TextMatrix(i, 1), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(i, 2)), .get_TextMatrix(i, 2), 0)), 0))
                    .set_TextMatrix(i, 6, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(i, 4)), .get_TextMatrix(i, 4), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(i, 5)), .get_TextMatrix(i, 5), 0)), 2))

                    ' Adds this row into the TOTAL row, column by column. Columns below 4 are
                    ' formatted as whole counts and the rest with two decimals. Because this runs
                    ' after columns 3 and 6 are set, those sums reach the total as well.
                    For z2 = 1 To .Cols - 1
                        If z2 < 4 Then
                            .set_TextMatrix(.Rows - 1, z2, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, z2)), .get_TextMatrix(.Rows - 1, z2), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(i, z2)), .get_TextMatrix(i, z2), 0)), 0))
                        Else
                            .set_TextMatrix(.Rows - 1, z2, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, z2)), .get_TextMatrix(.Rows - 1, z2), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(i, z2)), .get_TextMatrix(i, z2), 0)), 2))
                        End If
                    Next z2
                Next i
            End If
        End With

        ' Same sort-then-total approach for the main grid. Columns 1 to 13 hold counts and are
        ' summed as whole numbers, and columns from 14 hold amounts and keep two decimals.
        With mfgDados
            If .Rows > 1 Then
                .Col = 0
                .Sort = 1
                .Redraw = True
                .Rows = .Rows + 1
                .set_TextMatrix(.Rows - 1, 0, "TOTAL")
                For i = 1 To .Rows - 2
                    For z2 = 1 To .Cols - 1
                        If z2 <= 13 Then
                            .set_TextMatrix(.Rows - 1, z2, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, z2)), .get_TextMatrix(.Rows - 1, z2), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(i, z2)), .get_TextMatrix(i, z2), 0)), 0))
                        Else
                            .set_TextMatrix(.Rows - 1, z2, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, z2)), .get_TextMatrix(.Rows - 1, z2), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(i, z2)), .get_TextMatrix(i, z2), 0)), 2))
                        End If
                    Next z2
                Next i


                ' Copies rows 1 to Rows-2, skipping the header and the TOTAL row. Only the bairro
                ' is escaped; the other values are the grid's formatted numbers, stored as text in
                ' varchar columns.
                For i = 1 To .Rows - 2
                    lstrSQL = ""
                    lstrSQL = "INSERT INTO AUX_REL_REAVISO_ESTATISTICO_QTDE SET " & "BAIRRO  = '" & sEscapaTexto(Trim(.get_TextMatrix(i, 0))) & "', "
                    lstrSQL = lstrSQL & "REAVISO            = '" & Trim(.get_TextMatrix(i, 1)) & "', "
                    lstrSQL = lstrSQL & "ENTREGUES          = '" & Trim(.get_TextMatrix(i, 2)) & "', "
                    lstrSQL = lstrSQL & "NENTREGUES         = '" & Trim(.get_TextMatrix(i, 3)) & "', "
                    lstrSQL = lstrSQL & "SUSPENSOS          = '" & Trim(.get_TextMatrix(i, 4)) & "', "
                    lstrSQL = lstrSQL & "PAGOPRAZO          = '" & Trim(.get_TextMatrix(i, 5)) & "', "
                    lstrSQL = lstrSQL & "PAGOFORAPRAZO      = '" & Trim(.get_TextMatrix(i, 6)) & "', "
                    lstrSQL = lstrSQL & "PAGOENTREGUES      = '" & Trim(.get_TextMatrix(i, 7)) & "', "
                    lstrSQL = lstrSQL & "PAGONENTREGUES     = '" & Trim(.get_TextMatrix(i, 8)) & "', "
                    lstrSQL = lstrSQL & "ABERTOSNENTREGUES  = '" & Trim(.get_TextMatrix(i, 9)) & "', "
                    lstrSQL = lstrSQL & "SUSPENSOSPAGOS     = '" & Trim(.get_TextMatrix(i, 10)) & "', "
                    lstrSQL = lstrSQL & "SUSPENSOSABERTO    = '" & Trim(.get_TextMatrix(i, 11)) & "', "
                    lstrSQL = lstrSQL & "VENCIDOS           = '" & Trim(.get_TextMatrix(i, 12)) & "', "
                    lstrSQL = lstrSQL & "AVENCER            = '" & Trim(.get_TextMatrix(i, 13)) & "' "

                    objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                Next i

                ' The amount columns 14 to 26 go into the VLR table under the same field names the
                ' count table uses for columns 1 to 13.
                For i = 1 To .Rows - 2
                    lstrSQL = ""
                    lstrSQL = "INSERT INTO AUX_REL_REAVISO_ESTATISTICO_VLR SET " & "BAIRRO  = '" & sEscapaTexto(Trim(.get_TextMatrix(i, 0))) & "', "
                    lstrSQL = lstrSQL & "REAVISO           = '" & Trim(.get_TextMatrix(i, 14)) & "', "
                    lstrSQL = lstrSQL & "ENTREGUES         = '" & Trim(.get_TextMatrix(i, 15)) & "', "
                    lstrSQL = lstrSQL & "NENTREGUES        = '" & Trim(.get_TextMatrix(i, 16)) & "', "
                    lstrSQL = lstrSQL & "SUSPENSOS         = '" & Trim(.get_TextMatrix(i, 17)) & "', "
                    lstrSQL = lstrSQL & "PAGOPRAZO         = '" & Trim(.get_TextMatrix(i, 18)) & "', "
                    lstrSQL = lstrSQL & "PAGOFORAPRAZO     = '" & Trim(.get_TextMatrix(i, 19)) & "', "
                    lstrSQL = lstrSQL & "PAGOENTREGUES     = '" & Trim(.get_TextMatrix(i, 20)) & "', "
                    lstrSQL = lstrSQL & "PAGONENTREGUES    = '" & Trim(.get_TextMatrix(i, 21)) & "', "
                    lstrSQL = lstrSQL & "ABERTOSNENTREGUES = '" & Trim(.get_TextMatrix(i, 22)) & "', "
                    lstrSQL = lstrSQL & "SUSPENSOSPAGOS    = '" & Trim(.get_TextMatrix(i, 23)) & "', "
                    lstrSQL = lstrSQL & "SUSPENSOSABERTO   = '" & Trim(.get_TextMatrix(i, 24)) & "', "
                    lstrSQL = lstrSQL & "VENCIDOS          = '" & Trim(.get_TextMatrix(i, 25)) & "', "
                    lstrSQL = lstrSQL & "AVENCER           = '" & Trim(.get_TextMatrix(i, 26)) & "' "

                    objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                Next i

                ' The group table is written only inside the mfgDados.Rows > 1 branch. If no
                ' concorte row passed the filters, none of the three aux tables receives rows, and
                ' each lPrint call then shows its "no records" message.
                With mfgUnidades
                    For i = 1 To .Rows - 2
                        lstrSQL = ""
                        lstrSQL = "INSERT INTO AUX_REL_REAVISO_ESTATISTICO_QTDE_VLR SET " & "BAIRRO  = '" & sEscapaTexto(Trim(.get_TextMatrix(i, 0))) & "', "
                        lstrSQL = lstrSQL & "QTDEGRUPOA      = '" & Trim(.get_TextMatrix(i, 1)) & "', "
                        lstrSQL = lstrSQL & "QTDEGRUPOB      = '" & Trim(.get_TextMatrix(i, 2)) & "', "
                        lstrSQL = lstrSQL & "TOTALGRUPO      = '" & Trim(.get_TextMatrix(i, 3)) & "', "
                        lstrSQL = lstrSQL & "VALORGRUPOA     = '" & Trim(.get_TextMatrix(i, 4)) & "', "
                        lstrSQL = lstrSQL & "VALORGRUPOB     = '" & Trim(.get_TextMatrix(i, 5)) & "', "
                        lstrSQL = lstrSQL & "VALORTOTALGRUPO = '" & Trim(.get_TextMatrix(i, 6)) & "' "

                        objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    Next i
                End With
            End If
        End With

        Me.Cursor = Cursors.Default

        ' The filter text and company data must be ready before lPrint, because lPrint reads
        ' sSituacao and sPeriodo as report parameters.
        Call sCarregaSitucaoGrupo()
        ModuloGlobal.sDadosEmpresa(Limagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

        sPeriodo = VB6.Format(dtpMesAno.Value, "mm/yyyy")
        sSituacao = lstrAuxSituacao


        ' The three reports print one after another. Each lPrint call opens its viewer modally, so
        ' the next report appears only after the previous viewer is closed.
        sNomeRelatorio = "rptRelReavisoEstatistico"
        lPrint(sNomeRelatorio)

        sNomeRelatorio = "rptRelReavisoEstatistico_VLR"
        lPrint(sNomeRelatorio)

        sNomeRelatorio = "rptRelReavisoGrupos"
        lPrint(sNomeRelatorio)

        ' Re-enables the controls only when the run reaches this point.
        Call LigDes(True)

        Exit Sub
TrataErro:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a bairro can sit inside a single-quoted MySQL
    ''' literal. For example, O'Brien becomes O''Brien, and a\b becomes a\\b.
    ''' </summary>
    Private Function sEscapaTexto(ByVal astrValor As String) As String
        Return Replace(Replace(astrValor, "\", "\\"), "'", "''")
    End Function
	
	''' <summary>
	''' Finds the bairro's row in mfgDados, or appends one, and then adds one record's flags and
	''' amount to it. A new bairro also gets a row appended to mfgUnidades at the same index. During
	''' the concorte loop only this method adds rows, and MontaGrade starts both grids at one row,
	''' so both grids keep matching row numbers there.
	''' </summary>
	Private Sub AdicionaGrade(ByVal astrBairro As String, ByVal alngReavisos As Integer, ByVal alngEntregues As Integer, ByVal alngNaoEntregues As Integer, ByVal alngSuspensos As Integer, ByVal alngPagosNoPrazo As Integer, ByVal alngPagosForaPrazo As Integer, ByVal alngPagosEntregues As Integer, ByVal alngPagosNaoEntregues As Integer, ByVal alngEmAbertoNaoEntregues As Object, ByVal alngSuspensosPago As Integer, ByVal alngSuspensosEmAberto As Integer, ByVal alngVencidos As Integer, ByVal alngAVencer As Integer, ByVal adblValor As Double)
		
		On Error GoTo TrataErro
		Dim lngAux, i, lngAuxLin As Integer
		
		lngAuxLin = 0
		With mfgDados
			' Linear search by exact text. Setting i to Rows-1 ends the loop after the first
			' match.
			For i = 1 To .Rows - 1
				If .get_TextMatrix(i, 0) = astrBairro Then
					lngAuxLin = i
					i = .Rows - 1
				End If
			Next 
			
			If lngAuxLin = 0 Then
				.Rows = .Rows + 1
				lngAuxLin = .Rows - 1
				.set_TextMatrix(lngAuxLin, 0, astrBairro)
				
				' The new mfgUnidades row is written at lngAuxLin, the index just taken from
				' mfgDados. This is the same position because both grids grew in step until now.
				With mfgUnidades
					.Rows = .Rows + 1
					.set_TextMatrix(lngAuxLin, 0, astrBairro)
				End With
			End If

            ' Each cell is read back, treated as 0 when not numeric, increased, and written back
            ' formatted. For example, "2" plus 1 is stored as "3".
            .set_TextMatrix(lngAuxLin, 1, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 1)), .get_TextMatrix(lngAuxLin, 1), 0) + alngReavisos, 0))
            .set_TextMatrix(lngAuxLin, 2, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 2)), .get_TextMatrix(lngAuxLin, 2), 0) + alngEntregues, 0))
            .set_TextMatrix(lngAuxLin, 3, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 3)), .get_TextMatrix(lngAuxLin, 3), 0) + alngNaoEntregues, 0))
            .set_TextMatrix(lngAuxLin, 4, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 4)), .get_TextMatrix(lngAuxLin, 4), 0) + alngSuspensos, 0))
            .set_TextMatrix(lngAuxLin, 5, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 5)), .get_TextMatrix(lngAuxLin, 5), 0) + alngPagosNoPrazo, 0))
            .set_TextMatrix(lngAuxLin, 6, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 6)), .get_TextMatrix(lngAuxLin, 6), 0) + alngPagosForaPrazo, 0))
            .set_TextMatrix(lngAuxLin, 7, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 7)), .get_TextMatrix(lngAuxLin, 7), 0) + alngPagosEntregues, 0))
            .set_TextMatrix(lngAuxLin, 8, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 8)), .get_TextMatrix(lngAuxLin, 8), 0) + alngPagosNaoEntregues, 0))
            .set_TextMatrix(lngAuxLin, 9, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 9)), .get_TextMatrix(lngAuxLin, 9), 0) + alngEmAbertoNaoEntregues, 0))
            .set_TextMatrix(lngAuxLin, 10, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 10)), .get_TextMatrix(lngAuxLin, 10), 0) + alngSuspensosPago, 0))
            .set_TextMatrix(lngAuxLin, 11, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 11)), .get_TextMatrix(lngAuxLin, 11), 0) + alngSuspensosEmAberto, 0))
            .set_TextMatrix(lngAuxLin, 12, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 12)), .get_TextMatrix(lngAuxLin, 12), 0) + alngVencidos, 0))
            .set_TextMatrix(lngAuxLin, 13, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 13)), .get_TextMatrix(lngAuxLin, 13), 0) + alngAVencer, 0))

            ' Column 14 adds every record's value. Columns 15 to 26 add the value only when the
            ' flag passed for the matching count position is 1. For example, a cell of "100.00"
            ' plus a value of 50.5 is stored as "150.50".
            .set_TextMatrix(lngAuxLin, 14, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 14)), .get_TextMatrix(lngAuxLin, 14), 0) + adblValor, 2))
            .set_TextMatrix(lngAuxLin, 15, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 15)), .get_TextMatrix(lngAuxLin, 15), 0) + IIf(alngEntregues = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 16, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 16)), .get_TextMatrix(lngAuxLin, 16), 0) + IIf(alngNaoEntregues = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 17, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 17)), .get_TextMatrix(lngAuxLin, 17), 0) + IIf(alngSuspensos = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 18, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 18)), .get_TextMatrix(lngAuxLin, 18), 0) + IIf(alngPagosNoPrazo = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 19, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 19)), .get_TextMatrix(lngAuxLin, 19), 0) + IIf(alngPagosForaPrazo = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 20, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 20)), .get_TextMatrix(lngAuxLin, 20), 0) + IIf(alngPagosEntregues = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 21, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 21)), .get_TextMatrix(lngAuxLin, 21), 0) + IIf(alngPagosNaoEntregues = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 22, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 22)), .get_TextMatrix(lngAuxLin, 22), 0) + IIf(alngEmAbertoNaoEntregues = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 23, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 23)), .get_TextMatrix(lngAuxLin, 23), 0) + IIf(alngSuspensosPago = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 24, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 24)), .get_TextMatrix(lngAuxLin, 24), 0) + IIf(alngSuspensosEmAberto = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 25, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 25)), .get_TextMatrix(lngAuxLin, 25), 0) + IIf(alngVencidos = 1, adblValor, 0), 2))
            .set_TextMatrix(lngAuxLin, 26, FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, 26)), .get_TextMatrix(lngAuxLin, 26), 0) + IIf(alngAVencer = 1, adblValor, 0), 2))
        End With
		Exit Sub
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AdicionaGrade" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Finds or appends the bairro's row in mfgUnidades and adds one invoice to it. Group A uses
	''' columns 1 and 4, and any other group uses columns 2 and 5. Bairros seen only in nf get new
	''' rows after those created during the concorte loop.
	''' </summary>
	Private Sub AdicionaGradeUnidades(ByVal astrBairro As String, ByVal astrGrupo As String, ByVal adblValor As Double)
		
		On Error GoTo TrataErro
		Dim lngAuxLin, i As Integer
		
		lngAuxLin = 0
		
		With mfgUnidades
			For i = 1 To .Rows - 1
				If .get_TextMatrix(i, 0) = astrBairro Then
					lngAuxLin = i
					i = .Rows - 1
				End If
			Next 
			
			If lngAuxLin = 0 Then
				.Rows = .Rows + 1
				lngAuxLin = .Rows - 1
				.set_TextMatrix(lngAuxLin, 0, astrBairro)
			End If

            ' Adds one to the group's count cell, then adds the invoice value to the group's
            ' amount cell, using the same read-add-format pattern as AdicionaGrade.
            .set_TextMatrix(lngAuxLin, IIf(astrGrupo = "A", 1, 2), FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, IIf(astrGrupo = "A", 1, 2))), .get_TextMatrix(lngAuxLin, IIf(astrGrupo = "A", 1, 2)), 0) + 1, 0))
            .set_TextMatrix(lngAuxLin, IIf(astrGrupo = "A", 4, 5), FormatNumber(IIf(IsNumeric(.get_TextMatrix(lngAuxLin, IIf(astrGrupo = "A", 4, 5))), .get_TextMatrix(lngAuxLin, IIf(astrGrupo = "A", 4, 5)), 0) + adblValor, 2))
            
		End With
		
		Exit Sub
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AdicionaGradeUnidades" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Clear empties the cells, and Rows = 1 keeps only the header row. The column counts come from
	''' the grids as they already stand. Every later row index assumes this header sits at row 0.
	''' </summary>
	Private Sub MontaGrade()
		On Error GoTo TrataErro
		
		Dim i As Integer
		
		With mfgDados
			.Clear()
			.Rows = 1
			.set_TextMatrix(0, 0, "Bairro")
			.set_TextMatrix(0, 1, "Reavisos")
			.set_TextMatrix(0, 2, "Entregues")
			.set_TextMatrix(0, 3, "Não entregues")
			.set_TextMatrix(0, 4, "Suspensos")
			.set_TextMatrix(0, 5, "Pagos no prazo")
			.set_TextMatrix(0, 6, "Pagos fora prazo")
			.set_TextMatrix(0, 7, "Pagos entregues")
			.set_TextMatrix(0, 8, "Pagos não entregues")
			.set_TextMatrix(0, 9, "Abertos não entregues")
			.set_TextMatrix(0, 10, "Suspensos pagos")
			.set_TextMatrix(0, 11, "Suspensos em aberto")
			.set_TextMatrix(0, 12, "Vencidos")
			.set_TextMatrix(0, 13, "A vencer")
			

            ' Gives the amount columns the same captions as the count columns. For example, column
            ' 14 gets "Reavisos" and column 26 gets "A vencer".
            For i = 1 To 13
                .set_TextMatrix(0, 13 + i, .get_TextMatrix(0, i))
            Next

		End With
		
		With mfgUnidades
			.Clear()
			.Rows = 1
			.set_TextMatrix(0, 0, "Bairro")
            .set_TextMatrix(0, 1, "Qtde Grupo A")
            .set_TextMatrix(0, 2, "Qtde Grupo B")
            .set_TextMatrix(0, 3, "Total Grupo")
            .set_TextMatrix(0, 4, "Valor Grupo A")
            .set_TextMatrix(0, 5, "Valor Grupo B")
            .set_TextMatrix(0, 6, "Total Grupo")
        End With
		
		Exit Sub
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	
	''' <summary>
	''' Computes dtpBase from the chosen month. cmdImprimir reads dtpBase as the base date for the
	''' overdue split, and the user can still change it by hand afterwards.
	''' </summary>
	Private Sub dtpMesAno_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpMesAno.ValueChanged
		On Error GoTo TrataErro
		
		' Starting at True makes the holiday check run at least once for the computed date.
		Dim blnAux As Boolean
		blnAux = True
		
		' This sets the 10th of the month after the reference month. The last day of the month
		' plus one day gives the 1st of the next month, whose mm/yyyy is prefixed with "10/". For
		' example, a March reference gives the 10th of April. While that day is a holiday, it moves to the next day.
		dtpBase.Value = "10/" & VB6.Format(Date.FromOADate(CDate(UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "mm/yyyy")).ToOADate + 1), "mm/yyyy")
		
		If Weekday(dtpBase.Value) = 1 Then
			
		ElseIf Weekday(dtpBase.Value) = 7 Then 
		End If
		
		While blnAux
			blnAux = VerificaFeriado(dtpBase.Value)
			If blnAux Then
				dtpBase.Value = dtpBase.Value.AddDays(1)
			End If
		End While
		Exit Sub
		
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: dtpMesAno_ValueChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Enter is passed to TabEnter and Esc closes the form through cmdFechar_Click. The key code is
	''' then written back, and a code of 0 marks the key as handled.
	''' </summary>
	Private Sub frmRelReavisosEstatistico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		
		On Error GoTo TrataErro
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			TabEnter(KeyAscii, eventArgs)
		ElseIf KeyAscii = 27 Then 
			cmdFechar_Click(cmdFechar, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
		Exit Sub
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelReavisosEstatistico_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Drops the three temporary aux tables created by sCriaTabelaAuxiliares. Any error is reported
    ''' in a message box and the form still closes.
    ''' </summary>
    Private Sub frmRelReavisosEstatistico_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Dim lstrSQL As String = ""

            lstrSQL = "DROP TEMPORARY TABLE IF EXISTS `AUX_REL_REAVISO_ESTATISTICO_QTDE`"
            objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lstrSQL = ""

            lstrSQL = "DROP TEMPORARY TABLE IF EXISTS `AUX_REL_REAVISO_ESTATISTICO_VLR`"
            objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lstrSQL = ""

            lstrSQL = "DROP TEMPORARY TABLE IF EXISTS `AUX_REL_REAVISO_ESTATISTICO_QTDE_VLR`"
            objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelReavisosEstatistico_FormClosed" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Setting dtpMesAno raises ValueChanged when the value differs, which recomputes dtpBase. The
    ''' tables must be created here, because the first print starts by deleting from them.
    ''' </summary>
    Private Sub frmRelReavisosEstatistico_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        Try
            Me.dtpMesAno.Value = System.DateTime.Now

            Call sCriaTabelaAuxiliares()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelReavisosEstatistico_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
	
	''' <summary>
	''' Enables or disables every filter, date and button together. DoEvents lets the new state
	''' paint before the long work in cmdImprimir starts.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean)

        Try
            Me.chkLigados.Enabled = ablnModo
            Me.chkDesligados.Enabled = ablnModo
            Me.chkCortados.Enabled = ablnModo
            Me.chkDesativados.Enabled = ablnModo
            Me.chkGrupoA.Enabled = ablnModo
            Me.chkGrupoB.Enabled = ablnModo
            Me.dtpMesAno.Enabled = ablnModo
            Me.cmdImprimir.Enabled = ablnModo
            Me.cmdFechar.Enabled = ablnModo
            Me.dtpBase.Enabled = ablnModo
            Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Dropping before creating makes IF NOT EXISTS always build these columns. An old table with
	''' another layout never survives. They are TEMPORARY, so that each workstation's session has its own.
	''' </summary>
	Private Sub sCriaTabelaAuxiliares()
        Try
            Dim lstrSQL As String = ""

            lstrSQL = "DROP TEMPORARY TABLE IF EXISTS `AUX_REL_REAVISO_ESTATISTICO_QTDE`"
            objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lstrSQL = ""

            ' Columns are text: bairro is varchar(50) and each count is varchar(10). They store
            ' the grid's formatted strings as they are.
            lstrSQL = lstrSQL & "CREATE TEMPORARY TABLE IF NOT EXISTS `AUX_REL_REAVISO_ESTATISTICO_QTDE` (" & vbNewLine
            lstrSQL = lstrSQL & "  `BAIRRO`            varchar(50) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `REAVISO`           varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `ENTREGUES`         varchar(10) DEFAULT NULL,  " & vbNewLine
            lstrSQL = lstrSQL & "  `NENTREGUES`        varchar(10) DEFAULT NULL,  " & vbNewLine
            lstrSQL = lstrSQL & "  `SUSPENSOS`         varchar(10) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `PAGOPRAZO`         varchar(10) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `PAGOFORAPRAZO`     varchar(10) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `PAGOENTREGUES`     varchar(10) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `PAGONENTREGUES`    varchar(10) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `ABERTOSNENTREGUES` varchar(10) DEFAULT NULL,  " & vbNewLine
            lstrSQL = lstrSQL & "  `SUSPENSOSPAGOS`    varchar(10) DEFAULT NULL,  " & vbNewLine
            lstrSQL = lstrSQL & "  `SUSPENSOSABERTO`   varchar(10) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `VENCIDOS`          varchar(10) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `AVENCER`           varchar(10) DEFAULT NULL) "

            objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lstrSQL = ""

            lstrSQL = "DROP TEMPORARY TABLE IF EXISTS `AUX_REL_REAVISO_ESTATISTICO_VLR`"
            objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lstrSQL = ""

            ' The amount table uses varchar(20) for each value, leaving room for formatted amounts
            ' with separators and two decimals.
            lstrSQL = lstrSQL & "CREATE TEMPORARY TABLE IF NOT EXISTS `AUX_REL_REAVISO_ESTATISTICO_VLR` (" & vbNewLine
            lstrSQL = lstrSQL & "  `BAIRRO`             varchar(50) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `REAVISO`            varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `ENTREGUES`          varchar(20) DEFAULT NULL,  " & vbNewLine
            lstrSQL = lstrSQL & "  `NENTREGUES`         varchar(20) DEFAULT NULL,  " & vbNewLine
            lstrSQL = lstrSQL & "  `SUSPENSOS`          varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `PAGOPRAZO`          varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `PAGOFORAPRAZO`      varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `PAGOENTREGUES`      varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `PAGONENTREGUES`     varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `ABERTOSNENTREGUES`  varchar(20) DEFAULT NULL,  " & vbNewLine
            lstrSQL = lstrSQL & "  `SUSPENSOSPAGOS`     varchar(20) DEFAULT NULL,  " & vbNewLine
            lstrSQL = lstrSQL & "  `SUSPENSOSABERTO`    varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `VENCIDOS`           varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `AVENCER`            varchar(20) DEFAULT NULL) "

            objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lstrSQL = ""

            lstrSQL = "DROP TEMPORARY TABLE IF EXISTS `AUX_REL_REAVISO_ESTATISTICO_QTDE_VLR`"
            objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lstrSQL = ""

            ' One row per bairro with the group counts, the group amounts and their totals,
            ' matching the column order of mfgUnidades.
            lstrSQL = lstrSQL & "CREATE TEMPORARY TABLE IF NOT EXISTS `AUX_REL_REAVISO_ESTATISTICO_QTDE_VLR` (" & vbNewLine
            lstrSQL = lstrSQL & "  `BAIRRO`           varchar(50) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `QTDEGRUPOA`       varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `QTDEGRUPOB`       varchar(20) DEFAULT NULL,  " & vbNewLine
            lstrSQL = lstrSQL & "  `TOTALGRUPO`       varchar(20) DEFAULT NULL,  " & vbNewLine
            lstrSQL = lstrSQL & "  `VALORGRUPOA`        varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `VALORGRUPOB`        varchar(20) DEFAULT NULL, " & vbNewLine
            lstrSQL = lstrSQL & "  `VALORTOTALGRUPO`    varchar(20) DEFAULT NULL) "

            objExecAtualizaBancoDados.QUERY_NAME = lstrSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliares" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Builds one report by name. Each branch reads its aux table into a DataSet and picks the
    ''' matching report class. A name other than the three handled leaves dtsAuxImp unset, and the
    ''' check on its first table then raises an error that the Catch reports.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Try
            Dim reportObj As CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim dtAuxImp As DataTable
            Dim dtAuxImp2 As DataTable
            Dim dtAuxImp3 As DataTable
            Dim dtAuxImp4 As DataTable
            Dim dtAuxImp5 As DataTable
            Dim dtAuxImp6 As DataTable
            Dim dtsAuxImp As DataSet
            Dim lstrSQL As String
            Dim lstrReferencia As String

            reportObj = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptRelReavisoEstatistico" Then
                lstrReferencia = "Reaviso Estatistico"

                dtAuxImp = New DataTable
                dtAuxImp.Columns.Add("BAIRRO", GetType(String))
                dtAuxImp.Columns.Add("REAVISO", GetType(String))
                dtAuxImp.Columns.Add("ENTREGUES", GetType(String))
                dtAuxImp.Columns.Add("NENTREGUES", GetType(String))
                dtAuxImp.Columns.Add("SUSPENSOS", GetType(String))
                dtAuxImp.Columns.Add("PAGOPRAZO", GetType(String))
                dtAuxImp.Columns.Add("PAGOFORAPRAZO", GetType(String))
                dtAuxImp.Columns.Add("PAGOENTREGUES", GetType(String))
                dtAuxImp.Columns.Add("PAGONENTREGUES", GetType(String))
                dtAuxImp.Columns.Add("ABERTOSNENTREGUES", GetType(String))
                dtAuxImp.Columns.Add("SUSPENSOSPAGOS", GetType(String))
                dtAuxImp.Columns.Add("SUSPENSOSABERTO", GetType(String))
                dtAuxImp.Columns.Add("VENCIDOS", GetType(String))
                dtAuxImp.Columns.Add("AVENCER", GetType(String))

                dtsAuxImp = New DataSet
                lstrSQL = ""

                lstrSQL = "SELECT * FROM AUX_REL_REAVISO_ESTATISTICO_QTDE"
                objAtualizaBancoDados.QUERY_NAME = lstrSQL
                ' Reads back the rows cmdImprimir inserted into the count table.
                dtAuxImp2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dtAuxImp2.Rows.Count > 0 Then
                    For Each aux1 As DataRow In dtAuxImp2.Rows
                        dtAuxImp.Rows.Add(aux1("BAIRRO"), aux1("REAVISO"), aux1("ENTREGUES"), aux1("NENTREGUES"), aux1("SUSPENSOS"), aux1("PAGOPRAZO"), aux1("PAGOFORAPRAZO"), aux1("PAGOENTREGUES"), aux1("PAGONENTREGUES"), aux1("ABERTOSNENTREGUES"), aux1("SUSPENSOSPAGOS"), aux1("SUSPENSOSABERTO"), aux1("VENCIDOS"), aux1("AVENCER"))

                    Next
                End If

                ' The dataset receives the table read from the database, renamed to
                ' REL_REAVISO_ESTATISTICO_QTD before it is bound.
                dtsAuxImp.Tables.Add(dtAuxImp2)
                dtsAuxImp.Tables.Item(0).TableName = "REL_REAVISO_ESTATISTICO_QTD"

                reportObj = New rptRelReavisoEstatistico

            ElseIf vNomeRPT = "rptRelReavisoEstatistico_VLR" Then
                lstrReferencia = "Reaviso Estatistico Valores"


                dtAuxImp3 = New DataTable
                dtAuxImp3.Columns.Add("BAIRRO", GetType(String))
                dtAuxImp3.Columns.Add("REAVISO", GetType(String))
                dtAuxImp3.Columns.Add("ENTREGUES", GetType(String))
                dtAuxImp3.Columns.Add("NENTREGUES", GetType(String))
                dtAuxImp3.Columns.Add("SUSPENSOS", GetType(String))
                dtAuxImp3.Columns.Add("PAGOPRAZO", GetType(String))
                dtAuxImp3.Columns.Add("PAGOFORAPRAZO", GetType(String))
                dtAuxImp3.Columns.Add("PAGOENTREGUES", GetType(String))
                dtAuxImp3.Columns.Add("PAGONENTREGUES", GetType(String))
                dtAuxImp3.Columns.Add("ABERTOSNENTREGUES", GetType(String))
                dtAuxImp3.Columns.Add("SUSPENSOSPAGOS", GetType(String))
                dtAuxImp3.Columns.Add("SUSPENSOSABERTO", GetType(String))
                dtAuxImp3.Columns.Add("VENCIDOS", GetType(String))
                dtAuxImp3.Columns.Add("AVENCER", GetType(String))

                dtsAuxImp = New DataSet
                lstrSQL = ""

                lstrSQL = "SELECT * FROM AUX_REL_REAVISO_ESTATISTICO_VLR"
                objAtualizaBancoDados.QUERY_NAME = lstrSQL
                dtAuxImp4 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dtAuxImp4.Rows.Count > 0 Then
                    For Each aux As DataRow In dtAuxImp4.Rows
                        dtAuxImp3.Rows.Add(aux("BAIRRO"), aux("REAVISO"), aux("ENTREGUES"), aux("NENTREGUES"), aux("SUSPENSOS"), aux("PAGOPRAZO"), aux("PAGOFORAPRAZO"), aux("PAGOENTREGUES"), aux("PAGONENTREGUES"), aux("ABERTOSNENTREGUES"), aux("SUSPENSOSPAGOS"), aux("SUSPENSOSABERTO"), aux("VENCIDOS"), aux("AVENCER"))
                    Next
                End If

                ' Same step for the amount report, with the table renamed to
                ' REL_REAVISO_ESTATISTICO_VLR.
                dtsAuxImp.Tables.Add(dtAuxImp4)
                dtsAuxImp.Tables.Item(0).TableName = "REL_REAVISO_ESTATISTICO_VLR"

                reportObj = New rptRelReavisoEstatistico_VLR

            ElseIf vNomeRPT = "rptRelReavisoGrupos" Then
                lstrReferencia = "Reaviso Estatistico Grupos"


                dtAuxImp5 = New DataTable
                dtAuxImp5.Columns.Add("BAIRRO", GetType(String))
                dtAuxImp5.Columns.Add("QTDEGRUPOA", GetType(String))
                dtAuxImp5.Columns.Add("QTDEGRUPOB", GetType(String))
                dtAuxImp5.Columns.Add("TOTALGRUPO", GetType(String))
                dtAuxImp5.Columns.Add("VALORGRUPOA", GetType(String))
                dtAuxImp5.Columns.Add("VALORGRUPOB", GetType(String))
                dtAuxImp5.Columns.Add("VALORTOTALGRUPO", GetType(String))

                dtsAuxImp = New DataSet
                lstrSQL = ""

                lstrSQL = "SELECT * FROM AUX_REL_REAVISO_ESTATISTICO_QTDE_VLR"
                objAtualizaBancoDados.QUERY_NAME = lstrSQL

                dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt3.Rows.Count > 0 Then
                    For Each aux As DataRow In dt3.Rows
                        dtAuxImp5.Rows.Add(aux("BAIRRO"), aux("QTDEGRUPOA"), aux("QTDEGRUPOB"), aux("TOTALGRUPO"), aux("VALORGRUPOA"), aux("VALORGRUPOB"), aux("VALORTOTALGRUPO"))

                    Next
                End If

                ' Same step for the group report, with the table renamed to
                ' REL_REAVISO_ESTATISTICO_QTD_VLR.
                dtsAuxImp.Tables.Add(dt3)
                dtsAuxImp.Tables.Item(0).TableName = "REL_REAVISO_ESTATISTICO_QTD_VLR"

                reportObj = New rptRelReavisoGrupos

            End If

            ' An empty aux table shows an information message and returns without opening the
            ' viewer. cmdImprimir then continues with the next report.
            If dtsAuxImp.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido: " & lstrReferencia, "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            reportObj.SetDataSource(dtsAuxImp)

            ' Periodo is the month as mm/yyyy, Situacao is the filter text, and DataBase is the
            ' clock time at printing.
            reportObj.SetParameterValue("Periodo", sPeriodo)
            reportObj.SetParameterValue("Situacao", sSituacao)
            reportObj.SetParameterValue("DataBase", System.DateTime.Now)

            ' The viewer is shown with ShowDialog, so this call blocks until the user closes it.
            frmViewRelatorios.rpt = reportObj
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório Reaviso Estatistico"
            frmViewRelatorios.ShowDialog()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' Builds the filter text from the checked boxes. Each name is followed by ", ", and the last
	''' two characters are cut before the bracket closes. For example, with Ligados, Cortados, A and
	''' B checked, the text is "Situação atual da U.C.(Ligados, Suspendidos) - Grupo (A, B)".
	''' </summary>
	Private Sub sCarregaSitucaoGrupo()
		
		On Error GoTo TrataErro
		
		lstrAuxSituacao = ""
		lstrAuxSituacao = lstrAuxSituacao & "Situação atual da U.C.("
		
		If chkLigados.CheckState = System.Windows.Forms.CheckState.Checked Then lstrAuxSituacao = lstrAuxSituacao & "Ligados, "
		If chkDesligados.CheckState = System.Windows.Forms.CheckState.Checked Then lstrAuxSituacao = lstrAuxSituacao & "Desligados, "
		If chkCortados.CheckState = System.Windows.Forms.CheckState.Checked Then lstrAuxSituacao = lstrAuxSituacao & "Suspendidos, "
		If chkDesativados.CheckState = System.Windows.Forms.CheckState.Checked Then lstrAuxSituacao = lstrAuxSituacao & "Desativados, "
		
		' The cut always removes two characters. If no state box is checked, it removes the "C.("
		' ending's last two characters, giving "Situação atual da U.) - Grupo (".
		lstrAuxSituacao = Microsoft.VisualBasic.Left(lstrAuxSituacao, Len(lstrAuxSituacao) - 2) & ") - Grupo ("
		
		If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked Then lstrAuxSituacao = lstrAuxSituacao & "A, "
		If chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked Then lstrAuxSituacao = lstrAuxSituacao & "B, "
		
		lstrAuxSituacao = Microsoft.VisualBasic.Left(lstrAuxSituacao, Len(lstrAuxSituacao) - 2) & ")"
		
		Exit Sub
TrataErro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaSitucaoGrupo" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
    End Class
