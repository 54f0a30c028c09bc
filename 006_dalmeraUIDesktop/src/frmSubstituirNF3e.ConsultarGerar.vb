' Looks up the invoice that a typed substitute NF3e invoice replaced, lists it in lvNF3e, and
' writes XML files for the listed invoices. ConsultarNF3e reads the typed number's nf row in the
' month before the picked one to get the replaced invoice's number and month. It then joins nf,
' consum and the group A or group B temp table to fill the list, pulling the access key out of the
' stored SEFAZ text. GerarArquivo reads the list's invoice-number column back through
' GerarXMLNF3eGrupoA or GerarXMLNF3eGrupoB, and these share the form fields listNF3eSelecionada,
' faturalocalizada and lngArquivoComErro. Both steps read the group radio buttons and month picker
' again, so those should not change between lookup and generation.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmSubstituirNF3e
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two queries in sequence, and each failed check exits early after restoring the cursor.
    ''' The first query finds the replaced invoice's number and month from the typed substitute. The
    ''' second query loads that invoice's row.
    ''' </summary>
    Private Sub ConsultarNF3e()
        Try
            Dim strSQL As String
            Dim dtConsulta As New DataTable
            Dim entidadeAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
            Dim repositorioConsulta As New BLL.Repositorio.repositorioAtualizaBancoDados
            ' The substitute is searched in the month before the one picked. Picking month 03 of
            ' year Y gives anomes_fat Y followed by 02, and picking January rolls back to December
            ' of the previous year.
            Dim data = dtpMesAno.Value.AddMonths(-1)
            Dim anomes_fat = data.ToString("yyyy") + data.ToString("MM")
            Dim numnf_subs As String = ""
            Dim mesAno As String = ""

            Cursor = Cursors.WaitCursor
            lvNF3e.Items.Clear()

            strSQL = "Select " & vbCrLf
            strSQL += "cancelada_numnf, " & vbCrLf
            strSQL += "cancelada_mesano " & vbCrLf
            strSQL += "From nf " & vbCrLf
            strSQL += "Where 1 = 1 " & vbCrLf
            strSQL += "And anomes_fat = '" & anomes_fat & "' " & vbCrLf
            strSQL += "And numnf = '" & txtNF3e.Text.Replace("'", "''") & "' " & vbCrLf
            entidadeAtualizaBancoDados.QUERY_NAME = strSQL
            dtConsulta = repositorioConsulta.Consultar(entidadeAtualizaBancoDados)
            If dtConsulta.Rows.Count > 0 Then
                ' When several rows match, the last row's values are the ones kept.
                For Each dtrConsulta As DataRow In dtConsulta.Rows()
                    numnf_subs = IIf(IsDBNull(dtrConsulta("cancelada_numnf")) = True, "", dtrConsulta("cancelada_numnf"))
                    mesAno = IIf(IsDBNull(dtrConsulta("cancelada_mesano")) = True, "", dtrConsulta("cancelada_mesano"))
                Next
            Else
                MsgBox("Nenhuma fatura a substituir localizada.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Faturamento.Net")
                Cursor = Cursors.Default
                Exit Sub
            End If

            ' An empty string stands for both NULL and a blank column value, so either case stops
            ' here.
            If numnf_subs = "" Then
                MsgBox("Número da fatura a substituir não localizada.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Faturamento.Net")
                Cursor = Cursors.Default
                Exit Sub
            End If

            If mesAno = "" Then
                MsgBox("Referência Mês/Ano da fatura a substituir não localizada.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Faturamento.Net")
                Cursor = Cursors.Default
                Exit Sub
            End If

            strSQL = "Select " & vbCrLf
            ' id numbers the rows 1, 2, 3… in zone/book/account order and becomes the list item's
            ' text, the first column.
            strSQL += "ROW_NUMBER() OVER (ORDER BY Concat(nf.zona, nf.livro, nf.conta)) as id, " & vbCrLf
            strSQL += "Concat(nf.zona, nf.livro, nf.conta) as zlc, " & vbCrLf
            strSQL += "nf.numnf, " & vbCrLf
            strSQL += "co.nome As nomecons, " & vbCrLf
            strSQL += "nf.valortot, " & vbCrLf
            strSQL += "nf.dataem, " & vbCrLf
            strSQL += "temp.jsondadossefaz, " & vbCrLf
            strSQL += "temp.jsondadossefaz_ori as jsondadossefazsubs " & vbCrLf
            strSQL += "From nf nf " & vbCrLf
            strSQL += "Inner Join consum co On nf.cons_id = co.consreg " & vbCrLf
            If opbGrupoA.Checked Then
                ' The group A and group B temp tables hold the stored SEFAZ JSON. The inner join
                ' drops invoices that have no row in the chosen table, which leads to the "Nenhuma
                ' fatura localizada" message.
                strSQL += "Inner Join temp_fatura_nf3e_a temp On nf.numnf = temp.numnf And nf.mesano_ref = temp.mesanoref " & vbCrLf
            Else
                strSQL += "Inner Join temp_fatura_nf3e_b temp On nf.numnf = temp.numnf And nf.mesano_ref = temp.mesanoref " & vbCrLf
            End If
            strSQL += "Where 1 = 1 " & vbCrLf
            ' Reorders the stored month-then-year reference (MMYYYY) into YYYYMM to match
            ' mesano_ref.
            strSQL += "And nf.mesano_ref = '" & Microsoft.VisualBasic.Right(mesAno, 4) & Microsoft.VisualBasic.Left(mesAno, 2) & "' " & vbCrLf
            ' btnConsultar_Click already refuses an empty number, so this filter is always applied
            ' when reached from there. It filters on the replaced invoice's number, not the typed
            ' one.
            If txtNF3e.Text <> "" Then strSQL += "And nf.numnf = '" & numnf_subs & "' " & vbCrLf
            strSQL += "Order By nf.zona, nf.livro, nf.conta " & vbCrLf
            entidadeAtualizaBancoDados.QUERY_NAME = strSQL
            dtConsulta = repositorioConsulta.Consultar(entidadeAtualizaBancoDados)
            If dtConsulta.Rows.Count > 0 Then
                lblInfo.Text = "Consultando Faturas NF3e..."
                lblInfo.Refresh()
                Dim novaCadeia As String
                For Each dtrConsulta As DataRow In dtConsulta.Rows()
                    ' Takes the JSON text before the first "xml" or "[", drops its last two
                    ' characters and removes "{". For {"chNF3e":"ABC","xml":…} this gives
                    ' "chNF3e":"ABC".
                    novaCadeia = dtrConsulta("jsondadossefaz").Replace("xml", "[").Split("[")(0).Remove(dtrConsulta("jsondadossefaz").Replace("xml", "[").Split("[")(0).Length - 2).Replace("{", "")
                    Dim dadoSeparados As String() = novaCadeia.Split(",")
                    Dim chaveNF3e As String = ""
                    ' Uses the first comma-separated piece that mentions chNF3e. Stripping the
                    ' quotes and the "chNF3e:" prefix leaves just the key, e.g. ABC. If no piece
                    ' matches, the key column stays empty.
                    For Each dado In dadoSeparados
                        If dado Like "*chNF3e*" Then
                            chaveNF3e = dado.Replace("""", "").Replace("chNF3e:", "")
                            Exit For
                        End If
                    Next
                    ' Column order matters: GerarXMLNF3eGrupoA/B read SubItems(2), the invoice
                    ' number added two lines below.
                    lvNF3e.Items.Add(dtrConsulta("id"))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(dtrConsulta("zlc")) = True, "", dtrConsulta("zlc")))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(dtrConsulta("numnf")) = True, "", dtrConsulta("numnf")))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(dtrConsulta("nomecons")) = True, "", dtrConsulta("nomecons")))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(dtrConsulta("valortot")) = True, "", dtrConsulta("valortot")))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(dtrConsulta("dataem")) = True, "", dtrConsulta("dataem")))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(chaveNF3e) = True, "", chaveNF3e))
                    ' A NULL original JSON means no substitute was sent yet, so the column shows a
                    ' message instead of JSON.
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(dtrConsulta("jsondadossefazsubs")) = True, "NF3e substitutiva ainda não enviada!", dtrConsulta("jsondadossefazsubs")))
                Next
            Else
                MsgBox("Nenhuma fatura localizada.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Faturamento.Net")
                Cursor = Cursors.Default
                Exit Sub
            End If
            lblInfo.Text = " "
            lblInfo.Refresh()
            Cursor = Cursors.Default
        Catch ex As Exception
            ' Err.Description carries the caught exception's message, and the cursor is reset so
            ' the form does not stay busy.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Consultar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Requires a number before querying, because ConsultarNF3e filters on it in both queries.
    ''' </summary>
    Private Sub btnConsultar_Click(sender As Object, e As EventArgs) Handles btnConsultar.Click
        If txtNF3e.Text = "" Then
            MsgBox("Número da Nota Fiscal Substitutiva obrigatório.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Faturamento.Net")
            txtNF3e.Focus()
            Cursor = Cursors.Default
            Exit Sub
        End If
        ConsultarNF3e()
    End Sub

    ''' <summary>
    ''' Restores the form's defaults: group B selected, current month, empty list and no directory
    ''' or substitution reason.
    ''' </summary>
    Private Sub Limpar()
        opbGrupoA.Checked = False
        opbGrupoB.Checked = True
        txtNF3e.Text = ""
        dtpMesAno.Value = DateTime.Now
        lvNF3e.Items.Clear()
        txtDiretorio.Text = ""
        cboMotivoSubstituicao.SelectedIndex = -1
        txtNF3e.Focus()
    End Sub

    Private Sub btnLimpar_Click(sender As Object, e As EventArgs)
        Limpar()
    End Sub

    Private Sub txtNF3e_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNF3e.KeyPress
        ' When SoNumeros returns True the keystroke is marked handled and never reaches the text
        ' box.
        e.Handled = SoNumeros(e.KeyChar, txtNF3e)
    End Sub

#Region "Nova forma de Navegar pelos campos com o ENTER no lugar do TAB"

    ''' <summary>
    ''' Turns Enter into Tab so focus moves to the next control in tab order. Any other key is left
    ''' untouched.
    ''' </summary>
    Private Shared Sub ProximoCampo(ByVal e As KeyEventArgs)
        If (e.KeyCode = Keys.Enter) Then SendKeys.Send("{TAB}")
    End Sub

    Private Sub opbGrupoA_KeyDown(sender As Object, e As KeyEventArgs) Handles opbGrupoA.KeyDown
        ProximoCampo(e)
    End Sub

    Private Sub opbGrupoB_KeyDown(sender As Object, e As KeyEventArgs) Handles opbGrupoB.KeyDown
        ProximoCampo(e)
    End Sub

    Private Sub dtpMesAno_KeyDown(sender As Object, e As KeyEventArgs) Handles dtpMesAno.KeyDown
        ProximoCampo(e)
    End Sub

    Private Sub txtNF3e_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNF3e.KeyDown
        ProximoCampo(e)
    End Sub

    Private Sub btnConsultar_KeyDown(sender As Object, e As KeyEventArgs) Handles btnConsultar.KeyDown
        ProximoCampo(e)
    End Sub

    Private Sub btnLimpar_KeyDown(sender As Object, e As KeyEventArgs) Handles btnLimpar.KeyDown
        ProximoCampo(e)
    End Sub
#End Region

    ''' <summary>
    ''' Resets faturalocalizada, requires an output directory, then hands off to the group chosen by
    ''' the radio button. The message shown afterwards depends on the faturalocalizada and
    ''' lngArquivoComErro values left by that call.
    ''' </summary>
    Private Sub GerarArquivo()
        Try
            Cursor = Cursors.WaitCursor
            lblInfo.Text = "Gerando Faturas NF3e..."
            lblInfo.Refresh()
            faturalocalizada = 0
            If txtDiretorio.Text = String.Empty Then
                MsgBox("Favor escolha o local do arquivo!")
                Cursor = Cursors.Default
                lblInfo.Text = " "
                lblInfo.Refresh()
                Exit Sub
            End If
            If opbGrupoA.Checked = True Then
                GerarXMLNF3eGrupoA(txtDiretorio.Text)
            Else
                GerarXMLNF3eGrupoB(txtDiretorio.Text)
            End If

            If faturalocalizada = 0 Then
                MsgBox("Fatura NF3e não localizada!", vbExclamation + vbOKOnly, "Faturamento")
            Else

                ' One error gets the singular message and two or more get the plural wording. Zero
                ' means every file was reported fine.
                If lngArquivoComErro > 0 Then

                    If lngArquivoComErro = 1 Then
                        MsgBox("Arquivo XML gerado, porém " & lngArquivoComErro & " retornou erro do Sefaz!", vbExclamation + vbOKOnly, "Faturamento")
                    Else
                        MsgBox("Arquivos XML gerados, porém " & lngArquivoComErro & " retornaram erro do Sefaz!", vbExclamation + vbOKOnly, "Faturamento")
                    End If

                Else
                    MsgBox("Arquivo(s) XML gerado(s) com sucesso.", vbInformation + vbOKOnly, "Faturamento")
                End If

            End If

            Cursor = Cursors.Default
            lblInfo.Text = " "
            lblInfo.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a comma list of the invoice numbers in every list row, not only selected ones, and
    ''' fetches their temp rows through Select_2. It then exports one XML per returned row.
    ''' listNF3eSelecionada is a form field appended with +=, so it is cleared on exit and in the
    ''' Catch; otherwise the next run would repeat old numbers.
    ''' </summary>
    Private Sub GerarXMLNF3eGrupoA(ByRef caminho As String)
        Try
            Dim entidadeTempFaturaNF3EA As New ENTIDADE.entidadeTempFaturaNF3EA
            Dim repositorioTempFaturaNF3EA As New BLL.Repositorio.repositorioTempFaturaNF3EA
            Dim resultado
            Dim retorno As ENTIDADE.entidadeTempFaturaNF3EA

            For Each item As ListViewItem In lvNF3e.Items
                listNF3eSelecionada += item.SubItems(2).Text & ","
            Next
            ' Removes the trailing comma, so rows numbered 10 and 11 give "10,11".
            If listNF3eSelecionada <> "" Then listNF3eSelecionada = listNF3eSelecionada.Remove(listNF3eSelecionada.Length - 1)

            If Not String.IsNullOrEmpty(listNF3eSelecionada) Then
                ' Sets the sent, resent and cancelled flag fields on the entity handed to
                ' Select_2. The group B version differs by setting the resent flag to False.
                entidadeTempFaturaNF3EA.ENVIADONF3E = 1
                entidadeTempFaturaNF3EA.REENVIADONF3E = True
                entidadeTempFaturaNF3EA.CANCELADONF3E = False
                ' The month the substitute was looked up in (the one before the picked month), its replaced invoice's.
                entidadeTempFaturaNF3EA.MESANOREF = Format(dtpMesAno.Value.AddMonths(-1), "yyyyMM")
                entidadeTempFaturaNF3EA.LISTNUMNF = listNF3eSelecionada
                resultado = repositorioTempFaturaNF3EA.Select_2(entidadeTempFaturaNF3EA)
            End If

            ' AndAlso skips resultado.Count when the list is empty, which matters here because
            ' resultado is then still Nothing. Count and the For Each are late-bound on whatever
            ' Select_2 returned.
            If Not String.IsNullOrEmpty(listNF3eSelecionada) AndAlso resultado.Count <> 0 Then
                Dim nomeArquivo As String
                Dim numerosNF3e As String = String.Empty

                lblInfo.Text = "Gerando o arquivo XML NF3e..."
                lblInfo.Refresh()
                lngArquivoComErro = 0
                faturalocalizada = 1

                For Each retorno In resultado
                    numerosNF3e += Convert.ToString(retorno.NUMNF) & ","
                    ' For SC, the reference month is appended to the number in the file name.
                    ' Every file also gets a day-month-year-hour-minute-second stamp.
                    If retorno.UF = "SC" Then
                        nomeArquivo = "XML_" & retorno.NUMNF.ToString & retorno.MESANOREF.ToString & "_" & DateTime.Now.ToString("ddMMyyyyHHmmss") & ".xml"
                    Else
                        nomeArquivo = "XML_" & retorno.NUMNF.ToString & "_" & DateTime.Now.ToString("ddMMyyyyHHmmss") & ".xml"
                    End If
                    ExportarXMLNF3eGrupoA(caminho, nomeArquivo, retorno)
                Next
                numerosNF3e = numerosNF3e.Remove(numerosNF3e.Length - 1)

                entidadeTempFaturaNF3EA.LISTNUMNF = numerosNF3e
            Else
                ' Reached when the list was empty or Select_2 returned nothing, and GerarArquivo
                ' then reports the invoice as not found.
                faturalocalizada = 0
            End If

            listNF3eSelecionada = ""
            chaveNF3eSelecionada = ""
            lblInfo.Text = " "
            lblInfo.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarXMLNF3eGrupoA" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            listNF3eSelecionada = ""
            faturalocalizada = 0
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors GerarXMLNF3eGrupoA against the group B temp table and exporter. resultado starts at
    ''' 0, and the AndAlso test keeps its Count from being read when the list is empty.
    ''' </summary>
    Private Sub GerarXMLNF3eGrupoB(ByRef caminho As String)
        Try
            Dim entidadeTempFaturaNF3EB As New ENTIDADE.entidadeTempFaturaNF3EB
            Dim repositorioTempFaturaNF3EB As New BLL.Repositorio.repositorioTempFaturaNF3EB
            Dim resultado
            Dim retorno As ENTIDADE.entidadeTempFaturaNF3EB
            Dim mes As String = Format(dtpMesAno.Value, "MM")
            Dim ano As String = Format(dtpMesAno.Value, "yyyy")
            resultado = 0

            For Each item As ListViewItem In lvNF3e.Items
                listNF3eSelecionada += item.SubItems(2).Text & ","
            Next
            If listNF3eSelecionada <> "" Then listNF3eSelecionada = listNF3eSelecionada.Remove(listNF3eSelecionada.Length - 1)

            If Not String.IsNullOrEmpty(listNF3eSelecionada) Then
                entidadeTempFaturaNF3EB.ENVIADONF3E = True
                entidadeTempFaturaNF3EB.REENVIADONF3E = False
                entidadeTempFaturaNF3EB.CANCELADONF3E = False
                ' Uses the same previous-month reference as the group A version.
                entidadeTempFaturaNF3EB.MESANOREF = Format(dtpMesAno.Value.AddMonths(-1), "yyyyMM")
                entidadeTempFaturaNF3EB.LISTNUMNF = listNF3eSelecionada
                resultado = repositorioTempFaturaNF3EB.Select_2(entidadeTempFaturaNF3EB)
            End If

            If Not String.IsNullOrEmpty(listNF3eSelecionada) AndAlso resultado.Count <> 0 Then
                Dim nomeArquivo As String
                Dim numerosNF3e As String = String.Empty

                lblInfo.Text = "Gerando o arquivo XML NF3e..."
                lblInfo.Refresh()
                lngArquivoComErro = 0
                faturalocalizada = 1

                For Each retorno In resultado
                    numerosNF3e += Convert.ToString(retorno.NUMNF) & ","
                    ' Uses the same file-name rule as group A: SC names include the reference
                    ' month, and all names carry a timestamp.
                    If retorno.UF = "SC" Then
                        nomeArquivo = "XML_" & retorno.NUMNF.ToString & retorno.MESANOREF.ToString & "_" & DateTime.Now.ToString("ddMMyyyyHHmmss") & ".xml"
                    Else
                        nomeArquivo = "XML_" & retorno.NUMNF.ToString & "_" & DateTime.Now.ToString("ddMMyyyyHHmmss") & ".xml"
                    End If
                    ExportarXMLNF3eGrupoB(caminho, nomeArquivo, retorno)
                Next
                numerosNF3e = numerosNF3e.Remove(numerosNF3e.Length - 1)

                entidadeTempFaturaNF3EB.LISTNUMNF = numerosNF3e
            Else
                ' Reached when the list was empty or Select_2 returned nothing, and GerarArquivo
                ' then reports the invoice as not found.
                faturalocalizada = 0
            End If

            listNF3eSelecionada = ""
            chaveNF3eSelecionada = ""
            lblInfo.Text = " "
            lblInfo.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarXMLNF3eGrupoB" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            listNF3eSelecionada = ""
            faturalocalizada = 0
        End Try
    End Sub

End Class
