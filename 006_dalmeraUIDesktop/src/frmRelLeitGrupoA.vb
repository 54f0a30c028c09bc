' A Windows form gathers a start and an end account key, each made of a zone, book and account
' code, and prints a report of billing unit records whose codes fall within those bounds. Each
' text box selects all its text on entry and zero-pads its value on exit, so the codes reach the
' print step at fixed widths. The print button and the Esc key both end up in handlers that call
' lClose or lPrint. lPrint validates the six fields, loads the company logo, builds and runs a
' SELECT through the data repository, attaches the logo to every row, and opens the Crystal report
' in a shared viewer form. The range checks in lPrint depend on the padding from the Leave
' handlers having already run.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmRelLeitGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selecting the whole text on entry means the first keystroke replaces the old zone instead of
    ''' appending to it; the same pattern repeats for each of the six fields below.
    ''' </summary>
    Private Sub txtZonaIni_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZonaIni.Enter
        Try

            With txtZonaIni
                .SelectionStart = 0
                ' Len of an empty Text is 0, so an empty box just gets an empty selection.
                .SelectionLength = Len(.Text)
            End With
        Catch eventExceptionEnter As Exception

        End Try
    End Sub

	
	''' <summary>
	''' Pads the start zone to three digits on exit, e.g. "7" becomes "007"; a value already longer,
	''' such as "1234", is not cut. Any formatting exception is swallowed and the text stays as
	''' typed.
	''' </summary>
	Private Sub txtZonaIni_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZonaIni.Leave
        Try

            ' The fixed width matters because lPrint joins the three codes into one number and
            ' compares them as quoted text in SQL, and both only order correctly when each part
            ' has the same width.
            txtZonaIni.Text = VB6.Format(txtZonaIni.Text, "000")
        Catch exc As Exception

        End Try
    End Sub

	
	Private Sub txtLivroIni_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivroIni.Enter
        Try

            With txtLivroIni
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch eventExceptionEnter As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Book codes are padded to two digits, e.g. "3" becomes "03", matching the width used for the
    ''' end book.
    ''' </summary>
    Private Sub txtLivroIni_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivroIni.Leave
        Try

            txtLivroIni.Text = VB6.Format(txtLivroIni.Text, "00")
        Catch exc As Exception

        End Try
    End Sub

    Private Sub txtContaIni_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContaIni.Enter
        Try

            With txtContaIni
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch eventExceptionEnter As Exception

        End Try
    End Sub

	
	''' <summary>
	''' Account codes are padded to six digits, e.g. "15" becomes "000015", the same width as the
	''' end account.
	''' </summary>
	Private Sub txtContaIni_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContaIni.Leave
        Try

            txtContaIni.Text = VB6.Format(txtContaIni.Text, "000000")
        Catch eventExceptionLeave As Exception

        End Try
    End Sub

	
	Private Sub txtZonaFim_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZonaFim.Enter
        Try

            With txtZonaFim
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch eventExceptionEnter As Exception

        End Try
    End Sub

	
	''' <summary>
	''' Uses the same three-digit width as the start zone so the two bounds can be compared as text
	''' and as joined numbers.
	''' </summary>
	Private Sub txtZonaFim_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZonaFim.Leave
        Try

            txtZonaFim.Text = VB6.Format(txtZonaFim.Text, "000")
        Catch exc As Exception

        End Try
    End Sub

	
	Private Sub txtLivroFim_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivroFim.Enter
        Try

            With txtLivroFim
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch eventExceptionEnter As Exception

        End Try
    End Sub

	
	''' <summary>
	''' Same two-digit width as the start book.
	''' </summary>
	Private Sub txtLivroFim_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivroFim.Leave
        Try

            txtLivroFim.Text = VB6.Format(txtLivroFim.Text, "00")
        Catch exc As Exception

        End Try
    End Sub

	
	Private Sub txtContaFim_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContaFim.Enter
        Try

            With txtContaFim
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch eventExceptionEnter As Exception

        End Try
    End Sub

	
	''' <summary>
	''' Same six-digit width as the start account.
	''' </summary>
	Private Sub txtContaFim_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContaFim.Leave
        Try

            txtContaFim.Text = VB6.Format(txtContaFim.Text, "000000")
        Catch eventExceptionLeave As Exception

        End Try
    End Sub

	
	''' <summary>
	''' Closing goes through lClose; the message box only appears if something outside lClose fails,
	''' since lClose swallows its own errors.
	''' </summary>
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try

            Call lClose()
        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	
	''' <summary>
	''' All of the report work happens in lPrint, which has its own catch, so this outer handler is
	''' a last fallback.
	''' </summary>
	Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try

            Call lPrint()
        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	
	''' <summary>
	''' Form-level key handling only sees keys from the text boxes if the form's KeyPreview is on;
	''' the code here does not set it.
	''' </summary>
	Private Sub frmRelLeitGrupoA_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The character is turned into its code so it can be compared with 27 (Esc) and 13 (Enter)
        ' and written back afterwards.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            'verifica se a tecla é o ESC
            If KeyAscii = 27 Then
                ' Esc is routed through the close button's handler so it behaves exactly like
                ' clicking it.
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            'verifica se a tecla é o Enter
            ElseIf KeyAscii = 13 Then
                ' KeyAscii is handed to TabEnter together with the event arguments; whatever value
                ' it holds afterwards is what the lines below act on.
                Call TabEnter(KeyAscii, eventArgs)
            End If

            'passa para retornar a tecla digitada
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A code of 0 marks the key as consumed, so Handled stops the control from receiving
            ' it; any other code is passed on as the character written back above.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form; any exception raised during closing is discarded.
    ''' </summary>
    Private Sub lClose()
        Try

            Me.Close()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Builds and shows the report from the six key fields, or returns early, with focus moved or a
    ''' message shown, when the input is incomplete, the range is inverted or no rows match. Every
    ''' failure inside is caught and reported with the generic error box.
    ''' </summary>
    Private Sub lPrint()
        Dim cSQL As String
        Dim dt As DataTable
        Dim dc As DataColumn
        Dim ds As DataSet
        ' Stays Nothing when no company record is found, in which case the IMAGE column added
        ' later defaults to Nothing.
        Dim bImagem() As Byte

        ' This first ReportDocument is replaced by the report instance created further down before
        ' it is ever used.
        Dim rptRelatorio1 As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        Dim rEmpresaDataViewer As Object
        Dim entityEmpresa As New dalmera.ENTIDADE.entidadeEmpresa
        Dim reposytorioEmpresa As New dalmera.BLL.Repositorio.repositorioEmpresa

        Dim entityAtualizaDB As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim reposytorioAtualizaDB As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            ' When all three end fields are blank the end key is copied from the start key, so a
            ' single account can be printed by filling in only the start fields.
            If (Len(Trim(Me.txtZonaFim.Text)) = 0) And (Len(Trim(Me.txtLivroFim.Text)) = 0) And (Len(Trim(Me.txtContaFim.Text)) = 0) Then
                Me.txtZonaFim.Text = Me.txtZonaIni.Text
                Me.txtLivroFim.Text = Me.txtLivroIni.Text
                Me.txtContaFim.Text = Me.txtContaIni.Text
            End If
            ' Fields are checked in screen order and focus moves to the first blank one, so the
            ' user is guided field by field; trimming means a box of spaces counts as blank.
            If Len(Trim(Me.txtZonaIni.Text)) = 0 Then
                Me.txtZonaIni.Focus()
                Exit Sub
            ElseIf Len(Trim(Me.txtLivroIni.Text)) = 0 Then
                Me.txtLivroIni.Focus()
                Exit Sub
            ElseIf Len(Trim(Me.txtContaIni.Text)) = 0 Then
                Me.txtContaIni.Focus()
                Exit Sub
            ElseIf Len(Trim(Me.txtZonaFim.Text)) = 0 Then
                Me.txtZonaFim.Focus()
                Exit Sub
            ElseIf Len(Trim(Me.txtLivroFim.Text)) = 0 Then
                Me.txtLivroFim.Focus()
                Exit Sub
            ElseIf Len(Trim(Me.txtContaFim.Text)) = 0 Then
                Me.txtContaFim.Focus()
                Exit Sub
            ElseIf CDbl(Me.txtZonaIni.Text & Me.txtLivroIni.Text & Me.txtContaIni.Text) > CDbl(Me.txtZonaFim.Text & Me.txtLivroFim.Text & Me.txtContaFim.Text) Then
                MessageBox.Show("O identificador (" & Me.txtZonaIni.Text & "." & Me.txtLivroIni.Text & "." & Me.txtContaIni.Text & ") inicial não pode ser maior que o identificador (" & Me.txtZonaFim.Text & "." & Me.txtLivroFim.Text & "." & Me.txtContaFim.Text & ") final. Verifique!", _
                                "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            ' The DataSet is the container handed to the report; it ends up holding the single
            ' query result.
            ds = New DataSet
            ' The returned collection is used late-bound through Object, so Count and the loop
            ' below are resolved at run time.
            rEmpresaDataViewer = reposytorioEmpresa.Select(entityEmpresa)

            If rEmpresaDataViewer.Count <> 0 Then
                ' Every company record is visited and each overwrites bImagem, so the logo that is
                ' kept comes from the last record returned.
                For Each drView As entidadeEmpresa In rEmpresaDataViewer
                    bImagem = drView.LOGOTIPO
                Next
            End If

            ' The statement lists every column explicitly and ends with SEQUENCIA without a
            ' trailing comma, so the FROM clause follows directly.
            cSQL = ""
            cSQL = cSQL & "SELECT  "
            cSQL = cSQL & "ZONA ,"
            cSQL = cSQL & "LIVRO ,"
            cSQL = cSQL & "CONTA ,"
            cSQL = cSQL & "ROTA ,"
            cSQL = cSQL & "INSTAL ,"
            cSQL = cSQL & "ENTREGA ,"
            cSQL = cSQL & "BANCO ,"
            cSQL = cSQL & "AGENC ,"
            cSQL = cSQL & "CC ,"
            cSQL = cSQL & "GRUPO ,"
            cSQL = cSQL & "CLAS ,"
            cSQL = cSQL & "FASE ,"
            cSQL = cSQL & "NUM ,"
            cSQL = cSQL & "MARCA ,"
            cSQL = cSQL & "DTAFABMEDIDOR ,"
            cSQL = cSQL & "DTAINSTMEDIDOR ,"
            cSQL = cSQL & "CONST ,"
            cSQL = cSQL & "SITUACAO ,"
            cSQL = cSQL & "ULTLEIT ,"
            cSQL = cSQL & "ULTCONS ,"
            cSQL = cSQL & "ILUM ,"
            cSQL = cSQL & "LEIT ,"
            cSQL = cSQL & "FINAL ,"
            cSQL = cSQL & "MEDKVARH ,"
            cSQL = cSQL & "ULTKVARH ,"
            cSQL = cSQL & "CONSTFP ,"
            cSQL = cSQL & "KVARH ,"
            cSQL = cSQL & "CICE ,"
            cSQL = cSQL & "DATA_LIGACAO ,"
            cSQL = cSQL & "DATA_RELIGACAO ,"
            cSQL = cSQL & "DATA_DESLIGAMENTO ,"
            cSQL = cSQL & "DATA_ENTRADA ,"
            cSQL = cSQL & "DATA_CORTE ,"
            cSQL = cSQL & "TENSAO ,"
            cSQL = cSQL & "CARGA ,"
            cSQL = cSQL & "TRANSF ,"
            cSQL = cSQL & "FASELIG ,"
            cSQL = cSQL & "ELETROBRAS ,"
            cSQL = cSQL & "FPFIXO ,"
            cSQL = cSQL & "CODEND ,"
            cSQL = cSQL & "END ,"
            cSQL = cSQL & "COMPLEMENT ,"
            cSQL = cSQL & "BAIRRO ,"
            cSQL = cSQL & "CIDADE ,"
            cSQL = cSQL & "UF ,"
            cSQL = cSQL & "QUADRA ,"
            cSQL = cSQL & "LOTE ,"
            cSQL = cSQL & "NUMERO ,"
            cSQL = cSQL & "CONS_ID ,"
            cSQL = cSQL & "CONSLOC_ID ,"
            cSQL = cSQL & "FLGRES ,"
            cSQL = cSQL & "UNID_ID ,"
            cSQL = cSQL & "ITENSESP ,"
            cSQL = cSQL & "TIPOUC ,"
            cSQL = cSQL & "CEP ,"
            cSQL = cSQL & "TA ,"
            cSQL = cSQL & "ARREDONDA ,"
            cSQL = cSQL & "ARREDONDA_ANT ,"
            cSQL = cSQL & "HISTORICO ,"
            cSQL = cSQL & "DIAVENC ,"
            cSQL = cSQL & "FORMULA_CIP ,"
            cSQL = cSQL & "SOCIAL ,"
            cSQL = cSQL & "IDCNAE ,"
            cSQL = cSQL & "LOCALIDADE ,"
            cSQL = cSQL & "CODEND_ENTREGA ,"
            cSQL = cSQL & "END_ENTREGA ,"
            cSQL = cSQL & "NUM_ENTREGA ,"
            cSQL = cSQL & "BAI_ENTREGA ,"
            cSQL = cSQL & "COMPL_ENTREGA ,"
            cSQL = cSQL & "DIS_ENTREGA ,"
            cSQL = cSQL & "CID_ENTREGA ,"
            cSQL = cSQL & "UF_ENTREGA ,"
            cSQL = cSQL & "QUA_ENTREGA ,"
            cSQL = cSQL & "LOT_ENTREGA ,"
            cSQL = cSQL & "CEP_ENTREGA ,"
            cSQL = cSQL & "CPF_CNPJ ,"
            cSQL = cSQL & "RG ,"
            cSQL = cSQL & "INSC ,"
            cSQL = cSQL & "PESSOA ,"
            cSQL = cSQL & "NOME ,"
            cSQL = cSQL & "CIRCUITO ,"
            cSQL = cSQL & "DISJUNTOR ,"
            cSQL = cSQL & "DISTRITO ,"
            cSQL = cSQL & "AREA ,"
            cSQL = cSQL & "LACRE ,"
            cSQL = cSQL & "RESIDUO_CONSUMO ,"
            cSQL = cSQL & "DECAP_NUM ,"
            cSQL = cSQL & "DECAP_DATA ,"
            cSQL = cSQL & "BANARREC ,"
            cSQL = cSQL & "AP_SAUDE ,"
            cSQL = cSQL & "LUZ_TODOS ,"
            cSQL = cSQL & "RES694 ,"
            cSQL = cSQL & "ISENTO ,"
            cSQL = cSQL & "ALTA_TENSAO ,"
            cSQL = cSQL & "TP_LIGACAO ,"
            cSQL = cSQL & "SOLICITANTE ,"
            cSQL = cSQL & "AGRUPA ,"
            cSQL = cSQL & "AGRUPA_ZONA ,"
            cSQL = cSQL & "AGRUPA_LIVRO ,"
            cSQL = cSQL & "AGRUPA_CONTA ,"
            cSQL = cSQL & "BXRENDA ,"
            cSQL = cSQL & "REGIAO ,"
            cSQL = cSQL & "SGDENVIO ,"
            cSQL = cSQL & "BX0402 ,"
            cSQL = cSQL & "PAGTO_DUVIDOSO ,"
            cSQL = cSQL & "ID_BCO_ANT ,"
            cSQL = cSQL & "ID_BCO_ATUAL ,"
            cSQL = cSQL & "COMPROVANTE_RURAL ,"
            cSQL = cSQL & "JUL2010 ,"
            cSQL = cSQL & "IDTIPO_MEDIDOR ,"
            cSQL = cSQL & "MODELO ,"
            cSQL = cSQL & "IDCONDUTOR ,"
            cSQL = cSQL & "COMPRIMENTO_FIO ,"
            cSQL = cSQL & "COD_TIPO_MEDICAO ,"
            cSQL = cSQL & "TIPO_MEDICAO ,"
            cSQL = cSQL & "IDTIPO_PADRAO_MEDICAO ,"
            cSQL = cSQL & "TC_RELACAO_PRIMARIA ,"
            cSQL = cSQL & "TC_RELACAO_SECUNDARIA ,"
            cSQL = cSQL & "TP_RELACAO_PRIMARIA ,"
            cSQL = cSQL & "TP_RELACAO_SECUNDARIA ,"
            cSQL = cSQL & "IDALIMENTADOR ,"
            cSQL = cSQL & "IDCORRENTE ,"
            cSQL = cSQL & "ESTUFA ,"
            cSQL = cSQL & "RAMAL ,"
            cSQL = cSQL & "DATA_RAMAL ,"
            cSQL = cSQL & "CLIENTEPENDENTE ,"
            cSQL = cSQL & "FLG_AVISO_DEBITO ,"
            cSQL = cSQL & "IDMEDIDOR ,"
            cSQL = cSQL & "CAP ,"
            cSQL = cSQL & "CFOP ,"
            cSQL = cSQL & "DAP ,"
            cSQL = cSQL & "ENCARGO ,"
            cSQL = cSQL & "FLG_SAZONAL ,"
            cSQL = cSQL & "FONE ,"
            cSQL = cSQL & "MAIOR ,"
            cSQL = cSQL & "MAXIMO ,"
            cSQL = cSQL & "PERC ,"
            cSQL = cSQL & "PERC_RETENCAO ,"
            cSQL = cSQL & "QH ,"
            cSQL = cSQL & "CONST_CONS_FP ,"
            cSQL = cSQL & "CONST_CONS_P ,"
            cSQL = cSQL & "CONST_CONSUMO ,"
            cSQL = cSQL & "CONST_DEMANDA ,"
            cSQL = cSQL & "CONST_DEMANDA_FP ,"
            cSQL = cSQL & "CONST_KVARH ,"
            cSQL = cSQL & "CONST_KVARH_FP ,"
            cSQL = cSQL & "CONST_KVARH_P ,"
            cSQL = cSQL & "CONST_RESERVADO ,"
            cSQL = cSQL & "CONSTKVFP ,"
            cSQL = cSQL & "CONSTKVP ,"
            cSQL = cSQL & "DATA_CONTRATO_DEMANDA ,"
            cSQL = cSQL & "DEM_CONTR_FP ,"
            cSQL = cSQL & "DEM_CONTR_PONTA ,"
            cSQL = cSQL & "DEMALIDA ,"
            cSQL = cSQL & "DEMANDA ,"
            cSQL = cSQL & "DEMANDA_CONTR ,"
            cSQL = cSQL & "DEMANDAANT ,"
            cSQL = cSQL & "DMCR ,"
            cSQL = cSQL & "DP12 ,"
            cSQL = cSQL & "ELETR ,"
            cSQL = cSQL & "ICMS_DEMANDA_LIDA ,"
            cSQL = cSQL & "ICMS_DIFERIDO ,"
            cSQL = cSQL & "ICMS_ISENTO_DEMANDA ,"
            cSQL = cSQL & "KVAR ,"
            cSQL = cSQL & "KVARHFPN ,"
            cSQL = cSQL & "KVARHPN ,"
            cSQL = cSQL & "KVARKN ,"
            cSQL = cSQL & "KVARKNANT ,"
            cSQL = cSQL & "LEITANT ,"
            cSQL = cSQL & "LEITDEMA ,"
            cSQL = cSQL & "LEITREATIVO ,"
            cSQL = cSQL & "LIVREESPECIAL ,"
            cSQL = cSQL & "MEDKW ,"
            cSQL = cSQL & "CNAE ,"
            cSQL = cSQL & "IDCCEE ,"
            cSQL = cSQL & "ULTLEIT_REVERSO ,"
            cSQL = cSQL & "ULTLEIT_REVERSO_P ,"
            cSQL = cSQL & "ULTLEIT_REVERSO_I ,"
            cSQL = cSQL & "ULTLEIT_REVERSO_FP ,"
            cSQL = cSQL & "MICRO_GERACAO ,"
            cSQL = cSQL & "KWH_REVERSO_RES ,"
            cSQL = cSQL & "KWH_REVERSO_RES_P ,"
            cSQL = cSQL & "KWH_REVERSO_RES_I ,"
            cSQL = cSQL & "KWH_REVERSO_RES_FP ,"
            cSQL = cSQL & "PARCIALMENTE_CATIVO ,"
            cSQL = cSQL & "DEMANDA_CONTR_ANTERIOR ,"
            cSQL = cSQL & "DEM_CONTR_PONTA_ANTERIOR ,"
            cSQL = cSQL & "DEM_CONTR_FP_ANTERIOR ,"
            cSQL = cSQL & "PERIODO_TESTE ,"
            cSQL = cSQL & "MEDKVARK ,"
            cSQL = cSQL & "ANTRESERV ,"
            cSQL = cSQL & "ARREDONDA_TEMP ,"
            cSQL = cSQL & "ATURESERV ,"
            cSQL = cSQL & "COD_TIPO_MEDIDOR ,"
            cSQL = cSQL & "DTAUTODEC ,"
            cSQL = cSQL & "FLG_ALIQUOTADIF ,"
            cSQL = cSQL & "ISENTOREATIVO ,"
            cSQL = cSQL & "MEDIMEC ,"
            cSQL = cSQL & "NOVAMECA ,"
            cSQL = cSQL & "NUM_UNIVERSALIZACAO ,"
            cSQL = cSQL & "OBSERVACAO ,"
            cSQL = cSQL & "PAGTO_GOVERNO ,"
            cSQL = cSQL & "RG_ORGAO ,"
            cSQL = cSQL & "RG_UF ,"
            cSQL = cSQL & "TIPO_MEDIDOR ,"
            cSQL = cSQL & "UNIVERSALIZACAO ,"
            cSQL = cSQL & "VECTOPROXMES ,"
            cSQL = cSQL & "VIP_COMERCIAL ,"
            cSQL = cSQL & "VIP_TECNICO ,"
            cSQL = cSQL & "IRRIGACAO_AQUICULTURA ,"
            cSQL = cSQL & "ULTLEIT_IRRIGANTE ,"
            cSQL = cSQL & "KWH_IRRIGANTE_RES ,"
            cSQL = cSQL & "LIVRE_VERDE ,"
            cSQL = cSQL & "ULTLEIT_DESLIGAMENTO ,"
            cSQL = cSQL & "LIVRE_LEITURA_CONSUMO ,"
            cSQL = cSQL & "INI_PERIODO_TESTE ,"
            cSQL = cSQL & "FIM_PERIODO_TESTE ,"
            cSQL = cSQL & "ULT_LEIT_CORTE ,"
            cSQL = cSQL & "LATITUDE ,"
            cSQL = cSQL & "LONGITUDE ,"
            cSQL = cSQL & "IRR_HR_INI ,"
            cSQL = cSQL & "IRR_HR_FIM ,"
            cSQL = cSQL & "TARIFA_BRANCA ,"
            cSQL = cSQL & "REATIVO ,"
            cSQL = cSQL & "ISENTO_ICMS_TUSD ,"
            cSQL = cSQL & "ENVIO_COB_JUDICIAL ,"
            cSQL = cSQL & "BLOQUEA_SEG_VIA_FAT ,"
            cSQL = cSQL & "BLOQUEA_RELIGACAO ,"
            cSQL = cSQL & "ULT_LEIT_KWH_P ,"
            cSQL = cSQL & "ULT_LEIT_KWH_I ,"
            cSQL = cSQL & "ULT_LEIT_KWH_FP ,"
            cSQL = cSQL & "ULT_LEIT_KW_P ,"
            cSQL = cSQL & "ULT_LEIT_KW_FP ,"
            cSQL = cSQL & "ULT_LEIT_KVARH_P ,"
            cSQL = cSQL & "ULT_LEIT_KVARH_I ,"
            cSQL = cSQL & "ULT_LEIT_KVARH_FP ,"
            cSQL = cSQL & "ULT_CONS_KWH_P ,"
            cSQL = cSQL & "ULT_CONS_KWH_I ,"
            cSQL = cSQL & "ULT_CONS_KWH_FP ,"
            cSQL = cSQL & "ULT_CONS_KW_P ,"
            cSQL = cSQL & "ULT_CONS_KW_FP ,"
            cSQL = cSQL & "ULT_CONS_KVARH_P ,"
            cSQL = cSQL & "ULT_CONS_KVARH_I ,"
            cSQL = cSQL & "ULT_CONS_KVARH_FP ,"
            cSQL = cSQL & "KWH_RES_P ,"
            cSQL = cSQL & "KWH_RES_I ,"
            cSQL = cSQL & "KWH_RES_FP ,"
            cSQL = cSQL & "ULT_LEIT_IRRIGANTE_P ,"
            cSQL = cSQL & "ULT_LEIT_IRRIGANTE_I ,"
            cSQL = cSQL & "ULT_LEIT_IRRIGANTE_FP ,"
            cSQL = cSQL & "KWH_IRRIGANTE_RES_P ,"
            cSQL = cSQL & "KWH_IRRIGANTE_RES_I ,"
            cSQL = cSQL & "KWH_IRRIGANTE_RES_FP ,"
            cSQL = cSQL & "ULT_LEIT_DESLIGAMENTO_P ,"
            cSQL = cSQL & "ULT_LEIT_DESLIGAMENTO_I ,"
            cSQL = cSQL & "ULT_LEIT_DESLIGAMENTO_FP ,"
            cSQL = cSQL & "ULT_LEIT_CORTE_P ,"
            cSQL = cSQL & "ULT_LEIT_CORTE_I ,"
            cSQL = cSQL & "ULT_LEIT_CORTE_FP ,"
            cSQL = cSQL & "CONST_KWH_P ,"
            cSQL = cSQL & "CONST_KWH_I ,"
            cSQL = cSQL & "CONST_KWH_FP ,"
            cSQL = cSQL & "CONST_KW_P ,"
            cSQL = cSQL & "CONST_KW_FP ,"
            cSQL = cSQL & "CONST_KVARH_I ,"
            cSQL = cSQL & "CONJUGE_FATURA ,"
            cSQL = cSQL & "CADERNO ,"
            cSQL = cSQL & "SEQUENCIA  "
            cSQL = cSQL & "FROM uc_faturamento "
            ' The always-true 1 = 1 lets each bound be appended as a uniform AND clause.
            cSQL = cSQL & "WHERE 1 = 1 "
            ' Each part is bounded on its own rather than as one combined key. For example, zones
            ' 001 to 002 with accounts 000010 to 000020 return accounts 10 to 20 in both zones,
            ' not everything between 001.xx.000010 and 002.xx.000020. The values are compared as
            ' quoted text, which matches numeric order only because they are padded to equal
            ' width.
            cSQL = cSQL & "AND uc_faturamento.zona >= """ & txtZonaIni.Text & """ "
            cSQL = cSQL & "AND uc_faturamento.zona <= """ & txtZonaFim.Text & """ "
            cSQL = cSQL & "AND uc_faturamento.livro >= """ & txtLivroIni.Text & """ "
            cSQL = cSQL & "AND uc_faturamento.livro <= """ & txtLivroFim.Text & """ "
            cSQL = cSQL & "AND uc_faturamento.conta >= """ & txtContaIni.Text & """ "
            cSQL = cSQL & "AND uc_faturamento.conta <= """ & txtContaFim.Text & """ "

            ' The finished SQL text is passed to the repository through the entity's QUERY_NAME
            ' property, and Consultar returns the result as a DataTable.
            entityAtualizaDB.QUERY_NAME = cSQL
            dt = reposytorioAtualizaDB.Consultar(entityAtualizaDB)
            ' The logo column is added only when there are rows; an empty table is handled further
            ' down without it.
            If dt.Rows.Count > 0 Then
                dc = New DataColumn("IMAGE", GetType(Byte()))
                ' Using the logo as the column default gives every existing row the same byte
                ' array, so the report can print it on each record without a join.
                dc.DefaultValue = bImagem
                dt.Columns.Add(dc)
            End If
            ' The table is added even when it is empty so that the row check below can read it
            ' through ds.Tables(0).
            ds.Tables.Add(dt)
            ' Crystal matches DataSet tables to the report's tables by name, so this name must
            ' agree with the table defined in rptRelLeitGrupoA.
            ds.Tables(0).TableName = "REL_LEITURA_GRUPO_A"

            ' An empty result ends here with an information message, and the viewer is never
            ' opened.
            If ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido! ", _
                                "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            ' A fresh report instance is created for each print, so data from an earlier run does
            ' not carry over.
            rptRelatorio1 = New rptRelLeitGrupoA
            rptRelatorio1.SetDataSource(ds)
            ' frmViewRelatorios is used through its default instance, with its rpt field set
            ' before it is shown; the zoom and caption are also set before ShowDialog.
            frmViewRelatorios.rpt = rptRelatorio1
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório de Leitura do Grupo A"
            ' ShowDialog blocks until the viewer is closed, so this form cannot be used while the
            ' report is open.
            frmViewRelatorios.ShowDialog()

            Exit Sub
        Catch
            ' Any failure in validation, data loading or report setup ends here with the generic
            ' error box, and the original exception is not shown or kept.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
