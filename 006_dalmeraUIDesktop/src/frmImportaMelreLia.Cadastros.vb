' Pulls consumer, address and code-table records from the external schema named by gstrBDCMelreLia
' and makes sure matching rows exist in the local tables. Every query is built as a string and
' stored in QUERY_NAME. Reads go through objAtualizaBancoDados and
' repositorioAtualizaBancoDados.Consultar into the form-level dt; writes go through
' objExecAtualizaBancoDados and repositorioExecAtualizaBancoDados.Execute. Address import starts
' at BuscaAtualizaCodEndereco, which creates municipality, district, neighbourhood and street
' locally in that order and records the street code back in the external table. The Busca* lookups
' turn an external id into a stored mapped id, and the Atualiza* routines insert a missing
' code-table row that keeps the external id.
Imports Microsoft.VisualBasic.FileIO
Partial Friend Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns consreg_fatwin for the external consumer with this id. It returns 0 when no row
    ''' matches or the column is NULL, so a caller cannot tell those two cases apart. If several
    ''' rows matched, the value from the last one would be kept.
    ''' </summary>
    Private Function BuscaConsReg(ByVal alngLC_Id_consumidor As Integer) As Integer
        Try
            Dim lngId_consreg As Integer = 0
            Dim strStrSelect As String = ""
            strStrSelect = ""
            strStrSelect = strStrSelect + "SELECT "
            strStrSelect = strStrSelect + "       id, nome, tipo, cpf_cnpj, rg, ie, email, telefone, celular, fax, observacao, nome_pai, nome_mae, data_nascimento, uf_nascimento, matricula, "
            strStrSelect = strStrSelect + "       id_banco, descricao_banco, agencia, conta_corrente, profissao, estado_civil, data_cadastro, consreg_fatwin "
            ' gstrBDCMelreLia prefixes the external schema. Tables named without it are read
            ' from the local database.
            strStrSelect = strStrSelect + "  FROM " + gstrBDCMelreLia + ".`consumidor` "
            ' The id is an Integer, so it is concatenated without quotes.
            strStrSelect = strStrSelect + " WHERE `id` = " & alngLC_Id_consumidor & " "
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            ' dt is a form-level field, not a local. This call replaces whatever DataTable it
            ' held, so a caller must not keep using dt across a call to any routine here.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dtrow As DataRow In dt.Rows
                    ' IIf evaluates both branches before choosing. The DBNull test picks 0;
                    ' otherwise the Object value is converted to Integer on assignment.
                    lngId_consreg = IIf(IsDBNull(dtrow("consreg_fatwin")), 0, dtrow("consreg_fatwin"))
                Next
            End If
            Return lngId_consreg
        Catch ex As Exception
            ' The new message combines Err.Description with the routine name. The original
            ' exception is kept as InnerException, so its stack trace is preserved; the other
            ' routines here wrap errors the same way.
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: BuscaConsReg", ex)
        End Try
    End Function

    ''' <summary>
    ''' Given an external street id, returns the local logra code. If the stored id_fatwin already
    ''' matches a local logra row, it is returned unchanged. Otherwise the whole local chain is
    ''' created from the external row, and the new code is written back to logra_rua.id_fatwin.
    ''' Example: external street 512 with no local match, in a state that logra_municipio knows,
    ''' ends with logra.cod '512' and logra_rua.id_fatwin '512'.
    ''' </summary>
    Private Function BuscaAtualizaCodEndereco(ByVal alngLC_Id_endereco As Integer) As String
        Try
            Dim strIDRuaFW As String
            Dim lngUfEmpresaLogada As Integer
            Dim lngIDRuaLC As Integer
            Dim lngIDBairroFW As Integer
            Dim lngIDBairroLC As Integer
            Dim lngIDDistritoFW As Integer
            Dim lngIDDistritoLC As Integer
            Dim lngIDMunicFW As Integer
            Dim lngIDMunicLC As Integer
            Dim strDescrRuaFW As String
            Dim strCodigoPostalFW As String

            Dim strDescricaoBairroFW As String
            Dim strDescricaoDistritoFW As String
            Dim strDescricaoMunicFW As String
            Dim strDescricaoUfFW As String

            Dim blnAchou As Boolean
            Dim strStrSelect As String
            strStrSelect = ""
            strStrSelect = strStrSelect + "SELECT * "
            strStrSelect = strStrSelect + "  FROM " + gstrBDCMelreLia + ".`logra_rua` "
            strStrSelect = strStrSelect + " WHERE `id`  = " & alngLC_Id_endereco
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dtrow As DataRow In dt.Rows
                    ' Despite the FW suffix, every value in this block comes from the external
                    ' logra_rua row. If several rows matched, the last row's values are kept.
                    strIDRuaFW = Trim(IIf(IsDBNull(dtrow("id_fatwin")), "", dtrow("id_fatwin")))
                    ' The "0" default is a string; assigning it to an Integer converts it to 0.
                    lngIDRuaLC = IIf(IsDBNull(dtrow("id")), "0", dtrow("id"))
                    lngIDBairroLC = IIf(IsDBNull(dtrow("id_bairro")), "0", dtrow("id_bairro"))
                    lngIDDistritoLC = IIf(IsDBNull(dtrow("id_distrito")), "0", dtrow("id_distrito"))
                    lngIDMunicLC = IIf(IsDBNull(dtrow("id_municipio")), "0", dtrow("id_municipio"))

                    strDescrRuaFW = Trim(IIf(IsDBNull(dtrow("descricao")), "", dtrow("descricao")))
                    strCodigoPostalFW = Trim(IIf(IsDBNull(dtrow("cep")), "", dtrow("cep")))
                    strDescricaoBairroFW = Trim(IIf(IsDBNull(dtrow("descricao_bairro")), "", dtrow("descricao_bairro")))
                    strDescricaoDistritoFW = Trim(IIf(IsDBNull(dtrow("descricao_distrito")), "", dtrow("descricao_distrito")))
                    strDescricaoMunicFW = Trim(IIf(IsDBNull(dtrow("descricao_municipio")), "", dtrow("descricao_municipio")))
                    strDescricaoUfFW = Trim(IIf(IsDBNull(dtrow("descricao_uf")), "", dtrow("descricao_uf")))
                Next
            End If

            ' The chain below runs only when VerificaExisteRegistroRet returns False for the local
            ' logra table, filtered on cod equal to the stored id_fatwin. When it returns True,
            ' the stored code is returned as it is.
            If Not VerificaExisteRegistroRet("logra", "cod = '" & Replace(Replace(strIDRuaFW, "\", "\\"), "'", "\'") & "' ") Then
                'Valida se o estado do municipio e igual ao do municipio da rua
                blnAchou = False
                strStrSelect = ""
                strStrSelect = strStrSelect + "SELECT * "
                strStrSelect = strStrSelect + "  FROM " + gstrBDCMelreLia + ".`logra_municipio` "
                ' Text values are escaped by doubling backslashes first and then prefixing quotes
                ' with a backslash. The order matters: doing it the other way round would double
                ' the backslash just added before the quote and end the string literal. Example:
                ' a\b's becomes a\\b's, then a\\b\'s. Any single row with this UF description is
                ' enough to proceed.
                strStrSelect = strStrSelect + " WHERE `Descricao_uf` = '" & Replace(Replace(strDescricaoUfFW, "\", "\\"), "'", "\'") & "' "
                objAtualizaBancoDados.QUERY_NAME = strStrSelect
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    blnAchou = True
                End If
                ' When no external municipality has this UF description, nothing is created or
                ' written back, and the id_fatwin read earlier is returned.
                If blnAchou Then
                    'verifica se cadastra municipio
                    lngIDMunicFW = VerificaInsereMunic(lngUfEmpresaLogada, lngIDMunicLC, strDescricaoMunicFW)
                    'verifica insere distrito
                    lngIDDistritoFW = VerificaInsereDistrito(lngUfEmpresaLogada, lngIDMunicFW, lngIDDistritoLC, strDescricaoDistritoFW)
                    'verifica insere BAIRRO
                    lngIDBairroFW = VerificaInsereBairro(lngUfEmpresaLogada, lngIDMunicFW, lngIDDistritoFW, lngIDBairroLC, strDescricaoBairroFW)
                    ' The street is keyed by the external street id alngLC_Id_endereco, which
                    ' becomes the local cod.
                    strIDRuaFW = VerificaInsereLogra(lngUfEmpresaLogada, lngIDMunicFW, lngIDDistritoFW, lngIDBairroFW, strDescrRuaFW, strCodigoPostalFW, alngLC_Id_endereco)

                    strStrSelect = ""
                    ' Writing the code back means the next call for this street finds a local
                    ' logra row for it through VerificaExisteRegistroRet and skips this chain.
                    strStrSelect = strStrSelect + "  UPDATE " + gstrBDCMelreLia + ".`logra_rua` SET `id_fatwin` = '" & Replace(Replace(strIDRuaFW, "\", "\\"), "'", "\'") & "' "
                    strStrSelect = strStrSelect + " WHERE `id`  = " & alngLC_Id_endereco
                    objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If
            End If

            Return strIDRuaFW
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: BuscaAtualizaCodEndereco", ex)
        End Try
    End Function

    ''' <summary>
    ''' Ensures that a local logra row with cod equal to alngId_Endereco exists and returns that
    ''' code. For an existing row, its trimmed cod is returned and its name, CEP and links are not
    ''' refreshed. Otherwise a row is inserted and the id is returned as text. With the default of
    ''' 0, both the lookup and the insert use cod '0'.
    ''' </summary>
    Private Function VerificaInsereLogra(ByVal alngFw_Id_Uf As Integer, ByVal alngLC_Id_municipio As Integer, ByVal alngLC_Id_distrito As Integer, _
                                           ByVal alngLC_Id_bairro As Integer, ByVal astrLC_Descricao As String, _
                                            ByVal astrLC_Cep As String, Optional ByVal alngId_Endereco As Long = 0) As String

        Try
            Dim strCodigoLogra As String
            Dim blnExiste As Boolean
            Dim strStrSelect As String

            blnExiste = False
            ' The Long id is converted to text here, so 512 becomes "512". This value is what gets
            ' returned if no row is found.
            strCodigoLogra = alngId_Endereco
            strStrSelect = ""
            strStrSelect = strStrSelect + "SELECT * "
            strStrSelect = strStrSelect + "  FROM `logra` "
            ' cod is compared as a quoted string even though the id is numeric.
            strStrSelect = strStrSelect + " WHERE `cod`   = '" & alngId_Endereco & "' "
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dtrow As DataRow In dt.Rows
                    strCodigoLogra = Trim(IIf(IsDBNull(dtrow("cod")), "", dtrow("cod")))
                    blnExiste = True
                Next
            End If
            If Not blnExiste Then
                strStrSelect = ""
                ' Uses the MySQL INSERT ... SET form. codcid and codbai are numeric and written
                ' without quotes.
                strStrSelect = strStrSelect + "INSERT INTO `logra` SET "
                strStrSelect = strStrSelect + "            `cod`    = '" & alngId_Endereco & "', "
                ' The text is transformed first and escaped last, so the escaping covers whatever
                ' RetiraAcentuacao returns.
                strStrSelect = strStrSelect + "            `nome`   = '" & Replace(Replace(RetiraAcentuacao(astrLC_Descricao), "\", "\\"), "'", "\'") & "', "
                ' The CEP is passed through Str_Retira with the characters .-/ and an empty
                ' string, and then escaped the same way as the name.
                strStrSelect = strStrSelect + "            `cep`    = '" & Replace(Replace(Str_Retira(astrLC_Cep, ".-/", ""), "\", "\\"), "'", "\'") & "', "
                strStrSelect = strStrSelect + "            `codcid` =  " & alngLC_Id_municipio & ", "
                strStrSelect = strStrSelect + "            `codbai` =  " & alngLC_Id_bairro & " "
                objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
            Return strCodigoLogra
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: VerificaInsereLogra", ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a local munic row whose cod is the external municipality id, if none exists yet, and
    ''' returns that id either way. An existing row is not updated, so a renamed external
    ''' municipality keeps its old local name.
    ''' </summary>
    Private Function VerificaInsereMunic(ByVal alngFw_Id_Uf As Integer, ByVal alngLC_Id_municipio As Integer, _
                                          ByVal astrLC_Descricao_municipio As String) As Integer
        Try
            Dim lngCodigoMunic As Integer
            Dim blnExiste As Boolean
            Dim strStrSelect As String
            lngCodigoMunic = alngLC_Id_municipio
            blnExiste = False
            strStrSelect = ""
            strStrSelect = strStrSelect + "SELECT * "
            strStrSelect = strStrSelect + "  FROM `munic` "
            ' cod is matched as quoted text built from the Integer id. Example: id 37 becomes the
            ' filter cod = '37'.
            strStrSelect = strStrSelect + " WHERE `cod` = '" & alngLC_Id_municipio & "' "
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                blnExiste = True
            End If
            If Not blnExiste Then
                strStrSelect = ""
                strStrSelect = strStrSelect + "INSERT INTO `munic` SET "
                strStrSelect = strStrSelect + "            `cod`    = '" & alngLC_Id_municipio & "', "
                strStrSelect = strStrSelect + "            `nome`   = '" & Replace(Replace(RetiraAcentuacao(astrLC_Descricao_municipio), "\", "\\"), "'", "\'") & "', "
                ' No external values are passed in for zona and ibge, so new rows get empty
                ' strings for both.
                strStrSelect = strStrSelect + "            `zona`   = '', "
                strStrSelect = strStrSelect + "            `ibge`   = '' "
                objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
            Return lngCodigoMunic
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: VerificaInsereMunic", ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a local distrito row for the external district id if it is missing, and returns the
    ''' id unchanged. The row is linked to its municipality through codcid, which is why the
    ''' municipality has to exist first.
    ''' </summary>
    Private Function VerificaInsereDistrito(ByVal alngFw_Id_Uf As Integer, ByVal alngLC_Id_municipio As Integer, _
                                            ByVal alngLC_Id_distrito As Integer, ByVal astrLC_Descricao_distrito As String) As Integer
        Try
            Dim lngCodigoDistrito As Integer
            Dim blnExiste As Boolean
            Dim strStrSelect As String
            lngCodigoDistrito = alngLC_Id_distrito
            blnExiste = False
            strStrSelect = ""
            strStrSelect = strStrSelect + "SELECT * "
            strStrSelect = strStrSelect + "  FROM `distrito` "
            ' A district that is already present keeps its original codcid, even if the external
            ' data now places it under another municipality.
            strStrSelect = strStrSelect + " WHERE `cod` = '" & alngLC_Id_distrito & "' "
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                blnExiste = True
            End If
            If Not blnExiste Then
                strStrSelect = ""
                strStrSelect = strStrSelect + "INSERT INTO `distrito` SET "
                strStrSelect = strStrSelect + "            `cod`    = '" & alngLC_Id_distrito & "', "
                strStrSelect = strStrSelect + "            `nome`   = '" & Replace(Replace(RetiraAcentuacao(astrLC_Descricao_distrito), "\", "\\"), "'", "\'") & "', "
                strStrSelect = strStrSelect + "            `codcid`  =  " & alngLC_Id_municipio & " "
                objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
            Return lngCodigoDistrito
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: VerificaInsereDistrito", ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a local bairro row for the external neighbourhood id if it is missing, and returns
    ''' the id unchanged. It is linked only to its district through coddist; it has no direct
    ''' municipality column.
    ''' </summary>
    Private Function VerificaInsereBairro(ByVal alngFw_Id_Uf As Integer, ByVal alngLC_Id_municipio As Integer, _
                                           ByVal alngLC_Id_distrito As Integer, ByVal alngLC_Id_bairro As Integer, _
                                            ByVal astrLC_Descricao_bairro As String) As Integer
        Try
            Dim lngCodigoBairro As Integer
            Dim blnExiste As Boolean
            Dim strStrSelect As String
            lngCodigoBairro = alngLC_Id_bairro
            blnExiste = False
            strStrSelect = ""
            strStrSelect = strStrSelect + "SELECT * "
            strStrSelect = strStrSelect + "  FROM `bairro` "
            strStrSelect = strStrSelect + " WHERE `cod` = '" & alngLC_Id_bairro & "' "
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                blnExiste = True
            End If
            If Not blnExiste Then
                strStrSelect = ""
                strStrSelect = strStrSelect + "INSERT INTO `bairro` SET "
                strStrSelect = strStrSelect + "            `cod`     = '" & alngLC_Id_bairro & "', "
                ' Uses the same accent removal and escaping as the district and municipality
                ' names.
                strStrSelect = strStrSelect + "            `nome`    = '" & Replace(Replace(RetiraAcentuacao(astrLC_Descricao_bairro), "\", "\\"), "'", "\'") & "', "
                strStrSelect = strStrSelect + "            `coddist` =  " & alngLC_Id_distrito & " "
                objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
            Return lngCodigoBairro
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: VerificaInsereBairro", ex)
        End Try
    End Function

    ''' <summary>
    ''' Translates an external agrupamento id into its stored agrupamento_fatwin value. A result of
    ''' 0 means either no row matched or the mapping is NULL.
    ''' </summary>
    Private Function BuscaIdAgrupaMelreLia(ByVal alngLC_Id_agrupa As Integer) As Integer
        Try
            Dim lngIdAgrupa As Integer = 0
            Dim strStrSelect As String = ""
            strStrSelect = ""
            strStrSelect = strStrSelect + "SELECT * "
            strStrSelect = strStrSelect + "  FROM " + gstrBDCMelreLia + ".`agrupamento` "
            ' The Integer id goes into the query unquoted, the same as the other external-id
            ' lookups.
            strStrSelect = strStrSelect + " WHERE `id`  = " & alngLC_Id_agrupa
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dtrow As DataRow In dt.Rows
                    lngIdAgrupa = IIf(IsDBNull(dtrow("agrupamento_fatwin")), 0, dtrow("agrupamento_fatwin"))
                Next
            End If
            Return lngIdAgrupa
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: BuscaIdAgrupaMelreLia", ex)
        End Try
    End Function

    ''' <summary>
    ''' Translates an external bank id into the id_fatwin stored on the external banco row. A result
    ''' of 0 means either no row matched or the mapping is NULL.
    ''' </summary>
    Private Function BuscaIdBancoMelreLia(ByVal alngLC_Id_banco As Integer) As Integer
        Try
            Dim lngIdBanco As Integer = 0
            Dim strStrSelect As String = ""
            strStrSelect = ""
            strStrSelect = strStrSelect + "SELECT * "
            strStrSelect = strStrSelect + "  FROM " + gstrBDCMelreLia + ".`banco` "
            strStrSelect = strStrSelect + " WHERE `id`  = " & alngLC_Id_banco
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dtrow As DataRow In dt.Rows
                    lngIdBanco = IIf(IsDBNull(dtrow("id_fatwin")), 0, dtrow("id_fatwin"))
                Next
            End If
            Return lngIdBanco
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: BuscaIdBancoMelreLia", ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a bobina_corrente row with the external id and description, situacao 'Ativo' and the
    ''' current user id, unless a row with that id already exists. An existing row keeps its
    ''' description and situacao. Unlike the address tables, these code tables use the VALUES form
    ''' and the description gets no accent removal.
    ''' </summary>
    Private Sub AtualizaBobinaCorrente(ByVal alngLC_Id_corrente As Integer, ByVal astrLC_Descricao_corrente As String)
        Try
            Dim blnExiste As Boolean
            Dim strStrSelect As String
            blnExiste = False
            strStrSelect = ""
            strStrSelect += "SELECT * "
            strStrSelect += "  FROM `bobina_corrente` "
            strStrSelect += " WHERE `id` = " & alngLC_Id_corrente & ""
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            ' Any row with this id counts as present, whatever its situacao.
            blnExiste = dt.Rows.Count > 0

            If Not blnExiste Then
                strStrSelect = ""
                strStrSelect = strStrSelect + "INSERT INTO `bobina_corrente` "
                strStrSelect = strStrSelect + " (`id`                       , `descricao`                        , `situacao`, `idusuarios`) VALUES"
                ' Keeping the external id as the local id means that later imported records
                ' referring to it resolve to this row. The user id comes from the form field
                ' ilngIdUsuarioLC.
                strStrSelect = strStrSelect + " (" & alngLC_Id_corrente & ",'" & Replace(Replace(astrLC_Descricao_corrente, "\", "\\"), "'", "\'") & "','Ativo'    ," & ilngIdUsuarioLC & ");"
                objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: AtualizaBobinaCorrente", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same insert-if-missing rule as AtualizaBobinaCorrente, applied to bobina_tensao.
    ''' </summary>
    Private Sub AtualizaBobinaTensao(ByVal alngLC_Id_tensao As Integer, ByVal astrLC_Descricao_tensao As String)
        Try
            Dim blnExiste As Boolean
            Dim strStrSelect As String
            blnExiste = False
            strStrSelect = ""
            strStrSelect += "SELECT * "
            strStrSelect += "  FROM `bobina_tensao` "
            strStrSelect += " WHERE `id` = " & alngLC_Id_tensao & ""
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            blnExiste = dt.Rows.Count > 0

            If Not blnExiste Then
                strStrSelect = ""
                strStrSelect = strStrSelect + "INSERT INTO `bobina_tensao` "
                strStrSelect = strStrSelect + " (`id`                       , `descricao`                        , `situacao`, `idusuarios`) VALUES"
                ' Only the description is escaped; the two ids are numeric and go in without
                ' quotes.
                strStrSelect = strStrSelect + " (" & alngLC_Id_tensao & ",'" & Replace(Replace(astrLC_Descricao_tensao, "\", "\\"), "'", "\'") & "','Ativo'    ," & ilngIdUsuarioLC & ");"
                objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: AtualizaBobinaTensao", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same insert-if-missing rule, applied to disjuntor. An existing id is left untouched even if
    ''' the external description differs.
    ''' </summary>
    Private Sub AtualizaDisjuntor(ByVal alngLC_Id_disjuntor As Integer, ByVal astrLC_Descricao_disjuntor As String)
        Try
            Dim blnExiste As Boolean
            Dim strStrSelect As String
            blnExiste = False
            strStrSelect = ""
            strStrSelect += "SELECT * "
            strStrSelect += "  FROM `disjuntor` "
            strStrSelect += " WHERE `id` = " & alngLC_Id_disjuntor & ""
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            blnExiste = dt.Rows.Count > 0

            If Not blnExiste Then
                strStrSelect = ""
                strStrSelect = strStrSelect + "INSERT INTO `disjuntor` "
                strStrSelect = strStrSelect + " (`id`                       , `descricao`                        , `situacao`, `idusuarios`) VALUES"
                strStrSelect = strStrSelect + " (" & alngLC_Id_disjuntor & ",'" & Replace(Replace(astrLC_Descricao_disjuntor, "\", "\\"), "'", "\'") & "','Ativo'    ," & ilngIdUsuarioLC & ");"
                objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: AtualizaDisjuntor", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same insert-if-missing rule, applied to fabricantes.
    ''' </summary>
    Private Sub AtualizaFabricantes(ByVal alngLC_Id_fabricante As Integer, ByVal astrLC_Descricao_fabricante As String)
        Try
            Dim blnExiste As Boolean
            Dim strStrSelect As String
            blnExiste = False
            strStrSelect = ""
            strStrSelect += "SELECT * "
            strStrSelect += "  FROM `fabricantes` "
            strStrSelect += " WHERE `id` = " & alngLC_Id_fabricante & ""
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            blnExiste = dt.Rows.Count > 0

            If Not blnExiste Then
                strStrSelect = ""
                strStrSelect = strStrSelect + "INSERT INTO `fabricantes` "
                strStrSelect = strStrSelect + " (`id`                        , `descricao`                         , `situacao`, `idusuarios`) VALUES"
                ' New rows always start as 'Ativo'. Nothing here changes situacao on rows that
                ' already exist.
                strStrSelect = strStrSelect + " (" & alngLC_Id_fabricante & ",'" & Replace(Replace(astrLC_Descricao_fabricante, "\", "\\"), "'", "\'") & "','Ativo'    ," & ilngIdUsuarioLC & ");"
                objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: AtualizaFabricantes", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same insert-if-missing rule, applied to tipo_padrao_medicao.
    ''' </summary>
    Private Sub AtualizaTipoPadraoMedicao(ByVal alngLC_Id_tipo_padrao_medicao As Integer, ByVal astrLC_Descricao_tipo_padrao_medicao As String)
        Try
            Dim blnExiste As Boolean
            Dim strStrSelect As String
            blnExiste = False
            strStrSelect = ""
            strStrSelect += "SELECT * "
            strStrSelect += "  FROM `tipo_padrao_medicao` "
            strStrSelect += " WHERE `id` = " & alngLC_Id_tipo_padrao_medicao & ""
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            blnExiste = dt.Rows.Count > 0

            If Not blnExiste Then
                strStrSelect = ""
                strStrSelect = strStrSelect + "INSERT INTO `tipo_padrao_medicao` "
                strStrSelect = strStrSelect + " (`id`                       , `descricao`                        , `situacao`, `idusuarios`) VALUES"
                ' The column list and its order are shared by all six code tables: id, descricao,
                ' situacao and idusuarios.
                strStrSelect = strStrSelect + " (" & alngLC_Id_tipo_padrao_medicao & ",'" & Replace(Replace(astrLC_Descricao_tipo_padrao_medicao, "\", "\\"), "'", "\'") & "','Ativo'    ," & ilngIdUsuarioLC & ");"
                objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: AtualizaTipoPadraoMedicao", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same insert-if-missing rule, applied to tipo_grandeza_medida. Like the others, it reports
    ''' nothing back to the caller about whether a row was inserted.
    ''' </summary>
    Private Sub AtualizaTipoGrandezaMedida(ByVal alngLC_Id_tipo_grandeza_medida As Integer, ByVal astrLC_Descricao_tipo_grandeza_medida As String)
        Try
            Dim blnExiste As Boolean
            Dim strStrSelect As String
            blnExiste = False
            strStrSelect = ""
            strStrSelect += "SELECT * "
            strStrSelect += "  FROM `tipo_grandeza_medida` "
            strStrSelect += " WHERE `id` = " & alngLC_Id_tipo_grandeza_medida & ""
            objAtualizaBancoDados.QUERY_NAME = strStrSelect
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            blnExiste = dt.Rows.Count > 0

            If Not blnExiste Then
                strStrSelect = ""
                strStrSelect = strStrSelect + "INSERT INTO `tipo_grandeza_medida` "
                strStrSelect = strStrSelect + " (`id`                       , `descricao`                        , `situacao`, `idusuarios`) VALUES"
                strStrSelect = strStrSelect + " (" & alngLC_Id_tipo_grandeza_medida & ",'" & Replace(Replace(astrLC_Descricao_tipo_grandeza_medida, "\", "\\"), "'", "\'") & "','Ativo'    ," & ilngIdUsuarioLC & ");"
                objExecAtualizaBancoDados.QUERY_NAME = strStrSelect
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
        Catch ex As Exception
            ' An error from either the lookup or the insert comes out wrapped with this routine's
            ' name.
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: AtualizaTipoGrandezaMedida", ex)
        End Try
    End Sub

End Class
