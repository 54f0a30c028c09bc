' Copies consumer data from an external database, whose name is held in gstrBDCMelreLia, into the
' matching local `consum` rows. Etapa002 reads the external consumers that carry a local
' registration number in consreg_fatwin and normalizes each field. It then loads the local row
' with that number and builds an UPDATE that holds only the columns whose external value differs
' and is not blank. chkLogradouro sets the scope: unchecked limits the read to consumers with
' qualifying service orders and also compares personal data, while checked reads every linked
' consumer but compares address fields only. MontaListaSql turns the sequence list typed by the
' user into the IN list used when filtering those service orders.
Imports dalmera.BLL
Imports dalmera.Util
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs one pass over the external consumers and updates the local rows. Each external row is
    ''' matched to local rows by consreg, and each local row gets at most one UPDATE. Progress is
    ''' reported through ProgressBar, lblPerc and lblInfo, and lblRegEtapa(1) counts the updated
    ''' rows. Any failure ends the whole pass at that row: updates already executed stay applied,
    ''' and the error is rethrown with the routine name.
    ''' </summary>
    Private Sub Etapa002()
        Try
            Dim vldtSistema As Date = moduleGlobal.BuscaDataBD
            Dim vlConsReg As Integer
            Dim vlConsRegConsum As Integer
            Dim strSQL As String

            Dim vlNomeConsumLC As String
            Dim vlTipoConsumLC As String
            Dim vlCgcConsumLC As String
            Dim vlRgConsumLC As String
            Dim vlInscConsumLC As String
            Dim vlEmailConsumLC As String
            Dim vlDddTelConsumLC As String
            Dim vlTelefoneConsumLC As String
            Dim vlDddFaxConsumLC As String
            Dim vlFaxConsumLC As String
            Dim vlDddCelConsumLC As String
            Dim vlCelConsumLC As String
            Dim vlObservation As String
            Dim vlNomePaiConsumLC As String
            Dim vlNomeMaeConsumLC As String
            Dim vlContaCorr As String
            Dim vlAgencia As String
            Dim vlIdBanco As Integer
            Dim vlDescricaoBanco As String
            Dim vlUFNascimento As String
            Dim vlProfissao As String
            Dim vlEstadoCivil As String
            Dim vlDtCadastro As Date
            Dim vlIdEndereco As Double
            Dim vlMatriculaConsumLC As Integer
            Dim vlIdEstadoCivilConsumLC As Integer
            Dim vlCodEnderConsumLC As String
            Dim vlUFConsumLC As String
            Dim vlCepConsumLC As String
            Dim vlCidadeConsumLC As String
            Dim vlDistritoConsumLC As String
            Dim vlBairroConsumLC As String
            Dim vlLogradouroConsumLC As String
            Dim vlNumeroConsumLC As String
            Dim vlComplementConsumLC As String
            Dim vlQuadraConsumLC As String
            Dim vlLoteConsumLC As String
            Dim vlDtNasctoConsumLC As Date

            Dim vlNome As String
            Dim vlCgc As String
            Dim vlRg As String
            Dim vlInsc As String
            Dim vlEmail As String
            Dim vlDddTel As String
            Dim vlTelefone As String
            Dim vlDddFax As String
            Dim vlFax As String
            Dim vlDddCel As String
            Dim vlCel As String
            Dim vlNomePai As String
            Dim vlNomeMae As String
            Dim vlMatricula As Integer
            Dim vlIdEstadoCivil As Integer
            Dim vlCodEnder As String
            Dim vlUF As String
            Dim vlCep As String
            Dim vlCidade As String
            Dim vlDistrito As String
            Dim vlBairro As String
            Dim vlLogradouro As String
            Dim vlNumero As String
            Dim vlComplement As String
            Dim vlQuadra As String
            Dim vlLote As String
            Dim vlDtNascto As Date
            Dim vlId As Integer

            ' Refresh repaints the label at once, so the message shows before the query below
            ' blocks the UI thread.
            lblInfo.Text = " Buscando todos consumidores no L.C. aguarde..."
            lblInfo.Refresh()

            strSQL = ""
            strSQL &= "SELECT " & vbNewLine
            strSQL &= "       `lc_c`.`id`, `lc_c`.`nome`, `lc_c`.`tipo`, `lc_c`.`cpf_cnpj`, `lc_c`.`rg`, `lc_c`.`ie`, `lc_c`.`email`, `lc_c`.`telefone`, `lc_c`.`celular`, `lc_c`.`fax`, `lc_c`.`observacao`, `lc_c`.`nome_pai`, `lc_c`.`nome_mae`, `lc_c`.`data_nascimento`, `lc_c`.`uf_nascimento`, `lc_c`.`matricula`, " & vbNewLine
            strSQL &= "       `lc_c`.`id_banco`, `lc_c`.`descricao_banco`, `lc_c`.`agencia`, `lc_c`.`conta_corrente`, `lc_c`.`profissao`, `lc_c`.`estado_civil`, `lc_c`.`data_cadastro`, `lc_c`.`consreg_fatwin`, " & vbNewLine
            strSQL &= "       `lc_c`.`id_endereco`, `lc_c`.`endereco`, `lc_c`.`numero`, `lc_c`.`complemento`, `lc_c`.`quadra`, `lc_c`.`lote`, `lc_c`.`bairro`, `lc_c`.`distrito`, `lc_c`.`municipio`, `lc_c`.`cep`, `lc_c`.`uf` " & vbNewLine
            ' The external table is qualified with the database name from gstrBDCMelreLia. The
            ' later `consum` queries carry no prefix, so they run against the connection's default
            ' database.
            strSQL &= "  FROM " & gstrBDCMelreLia & ".`consumidor` `lc_c` " & vbNewLine
            ' Only consumers already linked to a local registration number are read, because
            ' consreg_fatwin is the key used to find the local row.
            strSQL &= " WHERE (`lc_c`.`consreg_fatwin` > 0 AND `lc_c`.`consreg_fatwin` IS NOT NULL) " & vbNewLine
            ' When chkLogradouro is unchecked, only consumers that own at least one row in the
            ' external `os` table are kept.
            If chkLogradouro.CheckState = CheckState.Unchecked Then
                strSQL &= "   AND EXISTS(SELECT * " & vbNewLine
                strSQL &= "                FROM " & gstrBDCMelreLia & ".`os` `lc_o` " & vbNewLine
                strSQL &= "               WHERE `lc_o`.`id_consumidor` = `lc_c`.`id` " & vbNewLine
                ' A non-empty sequence list overrides the class and date filter; the two filters
                ' never apply together.
                If MontaListaSql(txtSequenciasOs.Text) <> "" Then
                    strSQL &= "                 AND `lc_o`.`sequencia_os` in(" & MontaListaSql(txtSequenciasOs.Text) & ") " & vbNewLine
                Else
                    ' Without a sequence list, only orders with that fixed commercial class whose
                    ' conclusion date falls within idteIni to idteFim qualify.
                    strSQL &= "				AND `lc_o`.`id_class_comercial` = '30.04'"
                    ' DATE() drops the time part and BETWEEN includes both ends, so an order
                    ' concluded at 17:30 on the idteFim day still counts.
                    strSQL &= "               AND (DATE(`lc_o`.`data_conclusao`) BETWEEN '" & VB6.Format(idteIni, "yyyy-MM-dd") & "' AND '" & VB6.Format(idteFim, "yyyy-MM-dd") & "') " & vbNewLine
                End If
                strSQL &= "             )"
            End If
            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " CONSUMIDORES ")
                For Each row As DataRow In dt.Rows
                    ' IIf evaluates both branches and returns Object, so the "0" default is
                    ' converted to Integer by implicit conversion.
                    vlId = IIf(IsDBNull(row("id")), "0", row("id"))
                    ' Names are upper-cased so they compare equal to the upper-cased local names,
                    ' and are cut to 85 characters.
                    vlNomeConsumLC = Strings.Left(Trim(UCase(IIf(IsDBNull(row("nome")), "", row("nome")))), 85)
                    vlTipoConsumLC = Trim(IIf(IsDBNull(row("tipo")), "F", row("tipo")))
                    vlCgcConsumLC = Str_Retira(Trim(IIf(IsDBNull(row("cpf_cnpj")), "", row("cpf_cnpj"))), ".-/", "")
                    vlRgConsumLC = Strings.Left(Trim(IIf(IsDBNull(row("rg")), "", row("rg"))), 25)
                    vlInscConsumLC = Strings.Left(Trim(IIf(IsDBNull(row("ie")), "", row("ie"))), 25)
                    vlEmailConsumLC = Strings.Left(Trim(IIf(IsDBNull(row("email")), "", row("email"))), 40)
                    vlTelefoneConsumLC = Trim(IIf(IsDBNull(row("telefone")), "", row("telefone")))
                    ' The DDD is the text up to and including the first ")". For "(11) 9876-5432",
                    ' InStr returns 4, Left gives "(11)" and Mid from 5 gives " 9876-5432". With
                    ' no ")", InStr returns 0, so the DDD is empty and the whole value stays as
                    ' the number.
                    vlDddTelConsumLC = Str_Retira(Strings.Left(vlTelefoneConsumLC, InStr(1, vlTelefoneConsumLC, ")")), "()", "")
                    ' The same split is repeated for celular and fax in the lines below, with the
                    ' same character set used for the local phone fields.
                    vlTelefoneConsumLC = Trim(Str_Retira(Mid(vlTelefoneConsumLC, InStr(1, vlTelefoneConsumLC, ")") + 1), "().-/", ""))
                    vlCelConsumLC = Trim(IIf(IsDBNull(row("celular")), "", row("celular")))
                    vlDddCelConsumLC = Str_Retira(Strings.Left(vlCelConsumLC, InStr(1, vlCelConsumLC, ")")), "()", "")
                    vlCelConsumLC = Trim(Str_Retira(Mid(vlCelConsumLC, InStr(1, vlCelConsumLC, ")") + 1), "().-/", ""))
                    vlFaxConsumLC = Trim(IIf(IsDBNull(row("fax")), "", row("fax")))
                    vlDddFaxConsumLC = Str_Retira(Strings.Left(vlFaxConsumLC, InStr(1, vlFaxConsumLC, ")")), "()", "")
                    vlFaxConsumLC = Trim(Str_Retira(Mid(vlFaxConsumLC, InStr(1, vlFaxConsumLC, ")") + 1), "().-/", ""))
                    vlObservation = Trim(IIf(IsDBNull(row("observacao")), "", row("observacao")))
                    vlNomePaiConsumLC = Strings.Left(Trim(UCase(IIf(IsDBNull(row("nome_pai")), "", row("nome_pai")))), 60)
                    vlNomeMaeConsumLC = Strings.Left(Trim(UCase(IIf(IsDBNull(row("nome_mae")), "", row("nome_mae")))), 60)
                    vlContaCorr = Trim(IIf(IsDBNull(row("conta_corrente")), "", row("conta_corrente")))
                    vlAgencia = Trim(IIf(IsDBNull(row("agencia")), "", row("agencia")))
                    vlIdBanco = IIf(IsDBNull(row("id_banco")), "0", row("id_banco"))
                    vlDescricaoBanco = Trim(IIf(IsDBNull(row("descricao_banco")), "", row("descricao_banco")))
                    vlDtNasctoConsumLC = IIf(IsDBNull(row("data_nascimento")), "1900-01-01", row("data_nascimento"))
                    vlUFNascimento = Trim(IIf(IsDBNull(row("uf_nascimento")), "", row("uf_nascimento")))
                    ' Keeping at most 9 characters lets the value fit in an Integer, whose maximum
                    ' has 10 digits. Non-numeric text would still fail the conversion.
                    vlMatriculaConsumLC = Strings.Left(IIf(IsDBNull(row("matricula")), "0", row("matricula")), 9)
                    vlProfissao = Trim(IIf(IsDBNull(row("profissao")), "", row("profissao")))
                    vlEstadoCivil = Trim(IIf(IsDBNull(row("estado_civil")), "", row("estado_civil")))
                    ' The text estado_civil is mapped to a numeric code, so it can be compared
                    ' with the local idestado_civil.
                    vlIdEstadoCivilConsumLC = ModuloGlobal.BuscaCodigoEstadoCivil(vlEstadoCivil)
                    vlDtCadastro = IIf(IsDBNull(row("data_cadastro")), "1900-01-01", row("data_cadastro"))
                    ' consreg_fatwin becomes the key for the local lookup and for every UPDATE and
                    ' audit call made for this row.
                    vlConsReg = IIf(IsDBNull(row("consreg_fatwin")), "0", row("consreg_fatwin"))

                    vlIdEndereco = CInt(IIf(IsDBNull(row("id_endereco")), "0", row("id_endereco")))
                    vlUFConsumLC = Trim(IIf(IsDBNull(row("uf")), "", row("uf")))
                    vlCepConsumLC = Str_Retira(Trim(IIf(IsDBNull(row("cep")), "", row("cep"))), ".-/", "")
                    vlCidadeConsumLC = Trim(IIf(IsDBNull(row("municipio")), "", row("municipio")))
                    vlDistritoConsumLC = Trim(IIf(IsDBNull(row("distrito")), "", row("distrito")))
                    vlBairroConsumLC = Trim(IIf(IsDBNull(row("bairro")), "", row("bairro")))
                    vlLogradouroConsumLC = Trim(IIf(IsDBNull(row("endereco")), "", row("endereco")))
                    vlNumeroConsumLC = Trim(IIf(IsDBNull(row("numero")), "", row("numero")))
                    vlComplementConsumLC = Trim(IIf(IsDBNull(row("complemento")), "", row("complemento")))
                    vlQuadraConsumLC = Trim(IIf(IsDBNull(row("quadra")), "", row("quadra")))
                    vlLoteConsumLC = Trim(IIf(IsDBNull(row("lote")), "", row("lote")))

                    strSQL = ""
                    strSQL &= "SELECT * "
                    strSQL &= "  FROM `consum` "
                    ' The key is numeric, so it is concatenated without quotes.
                    strSQL &= " WHERE `consreg` = " & vlConsReg & " "
                    objAtualizaBancoDados.QUERY_NAME = strSQL
                    dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    If dt1.Rows.Count > 0 Then
                        ' Every local row with this consreg is compared and updated on its own. If
                        ' no row matches, the external consumer is skipped without an update.
                        For Each row1 As DataRow In dt1.Rows
                            vlConsRegConsum = IIf(IsDBNull(row1("consreg")), "0", row1("consreg"))
                            vlNome = Trim(UCase(IIf(IsDBNull(row1("nome")), "", row1("nome"))))
                            vlCgc = Str_Retira(Trim(IIf(IsDBNull(row1("cgc")), "", row1("cgc"))), ".-/", "")
                            vlRg = Trim(IIf(IsDBNull(row1("rg")), "", row1("rg")))
                            vlInsc = Trim(IIf(IsDBNull(row1("insc")), "", row1("insc")))
                            vlEmail = Trim(IIf(IsDBNull(row1("email")), "", row1("email")))
                            ' Local phone parts get the same character removal as the external
                            ' ones; otherwise formatting alone would show up as a change.
                            vlDddTel = Str_Retira(Trim(IIf(IsDBNull(row1("dddtel")), "", row1("dddtel"))), "().-/", "")
                            vlTelefone = Str_Retira(Trim(IIf(IsDBNull(row1("telefone")), "", row1("telefone"))), "().-/", "")
                            vlDddCel = Str_Retira(Trim(IIf(IsDBNull(row1("dddcel")), "", row1("dddcel"))), "().-/", "")
                            vlCel = Str_Retira(Trim(IIf(IsDBNull(row1("cel")), "", row1("cel"))), "().-/", "")
                            vlDddFax = Str_Retira(Trim(IIf(IsDBNull(row1("dddfax")), "", row1("dddfax"))), "().-/", "")
                            vlFax = Str_Retira(Trim(IIf(IsDBNull(row1("fax")), "", row1("fax"))), "().-/", "")
                            vlNomePai = Trim(UCase(IIf(IsDBNull(row1("nomepai")), "", row1("nomepai"))))
                            vlNomeMae = Trim(UCase(IIf(IsDBNull(row1("nomemae")), "", row1("nomemae"))))
                            vlDtNascto = IIf(IsDBNull(row1("dt_nascto")), "1900-01-01", row1("dt_nascto"))
                            vlMatricula = IIf(IsDBNull(row1("matricula")), "0", row1("matricula"))
                            vlIdEstadoCivil = IIf(IsDBNull(row1("idestado_civil")), "0", row1("idestado_civil"))
                            vlCodEnder = Trim(IIf(IsDBNull(row1("codend")), "", row1("codend")))
                            vlUF = Trim(IIf(IsDBNull(row1("uf")), "", row1("uf")))
                            vlCep = Trim(IIf(IsDBNull(row1("cep")), "", row1("cep")))
                            vlCidade = Trim(IIf(IsDBNull(row1("cidade")), "", row1("cidade")))
                            vlDistrito = Trim(IIf(IsDBNull(row1("distrito")), "", row1("distrito")))
                            vlBairro = Trim(IIf(IsDBNull(row1("bairro")), "", row1("bairro")))
                            vlLogradouro = Trim(IIf(IsDBNull(row1("end")), "", row1("end")))
                            vlNumero = Trim(IIf(IsDBNull(row1("numero")), "", row1("numero")))
                            vlComplement = Trim(IIf(IsDBNull(row1("complement")), "", row1("complement")))
                            vlQuadra = Trim(IIf(IsDBNull(row1("quadra")), "", row1("quadra")))
                            vlLote = Trim(IIf(IsDBNull(row1("lote")), "", row1("lote")))

                            ' The SET list is rebuilt for each local row as a series of "column =
                            ' value, " fragments.
                            strSQL = ""
                            ' Personal data is compared only in the service-order mode. Address
                            ' columns below are compared in both modes.
                            If chkLogradouro.CheckState = CheckState.Unchecked Then
                                ' Each column follows the same rule: it is written only when the
                                ' values differ and the external value is present (non-empty, > 0
                                ' or not the 1900 date). A blank external value therefore never
                                ' erases local data.
                                If vlMatricula <> vlMatriculaConsumLC Then
                                    If vlMatriculaConsumLC > 0 Then strSQL &= "matricula   =  " & vlMatriculaConsumLC & ", "
                                End If
                                If vlNome <> vlNomeConsumLC Then
                                    If vlNomeConsumLC <> "" Then strSQL &= "nome        = '" & EscapaSql(vlNomeConsumLC) & "', "
                                End If
                                If vlCgc <> vlCgcConsumLC Then
                                    If vlCgcConsumLC <> "" Then strSQL &= "cgc         = '" & EscapaSql(vlCgcConsumLC) & "', "
                                End If
                                If vlInsc <> vlInscConsumLC Then
                                    If vlInscConsumLC <> "" Then strSQL &= "insc        = '" & EscapaSql(vlInscConsumLC) & "', "
                                End If
                                If vlRg <> vlRgConsumLC Then
                                    If vlRgConsumLC <> "" Then strSQL &= "rg          = '" & EscapaSql(vlRgConsumLC) & "', "
                                End If
                                If vlDddTel <> vlDddTelConsumLC Then
                                    If vlDddTelConsumLC <> "" Then strSQL &= "dddtel      = '" & EscapaSql(vlDddTelConsumLC) & "', "
                                End If
                                If vlTelefone <> vlTelefoneConsumLC Then
                                    If vlTelefoneConsumLC <> "" Then strSQL &= "telefone    = '" & EscapaSql(vlTelefoneConsumLC) & "', "
                                End If
                                If vlDddFax <> vlDddFaxConsumLC Then
                                    If vlDddFaxConsumLC <> "" Then strSQL &= "dddfax      = '" & EscapaSql(vlDddFaxConsumLC) & "', "
                                End If
                                If vlFax <> vlFaxConsumLC Then
                                    If vlFaxConsumLC <> "" Then strSQL &= "fax         = '" & EscapaSql(vlFaxConsumLC) & "', "
                                End If
                                If vlDddCel <> vlDddCelConsumLC Then
                                    If vlDddCelConsumLC <> "" Then strSQL &= "dddcel      = '" & EscapaSql(vlDddCelConsumLC) & "', "
                                End If
                                If vlCel <> vlCelConsumLC Then
                                    If vlCelConsumLC <> "" Then strSQL &= "cel         = '" & EscapaSql(vlCelConsumLC) & "', "
                                End If
                                If vlEmail <> vlEmailConsumLC Then
                                    If vlEmailConsumLC <> "" Then strSQL &= "email       = '" & EscapaSql(vlEmailConsumLC) & "', "
                                End If
                                If vlNomePai <> vlNomePaiConsumLC Then
                                    If vlNomePaiConsumLC <> "" Then strSQL &= "nomepai     = '" & EscapaSql(vlNomePaiConsumLC) & "', "
                                End If
                                If vlNomeMae <> vlNomeMaeConsumLC Then
                                    If vlNomeMaeConsumLC <> "" Then strSQL &= "nomemae     = '" & EscapaSql(vlNomeMaeConsumLC) & "', "
                                End If
                                If vlIdEstadoCivil <> vlIdEstadoCivilConsumLC Then
                                    If vlIdEstadoCivilConsumLC > 0 Then strSQL &= "idestado_civil  = " & vlIdEstadoCivilConsumLC & ", "
                                End If
                                If vlDtNascto <> vlDtNasctoConsumLC Then
                                    ' CDate gives 1 January 1900 in either day-first or
                                    ' month-first order, so the sentinel check does not depend on
                                    ' the locale.
                                    If vlDtNasctoConsumLC <> CDate("01/01/1900") Then strSQL &= "dt_nascto   = '" & VB6.Format(vlDtNasctoConsumLC, "yyyy-MM-dd") & "', "
                                End If
                            End If
                            ' Called once per local row, so each match triggers its own lookup for
                            ' the same vlIdEndereco.
                            vlCodEnderConsumLC = BuscaAtualizaCodEndereco(vlIdEndereco)
                            If vlCodEnder <> vlCodEnderConsumLC Then
                                If vlCodEnderConsumLC <> "" Then strSQL &= "codend     = '" & EscapaSql(vlCodEnderConsumLC) & "', "
                            End If
                            If vlUF <> vlUFConsumLC Then
                                If vlUFConsumLC <> "" Then strSQL &= "uf         = '" & EscapaSql(vlUFConsumLC) & "', "
                            End If
                            ' Example: local "01310100" and external "01310-100" compare equal
                            ' after the replace, so no update is made.
                            If vlCep <> Replace(Replace(vlCepConsumLC, "-", ""), ".", "") Then
                                If vlCepConsumLC <> "" Then strSQL &= "cep        = '" & EscapaSql(vlCepConsumLC) & "', "
                            End If
                            If vlCidade <> vlCidadeConsumLC Then
                                If vlCidadeConsumLC <> "" Then strSQL &= "cidade     = '" & EscapaSql(vlCidadeConsumLC) & "', "
                            End If
                            If vlDistrito <> vlDistritoConsumLC Then
                                If vlDistritoConsumLC <> "" Then strSQL &= "distrito   = '" & EscapaSql(vlDistritoConsumLC) & "', "
                            End If
                            If vlBairro <> vlBairroConsumLC Then
                                If vlBairroConsumLC <> "" Then strSQL &= "bairro     = '" & EscapaSql(vlBairroConsumLC) & "', "
                            End If
                            If vlLogradouro <> vlLogradouroConsumLC Then
                                If vlLogradouroConsumLC <> "" Then strSQL &= "end        = '" & EscapaSql(vlLogradouroConsumLC) & "', "
                            End If
                            If vlNumero <> vlNumeroConsumLC Then
                                If vlNumeroConsumLC <> "" Then strSQL &= "numero     = '" & EscapaSql(vlNumeroConsumLC) & "', "
                            End If
                            If vlComplement <> vlComplementConsumLC Then
                                If vlComplementConsumLC <> "" Then strSQL &= "complement = '" & EscapaSql(vlComplementConsumLC) & "', "
                            End If
                            If vlQuadra <> vlQuadraConsumLC Then
                                If vlQuadraConsumLC <> "" Then strSQL &= "quadra = '" & EscapaSql(vlQuadraConsumLC) & "', "
                            End If
                            If vlLote <> vlLoteConsumLC Then
                                If vlLoteConsumLC <> "" Then strSQL &= "lote = '" & EscapaSql(vlLoteConsumLC) & "', "
                            End If
                            ' Trim removes the trailing space and Left removes the trailing comma.
                            ' For example, "nome = 'X', uf = 'SP', " becomes "nome = 'X', uf =
                            ' 'SP'".
                            strSQL = Trim(strSQL)
                            If Trim(strSQL) <> "" Then
                                strSQL = Strings.Left(strSQL, Len(strSQL) - 1)
                                ' The consumer is recorded as "ORIGEM" before the UPDATE and as
                                ' "ALTERADO" after it. If the UPDATE throws, only the first record
                                ' exists.
                                InsereAuditoriaConsumidor(vlConsReg, "ORIGEM")
                                objExecAtualizaBancoDados.QUERY_NAME = "UPDATE `consum` SET " & strSQL & " WHERE `consreg` = " & vlConsReg & " "
                                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                ' Non-numeric label text counts as 0, so the counter starts at 1
                                ' on a fresh label.
                                lblRegEtapa(1).Text = VB6.Format(CDbl(IIf(IsNumeric(lblRegEtapa(1).Text), lblRegEtapa(1).Text, 0)) + 1, "#0")
                                InsereAuditoriaConsumidor(vlConsReg, "ALTERADO")
                            End If
                        Next row1
                    End If
                    ' Advances once per external row, matched or not, so the bar ends at the row
                    ' count.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " CONSUMIDORES ")
                Next row
            End If
        Catch e As Exception
            ' Err.Description carries the original message, the routine name is appended, and the
            ' original exception is kept as the inner exception.
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Etapa002" & "", e)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the body of an SQL IN list from comma-separated text. Blank items are dropped, pure
    ''' digits stay bare and anything else is escaped and quoted. For example, "12, 7A,,3" gives
    ''' 12,'7A',3. An empty or all-blank input gives "", which makes Etapa002 use the date filter
    ''' instead.
    ''' </summary>
    Private Function MontaListaSql(ByVal lista As String) As String
        Dim itens As New System.Collections.Generic.List(Of String)
        For Each item As String In Split(lista, ",")
            Dim valor As String = Trim(item)
            If valor = "" Then Continue For
            ' The pattern matches any value that contains at least one non-digit character, so
            ' "007" stays numeric while "7A" or "-5" is quoted.
            If valor Like "*[!0-9]*" Then
                itens.Add("'" & EscapaSql(valor) & "'")
            Else
                itens.Add(valor)
            End If
        Next
        Return String.Join(",", itens)
    End Function
End Class
