' Looks up a consumer unit by its zone, book and account identifier and fills the form's labels
' with its name, address, document numbers and status. The click handler builds a MySQL-style
' query from escaped text box values and runs it through the shared update repository. It stores
' the consumer and unit ids in form fields, enables saving and hands off to BuscaDados. EscapaSql
' prepares each value for a double-quoted literal.
Option Explicit On

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports MetroFramework

Partial Friend Class frmConvenios
    Inherits System.Windows.Forms.Form

    Private Sub cmdBuscar_Click(ByVal eventSender As System.Object, ByVal evenstArgs As System.EventArgs) Handles cmdBuscar.Click
        Try
            Dim strSql As String
            Dim strChavePessoal As String
            Dim strUf As String

            ' Clearing first means that a not-found, blank-identifier or error outcome never
            ' leaves an earlier consumer's data on screen.
            Call LimpaCamposConsumidor()

            ' All three identifier parts must be non-blank after trimming, so a value of spaces
            ' only counts as missing.
            If Len(Trim(txtZona.Text)) > 0 And Len(Trim(txtLivro.Text)) > 0 And Len(Trim(txtConta.Text)) > 0 Then

                strSql = vbNullString
                strSql = strSql & "SELECT `uc`.`nome`, "
                strSql = strSql & "       `uc`.`end`, "
                strSql = strSql & "       `uc`.`numero`, "
                strSql = strSql & "       `uc`.`complement`, "
                strSql = strSql & "       `uc`.`bairro`, "
                strSql = strSql & "       `uc`.`cidade`, "
                strSql = strSql & "       `uc`.`cep`, "
                strSql = strSql & "       `uc`.`uf`, "
                strSql = strSql & "       `uc`.`distrito`, "
                strSql = strSql & "       `uc`.`lote`, "
                strSql = strSql & "       `uc`.`quadra`, "
                strSql = strSql & "       `uc`.`cons_id`, "
                strSql = strSql & "       `uc`.`id`, "
                strSql = strSql & "       `uc`.`cpf_cnpj`, "
                strSql = strSql & "       `uc`.`rg`, "
                strSql = strSql & "       `uc`.`insc`, "
                strSql = strSql & "       `uc`.`situacao` "
                strSql = strSql & "  FROM `uc_faturamento` AS `uc` "
                ' Each value is escaped and then wrapped in double quotes, which MySQL accepts as
                ' string literals.
                strSql = strSql & " WHERE `uc`.`zona` = " & """" & EscapaSql(txtZona.Text) & """ "
                strSql = strSql & "   AND `uc`.`livro` = " & """" & EscapaSql(txtLivro.Text) & """ "
                strSql = strSql & "   AND `uc`.`conta` = " & """" & EscapaSql(txtConta.Text) & """ "
                ' Only the first character of the grupo column is compared, against the
                ' upper-cased form field istrGrupo.
                strSql = strSql & "   AND left(`uc`.`grupo`,1) = " & """" & EscapaSql(UCase(istrGrupo)) & """ "

                objAtualizaBancosDados.QUERY_NAME = strSql

                ' The result goes into the shared field dt rather than a local, so the table stays
                ' reachable from the rest of the form.
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancosDados)

                If dt.Rows.Count > 0 Then
                    ' Each row overwrites the same labels and calls BuscaDados, so with several
                    ' matches the last row's values remain on screen.
                    For Each dr As DataRow In dt.Rows

                        lblNomeUC.Text = " " & IIf(IsDBNull(dr.Item("nome")), "Nome em branco!!!", dr.Item("nome"))
                        lblEndereco.Text = " " & IIf(IsDBNull(dr.Item("end")), "", dr.Item("end"))
                        lblNumero.Text = IIf(IsDBNull(dr.Item("numero")), "", dr.Item("numero"))
                        lblComplement.Text = " " & IIf(IsDBNull(dr.Item("complement")), "", dr.Item("complement"))
                        lblBairro.Text = " " & IIf(IsDBNull(dr.Item("bairro")), "", dr.Item("bairro"))
                        lblCidade.Text = " " & IIf(IsDBNull(dr.Item("cidade")), "", dr.Item("cidade"))
                        lblLote.Text = IIf(IsDBNull(dr.Item("lote")), "", dr.Item("lote"))
                        lblQuadra.Text = IIf(IsDBNull(dr.Item("quadra")), "", dr.Item("quadra"))
                        lblCep.Text = IIf(IsDBNull(dr.Item("cep")), "", dr.Item("cep"))
                        lblUf.Text = IIf(IsDBNull(dr.Item("uf")), "", dr.Item("uf"))
                        lblDistrito.Text = " " & IIf(IsDBNull(dr.Item("distrito")), "", dr.Item("distrito"))
                        strChavePessoal = IIf(IsDBNull(dr.Item("cpf_cnpj")), "", dr.Item("cpf_cnpj"))

                        ' The document's length picks its kind: 11 characters or fewer, including
                        ' an empty value, is shown as a CPF with RG, while 14 characters go to the
                        ' CNPJ and state registration labels.
                        If Len(strChavePessoal) <= 11 Then
                            lblCpf.Text = FormataCPF(strChavePessoal)
                            lblRg.Text = IIf(IsDBNull(dr.Item("rg")), "", dr.Item("rg"))
                        Else
                            lblCnj.Text = FormataCNPJ(strChavePessoal)
                            lblIe.Text = IIf(IsDBNull(dr.Item("insc")), "", dr.Item("insc"))
                        End If

                        ' A null status is shown as L.
                        lblSituacao.Text = " " & IIf(IsDBNull(dr.Item("situacao")), "L", dr.Item("situacao"))

                        ' Null ids become 0, and these form fields keep the found unit for later
                        ' steps.
                        ilngConsId = IIf(IsDBNull(dr.Item("cons_id")), 0, dr.Item("cons_id"))
                        ilngUnidId = IIf(IsDBNull(dr.Item("id")), 0, dr.Item("id"))

                        cmdSalvar.Enabled = True
                        Call BuscaDados()

                    Next dr
                Else
                    MsgBox("O identificar " & txtZona.Text & "." & txtLivro.Text & "." & txtConta.Text & ", não foi encontrado", MsgBoxStyle.Information, "Mensagem do Sistema")
                    Call LimpaCamposConsumidor()
                    txtZona.Focus()
                    ' Saving is disabled here, which is not done when the identifier is missing.
                    cmdSalvar.Enabled = False
                End If
            Else
                MsgBox("Faltou informar o identificador!!!", MsgBoxStyle.Information, "Mensagem do Sistema")
                Call LimpaCamposConsumidor()
                txtZona.Focus()
            End If

        Catch ex As Exception
            Dim strMessage As String
            ' VB fills Err inside a Catch block, so its description matches the caught exception.
            strMessage = "Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscar_Click"

            MessageBox.Show(strMessage, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Backslashes are doubled and double quotes doubled, so a"b\c becomes a""b\\c and stays inside
    ''' its quoted literal.
    ''' </summary>
    Private Function EscapaSql(ByVal strValor As String) As String
        Return Replace(Replace(strValor, "\", "\\"), """", """""")
    End Function

End Class
