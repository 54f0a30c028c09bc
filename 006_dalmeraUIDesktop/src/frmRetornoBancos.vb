' Windows form that lets the user pick a bank, download its return data through
' Util.classGlobalRetornoBanco, and import it, recording each run as a service row. On load,
' sCarregaBanco fills cbxBanco from the bancos table. The Gerar button runs RetornoBancos, which
' maps the first three characters of the selected item to a bank name and calls ProcessarBanco
' once for each scope. ProcessarBanco opens a service row with CriarServico, which inserts the row
' and reads back its ID, and closes it with AtualizarServico, or marks it as an error if something
' throws. The date pickers bound the Sicoob requests, and the Sicoob pix scope splits the 120 days
' before the start date into slices that stay within one month, each with its own service row.
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms

Friend Class frmRetornoBancos
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' intBanID holds the ban_id stored as item data of the selected combo entry, kept as text.
    ''' </summary>
    Private istrMesAnoAnt As String, intBanID As String

    Private Sub frmRetornoBancos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            sCarregaBanco()
            ' Index 0 is always present after a successful load, because sCarregaBanco adds a
            ' placeholder entry when the query returns no rows.
            cbxBanco.SelectedIndex = 0
            intBanID = VB6.GetItemData(cbxBanco, cbxBanco.SelectedIndex)
            System.Windows.Forms.Application.DoEvents()
            cmdGerar.Enabled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRetornoBancos_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cbxBanco_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbxBanco.SelectedIndexChanged
        Try
            ' Refreshes intBanID on every selection change so it follows the entry chosen on load.
            intBanID = VB6.GetItemData(cbxBanco, cbxBanco.SelectedIndex)
            Dim strbanco As String = Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3)
            Dim strNomeBanco As String = Trim(Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 6))
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbxBanco_SelectedIndexChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			Me.Close()
		Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

    Private Sub cmdGerar_Click(sender As Object, e As EventArgs) Handles cmdGerar.Click
        Try
            Call RetornoBancos()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	Private Sub frmRetornoBancos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		' If TabEnter leaves KeyAscii at 0, the key press is marked handled below, so the Enter
		' character is not processed any further.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
      If KeyAscii = System.Windows.Forms.Keys.Return Then
        TabEnter(KeyAscii, eventArgs)
      End If

			eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then
        eventArgs.Handled = True
      End If

		Catch Ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRetornoBancos_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub frmRetornoBancos_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		Try

		Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRetornoBancos_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Each combo entry's text is "nrbco - nmbco" and its item data is ban_id; RetornoBancos later
	''' relies on the first three characters of that text being the bank number.
	''' </summary>
	Private Sub sCarregaBanco()
		Dim strNrbco As String,
            strNmbco As String,
            intIdBanco As Int16,
            strSQL As String,
            objDataTable As DataTable,
            objEntidadeAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados,
            objRepositorioAtualizabancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
		Try
            strSQL = String.Empty
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM `bancos` "
            ' Only banks whose tpmovto is 'D' are listed.
            strSQL = strSQL & " WHERE `tpmovto` = 'D' "

			objEntidadeAtualizaBancoDados.QUERY_NAME = strSQL
            objDataTable = objRepositorioAtualizabancoDados.Consultar(objEntidadeAtualizaBancoDados)

            If objDataTable.Rows.Count > 0 Then
                For Each objDataRowView As DataRow In objDataTable.Rows
                    ' Null columns fall back to "000", "indefinido" and 0, so a row with a null
                    ' number produces the same text as the empty-table placeholder.
                    strNrbco = Trim(IIf(IsDBNull(objDataRowView("nrbco")), "000", objDataRowView("nrbco")))
                    strNmbco = Trim(IIf(IsDBNull(objDataRowView("nmbco")), "indefinido", objDataRowView("nmbco")))
                    intIdBanco = IIf(IsDBNull(objDataRowView("ban_id")), 0, objDataRowView("ban_id"))
                    cbxBanco.Items.Add(strNrbco + " - " + strNmbco)
                    VB6.SetItemData(cbxBanco, cbxBanco.Items.Count - 1, intIdBanco)
                Next
            Else
                cbxBanco.Items.Add("000 - indefinido")
                VB6.SetItemData(cbxBanco, cbxBanco.Items.Count - 1, 0)
            End If

		Catch Ex As Exception
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaBanco" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub RetornoBancos()
		Try

			' The button is disabled while the run lasts, and the Finally block re-enables it on
			' every exit, including the early Return for unsupported banks and any exception.
			Me.cmdGerar.Enabled = False
      Dim strbanco As String = Nothing

      ' The bank is chosen from the first three characters of the item text. For example, "756 -
      ' ..." maps to SICOOB, while a number stored as "1" gives "1 -", which matches no case and
      ' is reported as unsupported.
      If Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) = "756" Then
        strbanco = "SICOOB"
      ElseIf Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) = "001" Then
        strbanco = "BANCO DO BRASIL"
      ElseIf Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) = "104" Then
        strbanco = "CAIXA ECONOMICA"
      Else
        MessageBox.Show("No momento o retorno não está implementado para este banco.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If

      If strbanco.Trim().ToUpper() = "SICOOB" Then
        ' Obtém a configuração do typeScope
        Dim typeScopeStr As String = GetConfig("ARRECADACAO.TYPE.SCOPE.SICOOB", Nothing, Nothing, "") ' Exemplo: "pix;boletoHibrido"

        ' Divide a string em um array usando o ponto e vírgula (';') como separador
        Dim typeScopeArray() As String = typeScopeStr.Split(";")

        ' Itera sobre cada item do array
        For Each typeScope In typeScopeArray
          ' Scopes are processed in the order they appear in the config string. An exception in
          ' one scope stops the remaining scopes and skips the success message.
          ProcessarBanco(strbanco.Trim().ToUpper(), typeScope)
        Next
      Else
        ' Chama o método com o tipo de escopo padrão para outros bancos
        ProcessarBanco(strbanco.Trim().ToUpper(), "boletoHibrido")
      End If

      ' Reached only after every ProcessarBanco call has returned without an exception.
      MessageBox.Show($"O retorno do banco {strbanco.Trim().ToUpper()} - foi finalizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

      Me.cmdGerar.Enabled = True

		Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & ex.Message & " - Rotina: RetornoBancos" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Me.cmdGerar.Enabled = True
		End Try
  End Sub

  Private Sub ProcessarBanco(banco As String, typeScope As String)
    Dim objClassRetornoBanco As New Util.classGlobalRetornoBanco
    Dim objClassGlobalLogServico As New Util.classGlobalLogServico
    Dim objEntidadeRetornoSicoob As New ENTIDADE.entidadeRetornoSicoob
    Dim objEntidadeServicos As New ENTIDADE.entidadeServicos
    Dim objRepositorioServicos As New BLL.Repositorio.repositorioServicos
    Dim intServico As Integer = 0
    Dim strArquivo As String = String.Empty

    Try

      ' The Sicoob pix scope creates one service row per date slice inside its loop, so it skips
      ' the single up-front row here and the final update at the bottom of this method.
      If (Not banco = "SICOOB") OrElse Not typeScope = "pix" Then
        objEntidadeServicos = CriarServico(banco, typeScope)
        intServico = objEntidadeServicos.ID
        strArquivo = String.Empty
      End If

      Select Case banco
        Case "SICOOB"

          ' Read for every Sicoob scope and passed unchanged to RetornoSicoob.
          Dim intQtdeSicoob As Integer = Convert.ToInt32(GetConfig("arrecadacao.automatico.sicoob.sleep", Nothing, Nothing, ""))

          If typeScope = "boletoHibrido" Then
            ' For example, a start on day 10 with an end on day 12 gives 2 and is accepted, while
            ' an end on day 13 gives 3 and throws before any request is made.
            Dim diferencaDias = (dtpDataFim.Value.Date - dtpDataInicio.Value.Date).Days
            ' The difference is taken between the calendar dates, and an end date before the
            ' start is rejected.
            If diferencaDias > 2 OrElse diferencaDias < 0 Then
              Throw New Exception("A diferença de data tem que ser de 2 dias.")
            End If

            ' Formatting to a short date string and parsing it back drops the time of day, so both
            ' bounds are midnight values.
            objEntidadeRetornoSicoob.DATAINICIO = Convert.ToDateTime(Me.dtpDataInicio.Value.ToShortDateString())
            objEntidadeRetornoSicoob.DATAFIM = Convert.ToDateTime(Me.dtpDataFim.Value.ToShortDateString())

            strArquivo = objClassRetornoBanco.RetornoSicoob(objEntidadeRetornoSicoob, intQtdeSicoob, intServico, typeScope, objClassGlobalLogServico)
            If Not String.IsNullOrWhiteSpace(strArquivo) Then objClassRetornoBanco.ImportacaoArquivoRetornoSicoob(strArquivo, intServico, typeScope, objClassGlobalLogServico)

          ElseIf typeScope = "pix" Then
            ' Converte as datas e calcula o intervalo de 120 dias
            Dim dataInicio = Convert.ToDateTime(Me.dtpDataInicio.Value.ToShortDateString())
            ' The pix scope looks back 120 days from the start date and ignores dtpDataFim.
            Dim dataOriginal = dataInicio.AddDays(-120)

            ' Cria uma lista para armazenar os intervalos de datas
            Dim listaDatas As New List(Of DateTime)

            ' Loop para criar intervalos de 6 em 6 dias, mas respeitando o mês
            Dim dataAtual As DateTime = dataOriginal
            ' Each step normally advances 6 days. When the next step would cross into another
            ' month, the month's last day and the next month's first day are inserted, and the
            ' walk restarts from that first day. For example, starting on day 28 of a 30-day month
            ' gives 28, 30, 1, 7 and so on.
            Dim data30Dias As DateTime = dataOriginal
            Do While dataAtual <= dataInicio
              listaDatas.Add(dataAtual)
              If dataAtual.Month <> dataAtual.AddDays(6).Month Then
                ' Cria uma data que é o último dia do mês atual, caso ainda não exista na lista
                data30Dias = New DateTime(dataAtual.Year, dataAtual.Month, DateTime.DaysInMonth(dataAtual.Year, dataAtual.Month))
                ' If dataAtual is already the month's last day, it was just added, so the check
                ' prevents a duplicate entry.
                If Not listaDatas.Contains(data30Dias) Then
                  listaDatas.Add(data30Dias)
                End If

                ' Adiciona o primeiro dia do próximo mês
                listaDatas.Add(data30Dias.AddDays(1))
                dataAtual = data30Dias.AddDays(1)
              End If
              dataAtual = dataAtual.AddDays(6)
            Loop

            ' Adiciona a última data se houver espaço restante mas garante que não exceda a data de início fornecida
            If listaDatas.Item(listaDatas.Count - 1) < dataInicio Then
              listaDatas.Add(dataInicio)
            End If

            ' Itera sobre o intervalo de datas e chama o método para cada par de datas
            For i As Integer = 0 To listaDatas.Count - 2
              Dim dataInicioIntervalo As DateTime = listaDatas(i)
              Dim dataFimIntervalo As DateTime = listaDatas(i + 1)

              ' Verifica se o mês da listaDatas(i) é igual ao mês da listaDatas(i + 1)
              If dataInicioIntervalo.Month <> dataFimIntervalo.Month Then
                Continue For
              End If

              ' Each slice is marked executed as soon as it is imported. If a later slice fails,
              ' the earlier slices stay executed, and only the current slice's row is marked with
              ' an error by the catch block.
              objEntidadeServicos = CriarServico(banco, typeScope)
              intServico = objEntidadeServicos.ID
              strArquivo = String.Empty

              objEntidadeRetornoSicoob.DATAINICIO = dataInicioIntervalo
              objEntidadeRetornoSicoob.DATAFIM = dataFimIntervalo

              strArquivo = objClassRetornoBanco.RetornoSicoob(objEntidadeRetornoSicoob, intQtdeSicoob, intServico, typeScope, objClassGlobalLogServico)
              If Not String.IsNullOrWhiteSpace(strArquivo) Then objClassRetornoBanco.ImportacaoArquivoRetornoSicoob(strArquivo, intServico, typeScope, objClassGlobalLogServico)
              AtualizarServico(objEntidadeServicos)
            Next

          End If

        Case "BANCO DO BRASIL"
          ' Banco do Brasil and Caixa do not use the date pickers. Only the service ID and the log
          ' object are passed.
          strArquivo = objClassRetornoBanco.RetornoBancoDoBrasil(intServico, objClassGlobalLogServico)
          If Not String.IsNullOrWhiteSpace(strArquivo) Then objClassRetornoBanco.ImportacaoArquivoRetornoBancoDoBrasil(strArquivo, intServico, objClassGlobalLogServico)
        Case "CAIXA ECONOMICA"

          Dim inttemp As Integer = Convert.ToInt32(GetConfig("arrecadacao.automatico.caixaeconomica.sleep", Nothing, Nothing, ""))
          strArquivo = objClassRetornoBanco.RetornoCaixaEconomica(intServico, inttemp, objClassGlobalLogServico)
          If Not String.IsNullOrWhiteSpace(strArquivo) Then objClassRetornoBanco.ImportacaoArquivoRetornoCaixaEconomica(strArquivo, intServico, objClassGlobalLogServico)
      End Select

      If (Not banco = "SICOOB") OrElse Not typeScope = "pix" Then AtualizarServico(objEntidadeServicos)
    Catch ex As Exception
      ' intServico stays 0 if CriarServico threw before returning an ID, so no row is flagged in
      ' that case. The exception is then rethrown to RetornoBancos, which shows it.
      If (intServico > 0) Then
				objEntidadeServicos.ID = intServico
				objRepositorioServicos.Update_Erro(objEntidadeServicos)
			End If
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Inserts a pending service row named after the bank and scope, then looks it up with Select_1
  ''' to obtain the generated ID. Any result other than exactly one row throws, so callers never get
  ''' an entity without an ID.
  ''' </summary>
  Public Function CriarServico(banco As String, typeScope As String) As ENTIDADE.entidadeServicos
		Dim objEntidadeServicos As New ENTIDADE.entidadeServicos,
            objRepositorioServicos As New BLL.Repositorio.repositorioServicos,
            objEntidadeServicosTemp As New ENTIDADE.entidadeServicos

		With objEntidadeServicosTemp
			.IDSERVICO = 1
			.DATA = Date.Today
			.EXECUTADO = False
			.QTDTOTAL = 0
			.QTDEXECUTADO = 0
      .NOME = $"Serviço Manual Retorno Bancos - {banco} - {typeScope}"
      objEntidadeServicos = objEntidadeServicosTemp
			objRepositorioServicos.Insert(objEntidadeServicos)
		End With

		Dim objDatatable As DataTable
		objDatatable = objRepositorioServicos.Select_1(objEntidadeServicos)
		If objDatatable.Rows.Count = 1 Then
			' The first column of the returned row is taken as the service ID.
			objEntidadeServicos.ID = Convert.ToInt32(objDatatable.Rows(0).Item(0))
			' DATA was set to today's date (midnight) for the insert and the lookup. Here it is
			' overwritten with the current time before the row is updated.
			objEntidadeServicos.DATA = DateTime.Now
      objRepositorioServicos.Update(objEntidadeServicos)
      Return objEntidadeServicos
    Else
      Throw New Exception("Erro ao recuperar ID do serviço.")
		End If
  End Function

  ''' <summary>
  ''' Marks the row as executed and stamps it with the current time. The entity must already carry
  ''' the ID set by CriarServico, or Update has no row to target.
  ''' </summary>
  Public Sub AtualizarServico(ByRef objServicos As ENTIDADE.entidadeServicos)
    Dim objRepositorioServicos As New BLL.Repositorio.repositorioServicos
    objServicos.EXECUTADO = True
		objServicos.DATA = DateTime.Now

    objRepositorioServicos.Update(objServicos)
  End Sub

End Class
