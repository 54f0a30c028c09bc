' Saves and deletes a code record edited on the form, then copies its description and value into
' commercial classification rows. lUpdate reads the masked and text fields into an entidadeCodigo
' and hands it to repositorioCodigo.Update. Only after that does it call
' AtualizaClassificacaoComercial with the same entity. That routine finds classificacao_comercial
' rows whose four tariff id columns hold the code's NUM and issues one UPDATE per row, touching
' only the matching columns. Both lUpdate and lDelete show any exception in a message box and
' return False instead of rethrowing, so callers must check the result.
Partial Class frmCadastroConvenios
    Inherits System.Windows.Forms.Form

    Private Function lUpdate() As Boolean
        Dim objCodigo As New ENTIDADE.entidadeCodigo
        Dim objLCodigo As New BLL.Repositorio.repositorioCodigo

        Try

            ' An empty masked account field becomes a single space, which Trim then removes, so it
            ' ends as an empty string. Otherwise dots are stripped, so "1.2.03" becomes "1203".
            objCodigo.CTA_CRED_REC_ASS = Trim(IIf(String.IsNullOrEmpty(mskCCAssociado.Text), " ", Replace(mskCCAssociado.Text, ".", "")))
            objCodigo.CTA_CRED_REC_NASS = Trim(IIf(String.IsNullOrEmpty(mskCCNaoAssociado.Text) = True, " ", Replace(mskCCNaoAssociado.Text, ".", "")))
            objCodigo.CTA_CRE_ARRE = Trim(IIf(String.IsNullOrEmpty(mskCCArrecadacao.Text), " ", Replace(mskCCArrecadacao.Text, ".", "")))
            objCodigo.CTA_DEB_ARRE = Trim(IIf(String.IsNullOrEmpty(mskCDArrecadacao.Text), " ", Replace(mskCDArrecadacao.Text, ".", "")))
            objCodigo.CTA_DEB_FAT = Trim(IIf(String.IsNullOrEmpty(mskCDFaturamento.Text), " ", Replace(mskCDFaturamento.Text, ".", "")))
            ' ID fields fall back to 0 when empty. Trim turns either the 0 or the dot-free digits
            ' into text before assignment.
            objCodigo.ID_CTA_CRED_REC_ASS = Trim(IIf(String.IsNullOrEmpty(txtCredAssoc.Text), 0, Replace(txtCredAssoc.Text, ".", "")))
            objCodigo.ID_CTA_CRED_REC_NASS = Trim(IIf(String.IsNullOrEmpty(txtCredNAssoc.Text), 0, Replace(txtCredNAssoc.Text, ".", "")))
            objCodigo.ID_CTA_CRE_ARRE = Trim(IIf(String.IsNullOrEmpty(txtCredArrec.Text), 0, Replace(txtCredArrec.Text, ".", "")))
            objCodigo.ID_CTA_DEB_ARRE = Trim(IIf(String.IsNullOrEmpty(txtDebArrec.Text), 0, Replace(txtDebArrec.Text, ".", "")))
            objCodigo.ID_CTA_DEB_FAT = Trim(IIf(String.IsNullOrEmpty(txtDebFat.Text), 0, Replace(txtDebFat.Text, ".", "")))
            objCodigo.NUM = Trim(IIf(String.IsNullOrEmpty(txtCodigo.Text), " ", txtCodigo.Text))
            objCodigo.DESCRI = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text))
            objCodigo.VALOR = Trim(IIf(String.IsNullOrEmpty(txtValor.Text), " ", txtValor.Text))

            ' Blank or whitespace-only date text yields Nothing, and comparing that with Nothing
            ' is true, so DATANOVA is left as Nothing. Any other text must parse as a date, or
            ' Convert.ToDateTime throws into the Catch below.
            If IIf(String.IsNullOrEmpty(Trim(txtDataNova.Text)), Nothing, txtDataNova.Text) = Nothing Then
                objCodigo.DATANOVA = Nothing
            Else
                objCodigo.DATANOVA = Convert.ToDateTime(txtDataNova.Text)
            End If
            objCodigo.FLGCONV115 = "S"
            ' Any check state other than unchecked, including indeterminate, sets the flag to "S".
            objCodigo.FLGCASC = IIf(chkIcms.CheckState <> 0, "S", "N")
            objCodigo.SITUACAO = Trim(IIf(String.IsNullOrEmpty(vCodOld), " ", vCodOld))

            ' The code row is written first. If Update throws, the classification rows are left
            ' untouched and the Catch runs.
            objLCodigo.Update(objCodigo)

            AtualizaClassificacaoComercial(objCodigo)

            ' This line is reached only when both writes finish; on any exception the function
            ' keeps its default False.
            lUpdate = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lUpdate" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Doubles backslashes and single quotes before the text is placed inside the quoted literals
    ''' of the queries below. Nothing is passed back unchanged.
    ''' </summary>
    Private Function EscapeSql(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub AtualizaClassificacaoComercial(ByVal entidade As ENTIDADE.entidadeCodigo)

        Dim objQuery As New ENTIDADE.entidadeAtualizaBancoDados
        Dim objRquery As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim objDtb As DataTable
        Dim strQuery As Object = ""
        Dim strUpdate As Object = ""

        ' CONCAT_WS skips NULLs, so it names only the matching columns. For example, a row whose
        ' monofasico and grupo_a columns both hold NUM returns
        ' "id_taxa_monofasico,id_taxa_grupo_a".
        strQuery += " SELECT    `id`, " & vbNewLine
        strQuery += "           CONCAT_WS(','," & vbNewLine
        strQuery += "               CASE WHEN `id_taxa_monofasico` = '" & EscapeSql(entidade.NUM) & "' THEN 'id_taxa_monofasico' ELSE NULL END," & vbNewLine
        strQuery += "               CASE WHEN `id_taxa_bifasico` = '" & EscapeSql(entidade.NUM) & "' THEN 'id_taxa_bifasico' ELSE NULL END," & vbNewLine
        strQuery += "               CASE WHEN `id_taxa_trifasico` = '" & EscapeSql(entidade.NUM) & "' THEN 'id_taxa_trifasico' ELSE NULL END," & vbNewLine
        strQuery += "               CASE WHEN `id_taxa_grupo_a` = '" & EscapeSql(entidade.NUM) & "' THEN 'id_taxa_grupo_a' ELSE NULL END" & vbNewLine
        strQuery += "           ) AS `colunas_encontradas`" & vbNewLine
        strQuery += " FROM `" & gstrBDCMelreLia & "`.`classificacao_comercial`" & vbNewLine
        strQuery += " WHERE `id_taxa_monofasico` = '" & EscapeSql(entidade.NUM) & "' " & vbNewLine
        strQuery += "    OR `id_taxa_bifasico`   = '" & EscapeSql(entidade.NUM) & "' " & vbNewLine
        strQuery += "    OR `id_taxa_trifasico`  = '" & EscapeSql(entidade.NUM) & "' " & vbNewLine
        strQuery += "    OR `id_taxa_grupo_a`    = '" & EscapeSql(entidade.NUM) & "';"

        objQuery.QUERY_NAME = strQuery
        ' objQuery is reused below to carry each UPDATE statement.
        objDtb = objRquery.Consultar2(objQuery)

        If objDtb.Rows.Count > 0 Then
            For Each item As DataRow In objDtb.Rows
                Dim vExplode = item("colunas_encontradas").ToString.Split(",")

                strUpdate = ""
                strUpdate += " UPDATE `" & gstrBDCMelreLia & "`.`classificacao_comercial` `cc`" & vbNewLine
                strUpdate += " SET " & vbNewLine
                ' Each listed column adds its own description and value pair. Any name that is not
                ' one of the first three falls to the Else branch and updates the grupo_a pair.
                For cDados As Integer = 0 To vExplode.Length - 1
                    If vExplode(cDados) = "id_taxa_monofasico" Then
                        strUpdate += " `descricao_taxa_monofasico` = '" & EscapeSql(entidade.DESCRI) & "',"
                        ' VALOR is converted from comma-decimal text: "1.234,56" loses its dots to
                        ' become "1234,56", then its comma becomes a point, giving "1234.56".
                        strUpdate += " `valor_monofasico` = '" & EscapeSql(entidade.VALOR.Replace(".", "").Replace(",", ".")) & "',"

                    ElseIf vExplode(cDados) = "id_taxa_bifasico" Then
                        strUpdate += " `descricao_taxa_bifasico` = '" & EscapeSql(entidade.DESCRI) & "',"
                        strUpdate += " `valor_bifasico` = '" & EscapeSql(entidade.VALOR.Replace(".", "").Replace(",", ".")) & "',"

                    ElseIf vExplode(cDados) = "id_taxa_trifasico" Then
                        strUpdate += " `descricao_taxa_trifasico` = '" & EscapeSql(entidade.DESCRI) & "',"
                        strUpdate += " `valor_trifasico` = '" & EscapeSql(entidade.VALOR.Replace(".", "").Replace(",", ".")) & "',"

                    Else
                        strUpdate += " `descricao_taxa_grupo_a` = '" & EscapeSql(entidade.DESCRI) & "',"
                        strUpdate += " `valor_grupo_a` = '" & EscapeSql(entidade.VALOR.Replace(".", "").Replace(",", ".")) & "',"
                    End If
                Next

                ' Every pair ends with a comma, so the last one is cut off before the WHERE clause
                ' is appended.
                If strUpdate.EndsWith(",") Then
                    strUpdate = strUpdate.Substring(0, strUpdate.Length - 1)
                End If

                ' Each UPDATE targets only the row id returned by the query for that row.
                strUpdate += " WHERE `cc`.`id` = '" & item("id").ToString & "'"
                objQuery.QUERY_NAME = strUpdate
                objRquery.Execute(objQuery)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Passes the entity straight to repositorioCodigo.Delete. Returns True on success, or False
    ''' after showing the error message.
    ''' </summary>
    Private Function lDelete(ByRef objCodigo As ENTIDADE.entidadeCodigo) As Boolean
        Dim objLC As New BLL.Repositorio.repositorioCodigo

        Try
            objLC.Delete(objCodigo)
            lDelete = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lDelete" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
End Class
