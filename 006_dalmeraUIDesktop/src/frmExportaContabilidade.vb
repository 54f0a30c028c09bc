' Exports one month's invoices as journal entries into the `diario` table of the MySQL database
' named by the `integracao.bd.contab` setting. Listing empties `temp_contabilidade` and passes a
' month- and tariff-filtered NF/CONSUM query to `MontaTabela` and `sFiltraTabTemporaria_Classes`.
' `InsereListNaoExportado` and `AddLancto` are the helpers that fill `ltNaoExportado` and
' `listTotaisPorConta`. Processing reads `ltNaoExportado` back by column position, so listing must
' come first. It deletes the month's earlier entries of origin 2, then writes one `diario` row per
' list item through `SetCabecalho`, plus its line through `SetDetalhe`. Every query goes through
' the form-level `objExecAtualizaBancoDados`/`objAtualizaBancoDados`, whose `QUERY_NAME` is
' overwritten before each call, so calls must run one at a time.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Public Class frmExportaContabilidade
    Inherits System.Windows.Forms.Form


    Private Sub cmdFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    Private Sub cmdListar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListar.Click

        Try

            ltNaoExportado.Items.Clear()

            listTotaisPorConta.Items.Clear()

            ' The totals restart at "0,00" because `AddLancto` adds to them with `CDbl` on their
            ' current text, which is parsed with the current culture.
            txtTotalCredito.Text = "0,00"
            txtTotalDebito.Text = "0,00"

            cmdProcessar.Enabled = False

            Dim StrSql As String

            ' The temporary table is ensured and then emptied, so each listing starts from no
            ' rows.
            Call sCriaTabelaTemp()

            StrSql = ""

            StrSql = "delete from temp_contabilidade"

            objExecAtualizaBancoDados.QUERY_NAME = StrSql

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            StrSql = ""

            ' This keeps invoices whose `anomes_fat` equals the picked month as yyyyMM, and whose
            ' `ta` has characters 3–4 in the listed pairs or character 3 equal to "B". For
            ' example, a `ta` of "XXB7" passes through the one-character test.
            StrSql = "SELECT * FROM NF left JOIN CONSUM on(nf.cons_id = consum.consreg)  WHERE " & _
                          "anomes_fat = '" & Format(dt1.Value, "yyyyMM") & "'" & _
                          " AND (MID(ta,3,2) = 'AS' OR MID(ta,3,2)  = 'A4' OR MID(ta,3,1)  = 'B' OR MID(ta,3,2) = 'AA' OR MID(ta,3,2) = 'AV' OR MID(ta,3,2) = 'AL' OR MID(ta,3,2) = 'AP' OR MID(ta,3,2) = 'AX') "

            MontaTabela(StrSql, "A")

            sFiltraTabTemporaria_Classes("B", "", "", "")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdListar_Click" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The column order written here (value at 4, account at 5, Débito/Crédito at 6) is the order
    ''' `sProcessaRegistros` reads back by index.
    ''' </summary>
    Private Sub InsereListNaoExportado(ByVal id_docto As Integer, tipo As String, data As Date, descr_natureza As String, valor As Double, conta As String, debcred As String, id As Double)

        Try

            ' Negative amounts are stored as positive; the debit or credit side is carried by
            ' `debcred` instead. For example, -1234.5 shows as "1.234,50" under a comma-decimal
            ' culture.
            If valor < 0 Then
                valor = -valor
            End If

            ltNaoExportado.Items.Add(Format(id_docto, "000000"))
            ltNaoExportado.Items((ltNaoExportado.Items.Count - 1)).SubItems.Add(tipo)
            ltNaoExportado.Items((ltNaoExportado.Items.Count - 1)).SubItems.Add(Format(data, "MM/yyyy"))                          'Aqui consideramos a data de emissão, já que não teremos um campo de data de baixa
            ltNaoExportado.Items((ltNaoExportado.Items.Count - 1)).SubItems.Add(descr_natureza)
            ltNaoExportado.Items((ltNaoExportado.Items.Count - 1)).SubItems.Add(Format(valor, "Standard"))
            ltNaoExportado.Items((ltNaoExportado.Items.Count - 1)).SubItems.Add(conta)
            ltNaoExportado.Items((ltNaoExportado.Items.Count - 1)).SubItems.Add(IIf(debcred = "D", "Débito", "Crédito"))
            ltNaoExportado.Items((ltNaoExportado.Items.Count - 1)).SubItems.Add("")

            ' The shading is tested after the add, so the first row is white, the second is
            ' WhiteSmoke, and so on alternately.
            ltNaoExportado.Items((ltNaoExportado.Items.Count - 1)).BackColor = IIf((ltNaoExportado.Items.Count Mod 2) = 0, Color.WhiteSmoke, System.Drawing.Color.White)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: InsereListNaoExportado" + lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Accumulates one amount per account and side in `listTotaisPorConta` (columns: account,
    ''' blank, value, side), and adds it to the matching grand total.
    ''' </summary>
    Private Sub AddLancto(pConta As String, pValor As Double, pTipo As String)

        Try

            Dim vEx As Boolean
            Dim it As ListViewItem
            Dim nInd As Integer

            vEx = False
            nInd = 0
            ' The scan does not stop at a match, so if duplicates exist the last matching row is
            ' the one updated.
            For Each it In listTotaisPorConta.Items

                If it.SubItems(0).Text = pConta And it.SubItems(3).Text = pTipo Then
                    vEx = True
                    nInd = it.Index
                End If
            Next

            If pValor < 0 Then
                pValor = -pValor
            End If

            If vEx Then

                ' For example, two calls of ("1.1", -50, "D") leave one row for 1.1/D showing
                ' 100,00, and raise the debit total by 100.
                listTotaisPorConta.Items(nInd).SubItems(2).Text = Format(CDbl(listTotaisPorConta.Items(nInd).SubItems(2).Text) + pValor, "Standard")

            Else

                listTotaisPorConta.Items.Add(pConta)
                listTotaisPorConta.Items(listTotaisPorConta.Items.Count - 1).SubItems.Add("")
                listTotaisPorConta.Items(listTotaisPorConta.Items.Count - 1).SubItems.Add(Format(pValor, "Standard"))
                listTotaisPorConta.Items(listTotaisPorConta.Items.Count - 1).SubItems.Add(UCase(pTipo))

                If (listTotaisPorConta.Items.Count Mod 2) = 0 Then
                    listTotaisPorConta.Items(listTotaisPorConta.Items.Count - 1).BackColor = Color.WhiteSmoke
                End If
            End If

            ' Blank totals are reset to "0" because `CDbl("")` would throw.
            If txtTotalDebito.Text = "" Then txtTotalDebito.Text = "0"
            If txtTotalCredito.Text = "" Then txtTotalCredito.Text = "0"

            ' Sides other than "C" or "D" still update the per-account row but leave both totals
            ' unchanged.
            Select Case pTipo
                Case "C"
                    txtTotalCredito.Text = Format(CDbl(txtTotalCredito.Text) + pValor, "Standard")
                Case "D"
                    txtTotalDebito.Text = Format(CDbl(txtTotalDebito.Text) + pValor, "Standard")
                Case Else
            End Select

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" + lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdProcessar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcessar.Click
        sProcessaRegistros()
    End Sub

    Private Function fRetornaConta(ByVal sCodigo As String, ByVal sClasse As String, ByVal sTipo As String) As String

        Try

            Dim StrSql As String

            Dim Retorno As String

            StrSql = ""

            ' Single quotes in the code and class are doubled so they stay inside the SQL string
            ' literals.
            StrSql = "SELECT conta_credito as cred, conta_debito as deb FROM codigo_contas_classe WHERE num = '" & Replace(sCodigo, "'", "''") & "' and Classe = '" & Replace(sClasse, "'", "''") & "'"

            objAtualizaBancoDados.QUERY_NAME = StrSql

            ' This overwrites the form-level `dt`.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then


                ' If several rows match, the account from the last row is returned.
                For Each row As DataRow In dt.Rows

                    If sTipo = "D" Then
                        Retorno = Trim(IIf(IsDBNull(row("deb")), "", row("deb")))
                    Else
                        Retorno = Trim(IIf(IsDBNull(row("cred")), "", row("cred")))
                    End If
                Next


            End If

            ' When no row matches, or an error is caught, the result is Nothing, because `Retorno`
            ' is never assigned.
            fRetornaConta = Retorno

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fRetornaConta" + lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Private Sub sProcessaRegistros()

        ' The target database name is read once here. `SetCabecalho` reads the same setting again
        ' for each row.
        Dim _database As String = GetConfig("integracao.bd.contab", Nothing, Nothing, "")
        Dim frm As frmAguarde = Nothing

        Try

            If _database = "" Then
                MsgBox("O banco de dados do sistema contábil não está configurado!" & vbCrLf & vbCrLf & _
                       "Insira o nome do banco de dados MySQL nas configurações com a propriedade " & _
                       "integracao.bd.contab.", vbExclamation)
                Exit Sub
            End If

            Dim vIdCusto As String
            Dim vConta As String

            Dim vIdHeader As Integer

            Dim vIdLote As Integer
            Dim vIdStringLote As String
            Dim vDescricaoLote As String
            Dim vDataLcto As Date


            vIdCusto = "0"
            vConta = "0"
            vIdHeader = 0
            vIdLote = 0
            vIdStringLote = ""
            vDescricaoLote = ""

            Dim vUltimo_dia As String

            Dim vData As String

            vUltimo_dia = UltimoDiaMes(Format(dt1.Value, "MM"), Format(dt1.Value, "yyyy"))

            ' The entry date is the last day of the picked month. For a month ending on day 30,
            ' this gives yyyy-MM-30.
            vData = Format(dt1.Value, "yyyy-MM") & "-" & vUltimo_dia

            Dim vCodAtualLote1 As Integer
            Dim vCodProfissional As String

            ' The value 2 becomes `id_origem` of every inserted row. It matches the `id_origem =
            ' 2` filter of the delete below.
            vCodAtualLote1 = 2
            vDataLcto = Convert.ToDateTime(vData)

            '*** Bloco para gravar lote e próximo lote
            Dim arrLotes(0) As Integer

            ' `Format` returns text; it is converted to an Integer such as yyyyMM when stored in
            ' the array.
            arrLotes(0) = Format(dt1.Value, "yyyyMM")

            If Not VerificaLote(arrLotes, True) Then
                Exit Sub
            End If

            Dim vSql As String

            ' Earlier exports for the month from this origin are removed first, so a rerun
            ' replaces them instead of adding duplicates.
            vSql = "Delete from `" & _database & "`.`diario` where `data` between '" & Format(dt1.Value, "yyyy-MM") & "-01' and '" & Format(dt1.Value, "yyyy-MM") & "-31' and id_origem =2 "

            objExecAtualizaBancoDados.QUERY_NAME = vSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            frm = New frmAguarde()
            frm.Show(Me)

            Dim vEmpresaAnt As String

            vEmpresaAnt = ""

            Dim vValor_Tot As Double

            vValor_Tot = 0

            Dim i As Integer

            Dim limite As Integer

            limite = ltNaoExportado.Items.Count - 1

            ' The form stays disabled for the whole loop. Both the success path and the `Catch`
            ' re-enable it.
            Me.Enabled = False

            For i = 0 To ltNaoExportado.Items.Count - 1

                vIdHeader = 0
                vIdLote = 0
                vIdStringLote = ""
                vDescricaoLote = ""

                Dim vlrcont As Double
                Dim conta As String
                Dim debcred As String

                ' The text formatted with "Standard" is converted back to Double under the current
                ' culture. This must be the same culture that formatted it.
                vlrcont = ltNaoExportado.Items(i).SubItems(4).Text
                conta = ltNaoExportado.Items(i).SubItems(5).Text
                debcred = ltNaoExportado.Items(i).SubItems(6).Text

                ' The display words are mapped back to the "D"/"C" codes that `SetCabecalho`
                ' stores as `partida`.
                If debcred = "Débito" Then
                    debcred = "D"
                End If

                If debcred = "Crédito" Then
                    debcred = "C"
                End If

                ' `vIdHeader` is passed ByRef. The new row id is copied back into it after the
                ' call, then passed to `SetDetalhe`.
                SetCabecalho(vIdHeader, vIdLote, vIdStringLote, vDescricaoLote, vDataLcto, vCodAtualLote1, vCodProfissional, debcred)

                ' A `diario` row is written for every item, but `SetDetalhe` runs only for items
                ' that have an account.
                If conta <> "" Then
                    SetDetalhe(vIdHeader, conta, "", vlrcont, debcred, i)
                End If

            Next

            MessageBox.Show("Processo de Exportação Concluído", "Aviso de Finalização", MessageBoxButtons.OK)

            ' Processing is left disabled after a run; listing also leaves it disabled.
            cmdProcessar.Enabled = False

            Me.Enabled = True

            frm.Close()


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sProcessaRegistros" + lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' `frm` starts as Nothing, so the check covers failures that happen before the wait
            ' form is created.
            Me.Enabled = True
            If frm IsNot Nothing Then frm.Close()
        End Try


    End Sub

    Private Sub SetCabecalho(ByRef pIdHeader As Long, pIdLote As Integer, pIdStringLote As String, pDescricaoLote As String, pDataLcto As DateTime, pCodIdent As Long, pCodLctoIdent As String, sTipo As String)

        Dim vSql As String

        vSql = ""

        Dim vStr As String

        ' Concatenating a Date uses its current-culture text form. With a midnight time, VB shows
        ' only the date part.
        vStr = "FATF" & pDataLcto

        Try

            vSql = "INSERT INTO `" & GetConfig("integracao.bd.contab", Nothing, Nothing, "") & "`.`diario` SET "

            vSql = vSql & "`data` = '" & Format(pDataLcto, "yyyy-MM-dd") & "', "
            vSql = vSql & "`tipo` = '" & "R" & "', "

            vSql = vSql & "`partida` = '" & Replace(sTipo, "'", "''") & "', "

            ' `anomes` is written unquoted as a yyyyMM number.
            vSql = vSql & "`anomes` = " & Format(pDataLcto, "yyyyMM") & ", "

            vSql = vSql & "`id_lote` = " & 0 & ", "

            vSql = vSql & "`id_string_lote` = '" & vStr & "', "

            vSql = vSql & "`descricao_lote` = '" & "" & "', "

            vSql = vSql & "`conciliado` = 0, "
            vSql = vSql & "`obs` = '', "

            ' `pCodIdent` is the origin code, 2 from `sProcessaRegistros`, which its delete relies
            ' on.
            vSql = vSql & "`id_origem` = " & pCodIdent & ", "

            vSql = vSql & "`descricao_origem` = 'FATF', "
            vSql = vSql & "`string_origem` = '0', "

            vSql = vSql & "`id_usuario` = " & vUsuario.ID & ", "

            vSql = vSql & "`nome_usuario` = '" & Replace(vUsuario.NOME, "'", "''") & "', "

            vSql = vSql & "`data_hora_usuario` = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "

            objExecAtualizaBancoDados.QUERY_NAME = vSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' The entry's id goes back to the caller, which writes it into the entry's line (SetDetalhe).
            objAtualizaBancoDados.QUERY_NAME = "SELECT LAST_INSERT_ID()"
            ' MySQL's `LAST_INSERT_ID()` is per connection. This id is the one just inserted only
            ' if both repository objects use the same connection.
            pIdHeader = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados).Rows(0)(0)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetCabecalho" + lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The rethrow ends the caller's loop at this row. The caller's `Catch` then shows a
            ' second message and restores the form.
            Throw
        End Try

    End Sub

End Class
