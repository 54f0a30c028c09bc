#Region "Option Strict On / Option Explicit On "

Option Strict On
Option Explicit On

#End Region

#Region "Imports"

Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

#End Region

Partial Friend Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form

#Region "Declarações Privadas"

#End Region

#Region "Etapa #7"

    Private Sub Etapa007()
        Try

            Dim dble As Double
            Dim Ligado, AguardandoAtivacao, SubstituidoRetirado, Novo, RetiradoDefinitivo, DesligadoDefinitivo, Desativado, SubstituidoNovo As Short
            Dim new_MCT_medidor_id, new_medidor_unidade_consumidora_id As Integer
            Dim situacaomedidor As Short
            Dim old_MCT_medidor_id As Integer
            Dim grupoUc, sit As String
            Dim IdUC As Integer
            ' These are the meter status codes written by the Atualiza* calls. The literal 1 used
            ' further down equals Ligado.
            Ligado = 1
            AguardandoAtivacao = 2
            SubstituidoRetirado = 3
            Novo = 4
            RetiradoDefinitivo = 5
            DesligadoDefinitivo = 6
            Desativado = 7
            SubstituidoNovo = 8

            Dim SQL As String = ""

            ' Only units with unid_id_fatwin > 0 are selected, because that value is the key used
            ' to look up uc_faturamento for each row.
            SQL &= "SELECT * " & vbCrLf
            SQL &= "  FROM " & gstrBDCMelreLia & ".`uc` `lc_uc` " & vbCrLf
            SQL &= " WHERE  `lc_uc`.`situacao` IN( 'I', 'D') " & vbCrLf
            SQL &= "   AND `lc_uc`.`unid_id_fatwin` > 0 " & vbCrLf
            SQL &= "   AND EXISTS(SELECT * " & vbCrLf
            SQL &= "                FROM " & gstrBDCMelreLia & ".`os` `lc_o` " & vbCrLf
            SQL &= "               WHERE `lc_o`.`id_uc` = `lc_uc`.`id` " & vbCrLf
            ' If MontaListaSql finds sequences in the text box, the order filter uses those
            ' sequences and the date range is ignored. Otherwise the filter falls back to the
            ' conclusion-date range.
            If MontaListaSql(txtSequenciasOs.Text) <> "" Then
                ' FIND_IN_SET matches whole items of a comma-separated list and does not trim
                ' them, so the parameter is sent with all spaces removed. For example, "12, 15"
                ' becomes "12,15" and matches sequence 15.
                SQL &= "                 AND FIND_IN_SET(`lc_o`.`sequencia_os`, @sequencias) " & vbCrLf
            Else

                ' BETWEEN includes both ends, and DATE() drops the time part. An order concluded
                ' at 23:59 on idteFim is therefore still included.
                SQL &= "                 AND (DATE(`lc_o`.`data_conclusao`) BETWEEN '" & VB6.Format(idteIni, "yyyy-MM-dd") & "' AND '" & VB6.Format(idteFim, "yyyy-MM-dd") & "')" & vbCrLf
            End If
            SQL &= " )"

            ' The @sequencias parameter is always passed, but the SQL only refers to it when the
            ' sequence branch was chosen.
            dt = repositorioBase.ConsultarTabela(SQL, New With {.sequencias = Replace(txtSequenciasOs.Text, " ", "")})

            If dt.Rows.Count > 0 Then

                ' BarraProgresso is called once with the row count before the loop and then with a
                ' step of 1 after each unit.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " MOVIMENTO MEDIDORES ")

                For Each dr1 As DataRow In dt.Rows

                    ' A null id_medidor becomes 0, and 0 is the value the branches below treat as
                    ' "no meter". A null grupo defaults to "B" and a null situacao defaults to
                    ' "I".
                    old_MCT_medidor_id = CInt(IIf((IsDBNull(dr1("id_medidor"))), 0, dr1("id_medidor")))

                    IdUC = CInt(IIf((IsDBNull(dr1("unid_id_fatwin"))), 0, dr1("unid_id_fatwin")))
                    grupoUc = Trim$(CStr(IIf((IsDBNull(dr1("grupo"))), "B", dr1("grupo"))))

                    sit = Trim$(CStr(IIf((IsDBNull(dr1("situacao"))), "I", dr1("situacao"))))

                    SQL = ""
                    SQL &= "SELECT * "
                    SQL &= "  FROM `uc_faturamento` "
                    ' uc_faturamento has no database prefix, so it is read through
                    ' repositorioAtualizaBancoDados's own connection rather than from
                    ' gstrBDCMelreLia.
                    SQL &= " WHERE `id` = " & IdUC
                    objAtualizaBancoDados.QUERY_NAME = SQL

                    dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    ' If no uc_faturamento row exists for the unit, nothing is changed and only
                    ' the progress bar advances.
                    If dt1.Rows.Count > 0 Then

                        For Each dr2 As DataRow In dt1.Rows

                            new_MCT_medidor_id = CInt(IIf((IsDBNull(dr2("idmedidor"))), 0, dr2("idmedidor")))
                            new_medidor_unidade_consumidora_id = BuscaIdUnidadeConsumidora(grupoUc, IdUC)

                            ' Case: no meter on the MelreLia side. Only a billing meter (new > 0)
                            ' is acted on.
                            If old_MCT_medidor_id = 0 Then
                                If new_MCT_medidor_id > 0 Then
                                    situacaomedidor = BuscaSituacaoMedidorLC(new_MCT_medidor_id)
                                    ' If the billing meter's current status is DesligadoDefinitivo
                                    ' (6), status 6 is written again to the meter and to its unit
                                    ' link, and the unit's measurement is cleared with meter 0.
                                    If situacaomedidor = DesligadoDefinitivo Then
                                        AtualizaMedidor(new_MCT_medidor_id, DesligadoDefinitivo)
                                        AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, DesligadoDefinitivo, "00000000000000", 0, "Atualizado pelo MelreLia")
                                        AtualizaMedicaoUnidadeConsumidora(grupoUc, IdUC, 0)
                                        ' An empty or non-numeric label counts as 0, so "" becomes
                                        ' "1" and "4" becomes "5".
                                        lblRegEtapa(6).Text = VB6.Format((CDbl(IIf(CBool(IsNumeric(lblRegEtapa(6).Text)), lblRegEtapa(6).Text, 0)) + 1), "#0")
                                    Else
                                        ' Any other status moves the meter to Desativado (7) and
                                        ' its link to SubstituidoRetirado (3).
                                        AtualizaMedidor(new_MCT_medidor_id, Desativado)
                                        AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, SubstituidoRetirado, "00000000000000", 0, "Atualizado pelo MelreLia")
                                        ' Only situation "I" adds a second link update to
                                        ' RetiradoDefinitivo (5), applied after the 3.
                                        If sit = "I" Then
                                            AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, RetiradoDefinitivo, "00000000000000", 0, "Atualizado pelo MelreLia")
                                        End If
                                        AtualizaMedicaoUnidadeConsumidora(grupoUc, IdUC, 0)
                                        lblRegEtapa(6).Text = VB6.Format((CDbl(IIf(CBool(IsNumeric(lblRegEtapa(6).Text)), lblRegEtapa(6).Text, 0)) + 1), "#0")
                                    End If

                                Else
                                    'não faz nada
                                End If
                            Else
                                ' Case: both sides point to the same meter.
                                If old_MCT_medidor_id = new_MCT_medidor_id Then
                                    situacaomedidor = BuscaSituacaoMedidorLC(new_MCT_medidor_id)
                                    If situacaomedidor = DesligadoDefinitivo Then
                                        AtualizaMedidor(new_MCT_medidor_id, DesligadoDefinitivo)
                                        AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, DesligadoDefinitivo, "00000000000000", 0, "Atualizado pelo MelreLia")
                                        AtualizaMedicaoUnidadeConsumidora(grupoUc, IdUC, 0)
                                        lblRegEtapa(6).Text = VB6.Format((CDbl(IIf(CBool(IsNumeric(lblRegEtapa(6).Text)), lblRegEtapa(6).Text, 0)) + 1), "#0")
                                    Else
                                        ' A meter that is already Ligado (1) is not deactivated.
                                        If situacaomedidor <> 1 Then
                                            AtualizaMedidor(new_MCT_medidor_id, Desativado)
                                            AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, SubstituidoRetirado, "00000000000000", 0, "Atualizado pelo MelreLia")
                                        End If
                                        If sit = "I" Then
                                            AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, RetiradoDefinitivo, "00000000000000", 0, "Atualizado pelo MelreLia")
                                        End If
                                        ' The measurement keeps the meter only when it is Ligado.
                                        ' For example, old = new = 55 with status 1 and situation
                                        ' "D" changes nothing except setting the measurement to
                                        ' 55. With status 2, the measurement is set to 0 after
                                        ' deactivation.
                                        AtualizaMedicaoUnidadeConsumidora(grupoUc, IdUC, CInt(IIf(situacaomedidor = 1, old_MCT_medidor_id, 0)))
                                        lblRegEtapa(6).Text = VB6.Format((CDbl(IIf(CBool(IsNumeric(lblRegEtapa(6).Text)), lblRegEtapa(6).Text, 0)) + 1), "#0")
                                    End If
                                Else
                                    ' Case: different meters. The billing meter gets the same
                                    ' treatment as the no-MelreLia-meter case, and the MelreLia
                                    ' meter is not touched in this pass.
                                    If new_MCT_medidor_id > 0 Then
                                        situacaomedidor = BuscaSituacaoMedidorLC(new_MCT_medidor_id)
                                        If situacaomedidor = DesligadoDefinitivo Then
                                            AtualizaMedidor(new_MCT_medidor_id, DesligadoDefinitivo)
                                            AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, DesligadoDefinitivo, "00000000000000", 0, "Atualizado pelo MelreLia")
                                            AtualizaMedicaoUnidadeConsumidora(grupoUc, IdUC, 0)
                                            lblRegEtapa(6).Text = VB6.Format((CDbl(IIf(CBool(IsNumeric(lblRegEtapa(6).Text)), lblRegEtapa(6).Text, 0)) + 1), "#0")
                                        Else
                                            AtualizaMedidor(new_MCT_medidor_id, Desativado)
                                            AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, SubstituidoRetirado, "00000000000000", 0, "Atualizado pelo MelreLia")
                                            If sit = "I" Then
                                                AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, RetiradoDefinitivo, "00000000000000", 0, "Atualizado pelo MelreLia")
                                            End If
                                            AtualizaMedicaoUnidadeConsumidora(grupoUc, IdUC, 0)
                                            lblRegEtapa(6).Text = VB6.Format((CDbl(IIf(CBool(IsNumeric(lblRegEtapa(6).Text)), lblRegEtapa(6).Text, 0)) + 1), "#0")
                                        End If
                                    Else
                                        'não faz nada
                                    End If
                                End If
                            End If
                        Next
                    End If

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " MOVIMENTO MEDIDORES ")

                Next
            End If

            ' Second pass: active units (L or C), using the same order filter as the first query.
            SQL = ""
            SQL &= "SELECT * " & vbCrLf
            SQL &= "  FROM " & gstrBDCMelreLia & ".`uc` `lc_uc` " & vbCrLf
            SQL &= " WHERE  `situacao` IN( 'L','C') " & vbCrLf
            SQL &= "   AND `unid_id_fatwin` > 0 " & vbCrLf
            SQL &= "   AND EXISTS(SELECT * " & vbCrLf
            SQL &= "                FROM " & gstrBDCMelreLia & ".`os` `lc_o` " & vbCrLf
            SQL &= "               WHERE `lc_o`.`id_uc` = `lc_uc`.`id` " & vbCrLf
            If MontaListaSql(txtSequenciasOs.Text) <> "" Then
                SQL &= "                 AND FIND_IN_SET(`lc_o`.`sequencia_os`, @sequencias) " & vbCrLf
            Else
                SQL &= "                 AND (DATE(`lc_o`.`data_conclusao`) BETWEEN '" & VB6.Format(idteIni, "yyyy-MM-dd") & "' AND '" & VB6.Format(idteFim, "yyyy-MM-dd") & "')" & vbCrLf
            End If
            SQL &= "             )"

            ' The results go into dt2, and each unit's uc_faturamento rows go into dt3, so the
            ' tables from the first pass are not overwritten.
            dt2 = repositorioBase.ConsultarTabela(SQL, New With {.sequencias = Replace(txtSequenciasOs.Text, " ", "")})

            If dt2.Rows.Count > 0 Then

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt2.Rows.Count, " MOVIMENTO MENDIDORES ")

                For Each dr As DataRow In dt2.Rows

                    old_MCT_medidor_id = CInt(IIf((IsDBNull(dr("id_medidor"))), 0, dr("id_medidor")))

                    IdUC = CInt(IIf((IsDBNull(dr("unid_id_fatwin"))), 0, dr("unid_id_fatwin")))

                    grupoUc = Trim$(CStr(IIf((IsDBNull(dr("grupo"))), "B", dr("grupo"))))

                    sit = Trim$(CStr(IIf((IsDBNull(dr("situacao"))), "I", dr("situacao"))))

                    SQL = ""
                    SQL &= "SELECT * "
                    SQL &= "  FROM `uc_faturamento` "
                    SQL &= " WHERE `id` = " & IdUC
                    objAtualizaBancoDados.QUERY_NAME = SQL

                    dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    If dt3.Rows.Count > 0 Then

                        For Each dr1 As DataRow In dt3.Rows

                            new_MCT_medidor_id = CInt(IIf((IsDBNull(dr1("idmedidor"))), 0, dr1("idmedidor")))
                            new_medidor_unidade_consumidora_id = BuscaIdUnidadeConsumidora(grupoUc, IdUC)

                            ' Units with no MelreLia meter (0) are skipped entirely in this pass.
                            If old_MCT_medidor_id > 0 Then
                                ' If there is no billing meter, the MelreLia meter and its link
                                ' are simply set to Ligado, and the measurement is left as it is.
                                If new_MCT_medidor_id = 0 Then
                                    AtualizaMedidor(old_MCT_medidor_id, Ligado)
                                    AtualizaMedidorUnidadeConsumidora(old_MCT_medidor_id, new_medidor_unidade_consumidora_id, Ligado, "00000000000000", 0, "Atualizado pelo MelreLia")
                                    lblRegEtapa(7).Text = VB6.Format((CDbl(IIf(CBool(IsNumeric(lblRegEtapa(7).Text)), lblRegEtapa(7).Text, 0)) + 1), "#0")
                                Else
                                    ' Otherwise, the billing meter is first shut down (status 6
                                    ' kept, or 7 with link 3) and its measurement is cleared.
                                    situacaomedidor = BuscaSituacaoMedidorLC(new_MCT_medidor_id)
                                    If situacaomedidor = DesligadoDefinitivo Then
                                        AtualizaMedidor(new_MCT_medidor_id, DesligadoDefinitivo)
                                        AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, DesligadoDefinitivo, "00000000000000", 0, "Atualizado pelo MelreLia")
                                        AtualizaMedicaoUnidadeConsumidora(grupoUc, IdUC, 0)
                                        lblRegEtapa(7).Text = VB6.Format((CDbl(IIf(CBool(IsNumeric(lblRegEtapa(7).Text)), lblRegEtapa(7).Text, 0)) + 1), "#0")
                                    Else
                                        AtualizaMedidor(new_MCT_medidor_id, Desativado)
                                        AtualizaMedidorUnidadeConsumidora(new_MCT_medidor_id, new_medidor_unidade_consumidora_id, SubstituidoRetirado, "00000000000000", 0, "Atualizado pelo MelreLia")
                                        AtualizaMedicaoUnidadeConsumidora(grupoUc, IdUC, 0)
                                        lblRegEtapa(7).Text = VB6.Format((CDbl(IIf(CBool(IsNumeric(lblRegEtapa(7).Text)), lblRegEtapa(7).Text, 0)) + 1), "#0")
                                    End If
                                    ' The MelreLia meter is then reconnected after that. When old
                                    ' and new are the same meter, for example 55, it is first set
                                    ' to 7 and then back to 1, so it ends Ligado. The measurement
                                    ' ends as 55, and the counter rises by 2 for that row.
                                    AtualizaMedidor(old_MCT_medidor_id, Ligado)
                                    AtualizaMedidorUnidadeConsumidora(old_MCT_medidor_id, new_medidor_unidade_consumidora_id, Ligado, "00000000000000", 0, "Atualizado pelo MelreLia")
                                    AtualizaMedicaoUnidadeConsumidora(grupoUc, IdUC, old_MCT_medidor_id)
                                    lblRegEtapa(7).Text = VB6.Format((CDbl(IIf(CBool(IsNumeric(lblRegEtapa(7).Text)), lblRegEtapa(7).Text, 0)) + 1), "#0")
                                End If
                            End If

                        Next
                    End If

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " MOVIMENTO MEDIDORES ")

                Next
            End If
        Catch ex As Exception
            ' Err.Description holds the caught exception's message, and ex is kept as the inner
            ' exception for the caller.
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Etapa007" & "", ex)
        End Try

    End Sub
#End Region

#Region "Etapa #8"

    ''' <summary>
    ''' Copies the selected agreement or fee rows from MelreLia into the billing side, one
    ''' VerificaInsereConvenios call per row.
    ''' </summary>
    Private Sub Etapa008()
        Try

            Dim grupouc As String
            Dim idUc As Integer
            ' This is a Double because the codes filtered below are larger than the Integer
            ' maximum (2,147,483,647).
            Dim id_codigo As Double
            Dim descricao, referencia As String
            Dim valor As Double
            Dim dataInicio, dataTermino As Date
            Dim protocolo As Double
            Dim DataAtual As Date

            DataAtual = Date.Now

            Dim SQL As String = ""
            ' The comma join with the id_uc = uc.id condition acts as an inner join. Rows whose
            ' unit no longer exists are dropped.
            SQL &= "SELECT `uc`.`unid_id_fatwin`, `uc`.`id`, `uc`.`grupo`, `convenios_taxas_diversos`.* "
            SQL &= "  FROM " & gstrBDCMelreLia & ".`convenios_taxas_diversos`, "
            SQL &= "       " & gstrBDCMelreLia & ".`uc` "
            ' Only rows starting today or later are selected. Today's date is taken once into
            ' DataAtual, so the filter and every insert use the same date even if the run passes
            ' midnight.
            SQL &= " WHERE `convenios_taxas_diversos`.`data_inicio` >= '" & VB6.Format(DataAtual, "yyyy-MM-dd") & "' "
            SQL &= "   AND `convenios_taxas_diversos`.`id_uc` = `uc`.`id` "
            SQL &= "   AND `convenios_taxas_diversos`.`id_codigo` IN(9080000007,9080000008) "
            objAtualizaBancoDados.QUERY_NAME = SQL

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " CAPITAL SOCIAL ")


                For Each dr As DataRow In dt.Rows
                    grupouc = Trim$(CStr(IIf((IsDBNull(dr("grupo"))), "B", dr("grupo"))))
                    idUc = CInt(IIf((IsDBNull(dr("unid_id_fatwin"))), 0, dr("unid_id_fatwin")))
                    id_codigo = CDbl(IIf((IsDBNull(dr("id_codigo"))), 0, dr("id_codigo")))
                    descricao = Trim$(CStr(IIf((IsDBNull(dr("descricao"))), "", dr("descricao"))))
                    referencia = Trim$(CStr(IIf((IsDBNull(dr("referencia"))), "", dr("referencia"))))
                    valor = CDbl(IIf((IsDBNull(dr("valor"))), 0, dr("valor")))
                    ' Null dates become 1951-01-01, and CDate parses that string.
                    dataInicio = CDate(IIf((IsDBNull(dr("data_inicio"))), "1951-01-01", dr("data_inicio")))
                    dataTermino = CDate(IIf((IsDBNull(dr("data_termino"))), "1951-01-01", dr("data_termino")))
                    protocolo = CDbl(IIf((IsDBNull(dr("protocolo"))), 0, dr("protocolo")))

                    ' Receives the billing unit id (unid_id_fatwin), not the MelreLia uc.id,
                    ' together with DataAtual as the processing date.
                    VerificaInsereConvenios(idUc, grupouc, id_codigo, descricao, dataInicio, dataTermino, referencia, valor, DataAtual)

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " CAPITAL SOCIAL ")

                Next

            End If

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Etapa008" & "", ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Assembles a query of MelreLia consumers that have a consreg_fatwin value, with their
    ''' identity and voting-place data.
    ''' </summary>
    Private Sub Etapa009()
        Try
            Dim lNewC As Boolean
            Dim idUc As Double
            Dim grupoUC, descricao, referencia, historico As String
            Dim DataVencimento As Date
            Dim dblValor As Double
            Dim situacao, naturezaValor As Short
            Dim strProtocolo As String
            Dim dataVencimentoIni, dataVencimentoFin As Date
            Dim consumidor As Integer

            Dim SQL As String = ""


            SQL &= "SELECT " & vbCrLf
            SQL &= " `consumidor`.`consreg_fatwin` `consreg`, " & vbCrLf
            ' Each IFNULL takes the eleicao_local value when one exists and falls back to the
            ' consumidor column otherwise.
            SQL &= " IFNULL(`eleicao_local`.`nome_consumidor`, `consumidor`.`nome`) `nome_consumidor`, " & vbCrLf
            SQL &= " IFNULL(`eleicao_local`.`tipo_pessoa`,  `consumidor`.`tipo`) `tipo_pessoa`, " & vbCrLf
            SQL &= " IFNULL(`eleicao_local`.`cpf_cnpj`,  `consumidor`.`cpf_cnpj`) `cpf_cnpj`, " & vbCrLf
            SQL &= " IFNULL(`eleicao_local`.`rg`,  `consumidor`.`rg`) `rg`, " & vbCrLf
            SQL &= " IFNULL(`eleicao_local`.`data_nascimento`,  `consumidor`.`data_nascimento`) `data_nascimento`, " & vbCrLf
            SQL &= " IFNULL(`eleicao_local`.`matricula`,  `consumidor`.`matricula`) `matricula`, " & vbCrLf
            SQL &= " `eleicao_local`.`local_votacao`, " & vbCrLf
            SQL &= " `eleicao_local`.`descricao_local_votacao`, " & vbCrLf
            SQL &= " `eleicao_local`.`data_inclusao`, " & vbCrLf
            SQL &= " `eleicao_local`.`data_alteracao` " & vbCrLf
            SQL &= "  FROM " & gstrBDCMelreLia & ".`consumidor` " & vbCrLf
            ' The LEFT JOIN keeps consumers that have no eleicao_local row. For those consumers
            ' the voting-place columns come back null, and the IFNULL fields fall back to
            ' consumidor.
            SQL &= " LEFT JOIN " & gstrBDCMelreLia & ".`eleicao_local` ON(`eleicao_local`.`id_consumidor` = `consumidor`.`id`) " & vbCrLf
            SQL &= " WHERE `consumidor`.`consreg_fatwin` > 0 " & vbCrLf

        Catch ex As Exception
            ' Like the other steps, this wraps the caught exception with its message and keeps the
            ' original as the inner exception.
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: lNewC" & "", ex)
        End Try
    End Sub


End Class
