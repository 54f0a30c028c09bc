' Shows a read-only list of one account's invoices that are either not yet settled or under
' judicial collection. The caller first passes the account keys and display values to
' SetaParametros, which also disables the calling form. The form's Load event then runs
' lLocalizaFaturas, which builds the query from the stored unit and consumer ids and from the
' zone, book and account text boxes, and fills the list view. Closing, whether by the button or
' Esc, re-enables the calling form.
Option Strict Off
Option Explicit On

Friend Class frmControleCobrancaJudicial
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set only by SetaParametros and read by lLocalizaFaturas; if SetaParametros never ran, or ran
	''' with no caller form, the query filters on 0.
	''' </summary>
	Private vUnidId As Integer
	Private vConsId As Integer
	Private vGrupo As String
	
	Private vId As Double
	
	Private Sub frmControleCobrancaJudicial_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try 
			
			Call lLocalizaFaturas
			
		Catch ex As Exception 
			
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try 
			
			Call lClose
			
		Catch ex As Exception 
			
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Runs however the form is closed, so the calling form is always re-enabled once this one goes
	''' away.
	''' </summary>
	Private Sub frmControleCobrancaJudicial_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try 
			
			If Not vfrmOld Is Nothing Then vfrmOld.Enabled = True
			
		Catch ex As Exception 
			
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub frmControleCobrancaJudicial_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try 
			
			' Esc closes through the same path as the button, and Enter goes to TabEnter.
			If KeyAscii = 27 Then
				cmdFechar_Click(cmdFechar, New System.EventArgs())
			ElseIf KeyAscii = 13 Then 
				Call TabEnter(KeyAscii, eventArgs)
			End If
			' KeyAscii is written back to the event, and a value of 0 marks the key as consumed so
			' the form does no further handling.
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch ex As Exception 
			
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub lLocalizaFaturas()
		Dim vDt As DataTable
		Dim vEntidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados()
		Dim vBLLAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados()
		Dim vstrSQL As String
		
		Try 
			
			vstrSQL = ""
			vstrSQL = "Select NUMNF, CODCLAS, MESANO,MESANO_REF, DATAVENC, DATADIVIDA, DATALEIT, DATAAPR, DATAEM, DATALEITANT, DATAPAG, CODHASH, "
			vstrSQL = vstrSQL & " DATAST, FLGST, VALORTOT, ZONA, LIVRO, CONTA, ROTA, CONS_ID, UNID_ID, DATAPROXLEIT, BANARREC, BANIDENT,FLGMEDFAT,TIPOUC, "
			vstrSQL = vstrSQL & " CFOP, ITENSSERV, TA, GRUPO, FASE, TENSAO, NUM_MED, CONST_MED, MOTIVOCANC, BANCO_FATUR, SOCIAL, MULTA, DATAPRAZO, DIAS, VALORLIQ, NSU, CODBARRA, "
			vstrSQL = vstrSQL & " DVCODBARRA, AGRUPA, AGRUPA_ROTA, ITENSIMP, SGDENVIO, MOTIVOPGTO, MOTIVOSEGVIA, USUARIOSEGVIA, DATASEGVIA, CPF_CNPJ, PARCIALMENTE_CATIVO, LIVREESPECIAL, PERIODO_TESTE, MENSAGEM_BANDEIRA, MICRO_GERACAO, IRRIGACAO_AQUICULTURA, AGRUPA_CADERNO, AGRUPA_SEQUENCIA, CADERNO, CADERNO_SEQUENCIA, ROTA_QUATRO, AGENCIA, CONTA_CORRENTE, LIVRE_VERDE, "
			vstrSQL = vstrSQL & " CANCELADA_MESANO, CANCELADA_NUMNF, ENVIO_BCO, FATURA_FINAL, PAG_GOV, MICRO_GERACAO_DISTRIBUIDA, USINA, SUPRIMENTO, BAIXA_NFV, SITE_ENVIO, TARIFA_BRANCA, MICRO_GERACAO_CONVENIO_SEFAZ, REGIAO, FATURA_COMPLEMENTAR"
			vstrSQL = vstrSQL & " FROM NF "
			vstrSQL = vstrSQL & " WHERE 1 = 1"
			
			vstrSQL = vstrSQL & " AND FLGST In ('','J') " '"" = Não Efetuada e J = Em Cobrança Judicial
			vstrSQL = vstrSQL & " AND CONS_ID = " & vConsId
			vstrSQL = vstrSQL & " AND UNID_ID = " & vUnidId
			' Single quotes are doubled before going into the SQL text, so O'X becomes 'O''X'. The
			' two ids above are numbers and are appended as they are.
			vstrSQL = vstrSQL & " AND ZONA = '" & Replace(txtZona.Text, "'", "''") & "'"
			vstrSQL = vstrSQL & " AND LIVRO = '" & Replace(txtLivro.Text, "'", "''") & "'"
			vstrSQL = vstrSQL & " AND CONTA = '" & Replace(txtConta.Text, "'", "''") & "'"
			
			vEntidadeAtualizaBancoDados.QUERY_NAME = vstrSQL
			
			vDt = vBLLAtualizaBancoDados.Consultar(vEntidadeAtualizaBancoDados)
			
			lvwCobrancaJudicial.BeginUpdate()
			
			' Headers are rebuilt from the result's column names only when the column count
			' changes, so they stay in step with the SELECT list without being recreated on every
			' load.
			If lvwCobrancaJudicial.Columns.Count <> vDt.Columns.Count Then
				lvwCobrancaJudicial.Columns.Clear()
				
				For Each vCol As DataColumn In vDt.Columns
					lvwCobrancaJudicial.Columns.Add(vCol.ColumnName)
				Next
			End If
			
			lvwCobrancaJudicial.Items.Clear()
			
			If (vDt.Rows.Count > 0) Then
				For Each vRow As DataRow In vDt.Rows
					' The first column (NUMNF) becomes the item text and every later column
					' becomes a subitem, in SELECT order.
					Dim vlist As New ListViewItem(vRow(0).ToString)
					For colNo As Integer = 1 To vDt.Columns.Count - 1
						vlist.SubItems.Add(vRow(colNo).ToString)
					Next
					lvwCobrancaJudicial.Items.Add(vlist)
				Next
			End If
			
			' Header sizing runs after content sizing, so the header width is what is applied
			' last.
			lvwCobrancaJudicial.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
			lvwCobrancaJudicial.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
			
			lvwCobrancaJudicial.EndUpdate()
			
		Catch ex As Exception 
			
			' Errors here show their own message and are not passed on, so the Load handler's
			' generic message is not shown for query failures.
			MsgBox(Err.Description)
		End Try
	End Sub
	
	Private Sub lClose()
		Try 
			
			' Any exception raised while closing is ignored here.
			Me.Close()
			
		Catch ex As Exception 
			
		End Try
	End Sub
	
	''' <summary>
	''' Must run before the form is shown, because Load reads the text boxes and ids set here.
	''' Nothing is set when frmOld is Nothing.
	''' </summary>
	Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngUnidId As Integer, ByVal alngConsId As Object, ByVal astrGrupo As String, ByVal astrGrTar As String, ByVal astrNome As String)
		Try 
			
			If Not frmOld Is Nothing Then
				vfrmOld = frmOld
				vfrmOld.Enabled = False
				
				txtZona.Text = astrZona
				txtLivro.Text = astrLivro
				txtConta.Text = astrConta
				' Takes the third and fourth characters, so "B1A4X" gives "A4". A string shorter
				' than three characters gives "".
				txtTa.Text = Mid(astrGrTar, 3, 2)
				
				txtNome.Text = astrNome
				
				vUnidId = alngUnidId
				' alngConsId is an Object and is converted to Integer implicitly under Option
				' Strict Off. A non-numeric value throws, which is caught below.
				vConsId = alngConsId
				
			End If
			
		Catch ex As Exception 
			
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
End Class
