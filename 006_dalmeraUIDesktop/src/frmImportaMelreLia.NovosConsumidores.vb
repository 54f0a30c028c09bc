' Copies consumers from the external consumer table into `consum` when they are not yet linked
' there, one row at a time. Etapa001 reads the candidate rows, cleans each field, and looks up the
' CPF/CNPJ in `consum`. Only a row without a match is inserted. For each insert it reads the
' generated key, passes it with the source row id to AtualizaConsRegLC, and records an audit
' entry. It shares the form's `dt`, `dt1`, `dt2`, query objects and repository with the other
' import steps, and reports progress through the form's progress bar and step label.
Imports dalmera.UI.Desktop.ModuloGlobal
Imports dalmera.UI.Desktop.ModuloGlobalFaturamento
Imports Newtonsoft.Json
Imports dalmera.ENTIDADE
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports dalmera.Util
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form

    Private Sub Etapa001()  ' Novos consumidores (CPF/CNPJ não cadastrado)
        Try
            Dim vDataAtual As Date = Date.Now
            Dim vConsReg As Integer
            lblInfo.Text = " Buscando novos consumidores no L.C. aguarde..."
            lblInfo.Refresh()

            Dim strText As String = ""
            strText = ""
            strText = strText & "SELECT " & vbCrLf
            strText = strText & "       `lc_c`.`id_antigo`, `lc_c`.`id`, `lc_c`.`nome`, `lc_c`.`tipo`, `lc_c`.`cpf_cnpj`, `lc_c`.`rg`, `lc_c`.`ie`, `lc_c`.`email`, `lc_c`.`telefone`, `lc_c`.`celular`, `lc_c`.`fax`, `lc_c`.`observacao`, `lc_c`.`nome_pai`, `lc_c`.`nome_mae`, `lc_c`.`data_nascimento`, `lc_c`.`uf_nascimento`, `lc_c`.`matricula`, " & vbCrLf
            strText = strText & "       `lc_c`.`id_banco`, `lc_c`.`descricao_banco`, `lc_c`.`agencia`, `lc_c`.`conta_corrente`, `lc_c`.`profissao`, `lc_c`.`estado_civil`, `lc_c`.`data_cadastro`, `lc_c`.`consreg_fatwin`, " & vbCrLf
            strText = strText & "       `lc_c`.`id_endereco`, `lc_c`.`endereco`, `lc_c`.`numero`, `lc_c`.`complemento`, `lc_c`.`quadra`, `lc_c`.`lote`, `lc_c`.`bairro`, `lc_c`.`distrito`, `lc_c`.`municipio`, `lc_c`.`cep`, `lc_c`.`uf`, `lc_c`.`id_bairro_antigo`, `lc_c`.`id_cidade_antigo` " & vbCrLf
            strText = strText & "  FROM " & gstrBDCMelreLia & ".`consumidor` `lc_c` " & vbCrLf
            ' Rows are picked by their stored `consreg_fatwin` link, not by CPF/CNPJ. A NULL or
            ' unmatched link makes NOT EXISTS true, so the row is selected. `consum` is
            ' unqualified and resolves against the connection's default database, while the source
            ' table is qualified with gstrBDCMelreLia.
            strText = strText & " WHERE NOT EXISTS(SELECT * FROM `consum` `fw_c` WHERE `fw_c`.`consreg` = `lc_c`.`consreg_fatwin`)"
            objAtualizaBancoDados.QUERY_NAME = strText
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                ' Called once with the total row count before the loop, then once per row with a
                ' step of 1.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " NOVOS CONSUMIDORES ")

                For Each drAux As DataRow In dt.Rows
                    ' Null ids fall back to the string "0", which the implicit conversion turns
                    ' into 0.
                    Dim varIdMelreLia As Long = IIf(IsDBNull(drAux("id_antigo")), "0", drAux("id_antigo"))
                    Dim varIdMovtoCAIXA As Integer = IIf(IsDBNull(drAux("id")), "0", drAux("id"))
                    ' The name is trimmed, uppercased and cut to 85 characters. Other text fields
                    ' get their own limits below, such as 25 for RG and IE and 40 for e-mail.
                    Dim varNome As String = Strings.Left(Trim(UCase(IIf(IsDBNull(drAux("nome")), "", drAux("nome")))), 85)
                    Dim varTipo As String = Trim(IIf(IsDBNull(drAux("tipo")), "F", drAux("tipo")))
                    Dim varCGC As String = Trim(IIf(IsDBNull(drAux("cpf_cnpj")), "", drAux("cpf_cnpj")))
                    Dim varRG As String = Strings.Left(Trim(IIf(IsDBNull(drAux("rg")), "", drAux("rg"))), 25)
                    Dim varIE As String = Strings.Left(Trim(IIf(IsDBNull(drAux("ie")), "", drAux("ie"))), 25)
                    Dim varEMAIL As String = Strings.Left(Trim(IIf(IsDBNull(drAux("email")), "", drAux("email"))), 40)

                    Dim varDDD_TEL As String = Trim(IIf(IsDBNull(drAux("telefone")), "", drAux("telefone")))
                    ' The text up to and including the first ")" is the area code, passed to
                    ' Str_Retira with "()". With no ")", InStr returns 0, Left gives "" and Mid
                    ' from position 1 keeps the whole string, so the area code is empty. For "(65)
                    ' 3322-1100" the area-code part is "(65)" and the rest starts at " 3322-1100".
                    Dim varDDD_TEL_AUX1 As String = Trim(Str_Retira(Strings.Left(varDDD_TEL, InStr(1, varDDD_TEL, ")")), "()"))
                    varDDD_TEL = Trim(Str_Retira(Mid(varDDD_TEL, InStr(1, varDDD_TEL, ")") + 1), "().-/"))

                    Dim varDDD_CEL As String = Trim(IIf(IsDBNull(drAux("celular")), "", drAux("celular")))
                    ' Same split as the phone: the area code from before the first ")" and the
                    ' number from after it.
                    Dim varDDD_CEL_AUX1 As String = Trim(Str_Retira(Strings.Left(varDDD_CEL, InStr(1, varDDD_CEL, ")")), "()"))
                    varDDD_CEL = Trim(Str_Retira(Mid(varDDD_CEL, InStr(1, varDDD_CEL, ")") + 1), "().-/"))

                    Dim varDDD_FAX As String = Trim(IIf(IsDBNull(drAux("fax")), "", drAux("fax")))
                    ' Same split again, applied to the fax field.
                    Dim varDDD_FAX_AUX1 As String = Trim(Str_Retira(Strings.Left(varDDD_FAX, InStr(1, varDDD_FAX, ")")), "()"))
                    varDDD_FAX = Trim(Str_Retira(Mid(varDDD_FAX, InStr(1, varDDD_FAX, ")") + 1), "().-/"))

                    Dim varNOTA_FISCAL As String = Trim(IIf(IsDBNull(drAux("observacao")), "", drAux("observacao")))
                    Dim varNome_Pai As String = Strings.Left(Trim(UCase(IIf(IsDBNull(drAux("nome_pai")), "", drAux("nome_pai")))), 60)
                    Dim varNome_Mae As String = Strings.Left(Trim(UCase(IIf(IsDBNull(drAux("nome_mae")), "", drAux("nome_mae")))), 60)
                    Dim varContaCorrente As String = Trim(IIf(IsDBNull(drAux("conta_corrente")), "", drAux("conta_corrente")))
                    Dim varAgencia As String = Trim(IIf(IsDBNull(drAux("agencia")), "", drAux("agencia")))
                    Dim varIdBanco As Integer = IIf(IsDBNull(drAux("id_banco")), "0", drAux("id_banco"))
                    Dim varDescrBanco As String = Trim(IIf(IsDBNull(drAux("descricao_banco")), "", drAux("descricao_banco")))

                    ' A null birth date becomes the 1900-01-01 placeholder, which later writes
                    ' `dt_nascto` as NULL.
                    Dim varDataNascimento As Date = IIf(IsDBNull(drAux("data_nascimento")), "1900-01-01", drAux("data_nascimento"))
                    Dim varUFNascimento As String = Trim(IIf(IsDBNull(drAux("uf_nascimento")), "", drAux("uf_nascimento")))
                    ' Only the first 9 characters are kept before conversion to Integer. For
                    ' example, "1234567890" becomes 123456789.
                    Dim varMatricula As Integer = Strings.Left(IIf(IsDBNull(drAux("matricula")), 0, drAux("matricula")), 9)
                    Dim varProfissao As String = Trim(IIf(IsDBNull(drAux("profissao")), "", drAux("profissao")))
                    Dim varEstadoCivil As String = Trim(IIf(IsDBNull(drAux("estado_civil")), "", drAux("estado_civil")))
                    Dim varCodigoEstadoCivil As Integer = ModuloGlobal.BuscaCodigoEstadoCivil(varEstadoCivil)
                    ' A null registration date becomes the placeholder, which is later replaced by
                    ' the run's current date.
                    Dim varDataCadastro As Date = IIf(IsDBNull(drAux("data_cadastro")), "1900-01-01", drAux("data_cadastro"))

                    Dim varConsRegFW As Integer = IIf(IsDBNull(drAux("consreg_fatwin")), "0", drAux("consreg_fatwin"))
                    ' The id goes through CInt before being stored in a Double, and it is later
                    ' written quoted into `codend`.
                    Dim varIdEndereco As Double = CInt(IIf(IsDBNull(drAux("id_endereco")), "0", drAux("id_endereco")))
                    Dim varENDERECO_UF As String = Trim(IIf(IsDBNull(drAux("uf")), "", drAux("uf")))
                    Dim varENDERECO_CEP As String = Trim(IIf(IsDBNull(drAux("cep")), "", drAux("cep")))
                    Dim varENDERECO_MUNICIPIO As String = Trim(IIf(IsDBNull(drAux("municipio")), "", drAux("municipio")))
                    Dim varENDERECO_DISTRITO As String = Trim(IIf(IsDBNull(drAux("distrito")), "", drAux("distrito")))
                    Dim varENDERECO_BAIRRO As String = Trim(IIf(IsDBNull(drAux("bairro")), "", drAux("bairro")))
                    Dim varENDERECO_ENDERECO As String = Trim(IIf(IsDBNull(drAux("endereco")), "", drAux("endereco")))
                    Dim varENDERECO_NUMERO As String = Trim(IIf(IsDBNull(drAux("numero")), "", drAux("numero")))
                    Dim varENDERECO_COMPLEMENTO As String = Trim(IIf(IsDBNull(drAux("complemento")), "", drAux("complemento")))
                    Dim varENDERECO_QUADRA As String = Trim(IIf(IsDBNull(drAux("quadra")), "", drAux("quadra")))
                    Dim varENDERECO_LOTE As String = Trim(IIf(IsDBNull(drAux("lote")), "", drAux("lote")))
                    ' These two source ids are the inputs to the four fBuscaBairroCidade_DORVOLIA
                    ' lookups below. They are also the fallback codes when those lookups return 0.
                    Dim varENDERECO_CODIGO_BAIRRO_IBGE_FAT As Integer = IIf(IsDBNull(drAux("id_bairro_antigo")), "0", drAux("id_bairro_antigo"))
                    Dim varENDERECO_CODIGO_MUNICIPIO_IBGE_FAT As Integer = IIf(IsDBNull(drAux("id_cidade_antigo")), "0", drAux("id_cidade_antigo"))

                    Dim vExisteConsumidor As Boolean = False
                    Dim drAuxConsumidor As DataRow
                    ' The separators ".", "-" and "/" are passed to Str_Retira. The result is the
                    ' value used both for the `cgc` lookup and for the insert.
                    varCGC = Str_Retira(Trim(IIf(IsDBNull(drAux("cpf_cnpj")), "", drAux("cpf_cnpj"))), ".-/")
                    ' The duplicate check runs only for a numeric, non-zero document. An empty or
                    ' all-zero value such as "00000000000" skips it, so vExisteConsumidor stays
                    ' False and the row is inserted.
                    If IsNumeric(varCGC) AndAlso Val(varCGC) <> 0 Then
                        strText = ""
                        strText = strText & "SELECT * "
                        strText = strText & "  FROM `consum` "
                        ' The match is on the cleaned value, so it finds rows whose `cgc` was
                        ' stored with the same cleaning.
                        strText = strText & " WHERE `cgc` = '" & varCGC & "' "
                        objAtualizaBancoDados.QUERY_NAME = strText
                        dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                        If dt1.Rows.Count > 0 Then
                            For Each drAuxConsumidor In dt1.Rows
                                ' When several `consum` rows share the document, the loop leaves
                                ' vConsReg at the last one read.
                                vConsReg = IIf(IsDBNull(drAuxConsumidor("consreg")), 0, drAuxConsumidor("consreg"))
                            Next drAuxConsumidor
                            vExisteConsumidor = True
                        Else
                            vConsReg = 0
                            vExisteConsumidor = False
                        End If
                    End If
                    ' dt1 is cleared on every row, whether or not the lookup ran.
                    dt1 = Nothing

                    ' An existing match does nothing beyond the progress step. No insert, counter,
                    ' key update or audit happens for it.
                    If Not vExisteConsumidor Then
                        strText = ""
                        strText = strText & "matricula   =  " & varMatricula & ", "
                        strText = strText & "nome        = '" & EscapaTextoSql(varNome) & "', "
                        strText = strText & "cgc         = '" & EscapaTextoSql(varCGC) & "', "
                        strText = strText & "cpf_cnpj    = '" & EscapaTextoSql(varCGC) & "', "
                        strText = strText & "insc        = '" & EscapaTextoSql(varIE) & "', "
                        strText = strText & "rg          = '" & EscapaTextoSql(varRG) & "', "
                        strText = strText & "dddtel      = '" & EscapaTextoSql(varDDD_TEL_AUX1) & "', "
                        strText = strText & "telefone    = '" & EscapaTextoSql(varDDD_TEL) & "', "
                        strText = strText & "dddfax      = '" & EscapaTextoSql(varDDD_FAX_AUX1) & "', "
                        strText = strText & "fax         = '" & EscapaTextoSql(varDDD_FAX) & "', "
                        strText = strText & "dddcel      = '" & EscapaTextoSql(varDDD_CEL_AUX1) & "', "
                        strText = strText & "cel         = '" & EscapaTextoSql(varDDD_CEL) & "', "
                        strText = strText & "email       = '" & EscapaTextoSql(varEMAIL) & "', "
                        strText = strText & "icms        = NULL, "
                        strText = strText & "cip         = NULL, "
                        strText = strText & "nomepai     = '" & EscapaTextoSql(varNome_Pai) & "', "
                        strText = strText & "nomemae     = '" & EscapaTextoSql(varNome_Mae) & "', "
                        strText = strText & "et          = 0, "

                        strText = strText & "idestado_civil  =  " & varCodigoEstadoCivil & ", "
                        ' Only the first letter of the marital status is stored, uppercased. For
                        ' example, "casado" becomes "C". The full text goes to
                        ' BuscaCodigoEstadoCivil for `idestado_civil`.
                        strText = strText & "estado_civil    = '" & EscapaTextoSql(UCase(Strings.Left(varEstadoCivil, 1))) & "', "

                        strText = strText & "idprofissao     = NULL, "
                        strText = strText & "profissao       = '" & EscapaTextoSql(UCase(varProfissao)) & "', "

                        strText = strText & "idnacionalidade = NULL, "

                        ' The placeholder from a null source date is swapped for the run's date,
                        ' so `dt_cadastro` is always written with a real date.
                        If varDataCadastro <> CDate("01/01/1900") Then
                            strText = strText & "dt_cadastro = '" & VB6.Format(varDataCadastro, "yyyy-MM-dd") & "', "
                        Else
                            strText = strText & "dt_cadastro = '" & VB6.Format(vDataAtual, "yyyy-MM-dd") & "', "
                        End If

                        If varDataNascimento <> CDate("01/01/1900") Then
                            strText = strText & "dt_nascto   = '" & VB6.Format(varDataNascimento, "yyyy-MM-dd") & "', "
                        Else
                            strText = strText & "dt_nascto   = NULL, "
                        End If

                        strText = strText & "codend     = '" & varIdEndereco & "', "
                        strText = strText & "id_antigo  = " & varIdMelreLia & ", "
                        strText = strText & "uf         = '" & EscapaTextoSql(varENDERECO_UF) & "', "
                        strText = strText & "cep        = '" & EscapaTextoSql(varENDERECO_CEP) & "', "

                        ' The third argument is "C" for the city calls and "B" for the district
                        ' calls. The fourth is "D" where a text is used and "C" where a code is
                        ' used. An empty text falls back to the source municipality or district
                        ' name.
                        Dim varCidadeCEP As String = fBuscaBairroCidade_DORVOLIA(varENDERECO_CODIGO_MUNICIPIO_IBGE_FAT, varENDERECO_CODIGO_BAIRRO_IBGE_FAT, "C", "D")
                        strText = strText & "cidade     = '" & EscapaTextoSql(CStr(IIf(varCidadeCEP = "", varENDERECO_MUNICIPIO, varCidadeCEP))) & "', "
                        Dim varCodCidadeCEP As Integer = fBuscaBairroCidade_DORVOLIA(varENDERECO_CODIGO_MUNICIPIO_IBGE_FAT, varENDERECO_CODIGO_BAIRRO_IBGE_FAT, "C", "C")
                        ' A returned code of 0 falls back to the source city id.
                        strText = strText & "cod_cidade     = " & IIf(varCodCidadeCEP = 0, varENDERECO_CODIGO_MUNICIPIO_IBGE_FAT, varCodCidadeCEP) & ", "
                        strText = strText & "distrito   = '" & EscapaTextoSql(varENDERECO_DISTRITO) & "', "
                        Dim varBairroCEP As String = fBuscaBairroCidade_DORVOLIA(varENDERECO_CODIGO_MUNICIPIO_IBGE_FAT, varENDERECO_CODIGO_BAIRRO_IBGE_FAT, "B", "D")
                        strText = strText & "bairro     = '" & EscapaTextoSql(CStr(IIf(varBairroCEP = "", varENDERECO_BAIRRO, varBairroCEP))) & "', "
                        Dim varCodBairroCEP As Integer = fBuscaBairroCidade_DORVOLIA(varENDERECO_CODIGO_MUNICIPIO_IBGE_FAT, varENDERECO_CODIGO_BAIRRO_IBGE_FAT, "B", "C")
                        ' A returned code of 0 falls back to the source district id.
                        strText = strText & "cod_bairro     = " & IIf(varCodBairroCEP = 0, varENDERECO_CODIGO_BAIRRO_IBGE_FAT, varCodBairroCEP) & ", "
                        strText = strText & "end        = '" & EscapaTextoSql(varENDERECO_ENDERECO) & "', "
                        strText = strText & "numero     = '" & EscapaTextoSql(varENDERECO_NUMERO) & "', "
                        strText = strText & "complement = '" & EscapaTextoSql(varENDERECO_COMPLEMENTO) & "', "
                        strText = strText & "quadra     = '" & EscapaTextoSql(varENDERECO_QUADRA) & "', "
                        strText = strText & "lote       = '" & EscapaTextoSql(varENDERECO_LOTE) & "', "
                        ' The note is converted to latin1 on the server, as is the history stamp
                        ' below.
                        strText = strText & "observacao  = CONVERT('" & EscapaTextoSql(varNOTA_FISCAL) & "' USING latin1), "

                        ' Every field above ends with ", ", so `itenshist` must stay last because
                        ' it has no trailing comma. In the VB6 format, "NN" gives minutes. Each
                        ' consumer is inserted on its own, so rows inserted before a later failure
                        ' stay in the database.
                        objExecAtualizaBancoDados.QUERY_NAME = "INSERT INTO `consum` SET " & strText & "itenshist   = CONVERT('IMPORTADO PELO L.C. EM " & VB6.Format(vDataAtual, "yyyy-MM-dd HH:NN:SS") & "' USING latin1) "
                        repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        ' The counter goes up only for inserted consumers. Non-numeric label text
                        ' counts as 0, and "#0" always shows at least one digit.
                        lblRegEtapa(0).Text = VB6.Format(CDbl(IIf(IsNumeric(lblRegEtapa(0).Text), lblRegEtapa(0).Text, 0)) + 1, "#0")

                        strText = ""
                        ' LAST_INSERT_ID returns the id generated on the current connection. This
                        ' read must therefore follow the insert with no other insert on that
                        ' connection in between.
                        strText = "SELECT LAST_INSERT_ID()"
                        objAtualizaBancoDados.QUERY_NAME = strText
                        dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                        If dt2.Rows.Count > 0 Then
                            For Each drAuxCodigo As DataRow In dt2.Rows
                                vConsReg = IIf(IsDBNull(drAuxCodigo(0)), 0, drAuxCodigo(0))
                                ' The new `consum` key and the source row id are passed on
                                ' together. If the read yields no row, AtualizaConsRegLC is not
                                ' called.
                                AtualizaConsRegLC(vConsReg, varIdMovtoCAIXA)
                            Next drAuxCodigo
                        End If
                        ' Audited by the source row id, and only on the insert path.
                        InsereAuditoriaConsumidor(varIdMovtoCAIXA, "INCLUIDO")
                    Else
                    End If
                    ' Stepped for every source row, inserted or skipped, so the bar reaches the
                    ' total computed before the loop.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " NOVOS CONSUMIDORES ")
                Next drAux
            End If

        Catch ex As Exception
            ' Wraps the failure with the routine name and keeps the original as the inner
            ' exception. The rest of the rows are not processed.
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Etapa001" & "", ex)
        End Try
    End Sub

End Class
