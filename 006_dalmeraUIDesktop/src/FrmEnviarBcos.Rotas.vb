' Drives a form that loads route groups from the invoice table for a chosen month/year and then
' exports a bank remittance file. Leaving the month/year box stores the selected bank id and
' reloads due dates. Processing writes the source table into the shared strTabela and calls
' BuscaRota, which builds a grouped SQL query and fills lvRota. Generation is enabled only after
' routes are found. cmdGerar then picks the table again and dispatches to a generator chosen by
' bank code, company abbreviation, cmbTipo and chkXML. Fields such as strTabela, iintBanID,
' lngSequencial and istrMesAnoAnt are shared across handlers.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports MetroFramework
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmEnviarBcos
    Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer "
#End Region

''' <summary>
''' Both cmbTipo branches run the same steps. The table choice is stored in strTabela so that
''' BuscaRota, and later cmdGerar, query the same source.
''' </summary>
Private Sub cbProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbProcessar.Click
        Try
            If cmbTipo.SelectedIndex = 0 Then
                If chkTrans.CheckState Then
                    ' A checked chkTrans switches every query to the transition table. The alias
                    ' "f" is kept so the WHERE clauses built in BuscaRota work for both tables.
                    strTabela = "nftransicao as f"
                Else
                    strTabela = "nf as f"
                End If

                ' Without a month/year no query runs, so lvRota keeps whatever it showed before.
                If Len(txtMesAno.Text) > 0 Then
                    ' Traz as rotas
                    BuscaRota()
                End If
            Else
                If chkTrans.CheckState Then
                    strTabela = "nftransicao as f"
                Else
                    strTabela = "nf as f"
                End If

                If Len(txtMesAno.Text) > 0 Then
                    ' Traz as rotas
                    BuscaRota()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one aggregate query from the current filter controls, runs it through the repository
    ''' and rebuilds lvRota. The result also enables or disables the controls that start generation.
    ''' </summary>
    Private Sub BuscaRota()

        Dim lstLista As ListViewItem
        Dim strSQL As String
        Dim rsAux As DataTable

        Dim objBanco As New entidadeAtualizaBancoDados
        Dim repBanco As New repositorioAtualizaBancoDados

        Try
            ' Critério para montar a QUERY
            strSQL = ""
            ' Routes are grouped by their first four characters as a number, so "0123..." groups
            ' under 123; the list pads it back to "0123", the prefix the send filters compare.
            strSQL = strSQL & "SELECT Distinct cast(LEFT(F.rota,4) as decimal) as rotagrupo, SUM(F.valortot) total, COUNT(*) qtde  "
            ' strTabela must already be set by cbProcessar_Click or cmdGerar_Click. Otherwise the
            ' FROM clause has no table.
            strSQL = strSQL & " FROM " & strTabela


            ' When sFiltraBancos is "N", only the month/year restricts rows. Any other value also
            ' limits rows to the bank id stored in iintBanID by txtMesAno_Leave.
            If sFiltraBancos = "N" Then
                ' Single quotes in user text are doubled before being placed in the literal, e.g.
                ' O'X becomes O''X.
                strSQL = strSQL & " WHERE f.mesano = '" & Replace(txtMesAno.Text, "'", "''") & "' "
            Else
                strSQL = strSQL & " WHERE f.banarrec = " & iintBanID
                strSQL = strSQL & " And f.mesano = '" & Replace(txtMesAno.Text, "'", "''") & "' "
            End If
            ' With neither option checked, no group filter is added and both groups are counted.
            If optA.Checked Then
                strSQL = strSQL & "  AND f.grupo = 'A' " ' somente em relação ao enviar banco, para não atrapalhar os extratos
            ElseIf optB.Checked Then
                strSQL = strSQL & "  AND f.grupo = 'B' "
            End If

            If GetItemString(cmbDiaVenc, cmbDiaVenc.SelectedIndex) <> "" Then
                ' The selected day is padded to two digits before comparison, e.g. "5" becomes
                ' "05".
                strSQL = strSQL & "  AND DAY(f.datavenc) = """ & VB6.Format(GetItemString(cmbDiaVenc, cmbDiaVenc.SelectedIndex), "00") & """ "
            End If

            ' Zone, book and account filters are added only when the trimmed text is non-empty.
            ' Blank boxes therefore mean "any".
            If Len(Trim(txtZona.Text)) > 0 Then
                strSQL = strSQL & "  AND f.zona = '" & Replace(txtZona.Text, "'", "''") & "' "
            End If

            If Len(Trim(txtLivro.Text)) > 0 Then
                strSQL = strSQL & "  AND f.livro = '" & Replace(txtLivro.Text, "'", "''") & "' "
            End If

            If Len(Trim(txtConta.Text)) > 0 Then
                strSQL = strSQL & "  AND f.conta = '" & Replace(txtConta.Text, "'", "''") & "' "
            End If

            strSQL = strSQL & " GROUP BY rotagrupo ORDER BY rotagrupo ASC"

            objBanco.QUERY_NAME = strSQL

            ' Consultar receives the SQL through QUERY_NAME and returns the rows as a DataTable.
            rsAux = repBanco.Consultar(objBanco)

            If rsAux.Rows.Count <> 0 Then
                lvRota.Clear()
                For Each row As DataRow In rsAux.Rows
                    ' Null groups are skipped. Each remaining group is shown as a four-digit code,
                    ' e.g. 123 becomes "0123".
                    If Not IsDBNull(row.Item("rotagrupo")) Then
                        lstLista = lvRota.Items.Add(VB6.Format(row.Item("rotagrupo"), "0000"))
                    End If
                Next
                ' Enabling cmdGerar here is what lets the user export. When no rows come back, the
                ' else branch disables it again along with the list and the select-all box.
                lvRota.Enabled = True
                cmdGerar.Enabled = True
                chktodas.Enabled = True
            Else
                lvRota.Clear()
                MsgBox("Não há rotas a serem processadas!", MsgBoxStyle.OkOnly, "Fatwin")
                lvRota.Enabled = False
                cmdGerar.Enabled = False
                chktodas.Enabled = False
            End If
            ' The cursor is reset only on success. If the query throws, the catch shows a message
            ' and leaves the cursor unchanged.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaRota", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cbSalvarArq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbSalvarArq.Click

        Try
            If fbdBanco.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The chosen folder is joined with strNomeArquivo. When that name is empty,
                ' strNomeArquivoSecundario is used instead.
                txtDir.Text = fbdBanco.SelectedPath & "\" & IIf(strNomeArquivo = "", strNomeArquivoSecundario, strNomeArquivo)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbSalvarArq_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub FrmEnviarBcos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            ' Only Enter (13) goes to TabEnter. If TabEnter turns KeyAscii into 0, the lines below
            ' mark the keystroke handled so it is not passed on.
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmEnviarBcos_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

Private Sub FrmEnviarBcos_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets a new path replace the old one in a single typing
    ''' pass.
    ''' </summary>
    Private Sub txtDir_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.Enter
        Try


            txtDir.SelectionStart = 0
            txtDir.SelectionLength = Len(txtDir.Text)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDir_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The text is first normalized by fdataBanco. An empty result counts as invalid and focus
    ''' returns to the box.
    ''' </summary>
    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
        Try
            txtMesAno.Text = fdataBanco(txtMesAno.Text)

            If Len(Trim(txtMesAno.Text)) < 1 Then
                MsgBox("Mês/ano inválidos!", MsgBoxStyle.Exclamation, "Aviso !")
                txtMesAno.Focus()
            ElseIf Len(Trim(txtMesAno.Text)) > 0 Then
                ' The bank id is read only when a bank is shown in cbxBanco, then Buscadados runs
                ' for it.
                If cbxBanco.Text <> "" Then
                    iintBanID = GetItemData(cbxBanco, cbxBanco.SelectedIndex)
                    Buscadados()
                End If
                ' The sequence box is refreshed from lngSequencial on every valid leave.
                txtSequencial.Text = Trim(Str(lngSequencial))
                ' istrMesAnoAnt caches the last month/year, so due dates are reloaded only when
                ' the value actually changes.
                If istrMesAnoAnt <> txtMesAno.Text Then
                    istrMesAnoAnt = txtMesAno.Text
                    pegaDatasVencimento()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
        Try


            txtMesAno.SelectionStart = 0
            txtMesAno.SelectionLength = Len(txtMesAno.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSequencial_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSequencial.Enter
        Try


            txtSequencial.SelectionStart = 0
            txtSequencial.SelectionLength = Len(txtSequencial.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSequencial_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtSequencial_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSequencial.Leave
        Try


            ' The trimmed text is converted implicitly into lngSequencial. Non-numeric input
            ' throws and ends up in the catch message instead.
            lngSequencial = Trim(txtSequencial.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSequencial_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub LVRota_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lvRota.ItemCheck
    End Sub

    ''' <summary>
    ''' Adds up the checked items of lvRota, parsing each item text as "code-value/count". For
    ''' "0123-250/4": "-" is at 5 and "/" at 9, so the value is Mid(text, 6, 3) = "250" and the
    ''' count is Mid(text, 10) = "4". Results go to lblValorTotal in standard number format and to
    ''' lblQtde padded to five digits.
    ''' </summary>
    Private Function TotalizaRota()

        Try
            Dim dblValor As Double
            Dim intI As Short
            Dim lngCont As Integer
            Dim sSubTotal As String

            dblValor = 0
            lngCont = 0
            For intI = 0 To lvRota.Items.Count - 1
                If lvRota.Items.Item(intI).Checked = True Then
                    sSubTotal = lvRota.Items(intI).Text
                    dblValor = dblValor + Mid(sSubTotal, InStr(1, sSubTotal, "-") + 1, InStr(1, sSubTotal, "/") - (InStr(1, sSubTotal, "-") + 1))
                    lngCont = lngCont + CInt(Mid(sSubTotal, InStr(1, sSubTotal, "/") + 1))
                End If
            Next

            lblValorTotal.Text = VB6.Format(dblValor, "standard")
            lblQtde.Text = VB6.Format(lngCont, "00000")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: TotalizaRota", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click

        ' A "?" in the path marks a remittance file name that could not be determined. Export
        ' stops until the user types a name.
        If txtDir.Text.Contains("?") Then
            MsgBox("Atenção: Não foi possível determinar o nome do arquivo de remessa." & vbNewLine & "Informe manualmente e clique em Exportar.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Nome do arquivo requerido")
            Exit Sub
        End If

        ' The table is selected again here so the generators use the current chkTrans state, even
        ' if it changed after processing.
        If chkTrans.CheckState Then
            strTabela = "nftransicao as f"
        Else
            strTabela = "nf as f"
        End If

        'Caixa Econômica
        If Mid(GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) = "104" Then
            ' For bank code 104, these two company abbreviations always use GerarArquivo, whatever
            ' cmbTipo and chkXML say.
            If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                GerarArquivo()
            Else
                ' cmbTipo index 0 uses GerarArquivo. Other types use the CNAB400 generator, in XML
                ' form when chkXML is checked.
                If cmbTipo.SelectedIndex = 0 Then
                    GerarArquivo()
                Else
                    If Mid(GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) = "104" Then
                        If chkXML.Checked Then
                            GerarArquivoRemessaBoletoCaixaCNAB400_XML()
                        Else
                            GerarArquivoRemessaBoletoCaixaCNAB400()
                        End If
                    Else
                        GerarArquivoRemessaBoleto()
                    End If
                End If

            End If
        Else

            ' For other banks, index 0 also uses GerarArquivo. For other types, codes 341 and 200
            ' match no branch here, so nothing is generated for them.
            If cmbTipo.SelectedIndex = 0 Then
                GerarArquivo()
            Else
                If Mid(GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) = "104" Then
                    If chkXML.Checked Then
                        GerarArquivoRemessaBoletoCaixaCNAB400_XML()
                    Else
                        GerarArquivoRemessaBoletoCaixaCNAB400()
                    End If
                ElseIf Mid(GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) <> "341" AndAlso Mid(GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) <> "200" Then
                    GerarArquivoRemessaBoleto()
                End If

            End If

        End If

    End Sub
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Close()
    End Sub

End Class
