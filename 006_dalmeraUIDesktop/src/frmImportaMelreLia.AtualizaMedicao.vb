' Writes meter and agreement data onto billing-unit records. VerificaInsereConvenios reads a
' unit's consumer, zone, book and account from uc_faturamento. It inserts a convenios row only
' when no row with the same keys, period and reference exists, and then records the insertion in
' the unit's history. AtualizaMedicaoUnidadeConsumidora copies a meter's number, constants,
' manufacture date, type and make from medidores onto the unit's uc_faturamento row, choosing
' target columns by tariff group. Every query reuses the same class-level query objects and result
' tables, so each call overwrites the dt or dt1 left by the previous one.
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one agreement row per unique combination of unit, consumer, zone, book, account,
    ''' agreement code, period and optional reference. Nothing happens for groups other than "A" and
    ''' "B", for a unit id of zero or less, or when the unit has no consumer.
    ''' </summary>
    Private Sub VerificaInsereConvenios(ByVal alngUnidId As Integer,
                                        ByVal astrGrupo As String,
                                        ByVal adblIdCodigo As Double,
                                        ByVal astrDescricao As String,
                                        ByVal adteInicio As Date,
                                        ByVal adteTermino As Date,
                                        ByVal astrReferencia As String,
                                        ByVal adblValor As Double,
                                        ByVal adteCadastro As Date)

        Dim lngConsumidorId As Integer
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim blnExiste As Boolean
        Dim dblIdConvenio As Double
        Dim strSQL As String

        Try
            ' The group comparison is exact, so a lowercase "b" is skipped.
            If astrGrupo = "B" Or astrGrupo = "A" Then
                If alngUnidId > 0 Then
                    strSQL = ""
                    strSQL = strSQL & "SELECT * "
                    strSQL = strSQL & "  FROM `uc_faturamento` "
                    strSQL = strSQL & " WHERE `id` = " & alngUnidId
                    objAtualizaBancoDados.QUERY_NAME = strSQL
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    If dt.Rows.Count > 0 Then
                        For Each dr As DataRow In dt.Rows
                            ' If several rows came back, the last one wins. If none did,
                            ' lngConsumidorId keeps its default of 0, which skips everything
                            ' below.
                            lngConsumidorId = IIf(IsDBNull(dr.Item("cons_id")) = True, 0, dr.Item("cons_id"))
                            strZona = Trim(IIf(IsDBNull(dr.Item("zona")) = True, "", dr.Item("zona")))
                            strLivro = Trim(IIf(IsDBNull(dr.Item("livro")) = True, "", dr.Item("livro")))
                            strConta = Trim(IIf(IsDBNull(dr.Item("conta")) = True, "", dr.Item("conta")))
                        Next
                    End If

                    blnExiste = False
                    If lngConsumidorId > 0 Then
                        strSQL = ""
                        strSQL = strSQL & "SELECT * "
                        strSQL = strSQL & "  FROM `convenios` "
                        strSQL = strSQL & " WHERE `unid_id` = " & alngUnidId & " "
                        strSQL = strSQL & "   AND `cons_id` = " & lngConsumidorId & " "
                        ' Text keys go through EscapaSql so embedded quotes or backslashes cannot
                        ' end the literal early.
                        strSQL = strSQL & "   AND `zona` = '" & EscapaSql(strZona) & "' "
                        strSQL = strSQL & "   AND `livro` = '" & EscapaSql(strLivro) & "' "
                        strSQL = strSQL & "   AND `conta` = '" & EscapaSql(strConta) & "' "
                        strSQL = strSQL & "   AND `convenio` = '" & adblIdCodigo & "' "
                        ' A blank reference adds no filter, so an existing row with any reference
                        ' counts as a duplicate. A non-blank one must match after trimming.
                        If Len(Trim(astrReferencia)) > 0 Then
                            strSQL = strSQL & "   AND `ref` = '" & EscapaSql(Trim(astrReferencia)) & "' "
                        End If
                        ' Only the date part is compared, in yyyy-MM-dd form, matching the values
                        ' written by the insert below.
                        strSQL = strSQL & "   AND `dt_ini` = '" & VB6.Format(adteInicio, "yyyy-MM-dd") & "' "
                        strSQL = strSQL & "   AND `dt_fim` = '" & VB6.Format(adteTermino, "yyyy-MM-dd") & "' "
                        objAtualizaBancoDados.QUERY_NAME = strSQL
                        dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                        If dt1.Rows.Count = 0 Then
                            strSQL = ""
                            strSQL = strSQL & "INSERT INTO `convenios` SET " & vbCrLf
                            strSQL = strSQL & "       `zona`     = '" & EscapaSql(strZona) & "', " & vbCrLf
                            strSQL = strSQL & "       `livro`    = '" & EscapaSql(strLivro) & "', " & vbCrLf
                            strSQL = strSQL & "       `conta`    = '" & EscapaSql(strConta) & "', " & vbCrLf
                            strSQL = strSQL & "       `cons_id`  =  " & lngConsumidorId & ", " & vbCrLf
                            strSQL = strSQL & "       `unid_id`  =  " & alngUnidId & ", " & vbCrLf
                            strSQL = strSQL & "       `convenio` = '" & adblIdCodigo & "', " & vbCrLf
                            ' Converting the Double to text follows the current culture, which may
                            ' use a comma as the decimal mark. Replacing it gives SQL a dot, so
                            ' 12,5 is written as 12.5.
                            strSQL = strSQL & "       `valor`    =  " & Replace(adblValor, ",", ".") & ", " & vbCrLf
                            strSQL = strSQL & "       `dt_ini`   = '" & VB6.Format(adteInicio, "yyyy-MM-dd") & "', " & vbCrLf
                            strSQL = strSQL & "       `dt_fim`   = '" & VB6.Format(adteTermino, "yyyy-MM-dd") & "', " & vbCrLf
                            strSQL = strSQL & "       `ref`      = '" & EscapaSql(Trim(astrReferencia)) & "', " & vbCrLf
                            strSQL = strSQL & "       `sit`      = '" & "Novo" & "', " & vbCrLf
                            strSQL = strSQL & "       `dt_cadastro` = '" & VB6.Format(adteCadastro, "yyyy-MM-dd") & "'; "
                            ' The insert goes through the separate exec query object, so
                            ' objAtualizaBancoDados still holds the duplicate-check SELECT built
                            ' above.
                            objExecAtualizaBancoDados.QUERY_NAME = strSQL
                            repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

                            ' Re-running that same SELECT now finds the freshly inserted row,
                            ' which is how its id is recovered.
                            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                            For Each dr1 As DataRow In dt1.Rows
                                dblIdConvenio = IIf(IsDBNull(dr1.Item("id")) = True, 0, dr1.Item("id"))
                            Next

                            ' The history line reads "[dd/MM/yyyy]: description REF: reference
                            ' VALOR: value", with the value shown as #,##0.00. It is written only
                            ' when the re-query returned a row with a positive id.
                            If dblIdConvenio > 0 Then
                                Call AtualizaHistoricoUnidade(alngUnidId, astrGrupo, "[" & VB6.Format(adteCadastro, "DD/MM/YYYY") & "]: " & astrDescricao & " REF: " & Trim(astrReferencia) & " VALOR: " & VB6.Format(adblValor, "#,##0.00"))
                            End If
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            ' Each routine rethrows with its own name in the message and the caught exception as
            ' inner exception, so the original error and call chain stay available.
            Throw New Exception("Ocorreu o Erro: " & Err().Description & " - Rotina: VerificaInsereConvenios" & "", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites the meter-related columns of one uc_faturamento row. Group "B" uses the single
    ''' const column and num/medkvarh. Any other group uses the consumption, demand and reactive
    ''' constants and eletr/medkw/medkvark.
    ''' </summary>
    Private Sub AtualizaMedicaoUnidadeConsumidora(ByVal astrGrupo As String, ByVal alngUnidId As Integer, ByVal alngIdMedidor As Integer)

        Dim dblIdMed As Double
        Dim lngIdTransf As Integer
        Dim strFase As String
        Dim strNumero As String
        Dim dblConst As Double
        Dim dblConstKW As Double
        Dim dblConstKVARH As Double
        Dim dblConstP As Double
        Dim dblConstFP As Double
        Dim dblConstKWP As Double
        Dim dblConstKWFP As Double
        Dim dblConstKVARP As Double
        Dim dblConstKVARFP As Double
        Dim dteAFabr As Date
        Dim lngIdTpMedidor As Integer
        Dim strFab As String
        Dim strAteFases As String
        Dim strSQL As String

        Try
            strSQL = ""
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM `medidores` "
            strSQL = strSQL & " WHERE `id` = " & alngIdMedidor
            objAtualizaBancoDados.QUERY_NAME = strSQL
            ' When the meter id matches no row, the locals keep their defaults: 0 for numbers,
            ' Nothing for strings and dates.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    strAteFases = IIf(IsDBNull(dr.Item("idtipo_fases")) = True, "1", dr.Item("idtipo_fases"))
                    If strAteFases = "1" Then
                        strAteFases = "M"
                    End If
                    If strAteFases = "2" Then
                        strAteFases = "B"
                    End If
                    If strAteFases = "3" Then
                        strAteFases = "T"
                    End If
                    If strAteFases = "4" Then
                        strAteFases = "T"
                    End If
                    ' The IIf defaults are strings converted implicitly to the target type. A NULL
                    ' transformer id therefore becomes 0, and a NULL constant becomes 1.
                    lngIdTransf = IIf(IsDBNull(dr.Item("idtransformador")) = True, "0", dr.Item("idtransformador"))
                    strFase = Trim(IIf(IsDBNull(dr.Item("fase_ligacao")) = True, "AN", dr.Item("fase_ligacao")))
                    strNumero = Trim(IIf(IsDBNull(dr.Item("numero")) = True, "", dr.Item("numero")))
                    dblConst = IIf(IsDBNull(dr.Item("const_kwh")) = True, "1", dr.Item("const_kwh"))
                    dblConstKW = IIf(IsDBNull(dr.Item("const_kw")) = True, "1", dr.Item("const_kw"))
                    dblConstKVARH = IIf(IsDBNull(dr.Item("const_kvarh")) = True, "1", dr.Item("const_kvarh"))
                    dblConstP = IIf(IsDBNull(dr.Item("const_kwh_p")) = True, "1", dr.Item("const_kwh_p"))
                    dblConstFP = IIf(IsDBNull(dr.Item("const_kwh_fp")) = True, "1", dr.Item("const_kwh_fp"))
                    dblConstKWP = IIf(IsDBNull(dr.Item("const_kw_p")) = True, "1", dr.Item("const_kw_p"))
                    dblConstKWFP = IIf(IsDBNull(dr.Item("const_kw_fp")) = True, "1", dr.Item("const_kw_fp"))
                    dblConstKVARP = IIf(IsDBNull(dr.Item("const_kvarh_p")) = True, "1", dr.Item("const_kvarh_p"))
                    dblConstKVARFP = IIf(IsDBNull(dr.Item("const_kvarh_fp")) = True, "1", dr.Item("const_kvarh_fp"))
                    ' A NULL manufacture date falls back to 1900-01-01, which is then written to
                    ' dtafabmedidor.
                    dteAFabr = IIf(IsDBNull(dr.Item("fabricacao")) = True, "1900-01-01", dr.Item("fabricacao"))
                    lngIdTpMedidor = IIf(IsDBNull(dr.Item("idtipo_medidor")) = True, "1", dr.Item("idtipo_medidor"))
                    ' The make is the description from the fabricantes table, looked up by
                    ' manufacturer id, with id 1 when that column is NULL.
                    strFab = BuscaCampoDescricaoTabelaPadrao("fabricantes", "descricao", CInt(IIf(IsDBNull(dr.Item("idfabricantes")) = True, "1", dr.Item("idfabricantes"))))

                Next
            End If

            ' With no meter (id 0), the meter columns are skipped. The number columns are set to
            ' "0" and idmedidor to 0, which clears the unit's meter link.
            If alngIdMedidor = 0 Then
                strNumero = "0"
            End If
            strSQL = ""
            strSQL = strSQL & "UPDATE `uc_faturamento` SET " & vbCrLf
            If alngIdMedidor > 0 Then
                ' The transformer id is padded to four digits without quotes, so 37 is written as
                ' 0037.
                strSQL = strSQL & "       `instal`       = " & VB6.Format(lngIdTransf, "0000") & ", " & vbCrLf
                If astrGrupo = "B" Then
                    ' Only positive constants are written. A stored zero leaves the unit's current
                    ' value unchanged, while a NULL becomes 1 and is written.
                    If dblConst > 0 Then
                        strSQL = strSQL & "       `const`           = " & Replace(dblConst, ",", ".") & ", " & vbCrLf
                    End If
                Else
                    If dblConst > 0 Then
                        strSQL = strSQL & "       `const_consumo`     = " & Replace(dblConst, ",", ".") & ", " & vbCrLf
                    End If
                    If dblConstKW > 0 Then
                        strSQL = strSQL & "       `const_demanda`     = " & Replace(dblConstKW, ",", ".") & ", " & vbCrLf
                    End If
                    If dblConstKVARH > 0 Then
                        strSQL = strSQL & "       `const_kvarh`       = " & Replace(dblConstKVARH, ",", ".") & ", " & vbCrLf
                    End If
                    If dblConstP > 0 Then
                        strSQL = strSQL & "       `const_cons_p`      = " & Replace(dblConstP, ",", ".") & ", " & vbCrLf
                    End If
                    If dblConstFP > 0 Then
                        strSQL = strSQL & "       `const_cons_fp`     = " & Replace(dblConstFP, ",", ".") & ", " & vbCrLf
                    End If

                    If dblConstKWP > 0 Then
                        strSQL = strSQL & "       `const_demanda`     = " & Replace(dblConstKWP, ",", ".") & ", " & vbCrLf
                    End If
                    If dblConstKWFP > 0 Then
                        strSQL = strSQL & "       `const_demanda_fp`  = " & Replace(dblConstKWFP, ",", ".") & ", " & vbCrLf
                    End If
                    If dblConstKVARP > 0 Then
                        strSQL = strSQL & "       `const_kvarh_p`     = " & Replace(dblConstKVARP, ",", ".") & ", " & vbCrLf
                    End If
                    If dblConstKVARFP > 0 Then
                        strSQL = strSQL & "       `const_kvarh_fp`    = " & Replace(dblConstKVARFP, ",", ".") & ", " & vbCrLf
                    End If
                End If

                strSQL = strSQL & "       `dtafabmedidor`   =  '" & VB6.Format(dteAFabr, "yyyy-MM-dd") & "', " & vbCrLf

                strSQL = strSQL & "       `idtipo_medidor`  = '" & lngIdTpMedidor & "', "
                ' The make is uppercased and placed in a double-quoted literal. EscapaSql doubles
                ' any embedded double quote so the value stays inside it.
                strSQL = strSQL & "       `marca`           = """ & EscapaSql(UCase(strFab)) & """, " & vbCrLf
            End If

            If astrGrupo = "B" Then
                strSQL = strSQL & "       `num`             = """ & EscapaSql(strNumero) & """, " & vbCrLf
                strSQL = strSQL & "       `medkvarh`        = """ & EscapaSql(strNumero) & """, " & vbCrLf
            Else
                strSQL = strSQL & "       `eletr`             = """ & EscapaSql(strNumero) & """, " & vbCrLf
                strSQL = strSQL & "       `medkw`             = """ & EscapaSql(strNumero) & """, " & vbCrLf
                strSQL = strSQL & "       `medkvark`          = """ & EscapaSql(strNumero) & """, " & vbCrLf
            End If
            ' idmedidor is always the last assignment and carries no trailing comma. Every earlier
            ' fragment can therefore end with a comma, whatever the branches chose.
            strSQL = strSQL & "       `idmedidor`       = " & alngIdMedidor & " " & vbCrLf
            strSQL = strSQL & " WHERE `uc_faturamento`.`id` = " & alngUnidId & " "
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' Label 5 accumulates a count. Non-numeric label text is treated as 0 before the
            ' addition, and the result is shown without decimals.
            lblRegEtapa.Item(5).Text = VB6.Format(CDbl(IIf(IsNumeric(lblRegEtapa.Item(5).Text) = True, lblRegEtapa.Item(5).Text, 0)) + dblIdMed, "#0")

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err().Description & " - Rotina: AtualizaMedicaoUnidadeConsumidora" & "", ex)
        End Try

    End Sub

    Private Function BuscaSituacaoMedidorLC(ByVal alngIdMedidor As Integer) As Short

        Dim strSit As String
        Dim shtSit As Short
        Dim strSQL As String

        Try

            shtSit = 1

            strSQL = ""
            strSQL = strSQL & "SELECT * "
            ' The meter table is read from the external metering system's database, named by
            ' gstrBDMMelreLia.
            strSQL = strSQL & "  FROM " & gstrBDMMelreLia & ".`medidor` "
            strSQL = strSQL & " WHERE `id` = " & alngIdMedidor
            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' With several rows the last one decides. Trim removes padding before the
                    ' exact, case-sensitive letter comparison.
                    strSit = Trim(IIf(IsDBNull(dr.Item("situacao")) = True, "L", dr.Item("situacao")))
                    If strSit = "I" Then '	- instalado
                        shtSit = 1
                    End If
                    If strSit = "S" Then '	- em serviço
                        shtSit = 6
                    End If
                    If strSit = "R" Then '	- reserva
                        shtSit = 8
                    End If
                    If strSit = "V" Then '	- verificado
                        shtSit = 7
                    End If
                Next
            End If

            Return shtSit

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err().Description & " - Rotina: BuscaSituacaoMedidorLC" & "", ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the id from unidade_consumidora whose grupo and unid_id match, or 0 when none does.
    ''' Although alngUnidId is passed ByRef, it is only read.
    ''' </summary>
    Private Function BuscaIdUnidadeConsumidora(ByVal astrGrupo As String, ByRef alngUnidId As Integer) As Integer

        Dim lngUnidId As Integer
        Dim strSQL As String

        Try
            strSQL = ""
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM `unidade_consumidora` "
            strSQL = strSQL & " WHERE `grupo` = '" & EscapaSql(astrGrupo) & "' "
            strSQL = strSQL & "   AND `unid_id` = " & alngUnidId
            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' If several rows match, the id of the last row returned is used.
                    lngUnidId = IIf(IsDBNull(dr.Item("id")) = True, 0, dr.Item("id"))
                Next
            End If

            Return lngUnidId

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err().Description & " - Rotina: BuscaIdUnidadeConsumidora" & "", ex)
        End Try

    End Function

    ''' <summary>
    ''' The value returned is always the class id that was passed in.
    ''' </summary>
    Private Function BuscaClasse(ByVal alngIdClasse As Integer,
                                 ByVal astrDsClasse As String,
                                 ByVal astrDsSubCla As String) As Integer


        Dim lngIdCla As Integer
        Dim ILINI As Short
        Dim ILFIMF As Short

        Try
            lngIdCla = alngIdClasse
            ' The class tests run in order and the first description containing the text wins. The
            ' sub-class texts are matched only inside the "PODER PÚBLICO" and "SERVIÇO PÚBLICO"
            ' branches.
            If InStr(1, astrDsClasse, "RESIDENCIAL") > 0 Then
                ILINI = 9101
                ILFIMF = 9199
            ElseIf InStr(1, astrDsClasse, "COMERCIAL") > 0 Then
                ILINI = 4000
                ILFIMF = 4999
            ElseIf InStr(1, astrDsClasse, "INDUSTRIAL") > 0 Then
                ILINI = 0
                ILFIMF = 3999
            ElseIf InStr(1, astrDsClasse, "RURAL") > 0 Then
                ILINI = 5000
                ILFIMF = 5999
            ElseIf InStr(1, astrDsClasse, "PODER PÚBLICO") > 0 Then

                If InStr(1, astrDsSubCla, "federal") > 0 Then
                    ILINI = 6300
                    ILFIMF = 6399
                ElseIf InStr(1, astrDsSubCla, "estadual") > 0 Then
                    ILINI = 6200
                    ILFIMF = 6299
                ElseIf InStr(1, astrDsSubCla, "municipal") > 0 Then
                    ILINI = 6100
                    ILFIMF = 6399
                End If

            ElseIf InStr(1, astrDsClasse, "ILUMINAÇÃO PÚBLICA") > 0 Then
                ILINI = 6400
                ILFIMF = 6499
            ElseIf InStr(1, astrDsClasse, "SERVIÇO PÚBLICO") > 0 Then
                ILINI = 7000
                ILFIMF = 7999
                If InStr(1, astrDsSubCla, "Tração elétrica") > 0 Then
                    ILINI = 7100
                    ILFIMF = 7199
                ElseIf InStr(1, astrDsSubCla, "Água, esgoto e saneamento") > 0 Then
                    ILINI = 7200
                    ILFIMF = 7299
                End If
            ElseIf InStr(1, astrDsClasse, "CONSUMO PRÓPRIO") > 0 Then
                ILINI = 8000
                ILFIMF = 8999
            End If

            Return lngIdCla

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err().Description & " - Rotina: BuscaClasse" & "", ex)
        End Try

    End Function

    ''' <summary>
    ''' Doubles each backslash, single quote and double quote so a value can sit inside either kind
    ''' of string literal. For example, a\b'c becomes a\\b''c. Backslashes are replaced first, so
    ''' the later replacements, which add no backslashes, are never doubled again.
    ''' </summary>
    Private Shared Function EscapaSql(ByVal astrValor As String) As String
        Return Replace(Replace(Replace(astrValor, "\", "\\"), "'", "''"), """", """""")
    End Function

End Class
