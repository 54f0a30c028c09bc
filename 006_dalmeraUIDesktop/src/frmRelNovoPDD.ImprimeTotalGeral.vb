' Fills the summary table for the PDD report and handles this form's keyboard and limit-box input.
' ImprimeTotalGeral takes a base SELECT from RelatorioPaisagemSelecionaDados and runs it once per
' consumer class with that class's WHERE condition. It writes each returned row into
' AUX_PDD_SINTETICO as an INSERT, then prints rptRelPDDNovo. The Load handler builds this user's
' temp table name, spreads the "pdd.limites" setting over nine three-character limit boxes, and
' creates the auxiliary table. Every handler here catches exceptions and shows Err.Description
' together with its routine name.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelNovoPDD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one query per class and inserts one AUX_PDD_SINTETICO row per returned record; the
    ''' report is printed only after every class has been processed.
    ''' </summary>
    Private Sub ImprimeTotalGeral()
        Dim vlngIndice1, vlngIndice2 As Integer
        Dim SQL As String
        Dim kwhfat, FORNLIQUIDO, bandeira, icms, reativo, tip, Eletrobras, ece, pis, cofins As Double
        Dim mesaux As String
        Dim kwhf, taxado, diver, conven, retenca, importe, insubsidio, Tot910, Tot911, Tot912, rever, NotaFalta As Double
        Dim Total As Double
        Dim Tot911a, Tot911b, Tot911c As Double
        Dim todosbanco As String
        Dim total1102 As String

        Try

            ' istrNomClass and istrCondicao are read with the same index, so both arrays must
            ' share bounds.
            vlngIndice1 = LBound(istrNomClass)
            vlngIndice2 = UBound(istrNomClass)

            istrNmCabec = ""
            ' The returned string is the SELECT text that each class's WHERE clause is appended
            ' to.
            mesaux = RelatorioPaisagemSelecionaDados(0, SQL, istrTabela, 0, "PCLD")

            ' Called here with 0 and the upper bound, and below with 1 and 0 once per class.
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vlngIndice2, " Totalização " & istrNomClass(1))

            ''---------------------------------------------

            '************************************
            ' totais de notas de debito e credito
            '************************************
            Dim i As Integer

            For i = vlngIndice1 To vlngIndice2 - 1 'somente os 8 totais normais
                ' With mesaux "SELECT … FROM t" and condition "X", the query becomes "SELECT …
                ' FROM t WHERE X"; the condition is inserted verbatim.
                todosbanco = mesaux & " WHERE " & istrCondicao(i)
                objAtualizaBancoDados.QUERY_NAME = todosbanco

                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    For Each DtRow As DataRow In dt.Rows
                        'Inclui em cada CLASSE de consumo o total de notas de debito \ reducao
                        kwhfat = Trim(IIf(IsDBNull(DtRow("KWHF")), 0, DtRow("KWHF")))
                        ' Each column follows the same pattern: DBNull becomes 0, Trim turns the
                        ' value into text, and assigning that text to a Double converts it back. A
                        ' non-numeric value throws, which jumps to the Catch and skips the
                        ' remaining classes and the print.
                        FORNLIQUIDO = Trim(IIf(IsDBNull(DtRow("CONSUMO")), 0, DtRow("CONSUMO")))
                        bandeira = Trim(IIf(IsDBNull(DtRow("BANDEIRA")), 0, DtRow("BANDEIRA")))

                        icms = Trim(IIf(IsDBNull(DtRow("ICMS")), 0, DtRow("ICMS")))
                        reativo = Trim(IIf(IsDBNull(DtRow("REATIVO")), 0, DtRow("REATIVO")))
                        tip = Trim(IIf(IsDBNull(DtRow("TIP")), 0, DtRow("TIP")))
                        Eletrobras = Trim(IIf(IsDBNull(DtRow("ELETROBRAS")), 0, DtRow("ELETROBRAS")))

                        ece = Trim(IIf(IsDBNull(DtRow("ECE")), 0, DtRow("ECE")))
                        pis = Trim(IIf(IsDBNull(DtRow("PIS")), 0, DtRow("PIS")))
                        cofins = Trim(IIf(IsDBNull(DtRow("COFINS")), 0, DtRow("COFINS")))
                        kwhf = Trim(IIf(IsDBNull(DtRow("KWHF")), 0, DtRow("KWHF")))

                        taxado = Trim(IIf(IsDBNull(DtRow("TAXADOS")), 0, DtRow("TAXADOS")))
                        diver = Trim(IIf(IsDBNull(DtRow("DIVERSOS")), 0, DtRow("DIVERSOS")))
                        conven = Trim(IIf(IsDBNull(DtRow("CONVENIOS")), 0, DtRow("CONVENIOS")))
                        retenca = Trim(IIf(IsDBNull(DtRow("RETENCAO")), 0, DtRow("RETENCAO")))
                        insubsidio = Trim(IIf(IsDBNull(DtRow("importe")), 0, DtRow("importe")))

                        Tot910 = 0
                        Tot911 = 0
                        Tot912 = 0
                        Tot911a = 0
                        Tot911b = 0
                        Tot911c = 0
                        total1102 = CStr(0) 'SOMENTE  CASO SEJA UMA TERCEIRA NF (debito, credito ouUCRE)
                        Dim icmsSub, pisSub, cofinsSub As Double

                        ' These three substitution-tax values are summed into the single SUBTRIB
                        ' column.
                        icmsSub = Trim(IIf(IsDBNull(DtRow("ICMS_ST")), 0, DtRow("ICMS_ST")))
                        pisSub = Trim(IIf(IsDBNull(DtRow("PIS_ST")), 0, DtRow("PIS_ST")))
                        cofinsSub = Trim(IIf(IsDBNull(DtRow("COFINS_ST")), 0, DtRow("COFINS_ST")))

                        rever = Trim(IIf(IsDBNull(DtRow("REVERSO")), 0, DtRow("REVERSO")))
                        ' IMPORTE is also read into insubsidio above, so TOTAL1102 and
                        ' TOTALLIQUIDO receive the same value.
                        importe = Trim(IIf(IsDBNull(DtRow("IMPORTE")), 0, DtRow("IMPORTE")))
                        Total = Trim(IIf(IsDBNull(DtRow("TOTAL")), 0, DtRow("TOTAL")))
                        NotaFalta = Trim(IIf(IsDBNull(DtRow("NCONS")), 0, DtRow("NCONS")))

                        ' Uses the INSERT … SET form and concatenates every value as a quoted
                        ' literal. Doubles become text under the current culture, so 1234.5 is
                        ' written as '1234,5' under pt-BR.
                        SQL = "INSERT INTO AUX_PDD_SINTETICO SET "

                        SQL = SQL & "CLASSE = '" & istrNomClass(i) & "',"
                        SQL = SQL & "NCONS = '" & NotaFalta & "' ,"
                        SQL = SQL & "KWHFAT = '" & kwhfat & "',"
                        SQL = SQL & "FORNLIQUIDO = '" & FORNLIQUIDO & "',"
                        SQL = SQL & "BANDEIRA = '" & bandeira & "',"
                        SQL = SQL & "ICMS = '" & icms & "',"

                        'provisao
                        SQL = SQL & "PIS = '" & pis & "',"
                        SQL = SQL & "COFINS = '" & cofins & "',"
                        SQL = SQL & "REATIVO = '" & reativo & "',"
                        ' The REVERSO value goes both here and into the REVERSO column at the end.
                        SQL = SQL & "DIFDEMANDA = '" & rever & "' ,"
                        SQL = SQL & "SUBSIDIO = '" & retenca & "',"
                        ' + binds tighter than &, so the three values are added before
                        ' concatenation: 10, 2 and 3 produce SUBTRIB = '15'.
                        SQL = SQL & "SUBTRIB = '" & icmsSub + pisSub + cofinsSub & "'," 'alterado em 02072019
                        SQL = SQL & "TOTAL1102 = '" & insubsidio & "',"
                        SQL = SQL & "ILUMPUB = '" & tip & "',"


                        'demonstrativo de fatura
                        SQL = SQL & "JELETR= '" & Eletrobras & "',"
                        SQL = SQL & "TAXADOS = '" & taxado & "',"
                        SQL = SQL & "DIVERSOS = '" & diver & "',"
                        SQL = SQL & "CONVENIOS = '" & conven & "',"
                        SQL = SQL & "TOTAL = '" & Total & "',"
                        SQL = SQL & "TOTALLIQUIDO = '" & importe & "',"
                        SQL = SQL & "REVERSO = '" & rever & "'"

                        ' One statement is executed per row, and rows from earlier classes stay in
                        ' the table if a later step fails.
                        objExecAtualizaBancoDados.QUERY_NAME = SQL
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    Next

                End If

                ' Advances the progress display once per class, after all of that class's rows are
                ' inserted.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Totalização " & istrNomClass(i))
            Next

            '************************************
            ' Totalizacoes gerais e parciais
            '************************************
            Call lPrint("rptRelPDDNovo")

        Catch ex As Exception
            ' Any failure in the loop ends up here, so lPrint is not called for that run.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeTotalGeral", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Form-level key handler: Escape acts like the close button, and Enter is passed to TabEnter.
    ''' </summary>
    Private Sub frmRelNovoPDD_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            ' Keys.Escape is 27, so it is compared directly with the character code.
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Writes the possibly changed code back, and a code of 0 suppresses the key.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelNovoPDD_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub frmRelNovoPDD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim limites As String
        Dim inicio As Short

        Try

            ' The name is per machine and per login, with hyphens removed from the machine name.
            ' For example, machine "PC-01" and login "Joao" give "temp_pdd_pc01_joao".
            istrTabela = "temp_pdd" & LCase("_" & My.Computer.Name.Replace("-", "") & "_" & vUsuario.LOGIN)

            ' Starting value for this box, in the same three-digit form the limit boxes are padded
            ' to.
            txtResTol.Text = "000"

            limites = Trim(GetConfig("pdd.limites", Nothing, Nothing, ""))

            ' If the setting is empty or "-1", the limit boxes keep their designer values.
            If limites = "" Or limites = "-1" Then 'NÃO CRIA A TABELA DE CONFIGURAÇÃO

            Else

                inicio = 1

                ' The setting is read as ";"-separated fields of three characters each, in this
                ' order: residential, industrial, commercial, rural, public power, public
                ' lighting, own consumption, public service, low-income residential. With
                ' "010;020;…", this box gets "010" and the next gets "020".
                txtLimiteResidencial.Text = Mid$(limites, inicio, 3)
                ' InStr searches from the current field. If no ";" remains it returns 0, inicio
                ' becomes 1, and every later box repeats the first field. A field shorter than
                ' three characters picks up the following ";".
                inicio = InStr(inicio, limites, ";") + 1

                txtLimiteIndustrial.Text = Mid$(limites, inicio, 3)
                inicio = InStr(inicio, limites, ";") + 1

                txtLimiteComercial.Text = Mid$(limites, inicio, 3)
                inicio = InStr(inicio, limites, ";") + 1

                txtLimiteRural.Text = Mid$(limites, inicio, 3)
                inicio = InStr(inicio, limites, ";") + 1

                txtLimitePoderPublico.Text = Mid$(limites, inicio, 3)
                inicio = InStr(inicio, limites, ";") + 1

                txtLimiteIluminacaoPublica.Text = Mid$(limites, inicio, 3)
                inicio = InStr(inicio, limites, ";") + 1

                txtLimiteConsumoProprio.Text = Mid$(limites, inicio, 3)
                inicio = InStr(inicio, limites, ";") + 1

                txtLimiteServicoPublico.Text = Mid$(limites, inicio, 3)
                inicio = InStr(inicio, limites, ";") + 1

                txtLimiteResidencialBxRenda.Text = Mid$(limites, inicio, 3)

            End If

            ' The base date defaults to now each time the form loads.
            dtpBase.Value = DateTime.Now

            ' Runs at the end of every load, after istrTabela is set and whether or not limits
            ' were configured.
            Call sCriaTabelaAuxiliar()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelNovoPDD_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Selects the whole text on entry so that typing replaces the current limit.
    ''' </summary>
    Private Sub txtLimiteComercial_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteComercial.Enter
        Try
            With txtLimiteComercial
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteComercial_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Only digits (48–57) and backspace (8) reach the box. Enter goes through TabEnter, and any
    ''' other key is turned into 0 and marked handled.
    ''' </summary>
    Private Sub txtLimiteComercial_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteComercial.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteComercial_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub txtLimiteComercial_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteComercial.Leave
        Try
            With txtLimiteComercial
                ' Pads the typed number to three digits, so "7" becomes "007"; longer numbers are
                ' kept whole.
                .Text = VB6.Format(.Text, "000")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteComercial_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same select-all-on-entry behaviour as the commercial box.
    ''' </summary>
    Private Sub txtLimiteConsumoProprio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteConsumoProprio.Enter
        Try
            With txtLimiteConsumoProprio
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteConsumoProprio_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same digits-and-backspace filter as the commercial limit box.
    ''' </summary>
    Private Sub txtLimiteConsumoProprio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteConsumoProprio.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteConsumoProprio_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Pads to three digits on leave, as in the commercial box.
    ''' </summary>
    Private Sub txtLimiteConsumoProprio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteConsumoProprio.Leave
        Try

            With txtLimiteConsumoProprio
                .Text = VB6.Format(.Text, "000")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteConsumoProprio_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Selects all text on entry, as the other limit boxes do.
    ''' </summary>
    Private Sub txtLimiteIluminacaoPublica_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtLimiteIluminacaoPublica.Enter
        Try

            With txtLimiteIluminacaoPublica
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteIluminacaoPublica_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

End Class
