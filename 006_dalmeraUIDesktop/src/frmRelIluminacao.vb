' Builds a public-lighting cost summary for a chosen date range by running one bill query for each
' checked category: collected, reserve-settled, billed and open. Each returned bill is counted and
' its lighting value summed into the form's grid, keyed by pass type, zone and consumer-class
' label. After all passes, the grid rows are copied into the AUX_ILUMINACAO_PUBLICA table, which
' the form drops and recreates on load and drops on close. The report reads that table joined with
' the company logo and takes company details and the period as parameters. The grid and the table
' must be emptied before the passes run and loaded only after all of them.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop.ModuloGlobal
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmRelIluminacao

    ''' <summary>
    ''' Report heading set in cmdImprimir_Click and passed to the report as the "Filtros" parameter;
    ''' it is declared without a type, so it is an Object.
    ''' </summary>
    Private strCabecalho
    Private dt, dt1, dt2, dt3, dt4 As DataTable
    ''' <summary>
    ''' Command holder for SELECT text (bill queries and the report query) run through
    ''' repositorioAtualizaBancoDados.Consultar.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Command holder for the DROP, CREATE, INSERT and DELETE statements that maintain the
    ''' auxiliary table.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' These fields are handed to sDadosEmpresa just before printing; lPrint then reads the strings
    ''' as report parameters.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String
    Dim bValidacao As Boolean
    Dim dtBase As Date
    Dim sCabec As String
    Dim sCabec2 As String


    ''' <summary>
    ''' This handler and the Arrecadado and Faturado handlers keep at least one of the three boxes
    ''' checked: clearing the last checked box checks it again. That re-check fires this event once
    ''' more, but the state is then 1, so nothing further happens.
    ''' </summary>
    Private Sub chkAberto_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAberto.CheckStateChanged
        Try
            If chkAberto.CheckState = 0 Then
                If chkFaturado.CheckState = 0 And chkArrecadado.CheckState = 0 Then
                    chkAberto.CheckState = 1
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                     " - Rotina: chkAberto_CheckStateChanged", "Aviso de Erro", _
                     MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Same rule as chkAberto: Arrecadado is re-checked if it was the only box left checked.
    ''' </summary>
    Private Sub chkArrecadado_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkArrecadado.CheckStateChanged
        Try
            If chkArrecadado.CheckState = 0 Then
                If chkAberto.CheckState = 0 And chkFaturado.CheckState = 0 Then
                    chkArrecadado.CheckState = 1
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                     " - Rotina: chkArrecadado_CheckStateChanged", "Aviso de Erro", _
                     MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Same rule as chkAberto: Faturado is re-checked if it was the only box left checked.
    ''' </summary>
    Private Sub chkFaturado_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFaturado.CheckStateChanged
        Try
            If chkFaturado.CheckState = 0 Then
                If chkAberto.CheckState = 0 And chkArrecadado.CheckState = 0 Then
                    chkFaturado.CheckState = 1
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                     " - Rotina: chkFaturado_CheckStateChanged", "Aviso de Erro", _
                     MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Reserve mode allows only the collected pass, and that pass then filters on status 'R'.
    ''' Arrecadado is checked before the other two are cleared, so clearing Aberto and Faturado does
    ''' not trip their re-check rule.
    ''' </summary>
    Private Sub chkReserva_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReserva.CheckStateChanged
        Try
            If chkReserva.CheckState = CheckState.Checked Then
                chkArrecadado.CheckState = CheckState.Checked
                chkArrecadado.Enabled = False
                chkAberto.CheckState = CheckState.Unchecked
                chkAberto.Enabled = False
                chkFaturado.CheckState = CheckState.Unchecked
                chkFaturado.Enabled = False
            Else
                ' Leaving reserve mode only re-enables the boxes; Arrecadado stays checked and the
                ' other two stay cleared.
                chkArrecadado.Enabled = True
                chkAberto.Enabled = True
                chkFaturado.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                     " - Rotina: chkReserva_CheckStateChanged", "Aviso de Erro", _
                     MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Runs every checked pass through MontaDados into the grid, copies the grid into the auxiliary
    ''' table, loads company data, then shows the report. Controls stay disabled for the whole run.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try
            Cursor = Cursors.WaitCursor
            LigDes(False)

            With mfgDados
                ' Drops all data rows and keeps only the header row, because AdicionaGrid adds to
                ' existing rows and would otherwise carry over counts from a previous run.
                .Rows = 1
            End With

            lblInfo.Text = " Aguarde.... "
            lblInfo.Refresh()

            strCabecalho = "Resumo de custeio de iluminação pública"
            ' Empties the auxiliary table so the report shows only this run's rows.
            LimpaTabelaAux()

            Dim sFiltros As String
            'Busca fatura Arrecadados
            If chkArrecadado.CheckState = 1 Then
                sFiltros = ""
                ' Filters on payment date with both ends inclusive. The dates are formatted as
                ' yyyy-MM-dd with no time, so the comparison works on whole days.
                sFiltros = sFiltros & "   AND `nf`.`datapag` BETWEEN '" & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "' "
                ' Leaves out bills whose payment date holds the zero date.
                sFiltros = sFiltros & "   AND `nf`.`datapag` <> '0000-00-00' "
                ' Reserve mode selects bills with status 'R'; a normal collected pass selects
                ' status 'P'.
                If chkReserva.CheckState = CheckState.Checked Then
                    sFiltros = sFiltros & "   AND `nf`.`flgst` = 'R' "
                Else
                    sFiltros = sFiltros & "   AND `nf`.`flgst` = 'P' "
                End If

                ' The two OR terms are wrapped in parentheses so they stay combined with the
                ' earlier AND conditions.
                If chkSomenteMiicrogeradoras.Checked Then
                    sFiltros = sFiltros & " AND (nf.MICRO_GERACAO = 1"
                    sFiltros = sFiltros & " OR nf.MICRO_GERACAO_DISTRIBUIDA = 1)"
                End If

                ' Builds the pass type code: "A" or "R", with "M" appended when only
                ' microgenerators are included. Example: reserve and microgenerators both checked
                ' gives "RM", which MontaDados still labels as reserve because it reads only the
                ' first letter.
                MontaDados(sFiltros, IIf(chkSomenteMiicrogeradoras.Checked, $"{IIf(chkReserva.Checked, "R", "A")}M", IIf(chkReserva.Checked, "R", "A")))

            End If

            If chkFaturado.CheckState = 1 Then
                sFiltros = ""
                ' The billed pass first limits bills to reading dates within the period.
                sFiltros = sFiltros & "   AND `nf`.`dataleit` BETWEEN '" & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "' "
                'Logica para pegar a leitura conforme mês/ano de referencia se for faturada e conforme data de status
                'caso seja cancelada
                sFiltros = sFiltros & " AND ((mesano_ref BETWEEN " & CInt(VB6.Format(dtpInicial.Value, "yyyymm")) & " AND " & CInt(VB6.Format(dtpFinal.Value, "yyyymm")) & ") OR" & vbCrLf
                ' Also requires either a reference month inside the period, as a six-digit
                ' year-month integer, or a cancelled bill ('C'). The cancelled case needs a status
                ' date in the period and a status month different from mesano_ref. The status
                ' month comes from the first seven characters of datast with the dash removed.
                sFiltros = sFiltros & "      (NF.flgst='C' AND mesano_ref <> REPLACE(LEFT(datast, 7),'-','') AND datast BETWEEN '" & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "'))" & vbCrLf
                MontaDados(sFiltros, "F")


            End If
            If chkAberto.CheckState = CheckState.Checked Then
                sFiltros = ""

                ' The open pass takes bills with an empty status, or bills paid only after the
                ' final date, so they were still open at period end. The billing year-month must
                ' not be later than the final month; this is a string comparison of yyyyMM values.
                sFiltros = sFiltros & "   AND (NF.FLGST = '' OR (NF.FLGST='P' AND NF.datapag > '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "')) AND NF.anomes_fat <='" & VB6.Format(dtpFinal.Value, "yyyyMM") & "'"
                MontaDados(sFiltros, "E")
            End If

            ' Runs only after every pass, because each pass adds to the same grid rows before they
            ' are written out.
            sCarregaTabelaAux()

            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa)

            lPrint("rptRelIluminacaoPublica")

            lblInfo.Text = " Pronto!"
            lblInfo.Refresh()

            LigDes(True)

            Cursor = Cursors.Default
        Catch ex As Exception
            ' MontaDados shows its own message and then rethrows, so a failed query also lands
            ' here. The controls and cursor are restored whether or not the run failed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                     " - Rotina: cmdImprimir_Click", "Aviso de Erro", _
                     MessageBoxButtons.OK, MessageBoxIcon.Stop)
            LigDes(True)
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs the shared bill SELECT with the caller's filter appended, classifies each bill and adds
    ''' it to the grid under the pass type aintTipo.
    ''' </summary>
    Private Sub MontaDados(astrSql As String, aintTipo As String)
        Dim strZona As String
        Dim strGrpClass As String
        Dim strCdes As String
        Dim strCdesAux As String
        Dim dblIlum As Double
        ' The pass's label: the first letter of the type tells collected (A, AM) and reserve (R, RM) bills.
        Dim strTipoDesc As String = IIf(Microsoft.VisualBasic.Left(aintTipo, 1) = "A", "(Arrecadado)", IIf(aintTipo = "F", "(Faturado)", IIf(Microsoft.VisualBasic.Left(aintTipo, 1) = "R", "(Baixado Reserva)", "(Abertos)")))

        Try
            lblInfo.Text = " Buscando faturas " & strTipoDesc
            lblInfo.Refresh()


            Dim strSql As String = ""

            strSql = strSql & "SELECT "
            strSql = strSql & "       `nf`.`codclas`, "
            strSql = strSql & "       `nf`.`itensserv`, "
            strSql = strSql & "       `nf`.`numnf`, "
            strSql = strSql & "       `nf`.`zona`, "
            strSql = strSql & "       `nf`.`datapag`, "
            strSql = strSql & "       `nf`.`flgst`, "
            strSql = strSql & "       `nf`.`mesano_ref`, "
            ' valor_cip is the value that the database function BUSCAVALORITEM returns from the
            ' bill's service items for one fixed item code; it is the amount summed per grid row.
            strSql = strSql & "       `nf`.`mesano`, `BUSCAVALORITEM`(NF.`itensserv`,'0301000003') AS `valor_cip` "
            strSql = strSql & " FROM NF FORCE INDEX FOR Join (`keyflgst`, `keymesanoref`, `keymesano`, `keycons`, `keyzona`, `keylivro`, `keyconta`, `keyclasse`, `keydatapag`, `keygrupo`, `idx_numnf`)  "
            ' Each uc_faturamento join matches only for its own bill group ('A' or 'B'), so at
            ' most one of the two aliases is filled for a bill.
            strSql = strSql & " Left Join `uc_faturamento` `uca` ON `uca`.`id` = NF.`unid_id` And NF.`grupo` = 'A'  "
            strSql = strSql & " Left Join `uc_faturamento` `ucb` ON `ucb`.`id` = NF.`unid_id` And NF.`grupo` = 'B'  "
            strSql = strSql & " Left Join `consum` ON `consum`.`consreg` = NF.`cons_id`  "
            strSql = strSql & " Left Join `classe` ON `classe`.`codigo` = NF.`codclas` "
            strSql = strSql & " Left Join `reserva` ON `reserva`.`numnf` = NF.`numnf`" &
                                                      " AND reserva.`mesano` = NF.`mesano` "
            ' The always-true condition lets every caller filter begin with AND.
            strSql = strSql & " WHERE 1 = 1"

            objAtualizaBancoDados.QUERY_NAME = strSql & astrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' Grid redraw stays off while rows are added and is turned back on after sorting,
                ' or in the error path.
                mfgDados.Redraw = False

                ' Sets the progress range to the row count; the call inside the loop advances it
                ' by one per bill.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, strTipoDesc)

                For Each row As DataRow In dt.Rows

                    ' Null columns fall back to fixed defaults so Trim and the class lookup below
                    ' never see DBNull.
                    strZona = Trim(IIf(IsDBNull(row("zona")), "000", row("zona")))
                    strGrpClass = Trim(IIf(IsDBNull(row("codclas")), "0000", row("codclas")))
                    strCdes = Trim(IIf(IsDBNull(row("itensserv")), "", row("itensserv")))
                    dblIlum = IIf(IsDBNull(row("valor_cip")), 0, row("valor_cip"))

                    ' Picks the class by the first digit of codclas. The leading digit of each
                    ' label also orders the classes in the sort key. Example: "6410" gives 6 with
                    ' prefix 64, so iluminação pública; "6200" gives poderes públicos. A null
                    ' class becomes "0000", which falls under Is < 4 and so counts as industrial.
                    ' A non-digit first character makes CShort throw.
                    Select Case CShort(Microsoft.VisualBasic.Left(strGrpClass, 1))
                        Case 9
                            strCdesAux = "0 RESIDENCIAL"
                        Case Is < 4
                            strCdesAux = "1 INDUSTRIAL"
                        Case 4
                            strCdesAux = "2 COMERCIAL"
                        Case 5
                            strCdesAux = "3 RURAL"
                        Case 6
                            If CShort(Microsoft.VisualBasic.Left(strGrpClass, 2)) = "64" Then
                                strCdesAux = "4 ILUMINAÇÃO PÚBLICA"
                            Else
                                strCdesAux = "5 PODERES PÚBLICOS"
                            End If
                        Case 7
                            strCdesAux = "6 SERVIÇO PÚBLICO"
                        Case 8
                            strCdesAux = "7 CONSUMO PRÓPRIO"
                        Case Else
                            strCdesAux = "8 INDEFINIDO"
                    End Select


                    ' Adds one to the count and valor_cip to the value of the grid row for this
                    ' type, zone and class.
                    AdicionaGrid(aintTipo, strZona, strCdesAux, dblIlum)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, , strTipoDesc)

                Next
            End If

            ' Sorts on column 5, the concatenated type+zone+class key, so rows are grouped by
            ' pass, then zone, then class prefix.
            With mfgDados
                .Col = 5
                .Sort = 1
                .Redraw = True
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                     " - Rotina: MontaDados", "Aviso de Erro", _
                     MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ' Restores redraw and rethrows so cmdImprimir_Click stops the run instead of printing
            ' partial data.
            mfgDados.Redraw = True
            Throw
        End Try
    End Sub

    Private Sub RelIluminacao()

        Dim X As Integer
        Dim Zona As String
        Dim GClass As String
        Dim Tipo As Short
        Dim TipoAnt As Short
        Dim cdes As String
        Dim Cons As Integer
        Dim Ilum As Double
        Dim ZonaAnt As String
        Dim ClasseAnt As Integer
        Dim IlumAnt As Double
        Dim ZonaTotQtde As Integer
        Dim ZonaTotValor As Double
        Dim TotalQtde As Integer
        Dim TotalValor As Double

        Try
            With mfgDados
                If .Rows > 1 Then
                    Tipo = .TextMatrix(1, 0)
                End If

                For X = 1 To .Rows - 1
                    Tipo = .TextMatrix(X, 0)
                    Zona = Trim(.TextMatrix(X, 1))
                    GClass = Trim(.TextMatrix(X, 2))
                    Cons = .TextMatrix(X, 3)
                    Ilum = .TextMatrix(X, 4)

                    If X = 1 Then
                        ZonaAnt = Zona
                        TipoAnt = Tipo

                    End If
                Next
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                     " - Rotina: RelIluminacao", "Aviso de Erro", _
                     MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the inputs during a run. In reserve mode the three category boxes stay
    ''' disabled either way, matching chkReserva_CheckStateChanged.
    ''' </summary>
    Private Sub LigDes(ByVal abModo As Boolean)
        Try
            dtpInicial.Enabled = abModo
            dtpFinal.Enabled = abModo

            cmdImprimir.Enabled = abModo
            cmdFechar.Enabled = abModo

            chkReserva.Enabled = abModo

            If chkReserva.CheckState = 1 Then
                chkArrecadado.Enabled = False
                chkAberto.Enabled = False
                chkFaturado.Enabled = False
            Else
                chkArrecadado.Enabled = abModo
                chkAberto.Enabled = abModo
                chkFaturado.Enabled = abModo
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                             " - Rotina: LigDes", "Aviso de Erro", _
                              MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub


    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Defaults the period to today through the last day of the current month. The end date is
    ''' built as a day/month/year string from UltimoDiaMes and assigned to the picker.
    ''' </summary>
    Private Sub frmRelIluminacao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            dtpInicial.Value = Date.Now
            dtpFinal.Value = UltimoDiaMes(dtpInicial.Value.Month, dtpInicial.Value.Year) & "/" & dtpInicial.Value.Month & "/" & dtpInicial.Value.Year

            ' Recreates the auxiliary table each time the form opens, so it exists before any
            ' print run deletes from it or inserts into it.
            sCriaTabelaAuxiliar()

            ' Sets up the six-column grid header. Column 5 holds the hidden-purpose sort key that
            ' AdicionaGrid fills and MontaDados sorts on.
            With mfgDados
                .Rows = 1
                .Clear()
                .TextMatrix(0, 0) = "Tipo"
                .TextMatrix(0, 1) = "Zona"
                .TextMatrix(0, 2) = "Classe"
                .TextMatrix(0, 3) = "Qtde"
                .TextMatrix(0, 4) = "Valor"
                .TextMatrix(0, 5) = "Ordenação"

                .ColWidth(0) = 500
                .ColWidth(1) = 500
                .ColWidth(2) = 2000
                .ColWidth(3) = 800
                .ColWidth(4) = 1000
                .ColWidth(5) = 2800

                .ColAlignment(0) = 4
                .ColAlignment(1) = 1
                .ColAlignment(2) = 1
                .ColAlignment(3) = 7
                .ColAlignment(4) = 7
                .ColAlignment(5) = 1
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                           " - Rotina: frmRelIluminacao_Load", "Aviso de Erro", _
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the auxiliary table when the form closes; sCriaTabelaAuxiliar recreates it on the
    ''' next load.
    ''' </summary>
    Private Sub frmRelIluminacao_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_ILUMINACAO_PUBLICA"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                     " - Rotina: frmRelIluminacao_FormClosed", "Aviso de Erro", _
                     MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Finds the grid row whose type, zone and class all match, or appends a new one, then adds one
    ''' to the count and adblIlum to the value. Example: two bills with the same key and values
    ''' 10.50 and 4.25 leave Qtde 2 and Valor 14.75.
    ''' </summary>
    Private Sub AdicionaGrid(ByVal aintTipo As String, ByVal astrZona As String, ByVal astrCdes As String, _
                             ByVal adblIlum As Double)

        Dim X As Integer
        Dim linha As Integer

        linha = 0

        Try
            With mfgDados
                If .Rows > 1 Then
                    For X = 1 To .Rows - 1
                        If .TextMatrix(X, 0) = aintTipo Then
                            If .TextMatrix(X, 1) = astrZona Then
                                If .TextMatrix(X, 2) = astrCdes Then
                                    linha = X
                                    ' Setting X to the last index makes this iteration the final
                                    ' one, so the first match found is kept.
                                    X = .Rows - 1
                                End If
                            End If
                        End If
                    Next
                End If

                If linha = 0 Then
                    .Rows = .Rows + 1
                    linha = .Rows - 1
                    .TextMatrix(linha, 0) = aintTipo
                    .TextMatrix(linha, 1) = astrZona
                    .TextMatrix(linha, 2) = astrCdes
                    ' The sort key is stored once, when the row is created; type, zone and class
                    ' never change afterwards.
                    .TextMatrix(linha, 5) = String.Concat(aintTipo, astrZona, astrCdes)
                End If

                ' Count and value are kept as formatted text and are parsed back on each addition;
                ' an empty cell counts as zero.
                .TextMatrix(linha, 3) = FormatNumber(CInt(IIf(.TextMatrix(linha, 3) = "", 0, .TextMatrix(linha, 3))) + 1, 0)
                .TextMatrix(linha, 4) = FormatNumber(CDbl(IIf(.TextMatrix(linha, 4) = "", 0, .TextMatrix(linha, 4))) + adblIlum, 2)

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                     " - Rotina: AdicionaGrid", "Aviso de Erro", _
                     MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Only "rptRelIluminacaoPublica" is handled; any other name does nothing besides resetting the
    ''' cursor.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Try
            Dim CrdRpt As New ReportDocument
            Dim strSql As String
            Dim dt As DataTable

            If vNomeRPT = "rptRelIluminacaoPublica" Then
                Dim ds As New DataSet
                strSql = ""
                ' LEFT JOIN on 1 = 1 pairs every auxiliary row with every EMPRESA row, so each
                ' report row carries the logo twice, as IMAGEM and IMAGEM2.
                strSql = "SELECT AUX_ILUMINACAO_PUBLICA.*, EMPRESA.LOGOTIPO AS IMAGEM, EMPRESA.LOGOTIPO AS IMAGEM2 FROM AUX_ILUMINACAO_PUBLICA LEFT JOIN EMPRESA ON 1 = 1"
                objAtualizaBancoDados.QUERY_NAME = strSql
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                ds.Tables.Add(dt)
                ' The report is bound to a data table of this name, so the query result is renamed
                ' before SetDataSource.
                ds.Tables(0).TableName = "REL_ILUMINACAO_PUBLICA"

                ' An empty auxiliary table means no pass returned bills; the report is skipped
                ' after a notice.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação",
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                CrdRpt = New rptRelIluminacaoPublica()
                CrdRpt.SetDataSource(ds)
                CrdRpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                CrdRpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                CrdRpt.SetParameterValue("cepempresa", sCepEmpresa)
                CrdRpt.SetParameterValue("ufempresa", sUFempresa)
                CrdRpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                CrdRpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                CrdRpt.SetParameterValue("foneempresa", sFoneEmpresa)
                CrdRpt.SetParameterValue("websiteempresa", sWebEmpresa)

                CrdRpt.SetParameterValue("Filtros", strCabecalho)
                ' The period text comes straight from the pickers, not from the filters that were
                ' run.
                CrdRpt.SetParameterValue("Filtros2", "Período de: " & Format(dtpInicial.Value, "dd/MM/yyyy") & " até: " & Format(dtpFinal.Value, "dd/MM/yyyy"))
                frmViewRelatorios.rpt = CrdRpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Iluminação Publica"
                frmViewRelatorios.ShowDialog()
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                    " - Rotina: lPrint", "Aviso de Erro", _
                    MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Drops and recreates the auxiliary table. Every column is VARCHAR, so the grid's formatted
    ''' count and value text is stored as displayed.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try
            Dim strSql As String

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_ILUMINACAO_PUBLICA"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""
            strSql = "create table AUX_ILUMINACAO_PUBLICA ("
            strSql = strSql & "TIPO VARCHAR(10),"
            strSql = strSql & "ZONA VARCHAR(10),"
            strSql = strSql & "CLASSE VARCHAR(50),"
            strSql = strSql & "QTDE VARCHAR(10),"
            strSql = strSql & "VALOR  VARCHAR(20))"
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts one row per data row of the grid. There is no Try here, so a failed insert
    ''' propagates to cmdImprimir_Click's handler. Only the zone value has its single quotes
    ''' doubled.
    ''' </summary>
    Private Sub sCarregaTabelaAux()
        Dim X As Integer
        Dim strSql As String

        For X = 1 To mfgDados.Rows - 1
            strSql = "INSERT INTO AUX_ILUMINACAO_PUBLICA SET "
            strSql = strSql + "TIPO = '" + mfgDados.TextMatrix(X, 0) + "' ,"
            strSql = strSql + "ZONA = '" + Replace(mfgDados.TextMatrix(X, 1), "'", "''") + "' ,"
            strSql = strSql + "CLASSE = '" + mfgDados.TextMatrix(X, 2) + "' ,"
            strSql = strSql + "QTDE = '" + mfgDados.TextMatrix(X, 3) + "',"
            strSql = strSql + "VALOR = '" + mfgDados.TextMatrix(X, 4) + "'"
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        Next
    End Sub

    ''' <summary>
    ''' Clears the table's rows but keeps the table created at load. Like sCarregaTabelaAux, it has
    ''' no Try, so a failure stops the print run in the caller.
    ''' </summary>
    Private Sub LimpaTabelaAux()
        Dim strSql = "delete from AUX_ILUMINACAO_PUBLICA"
        objExecAtualizaBancoDados.QUERY_NAME = strSql
        repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
    End Sub

End Class
