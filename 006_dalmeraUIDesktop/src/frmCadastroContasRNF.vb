''' <summary>
''' Lets the user pick one class from a fixed list and edit eight account codes for it in table
''' contas_rnf: debit, credit, reversal debit and reversal credit, for both the associados and
''' Nassociados column groups. Load applies the configured account mask to all eight masked boxes
''' and fills the class combo. Changing the selection reads that class's row into the boxes. Saving
''' deletes the class's row and then inserts a new one. All three steps use the selected combo
''' item's data as the class key.
''' </summary>
Public Class frmCadastroContasRNF
    ''' <summary>
    ''' Account-code mask read once at load and shared by all eight masked boxes, so every box
    ''' accepts the same format.
    ''' </summary>
    Dim vMascara As String

    Private Sub frmCadastroContasRNF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            vMascara = GetConfig("conta.Mascara", Nothing, Nothing, "")

            mskConta_NA_CREDITO.Mask = vMascara
            mskConta_NA_DEBITO.Mask = vMascara
            mskConta_NA_DEBITO_REV.Mask = vMascara
            mskConta_NA_CREDITO_REV.Mask = vMascara

            mskConta_A_CREDITO.Mask = vMascara
            mskConta_A_DEBITO.Mask = vMascara
            mskConta_A_DEBITO_REV.Mask = vMascara
            mskConta_A_CREDITO_REV.Mask = vMascara

            ' Only these ten class codes are offered, ordered by description; later handlers read
            ' the selected item's data back as the class key.
            Dim sSQL As String = "SELECT codigo, descricao  FROM `classe` WHERE codigo IN('0100','9100','0000','4100','5100','6100','6200','6300','6400','7100') ORDER BY descricao"
            sCarregaComboGeral(sSQL, cmbClasse, False)

        Catch ex As Exception
            ' Errors are shown with the routine name instead of being raised, so the form stays
            ' open after a failure.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmCadastroContasRNF_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmd_fechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_fechar.Click
        Me.Close()
    End Sub

    Private Sub cmd_Salvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salvar.Click
        Dim temp As DataTable
        Dim entAtualizaBD As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repAtualizaBD As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            ' Deleting first means this path never leaves two rows for one class. The delete and
            ' insert are separate calls, so an insert failure leaves the class with no row.
            Dim sSQL As String = "DELETE FROM contas_rnf WHERE CLASSE = '" & Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cmbClasse, cmbClasse.SelectedIndex) & "'"
            entAtualizaBD.QUERY_NAME = sSQL
            repAtualizaBD.Execute(entAtualizaBD)

            sSQL = ""

            sSQL = sSQL & "INSERT INTO contas_rnf SET CLASSE = '" & Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cmbClasse, cmbClasse.SelectedIndex) & "'"
            ' Each value is built the same way. Empty text becomes a single space, which Trim then
            ' removes, so an empty box is stored as ''. Otherwise commas become dots before
            ' trimming and escaping; for example, "1,2,03" is stored as '1.2.03'.
            sSQL = sSQL & ", conta_associados_debito = '" & EscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_A_DEBITO.Text), " ", Replace(mskConta_A_DEBITO.Text, ",", ".")))) & "'"
            sSQL = sSQL & ", conta_associados_credito = '" & EscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_A_CREDITO.Text), " ", Replace(mskConta_A_CREDITO.Text, ",", ".")))) & "'"

            sSQL = sSQL & ", conta_associados_debito_rev = '" & EscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_A_DEBITO_REV.Text), " ", Replace(mskConta_A_DEBITO_REV.Text, ",", ".")))) & "'"
            sSQL = sSQL & ", conta_associados_credito_rev = '" & EscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_A_CREDITO_REV.Text), " ", Replace(mskConta_A_CREDITO_REV.Text, ",", ".")))) & "'"

            sSQL = sSQL & ", conta_Nassociados_debito = '" & EscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_NA_DEBITO.Text), " ", Replace(mskConta_NA_DEBITO.Text, ",", ".")))) & "'"
            sSQL = sSQL & ", conta_Nassociados_credito = '" & EscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_NA_CREDITO.Text), " ", Replace(mskConta_NA_CREDITO.Text, ",", ".")))) & "'"

            sSQL = sSQL & ", conta_Nassociados_debito_rev = '" & EscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_NA_DEBITO_REV.Text), " ", Replace(mskConta_NA_DEBITO_REV.Text, ",", ".")))) & "'"
            sSQL = sSQL & ", conta_Nassociados_credito_rev = '" & EscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_NA_CREDITO_REV.Text), " ", Replace(mskConta_NA_CREDITO_REV.Text, ",", ".")))) & "'"

            entAtualizaBD.QUERY_NAME = sSQL
            repAtualizaBD.Execute(entAtualizaBD)
            ' Reached only when both the delete and the insert ran without throwing.
            MsgBox("Cadastrado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmd_Salvar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function EscapaSQL(ByVal valor As String) As String
        ' Backslashes are doubled and single quotes are doubled, so a value can't end the quoted
        ' literal; for example, O'B\x becomes O''B\\x.
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    Private Sub cmbClasse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClasse.SelectedIndexChanged
        Dim sSQL As String
        Dim temp As DataTable
        Dim entAtualizaBD As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repAtualizaBD As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            ' Shows the raw class code of the current selection.
            Label10.Text = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cmbClasse, cmbClasse.SelectedIndex)

            sSQL = ""
            sSQL = sSQL & "SELECT * FROM contas_rnf WHERE CLASSE = '" & Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cmbClasse, cmbClasse.SelectedIndex) & "'"

            entAtualizaBD.QUERY_NAME = sSQL
            temp = repAtualizaBD.Consultar(entAtualizaBD)

            ' If several rows match, each pass overwrites the boxes, so the last row's values are
            ' what remain.
            If temp.Rows.Count > 0 Then
                For Each Item As DataRow In temp.Rows
                    ' Null handling differs by column: the two non-reversal Nassociados fields
                    ' show "0", while the other six show a space.
                    mskConta_NA_CREDITO.Text = IIf(IsDBNull(Item("conta_Nassociados_credito")), "0", Item("conta_Nassociados_credito"))
                    mskConta_NA_DEBITO.Text = IIf(IsDBNull(Item("conta_Nassociados_debito")), "0", Item("conta_Nassociados_debito"))
                    mskConta_NA_DEBITO_REV.Text = IIf(IsDBNull(Item("conta_Nassociados_debito_rev")), " ", Item("conta_Nassociados_debito_rev"))
                    mskConta_NA_CREDITO_REV.Text = IIf(IsDBNull(Item("conta_Nassociados_credito_rev")), " ", Item("conta_Nassociados_credito_rev"))

                    mskConta_A_CREDITO.Text = IIf(IsDBNull(Item("conta_associados_credito")), " ", Item("conta_associados_credito"))
                    mskConta_A_DEBITO.Text = IIf(IsDBNull(Item("conta_associados_debito")), " ", Item("conta_associados_debito"))
                    mskConta_A_DEBITO_REV.Text = IIf(IsDBNull(Item("conta_associados_debito_rev")), " ", Item("conta_associados_debito_rev"))
                    mskConta_A_CREDITO_REV.Text = IIf(IsDBNull(Item("conta_associados_credito_rev")), " ", Item("conta_associados_credito_rev"))
                Next
            Else
                ' No stored row for this class, so all boxes are cleared. Otherwise the previous
                ' class's values would stay on screen and be saved under the new class.
                mskConta_NA_CREDITO.Text = ""
                mskConta_NA_DEBITO.Text = ""
                mskConta_NA_DEBITO_REV.Text = ""
                mskConta_NA_CREDITO_REV.Text = ""

                mskConta_A_CREDITO.Text = ""
                mskConta_A_DEBITO.Text = ""
                mskConta_A_DEBITO_REV.Text = ""
                mskConta_A_CREDITO_REV.Text = ""
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmbClasse_SelectedIndexChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LimpaCampos()
    End Sub
End Class
