' Runs the billing form for one month. Load reads the configured billing month, derives the
' closing reading date, fills the unit grid and reads the regulatory flags, writing "N" back to
' their keys when they are blank or "-1". Double-clicking a unit row copies its key into the zone,
' book and account fields, runs the account's Leave logic and loads the invoice grid. The filter
' and ordering option buttons refill the unit grid, and the save button checks the billing month
' against the configured month before calling Grava_Fatura. Paired Enter/Leave handlers switch the
' numeric boxes between a plain number while editing and a two-decimal display; each event handler
' turns any exception into the same generic error box.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmFatGrupoA
	Inherits System.Windows.Forms.Form

#Region "Variáveis"

	''' <summary>
	''' Each array has upper bound 16, so it holds 17 slots at indices 0 to 16, and an index above
	''' 16 throws; the Double and String arrays all share this size.
	''' </summary>
	Private idbl_Ite_Pic(16) As Double
	Private idbl_Ite_Icm(16) As Double
	Private idbl_Bas_Icm(16) As Double
	Private idbl_Bas_Pic(16) As Double
	Private idbl_Vlr_Pis(16) As Double
	Private idbl_Vlr_Cof(16) As Double
	Private idbl_Vlr_Icm(16) As Double
	Private idbl_Ret_Con(16) As Double
	Private idbl_Ret_Dem(16) As Double
	Private istr_Bas_Icm(16) As String
	Private istr_Bas_Pis(16) As String
	Private istr_Bas_Cof(16) As String
	Private istr_Vlr_Icm(16) As String
	Private istr_Vlr_Pis(16) As String
	Private istr_Vlr_Cof(16) As String
	Private istr_Ite_Icm(16) As String
	Private istr_Ite_Pis(16) As String
	Private istr_Ite_Cof(16) As String

#End Region

	''' <summary>
	''' InitializeComponent must run before any handler touches a control, because Load writes to
	''' text boxes, the grid and the tab control straight away.
	''' </summary>
	Public Sub New()
		MyBase.New()
		'Esta chamada é exigida pelo Windows Form Designer.
		InitializeComponent()
	End Sub

	''' <summary>
	''' The order matters: txtMesAno is filled first because the reading date and dtpMesAnoConsumo
	''' are both derived from it, and the grid is filled only after Monta_MesAno_Civil has run.
	''' </summary>
	Private Sub frmFatGrupoA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Try
		'Definir a variável idteBase com a hora do dia (que foi lançada a nota)
		idteBase = Now
		'Definir o form que está sendo utilizado (para usar nos logs)
		gFormularioParaLog = Me.Text
		'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'                                                                                 '
		' ****** CARREGA O FORM DE ACORDO COM O MÊS ANO INFORMADO NO BANCO DE DADOS ****** '
		'                                                                                 '
		'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

		' Carrega a data de faturamento conforme definido pelo administrador
		txtMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
		' FormataData's result is tested for empty just below, and an empty value switches to the
		' current month, so an absent or unusable configured month is never used.
		txtMesAno.Text = FormataData(txtMesAno, 1)

		' Em caso de não retornar data válida de faturamento entao retorna mes corrente
		If txtMesAno.Text = "" Then

			' The current month becomes the billing month, and the reading date is that month's
			' last day, built as "day/MM/YYYY" from UltimoDiaMes; for a 30-day month it reads
			' "30/MM/YYYY", which CDate can only read as intended under a day-first culture.
			txtMesAno.Text = VB6.Format(Now, "MM/YYYY")
			txtDt_Leit_Atual.Text = DateTime.FromOADate(CDate(UltimoDiaMes(Month(Now), Year(Now)) & "/" & VB6.Format(Now, "MM/YYYY")).ToOADate())
		Else
			'* Preencher a data da leitura do fechamento
			txtDt_Leit_Atual.Text = DateTime.FromOADate(CDate(UltimoDiaMes(Month(CDate(txtMesAno.Text)), Year(CDate(txtMesAno.Text))) & "/" & VB6.Format(txtMesAno.Text, "MM/YYYY")).ToOADate())

		End If

		'Retorna o Mês / Ano Civil que será carregado no cboMes e cboAno
		Monta_MesAno_Civil()

		' The unit grid is filled once here; each option button handler below calls
		' PreencherGridUnidade again when its choice becomes checked.
		PreencherGridUnidade()

		'* Remove a primeira página do controle de abas
		sstLeituras.TabPages.RemoveAt(0)

		'* Definir o mês Inicial e final do período seco
		iintMesIniPerSeco = Val(GetConfig("mes.ini.periodo.seco", Nothing, Nothing, ""))
		' The end month is the start plus 6 with no wrap past 12: a start of 5 gives 11, a start
		' of 8 gives 14, and an empty or non-numeric setting gives Val = 0 and so 6.
		iintMesFimPerSeco = iintMesIniPerSeco + 6

		' Each flag is trimmed so that padding in the stored value does not affect the comparisons
		' made on it.
		istrRes414_Art93 = Trim(GetConfig("resolucao.414.art.93", Nothing, Nothing, ""))
		istrFlgCalcPisCof = Trim(GetConfig("CALCULA.PIS.COFINS", Nothing, Nothing, ""))
		istrFlgCalcPisCofNAss = Trim(GetConfig("calcula.pis.cofins.nao.socio", Nothing, Nothing, ""))
		' "-1" and an empty value are treated the same way: the flag becomes "N" and SetConfig
		' stores "N" under the key, so the next load reads a real value; any other text is kept as
		' read.
		If istrRes414_Art93 = "-1" Then
			istrRes414_Art93 = "N"
			SetConfig("resolucao.414.art.93", "String", istrRes414_Art93, istrRes414_Art93, "Aplicar a regra da resolução 414 artigo 93.", 0)
		ElseIf Len(istrRes414_Art93) = 0 Then
			istrRes414_Art93 = "N"
			SetConfig("resolucao.414.art.93", "String", istrRes414_Art93, istrRes414_Art93, "Aplicar a regra da resolução 414 artigo 93.", 0)
		End If

		' The article 104 flag follows the same rule as article 93: "-1" or an empty value becomes
		' "N" and is written back, while any other value is used unchanged.
		istrRes414_Art104 = Trim(GetConfig("resolucao.414.art.104", Nothing, Nothing, ""))
		If istrRes414_Art104 = "-1" Then
			istrRes414_Art104 = "N"
			SetConfig("resolucao.414.art.104", "String", istrRes414_Art104, istrRes414_Art104, "Aplicar a regra da resolução 414 artigo 104.", 0)
		ElseIf Len(istrRes414_Art104) = 0 Then
			istrRes414_Art104 = "N"
			SetConfig("resolucao.414.art.104", "String", istrRes414_Art104, istrRes414_Art104, "Aplicar a regra da resolução 414 artigo 104.", 0)
		End If

		' txtMesAno holds the configured month or, failing that, the current one.
		dtpMesAnoConsumo.Value = CDate("01/" & txtMesAno.Text)


        Catch ex As Exception

            ' If any step above throws, the steps after it never run, so later fields and flags
            ' keep whatever value they had and only this message appears.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

	End Sub


    ''' <summary>
    ''' The key in column 0 is split by position: characters 1-3 are the zone, 5-6 the book and 8
    ''' onward the account; "001.02.12345" gives "001", "02" and "12345", and characters 4 and 7 are
    ''' skipped as separators.
    ''' </summary>
    Private Sub mhgDados_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mhgDados.DblClick

        Try


            '* Limpa Mensagem de Status
            lblStatus.Text = ""

            '* Carrega os valores do grid nos campos de zona, livro e conta.
            With mhgDados
                ' Row 0 is treated as the header, so the fields are copied only from data rows;
                ' the Leave call and the grid load below still run when row 0 is selected.
                If .Row > 0 Then
                    txtZona.Text = Mid(.TextMatrix(.Row, 0), 1, 3)
                    txtLivro.Text = Mid(.TextMatrix(.Row, 0), 5, 2)
                    txtConta.Text = Mid(.TextMatrix(.Row, 0), 8)
                End If
            End With

            '* Simula um evento Leave no campo txtConta
            txtConta_Leave(txtConta, New System.EventArgs())

            '* Carrega o grid com as informações de cálculo.
            CarregaGridFatura()

            '* Dá o foco no campo Data de Faturamento
            txtDt_Faturamento.Focus()


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub mhgDados_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mhgDados.ClickEvent

        Try


            '* Seta o cursor em toda a linha caso haja mais de uma linha no mhgDados
            If mhgDados.Rows > 1 Then
                ' More than one row means at least one data row below the header, so highlighting
                ' is switched on only when there is a data row to highlight.
                mhgDados.HighLight = MSFlexGridLib.HighLightSettings.flexHighlightAlways
            End If


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub grid_fatura_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grid_fatura.DblClick

        Try


            '* Mostra as informações do item da fatura
            Dim mstrInfoFat As String
            ' Columns 0 to 3 of the selected row hold the code, description, quantity and value;
            ' the text is copied as shown, so the value keeps the grid's formatting after "R$ ".
            With grid_fatura
                mstrInfoFat = "Informações do Item da Fatura" & vbCrLf & vbCrLf
                mstrInfoFat = mstrInfoFat & "Código: " & .TextMatrix(.Row, 0) & vbCrLf
                mstrInfoFat = mstrInfoFat & "Descrição: " & .TextMatrix(.Row, 1) & vbCrLf
                mstrInfoFat = mstrInfoFat & "Quantidade: " & .TextMatrix(.Row, 2) & vbCrLf
                mstrInfoFat = mstrInfoFat & "Valor: R$ " & .TextMatrix(.Row, 3) & vbCrLf
            End With
            MessageBox.Show(mstrInfoFat, "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

	Private Sub opbDesligados_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbDesligados.CheckedChanged

		Try


		' CheckedChanged fires on the button losing its check as well as the one gaining it;
		' testing Checked refills the grid once per switch rather than twice, and with Option
		' Strict Off the Checked lookup on eventSender happens at run time.
		If eventSender.Checked Then
            PreencherGridUnidade()

        End If


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    ''' <summary>
    ''' Same rule as the other option buttons: the grid is refilled only when this button becomes
    ''' checked.
    ''' </summary>
    Private Sub opbLigados_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbLigados.CheckedChanged

		Try


		If eventSender.Checked Then
            PreencherGridUnidade()

        End If


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    ''' <summary>
    ''' Refills the unit grid when this button is selected; the uncheck event that fires alongside
    ''' it does nothing.
    ''' </summary>
    Private Sub opbTodos_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbTodos.CheckedChanged

		Try


		If eventSender.Checked Then
            PreencherGridUnidade()

        End If


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' The ordering buttons use the same handler shape as the filter buttons, so one change of
    ''' ordering causes a single refill.
    ''' </summary>
    Private Sub optZLC_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optZLC.CheckedChanged

		Try


		If eventSender.Checked Then
            PreencherGridUnidade()

        End If


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub optNome_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNome.CheckedChanged

		Try


		If eventSender.Checked Then
            PreencherGridUnidade()

        End If


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub optTarifa_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTarifa.CheckedChanged

		Try


		If eventSender.Checked Then
            PreencherGridUnidade()

        End If


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Saving is allowed only when the billing month is not already closed, and an "01AL" tariff
    ''' with no trading value needs the user's confirmation before Grava_Fatura runs.
    ''' </summary>
    Private Sub cmdGravarFatura_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravarFatura.Click

        ' The configured month and the month on screen are converted inside the Try, so an empty
        ' or unparseable value shows the error box.
        Dim strMesAno As String = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")

        Dim vProximoMes As Date
        Dim vFaturandoMes As Date
        Dim vFaturandoMesDiaUltimo As Date
        Dim bGravaFatura As Boolean
        Dim mintValor As Integer

        Try

            ' Prefixing "01/" turns each "MM/YYYY" value into the first day of that month;
            ' Convert.ToDateTime parses it with the current culture, and a value it cannot parse
            ' ends in the Catch.
            vProximoMes = Convert.ToDateTime("01/" & strMesAno)
            vFaturandoMes = Convert.ToDateTime("01/" & txtMesAno.Text)

            ' This is the last day of the month being billed, built from UltimoDiaMes and the
            ' month/year text, so it can be compared with the day before the configured month
            ' starts.
            vFaturandoMesDiaUltimo = Convert.ToDateTime(UltimoDiaMes(vFaturandoMes.Month, vFaturandoMes.Year) _
            & "/" & Format(vFaturandoMes, "MM/yyy"))

            ' The test below compares the last day of the billed month with the day before the
            ' configured month: if month 07 is configured, the limit is the last day of 06, so
            ' month 06 or later can be saved and month 05 cannot.
            bGravaFatura = True
            'Verifica se o mês/ano da fatura não é inferior
            If vFaturandoMesDiaUltimo >= DateAdd("d", -1, vProximoMes) Then

                'Verifica se o campo "valor da comercialização" foi preenchido.
                If Mid(txtTA.Text, 1, 4) = "01AL" And CDbl(IIf(IsNumeric(txtCCEEValorIcms.Text), txtCCEEValorIcms.Text, 0)) = 0 Then
                    ' The prompt appears when the tariff text starts with "01AL" and
                    ' txtCCEEValorIcms is zero or not numeric, since non-numeric text counts as 0;
                    ' answering No cancels the save and Yes continues.
                    mintValor = MsgBox("Você não informou o valor da comercialização!" & vbCrLf & "Tem certeza que deseja continuar mesmo assim?", MsgBoxStyle.YesNo, "Mensagem do Sistema")
                    bGravaFatura = (mintValor = vbYes)
                End If

                ' The buttons are disabled for the whole of Grava_Fatura, so the save cannot be
                ' started again while one is running.
                If bGravaFatura Then
                    '* Desabilita os botões enquanto a fatura é gravada
                    LigDesBotoes(False)

                    ' If Grava_Fatura throws, LigDesBotoes(True) below still runs before the
                    ' Catch, so the buttons are re-enabled.
                    Try
                        Grava_Fatura()
                    Finally
                        '* Habilita/Desabilita os botões
                        LigDesBotoes(True)
                    End Try
                End If
            Else

                ' A billed month earlier than the one before the configured month is refused with
                ' an information message, and nothing is written.
                MessageBox.Show("Você não pode efetuar a gravação em faturas com o mês já encerrado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' On entry the text is reduced to a plain number so it can be edited: with a comma-decimal
    ''' culture "1.234,50" becomes "1234,5", and non-numeric text becomes "0"; the whole text is
    ''' then selected so typing replaces it.
    ''' </summary>
    Private Sub Txt_Auto_Consumo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Auto_Consumo.Enter

        Try


            With txt_Auto_Consumo
                '* Para fins de cálculo o valor deve ser numérico
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))

                '* Seleciona o conteúdo do campo texto
                .SelectionStart = 0
                ' Selecting from 0 to the full length means the first keystroke overwrites the
                ' value instead of adding to it.
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' On exit non-blank text is shown with thousands grouping and two decimals, so 1234.5 becomes
    ''' "1.234,50" under a comma-decimal culture, while blank or space-only text becomes "0".
    ''' </summary>
    Private Sub txt_Auto_Consumo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Auto_Consumo.Leave

        Try


            '* Valor mínimo aceito é 0
            With txt_Auto_Consumo
                If Len(Trim(.Text)) > 0 Then
                    '* Formata o campo
                    .Text = VB6.Format(.Text, "#,##0.00")
                Else
                    .Text = "0"
                End If
            End With


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same entry rule as the other numeric boxes: the text is changed to a plain number, or "0" if
    ''' it is not numeric, and fully selected.
    ''' </summary>
    Private Sub Txt_Auto_Deficit_Dem_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Auto_Deficit_Dem.Enter

        Try


            With txt_Auto_Deficit_Dem
                '* Para fins de cálculo o valor deve ser numérico
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))

                '* Seleciona o conteúdo do campo texto
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Entry handler for the HI deficit box; it normalizes the value and selects it the same way as
    ''' txt_Auto_Deficit_Dem.
    ''' </summary>
    Private Sub Txt_Auto_Deficit_Dem_HI_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Auto_Deficit_Dem_HI.Enter

        Try


            With txt_Auto_Deficit_Dem_HI
                '* Para fins de cálculo o valor deve ser numérico
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))

                '* Seleciona o conteúdo do campo texto
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Exit handler for the HI deficit box: non-blank text gets the "#,##0.00" mask and blank text
    ''' becomes "0", matching its Enter handler.
    ''' </summary>
    Private Sub txt_Auto_Deficit_Dem_HI_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Auto_Deficit_Dem_HI.Leave

        Try


            '* Valor mínimo aceito é 0
            With txt_Auto_Deficit_Dem_HI
                If Len(Trim(.Text)) > 0 Then
                    '* Formata o campo
                    .Text = VB6.Format(.Text, "#,##0.00")
                Else
                    .Text = "0"
                End If
            End With


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' The Enter step stripped the display formatting for editing; this Leave step puts the
    ''' two-decimal formatting back once the user moves on.
    ''' </summary>
    Private Sub txt_Auto_Deficit_Dem_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Auto_Deficit_Dem.Leave

        Try


            '* Valor mínimo aceito é 0
            With txt_Auto_Deficit_Dem
                If Len(Trim(.Text)) > 0 Then
                    '* Formata o campo
                    .Text = VB6.Format(.Text, "#,##0.00")
                Else
                    .Text = "0"
                End If
            End With


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Normalizes the supplementary demand box on entry so that the later format step gets a number
    ''' or "0" rather than free text.
    ''' </summary>
    Private Sub Txt_Auto_Dem_Supl_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Auto_Dem_Supl.Enter

        Try


            With txt_Auto_Dem_Supl
                '* Para fins de cálculo o valor deve ser numérico
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))

                '* Seleciona o conteúdo do campo texto
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Blank input becomes "0" instead of an empty string, so the box never keeps an empty value
    ''' after the user leaves it.
    ''' </summary>
    Private Sub txt_Auto_Dem_Supl_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Auto_Dem_Supl.Leave

        Try


            '* Valor mínimo aceito é 0
            With txt_Auto_Dem_Supl
                If Len(Trim(.Text)) > 0 Then
                    '* Formata o campo
                    .Text = VB6.Format(.Text, "#,##0.00")
                Else
                    .Text = "0"
                End If

            End With


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Demand adjustment box: on entry it drops grouping and trailing zeros and selects the text,
    ''' like the other numeric boxes.
    ''' </summary>
    Private Sub txtAjusteDemandaFP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAjusteDemandaFP.Enter

        Try


            With txtAjusteDemandaFP
                '* Para fins de cálculo o valor deve ser numérico
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))

                '* Seleciona o conteúdo do campo texto
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

	''' <summary>
	''' Applies the same exit rule as the other numeric boxes: non-blank text gets two decimals and
	''' blank text becomes "0".
	''' </summary>
	Private Sub txtajustedemandafp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAjusteDemandaFP.Leave

		Try


		'* Valor mínimo aceito é 0
		With txtAjusteDemandaFP
        If Len(Trim(.Text)) > 0 Then
                '* Formata o campo
            .Text = VB6.Format(.Text, "#,##0.00")
        Else
            .Text = "0"
        End If
    End With


        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

End Class
