' Event handlers for a Windows Forms screen that takes continuity indicator values (DEC, FEC, DIC,
' FIC, DMIC), a TXT input file and a CSV output path, then processes, prints or exports them. On
' load it fills the month/year fields from the clock and from config, reads the dry-period months
' and the refund flag into form-level variables, and creates a table change plus three code
' records when a lookup comes back empty. Processar checks the required fields and picks
' GravaViaArquivo or GravaViaArquivo2 by the indicator month. Imprimir and Exporta share lPrint
' and differ only in the vstrNmArqPrint value set just before the call. Every handler catches its
' own exceptions and shows the message with the routine name.
Imports System.ComponentModel
Imports dalmera.Facade
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports dalmera.BLL.CSV

Partial Friend Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens. Any exception stops the remaining steps, so a failure in an
    ''' early config read also skips the table check and NomeArquivoCsv.
    ''' </summary>
    Private Sub frmIndContinuidade_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim tabela As DataTable
        Dim vEntidadeIndicador As New ENTIDADE.entidadeIndicador
        Dim vBLLIndicador As New BLL.Repositorio.repositorioIndicador
        Dim entidadeCodigo As New ENTIDADE.entidadeCodigo
        Dim bllCodigo As New BLL.Repositorio.repositorioCodigo
        Try
            ' "MM" always gives two digits, so March 2024 becomes "03/2024". This is the layout
            ' that cmdProcessar_Click takes apart with Left 2 and Right 4.
            txtMesAnoInd.Text = DateTime.Now.ToString("MM") & "/" & DateTime.Now.Year.ToString
            ' The billing month is not derived from the clock. It is taken as stored under the
            ' config key, with an empty string as the default.
            txtMesAnoFat.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")

            ' The True/False argument is the only difference between these calls. txtDec and
            ' txtFec get no call here.
            statusCampo(txtMesAnoInd, True)
            statusCampo(txtDic, False)
            statusCampo(txtFic, False)
            statusCampo(txtDmic, False)

            statusCampo(txtArq, True)

            ' The config text goes through Double and then Short, so "5" or "5.0" both give 5. An
            ' empty or non-numeric value throws and drops straight to the Catch below.
            vintMesIniPerSeco = CShort(Convert.ToDouble(GetConfig("mes.ini.periodo.seco", Nothing, Nothing, "")))
            ' The end month is start plus 6 and is not wrapped at 12. A start of 5 gives 11, and a
            ' start of 8 gives 14.
            vintMesFimPerSeco = vintMesIniPerSeco + 6 ' Considerar seis meses a partir do inicial

            'FLAG para calcular ressarcimento de indicadores de continuidade
            vstrFlgRessarcimento = Trim(CType(GetConfig("calcula.ressarcimento.decfec", Nothing, Nothing, ""), String)) 'Var: vstrFlgRessarcimento - Se (S) Habilita o calculo dos valores da fatura de ressarcimento usando o DEC/FEC

            ' Both "-1" and an empty string are treated as "not set". The flag becomes "S" and is
            ' written back with SetConfig, so later loads read "S" directly. Any other stored
            ' value, such as "N", is kept as read.
            If vstrFlgRessarcimento = "-1" Then
                vstrFlgRessarcimento = "S"
                SetConfig("calcula.ressarcimento.decfec", "String", vstrFlgRessarcimento, vstrFlgRessarcimento, "Calcular ressarcimento de indicadores de continuidade.", 0)
            ElseIf vstrFlgRessarcimento = String.Empty Then
                vstrFlgRessarcimento = "S"
                SetConfig("calcula.ressarcimento.decfec", "String", vstrFlgRessarcimento, vstrFlgRessarcimento, "Calcular ressarcimento de indicadores de continuidade.", 0)
            End If

            ' The lookup is keyed by the table_fat app setting. An empty result is the only
            ' trigger for AlterTable and the three inserts, so once the lookup returns rows, later
            ' loads insert nothing.
            vEntidadeIndicador.GRUPO = System.Configuration.ConfigurationManager.AppSettings("table_fat")
            tabela = vBLLIndicador.SelectOthersTables(vEntidadeIndicador)

            If tabela.Rows.Count < 1 Then

                vBLLIndicador.AlterTable(vEntidadeIndicador)

                ' The same entidadeCodigo instance is reused for all three inserts, with NUM and
                ' DESCRI overwritten before each Insert_1 call.
                entidadeCodigo.NUM = "0302080114" 'Se não exisitir, cria na tabela
                entidadeCodigo.DESCRI = "DICRI META"
                bllCodigo.Insert_1(entidadeCodigo)

                entidadeCodigo.NUM = "0302080014" 'Se não exisitir, cria na tabela
                entidadeCodigo.DESCRI = "DICRI REALIZADO"
                bllCodigo.Insert_1(entidadeCodigo)

                entidadeCodigo.NUM = "9070000038" 'Se não exisitir, cria na tabela
                entidadeCodigo.DESCRI = "RESSARCIMENTO DICRI"
                bllCodigo.Insert_1(entidadeCodigo)
            End If

            ' Called at the end of load and again at the start of cmdArqCsv_Click, before that
            ' handler builds file names from vstrNmArq.
            NomeArquivoCsv()

        Catch eventExceptionName As Exception
            ' Err.Description is used instead of the caught exception variable. VB fills the Err
            ' object from the exception that was caught.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmIndContinuidade_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' Together with chkGrupoB_CheckStateChanged, this keeps at least one group checked: unchecking
	''' A checks B. Both may be checked at once. Checking B fires B's handler, but B is not
	''' unchecked there, so the two handlers do not loop.
	''' </summary>
	Private Sub chkGrupoA_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoA.CheckStateChanged
		Try 
			If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chkGrupoA_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Mirror of chkGrupoA_CheckStateChanged: unchecking B forces A back to checked.
	''' </summary>
	Private Sub chkGrupoB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoB.CheckStateChanged
		Try 
			If chkGrupoB.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chkGrupoB_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Selecting all text on entry means the first keystroke replaces the old value instead of
	''' appending to it.
	''' </summary>
	Private Sub txtDec_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDec.Enter
		Try 
            txtDec.SelectionStart = 0
            txtDec.SelectionLength = Len(txtDec.Text)
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtDec_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' A blank field becomes "0". The text is then read as a decimal and reformatted with group
	''' separators and two decimals using the current culture, so under a pt-BR culture "1234,5"
	''' becomes "1.234,50". Text that is not a number throws, the error box is shown, and the field
	''' keeps what was typed.
	''' </summary>
	Private Sub txtDec_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDec.Leave
		Try 
			txtDec.Text = IIf(txtDec.Text = "", "0", txtDec.Text)
			txtDec.Text = Format(Convert.ToDecimal(Trim(txtDec.Text)), "#,##0.00")
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtDec_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtFec_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFec.Enter
		Try 
            txtFec.SelectionStart = 0
            txtFec.SelectionLength = Len(txtFec.Text)
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtFec_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Same blank-to-zero and two-decimal formatting as txtDec_Leave, applied to FEC.
	''' </summary>
	Private Sub txtFec_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFec.Leave
		Try 
			txtFec.Text = IIf(txtFec.Text = "", "0", txtFec.Text)
			txtFec.Text = Format(Convert.ToDecimal(Trim(txtFec.Text)), "#,##0.00")
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtFec_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtDic_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDic.Enter
		Try 
            txtDic.SelectionStart = 0
            txtDic.SelectionLength = Len(txtDic.Text)
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtDic_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Same normalisation as txtDec_Leave. This field gets statusCampo(False) on load.
	''' </summary>
	Private Sub txtDic_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDic.Leave
		Try 
			txtDic.Text = IIf(txtDic.Text = "", "0", txtDic.Text)
			txtDic.Text = Format(Convert.ToDecimal(Trim(txtDic.Text)), "#,##0.00")
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtDic_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtFic_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFic.Enter
		Try 
            txtFic.SelectionStart = 0
            txtFic.SelectionLength = Len(txtFic.Text)
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtFic_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Same normalisation as txtDec_Leave, applied to FIC.
	''' </summary>
	Private Sub txtFic_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFic.Leave
		Try 
			txtFic.Text = IIf(txtFic.Text = "", "0", txtFic.Text)
			txtFic.Text = Format(Convert.ToDecimal(Trim(txtFic.Text)), "#,##0.00")
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtFic_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtDmic_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDmic.Enter
		Try 
            txtDmic.SelectionStart = 0
            txtDmic.SelectionLength = Len(txtDmic.Text)
			
		Catch eventExceptionName As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtDmic_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
    ''' <summary>
    ''' Same normalisation as txtDec_Leave, applied to DMIC.
    ''' </summary>
    Private Sub txtDmic_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDmic.Leave
        Try
            txtDmic.Text = IIf(txtDmic.Text = "", "0", txtDmic.Text)
            txtDmic.Text = Format(Convert.ToDecimal(Trim(txtDmic.Text)), "#,##0.00")

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtDmic_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMesAnoInd_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAnoInd.Enter
        Try
            With txtMesAnoInd
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtMesAnoInd_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only a blank field is restored to the current month. Any other text is accepted as typed and
    ''' is parsed later in cmdProcessar_Click.
    ''' </summary>
    Private Sub txtMesAnoInd_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAnoInd.Leave
        Try
            With txtMesAnoInd
                If Len(Trim(.Text)) = 0 Then .Text = DateTime.Now.ToString("MM") & "/" & DateTime.Now.Year.ToString
            End With

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtMesAnoInd_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMesAnoFat_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAnoFat.Enter
        Try
            With txtMesAnoFat
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtMesAnoFat_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A blank field is reloaded from the same config key used on load. Other text is left
    ''' untouched.
    ''' </summary>
    Private Sub txtMesAnoFat_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAnoFat.Leave
        Try
            With txtMesAnoFat
                If Len(Trim(.Text)) = 0 Then .Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            End With

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtMesAnoFat_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' DefaultExt is set first because the filter string is built from it, giving
    ''' "TXT(*.TXT)|*.TXT". The dialog result is not checked. On cancel, FileName still holds the
    ''' value preset from txtArq, so the field is written back unchanged.
    ''' </summary>
    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        Try
            With dialArqOpen
                .DefaultExt = "TXT"
                .Filter = .DefaultExt & "(*." & .DefaultExt & ")|*." & .DefaultExt
                .FileName = txtArq.Text
                .Title = "Importar arquivos de indicadores de continuidade"
                .ShowDialog()

                txtArq.Text = .FileName
            End With

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdArquivo_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The CSV file name always comes from vstrNmArq. NomeArquivoCsv is called first so that this
    ''' value is current before the preset and the final path are built.
    ''' </summary>
    Private Sub cmdArqCsv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArqCsv.Click
        Try
            Dim wstrPath As String
            NomeArquivoCsv()

            With dialArqOpen
                .DefaultExt = "CSV"
                .Filter = .DefaultExt & "(*." & .DefaultExt & ")|*." & .DefaultExt
                If Trim(txtArqCsv.Text) <> "" Then
                    ' Reversing the path makes InStr find the last backslash. Mid then keeps
                    ' everything up to and including it, and the second reverse restores the
                    ' folder with its trailing backslash. The old file name is replaced by
                    ' vstrNmArq. A path with no backslash keeps no folder.
                    .FileName = If(InStr(StrReverse(txtArqCsv.Text), "\") > 0, StrReverse(Mid(StrReverse(txtArqCsv.Text), InStr(StrReverse(txtArqCsv.Text), "\"))), "") & vstrNmArq & "." & .DefaultExt
                Else
                    ' With no earlier path, the dialog starts in the application's folder. For
                    ' example, that folder plus "\" plus vstrNmArq plus ".CSV".
                    .FileName = My.Application.Info.DirectoryPath & "\" & vstrNmArq & "." & .DefaultExt
                End If

                .Title = "Exportar resultado de indicadores de continuidade"

                .ShowDialog()

                wstrPath = StrReverse(.FileName)

                ' Only the folder the user picks is kept, and the file name is always vstrNmArq
                ' plus ".CSV". If the dialog is cancelled, FileName still holds the preset value
                ' from above, so the same folder (or none, for a bare name) is written back.
                txtArqCsv.Text = If(InStr(wstrPath, "\") > 0, StrReverse(Mid(wstrPath, InStr(wstrPath, "\"))), "") & vstrNmArq & "." & .DefaultExt

            End With

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdArqCsv_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The mode string is set before lPrint runs. Exporta and Imprimir share lPrint, and this value
    ''' is the only thing that differs between them.
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        Try
            vstrNmArqPrint = "EXCEL"
            lPrint()

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdExporta_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closing goes through lClose instead of calling Close directly.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdFechar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' All missing fields are gathered into one message instead of stopping at the first. Each
    ''' field is checked only while it is Enabled, except the billing month, which is always
    ''' required.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try
            Dim wstrMensagem As String = String.Empty

            ' And, not AndAlso, so both sides are evaluated. This has no effect here because both
            ' sides are plain property reads.
            If Len(Trim(txtDec.Text)) = 0 And txtDec.Enabled = True Then wstrMensagem = wstrMensagem & vbCrLf & "- DEC Realizado"
            If Len(Trim(txtFec.Text)) = 0 And txtFec.Enabled = True Then wstrMensagem = wstrMensagem & vbCrLf & "- FEC Realizado"
            If Len(Trim(txtDic.Text)) = 0 And txtDic.Enabled = True Then wstrMensagem = wstrMensagem & vbCrLf & "- DIC Realizado"
            If Len(Trim(txtFic.Text)) = 0 And txtFic.Enabled = True Then wstrMensagem = wstrMensagem & vbCrLf & "- FIC Realizado"
            If Len(Trim(txtDmic.Text)) = 0 And txtDmic.Enabled = True Then wstrMensagem = wstrMensagem & vbCrLf & "- DMIC Realizado"
            If Len(Trim(txtArq.Text)) = 0 And txtArq.Enabled = True Then wstrMensagem = wstrMensagem & vbCrLf & "- Arquivo"
            If Len(Trim(txtMesAnoFat.Text)) = 0 Then wstrMensagem = wstrMensagem & vbCrLf & "- Mês/Ano de Faturamento"
            If Len(Trim(txtMesAnoInd.Text)) = 0 And txtMesAnoInd.Enabled = True Then wstrMensagem = wstrMensagem & vbCrLf & "- Mês/Ano referente ao Indicador"

            If Len(wstrMensagem) > 0 Then
                MessageBox.Show("Os seguintes campos são obrigatórios:" & wstrMensagem, "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Builds a yyyymm number from "MM/yyyy". For "03/2024", Right 4 gives "2024" and
                ' Left 2 gives "03", so 202403 goes to GravaViaArquivo2. "12/2021" gives 202112
                ' and goes to GravaViaArquivo. Text that is not in this layout makes CLng throw,
                ' which is caught below.
                If CLng(Strings.Right(txtMesAnoInd.Text, 4) & Strings.Left(txtMesAnoInd.Text, 2)) < 202201 Then
                    GravaViaArquivo()
                Else
                    GravaViaArquivo2()
                End If
            End If

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as cmdExporta_Click, but lPrint runs with the "CRYSTAL" mode value.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try
            vstrNmArqPrint = "CRYSTAL"
            lPrint()

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter and Tab are handed to TabEnter and then swallowed. Their key codes in the Keys enum,
    ''' 13 and 9, equal the character codes being compared. Every other key is written back
    ''' unchanged and passes through.
    ''' </summary>
    Private Sub frmIndContinuidade_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Return Or KeyAscii = System.Windows.Forms.Keys.Tab Then
                TabEnter(KeyAscii, eventArgs)
                ' Setting the code to 0 is what marks the key as handled a few lines below, so the
                ' keystroke does not also reach the focused control.
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmIndContinuidade_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the form-level vfrmNew reference once this form has closed.
    ''' </summary>
    Private Sub frmIndContinuidade_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            vfrmNew = Nothing

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmIndContinuidade_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' True enables and False disables every listed control. txtDic, txtFic and txtDmic are not
    ''' touched here. Because cmdProcessar_Click skips disabled fields, disabling a field also
    ''' removes it from the required-field check.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)

        Try

            cmdFechar.Enabled = ablnModo
            cmdArquivo.Enabled = ablnModo
            cmdProcessar.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo

            txtMesAnoFat.Enabled = ablnModo
            txtMesAnoInd.Enabled = ablnModo

            chkDicri.Enabled = ablnModo
            txtDec.Enabled = ablnModo
            txtFec.Enabled = ablnModo
            txtArq.Enabled = ablnModo
            cmdArqCsv.Enabled = ablnModo
            cmdExporta.Enabled = ablnModo
            chkGrupoA.Enabled = ablnModo
            chkGrupoB.Enabled = ablnModo

        Catch eventExceptionName As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "LigDes" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
