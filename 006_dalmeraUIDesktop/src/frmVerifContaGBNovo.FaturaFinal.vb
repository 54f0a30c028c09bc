' Runs the billing screen's final-bill and normal-billing actions. Load reads the billing month
' from configuration, names this screen's work table, and prepares the route lists. Shown and
' FormClosing keep the "processamento.fatura" setting as a claim on the screen by one user, with
' admin and suporte exempt. Each button builds a fresh classAPIAnalizeProcessamentoFaturas and
' gives it this form, so the API reads the tab fields and writes the notices itself. The
' calculation and the final-bill search both pass istrMesAnoFat, istrTabela and idblPercentual, so
' Load must have set the first two before either runs.
Imports AxMSFlexGridLib
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.Util
Imports GemBox.Spreadsheet
Imports dalmera.BarcodeLib
Imports System.Drawing.Imaging
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports ZXing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports AutoUpdateBatch

Partial Public Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are declared WithEvents so that the Handles clauses of the Leave handlers below can
    ''' bind to them.
    ''' </summary>
    Public WithEvents dtp_ReFaturamento_Fatura_Final_Data_Leitura_Anterior As System.Windows.Forms.DateTimePicker
    Public WithEvents dtp_ReFaturamento_Fatura_Final_Data_Leitura_Atual As System.Windows.Forms.DateTimePicker
    Public WithEvents dtp_Faturamento_Normal_Data_Faturamento As System.Windows.Forms.DateTimePicker

    Private Sub btn_Fatura_Final_Calcular_Click(sender As Object, e As EventArgs) Handles btn_Fatura_Final_Calcular.Click
        Dim lOK As Boolean

        Dim ProcessamentoAPI As New classAPIAnalizeProcessamentoFaturas
        Try
            ' The named lock stops two users from running the calculation at once. Exit Sub inside
            ' Using still disposes oServRule, and the Catch below sees any failure from inside the
            ' block.
            Using oServRule As New BLL.RegraNegocio.regraNegocioLock()
                If oServRule.Bloquear("PROCESSAMENTO_FATURAS") = False Then
                    MessageBox.Show("Já existe um processamento de faturas em andamento.", "Processamento", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ProcessamentoAPI.frmVerifContaGBNovo = Me
                Me.Cursor = Cursors.WaitCursor

                iintTipoFaturamento = 1 '  faturamento
                Dim Habilitado, Visivel As Boolean
                ' Habilitado is still False here, so every button is turned off while the
                ' calculation runs.
                LigDesBotoes(False, False, False, False, False, False, Habilitado)
                Visivel = False : Habilitado = False
                LigDesCampo(Visivel, Habilitado)
                lsb_Faturamento_Normal_Avisos.Items.Clear()

                SetAvisos("Iniciando o Processamento Financeiro... ")
                ' "FORM" tells the API that it was started from this screen. It reports success as
                ' a Boolean instead of throwing, so both outcomes get a message below.
                lOK = ProcessamentoAPI.CalcularFaturaNormalFinal("FORM", istrMesAnoFat, istrTabela, idblPercentual)

                If lOK Then
                    MessageBox.Show("Fatura Final calculada com sucesso.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Ocorreu um erro ao realizar o calculo da Fatura Final.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                LigDesBotoes(False, False, False, False, True, False, True)
                Habilitado = True : Visivel = False
                ' The two variables appear here in the opposite order to the call above, so the
                ' call passes True then False. This is the same pair that Load passes to
                ' LigDesCampo.
                LigDesCampo(Habilitado, Visivel)

                Me.Cursor = Cursors.Default
                btn_Faturamento_Normal_Fechar.Focus()

            End Using
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dtp_ReFaturamento_Fatura_Final_Data_Leitura_Atual_Leave(sender As Object, e As EventArgs) Handles dtp_ReFaturamento_Fatura_Final_Data_Leitura_Atual.Leave
        ' DateDiff counts whole calendar days from the previous reading to the current one. For
        ' example, readings on day 1 and day 31 of one month give 30. The result is negative if
        ' the current reading is earlier.
        txt_Refaturamento_Fatura_Final_Dias_Consumo.Text = DateDiff(DateInterval.Day, dtp_ReFaturamento_Fatura_Final_Data_Leitura_Anterior.Value, dtp_ReFaturamento_Fatura_Final_Data_Leitura_Atual.Value)
    End Sub
    Private Sub dtp_ReFaturamento_Fatura_Final_Data_Leitura_Anterior_Leave(sender As Object, e As EventArgs) Handles dtp_ReFaturamento_Fatura_Final_Data_Leitura_Anterior.Leave
        ' Both Leave handlers recompute the day count, so it stays current whichever picker is
        ' edited last.
        txt_Refaturamento_Fatura_Final_Dias_Consumo.Text = DateDiff(DateInterval.Day, dtp_ReFaturamento_Fatura_Final_Data_Leitura_Anterior.Value, dtp_ReFaturamento_Fatura_Final_Data_Leitura_Atual.Value)
    End Sub

    ''' <summary>
    ''' Takes the billing month and this screen's own work table (as the API run takes them),
    ''' makes the report tables and the route lists, and leaves the route choice and Buscar on.
    ''' </summary>
    Private Sub frmVerifContaGBNovo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' An empty string comes back if the key is absent, and the later API calls receive
            ' that value unchanged.
            istrMesAnoFat = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            gFormularioParaLog = Me.Text
            ' The suffix has fourteen digits, from year down to second, so each opening of the
            ' screen gets its own table name.
            istrTabela = "temp_fatb33_" & DateTime.Now.ToString("yyyyMMddHHmmss")
            sCriaTabelaAuxiliares()
            PreencheRotas()
            LigDesBotoes(False, False, False, False, True, True, False)
            LigDesCampo(True, False)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmVerifContaGBNovo_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Individual billing: the unit of zona, livro and conta of the Individual tab, which
    ''' BuscaDados reads from there.
    ''' </summary>
    Private Sub btn_Faturamento_Normal_Individual_Buscar_Click(sender As Object, e As EventArgs) Handles btn_Faturamento_Normal_Individual_Buscar.Click
        Dim ObjFatCalc As New classAPIAnalizeProcessamentoFaturas
        ObjFatCalc.frmVerifContaGBNovo = Me

        ' And evaluates all three tests. Zona, livro and conta must each be non-blank after
        ' trimming.
        If Trim(txt_Faturamento_Normal_Individual_Zona.Text) <> "" And Trim(txt_Faturamento_Normal_Individual_Livro.Text) <> "" And Trim(txt_Faturamento_Normal_Individual_Conta.Text) <> "" Then
            ObjFatCalc.BuscaDados("FORM", False, "", "", False, "", "", "", False, "")
        Else
            MsgBox("Favor informe a unidade consumidora!", vbExclamation)
            txt_Faturamento_Normal_Individual_Zona.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Final bill: RefaturamentoFaturaFinal reads zona, livro and conta of the Fatura Final tab
    ''' and fills the tab with the unit's invoice and readings of the month.
    ''' </summary>
    Private Sub btn_Fatura_Final_Busca_Nota_Fiscal_Click(sender As Object, e As EventArgs) Handles btn_Fatura_Final_Busca_Nota_Fiscal.Click
        Dim cAPIAnalizeProcessamentoFaturas As New classAPIAnalizeProcessamentoFaturas

        Try
            cAPIAnalizeProcessamentoFaturas.frmVerifContaGBNovo = Me
            ' A False return and a thrown exception are reported separately. Inside the Catch,
            ' Err.Description holds the message of the caught exception.
            If Not cAPIAnalizeProcessamentoFaturas.RefaturamentoFaturaFinal("FORM", Me.istrMesAnoFat, Me.istrTabela, Me.idblPercentual) Then
                MessageBox.Show("Ocorreu um erro ao buscar os dados da Fatura Final.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btn_Fatura_Final_Busca_Nota_Fiscal_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmVerifContaGBNovo_Shown(sender As Object, e As EventArgs) Handles Me.Shown


        ' The check is skipped for admin and suporte, so those users never claim the screen and
        ' are never blocked by a claim.
        If vUsuario.LOGIN <> "admin" And vUsuario.LOGIN <> "suporte" Then
            lUsuario = GetConfig("processamento.fatura")
            ' The comparison ignores case and surrounding spaces. If the current user already
            ' holds the claim, nothing happens.
            If lUsuario.Trim.ToUpper() <> vUsuario.LOGIN.Trim.ToUpper() Then
                If lUsuario <> "" Then
                    MessageBox.Show("Processo sendo utilizado pelo usuário:  " & lUsuario & vbCrLf & vbCrLf & "Verifique", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Close raises FormClosing, which leaves the setting untouched because it
                    ' belongs to the other user.
                    Close()
                Else
                    SetConfig("processamento.fatura", "String", vUsuario.LOGIN, "", "Processamento de Faturas", 1)
                End If
            End If
        End If


    End Sub

    Private Sub dtp_Faturamento_Normal_Data_Faturamento_Leave(sender As Object, e As EventArgs) Handles dtp_Faturamento_Normal_Data_Faturamento.Leave
        ' The yyyy-MM-dd strings sort in the same order as the dates, so the time of day is
        ' ignored. A date later today compares equal and is kept, and only a day after today gives
        ' Ret > 0.
        Dim Ret As Integer = String.CompareOrdinal(Format(dtp_Faturamento_Normal_Data_Faturamento.Value, "yyyy-MM-dd"), Format(Now, "yyyy-MM-dd"))
        If Ret > 0 Then
            MessageBox.Show("Data de emissão maior que a data de hoje.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            dtp_Faturamento_Normal_Data_Faturamento.Value = Now
        End If

    End Sub

    ''' <summary>
    ''' The claim is released only when the setting names the closing user. Every exception is
    ''' swallowed here, so a failure to release never stops the form from closing.
    ''' </summary>
    Private Sub frmVerifContaGBNovo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Try
            If vUsuario.LOGIN <> "admin" And vUsuario.LOGIN <> "suporte" Then
                Dim lUsuarioAtual = GetConfig("processamento.fatura")
                If lUsuarioAtual <> "" Then
                    If lUsuarioAtual.Trim.ToUpper = vUsuario.LOGIN.ToUpper.Trim Then
                        SetConfig("processamento.fatura", "String", "", "", "Processamento de Faturas", 1)
                    End If

                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
