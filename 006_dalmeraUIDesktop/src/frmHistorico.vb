' Shows, edits, searches and prints the history text of one uc_faturamento row, chosen by the id
' passed to SetaDados. SetaDados should run before the form loads, because the Load handler reads
' nome and historico for that id into the two text boxes. The save button writes the box back with
' an UPDATE on the same id. The print path builds a Crystal Reports document from the current box
' contents and shows it in frmViewRelatorios. Every handler catches its own exceptions and reports
' them in a message box naming the routine.
Imports CrystalDecisions.CrystalReports.Engine

Friend Class frmHistorico
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Row id used by both the SELECT in Load and the UPDATE on save; it stays 0 until SetaDados
	''' sets it.
	''' </summary>
	Private ilngUnidId As Integer
	Private ilngConsId As Integer
	Private istrGrupo As String
	Private dt As DataTable
	Private dt2 As DataTable
	Private dt3 As DataTable
	Private dt4 As DataTable
	''' <summary>
	''' This pair serves the read in Load, and the second pair serves the UPDATE on save.
	''' </summary>
	Private objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
	Private repositorioAtualizaBancosDados As New BLL.Repositorio.repositorioAtualizaBancoDados
	Private objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
	Private repositorioExecAtualizaBancosDados As New BLL.Repositorio.repositorioAtualizaBancoDados

	'--- Aqui atribui nome da compania selecionada ao Form
	Public Sub SetaDados(ByVal astrGrupo As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer)
		Try
			istrGrupo = astrGrupo
			ilngUnidId = alngUnidId
			ilngConsId = alngConsId
			Me.Text = Me.Text & "Grupo " & istrGrupo
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaDados" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' The button is a two-state toggle keyed on its own caption: "Editar" unlocks the box and
	''' relabels the button, while any other caption saves and relocks.
	''' </summary>
	Private Sub cmdEditSv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditSv.Click
		Try
			Dim strsql As String

			If cmdEditSv.Text = "Editar" Then
				cmdEditSv.Text = "Salvar"
				txtHistorico.ReadOnly = False
			Else
				strsql = ""
				strsql = strsql & "UPDATE `uc_faturamento` "
				' Backslashes and single quotes are doubled so the text stays inside the quoted
				' literal; for example, O'Neil\x is written as O''Neil\\x.
				strsql = strsql & "   SET historico = '" & Replace(Replace(Me.txtHistorico.Text, "\", "\\"), "'", "''") & "' "
				strsql = strsql & " WHERE id = " & ilngUnidId & " "

				objExecAtualizaBancoDados.QUERY_NAME = strsql
				repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

				' These run only after Execute returns; if it throws, the button stays in "Salvar"
				' state so the user can retry.
				cmdEditSv.Text = "Editar"
				txtHistorico.ReadOnly = True
			End If

		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEditSv_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub

	Private Sub cmdImp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImp.Click
		MontaHistorico()
	End Sub


	''' <summary>
	''' txtHistorico.Tag holds the 1-based start position for InStr, and it moves past each hit. For
	''' "abcabc" searching "bc" from Tag 1, the hit is at 2 and Tag becomes 3; the next click finds
	''' 5 and Tag becomes 6.
	''' </summary>
	Private Sub cmdProc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProc.Click
		Try
			Dim iResp As Short

			If CDbl(txtHistorico.Tag) > 0 Then iResp = CShort(txtHistorico.Tag)

			If txtProc.Text <> "" Then
				' Posição inicial de pesquisa

				' Sai com a primeira ocorrência da string encontrada
				iResp = InStr(CShort(txtHistorico.Tag), txtHistorico.Text, txtProc.Text)
				If iResp > 0 Then
					Dim iPos As Short
					iPos = Len(txtProc.Text) 'Pos. final da Pesquisa

					' Identifica uma determinada posição da string
					txtHistorico.SelectionStart = iResp - 1

					' Identifica um determinado trecho da string
					txtHistorico.SelectionLength = iPos

					If txtHistorico.Enabled = True Then txtHistorico.Focus()
				Else
					MsgBox("'" & txtProc.Text & "' não encontrado!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
				End If
				' On a miss iResp is 0, so Tag returns to 1 and the next search starts over from
				' the beginning.
				txtHistorico.Tag = iResp + 1
			End If
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProc_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub frmHistorico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Try
			Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
			' Esc (27) goes through the same close handler as the button, and Enter (13) is
			' deliberately left without any action.
			If KeyAscii = 27 Then
				cmdFechar_Click(cmdFechar, New System.EventArgs())
			ElseIf KeyAscii = 13 Then
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmHistorico_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub


''' <summary>
''' Nulls become empty strings before trimming. If several rows match, the last one wins, and if
''' none match the boxes keep their designer contents.
''' </summary>
Private Sub frmHistorico_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Try

        ' VARIAVEL STRING PARA ARMAZENAR A STRING.
        Dim strsql As String
        strsql = ""
        strsql = strsql & "SELECT `nome`, "
        strsql = strsql & "       `historico` "
        strsql = strsql & "  FROM `uc_faturamento`"
        strsql = strsql & " WHERE id = " & ilngUnidId & " "

        objAtualizaBancoDados.QUERY_NAME = strsql

        Me.dt = Me.repositorioAtualizaBancosDados.Consultar(Me.objAtualizaBancoDados)

        If Me.dt.Rows.Count() > 0 Then
            For Each row As DataRow In Me.dt.Rows
                Me.txtNomeCons.Text = Trim(IIf(IsDBNull(row.Item("nome")) = True, "", row.Item("nome")))
                Me.txtHistorico.Text = Trim(IIf(IsDBNull(row.Item("historico")) = True, "", row.Item("historico")))
            Next
        End If

    Catch excp As Exception
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmHistorico_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub


    Private Sub MontaHistorico()
		Try

			Dim strNomeRPT As String
			strNomeRPT = "rptHistoricoArrec"

			lPrint((strNomeRPT))


		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaHistorico" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Public Function CabecaRel()
	End Function

	''' <summary>
	''' Acts only for the name "rptHistoricoArrec" and does nothing for any other name. It prints
	''' what the text boxes hold now, including unsaved edits, and not what is stored in the
	''' database.
	''' </summary>
	Private Sub lPrint(ByVal vNomeRPT As String)
		Try

			Dim strNomeAssinante As String
			Dim strTextoHistorico As String
			Dim rptReportes As ReportDocument = New ReportDocument()

			If vNomeRPT = "rptHistoricoArrec" Then

				strNomeAssinante = Trim(Me.txtNomeCons.Text)
				strTextoHistorico = Trim(Me.txtHistorico.Text)

				'-- Verifica se vai ter registros na tabela Temp.
				If strNomeAssinante = "" And strTextoHistorico = "" Then
					MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If

                rptReportes = New rptHistoricoArrec()

                ' The parameter names must match those defined in the report, or SetParameterValue
                ' throws and the catch below reports it.
                rptReportes.SetParameterValue("nomeassinante", strNomeAssinante)
                rptReportes.SetParameterValue("textohistorico", strTextoHistorico)

                frmViewRelatorios.rpt = rptReportes
				frmViewRelatorios.CRViewer.Zoom(100)
				frmViewRelatorios.Text = "Relatório Recebimento Manual"
				' Uses the viewer's default instance and shows it modally, so this call returns
				' only when the viewer is closed.
				frmViewRelatorios.ShowDialog()

			End If

		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

End Class
