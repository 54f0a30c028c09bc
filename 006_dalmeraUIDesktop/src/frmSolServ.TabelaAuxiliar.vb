' Builds the auxiliary report tables for one service request by reading the request, the consumer
' unit and its neighbours, then writing flattened rows. The request is found by the protocol in
' lstrProto, and the unit by ilngUnidId together with the first letter of istrGrupo. The auxiliary
' tables are cleared before the new rows are written. The results land in AUX_REL_OS_ARREC, with
' one row for this workstation, and in AUX_REL_OS_CARGA, with one row per equipment item. Every
' value placed inside quotes in the SQL text passes through fEscapaSql first.
Imports MFlex
Imports AxMSFlexGridLib
Imports BarcodeLib
Imports System.Drawing.Printing
Imports System.Resources
Imports System.Reflection.Emit
Imports Microsoft.VisualBasic.Compatibility
Imports Facade.BLL
Imports Facade.Util
Imports Facade.ENTIDADE
Imports Facade.UI.Desktop.frmImportaBancoDados
Imports br.com.power.SuiteClient.Service
Imports AutoUpdaterDotNET

Partial Friend Class frmSolServ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The lookups feed one another in a fixed order: the unit's class code selects the activity
    ''' description, and the unit's route selects the neighbours. Values not found keep their
    ''' empty-string defaults and are still written to the report row. Most of the locals start as
    ''' "" for that reason.
    ''' </summary>
    Private Sub sCarregaTabelaAuxiliar()
        Dim strSQL As String
        Dim vDescrServ As String = ""
        Dim vFase As String = ""
        Dim vFaseLig As String = ""
        Dim vClas As String = ""
        Dim vTa As String = ""
        Dim vNomeAnt As String = ""
        Dim vMedAnt As String = ""
        Dim vNomePost As String = ""
        Dim vMedPost As String = ""
        Dim vPadrao As String = ""
        Dim vCodEqui As String = ""
        Dim vEqui As String = ""
        Dim vCarga As String = ""
        Dim vQtd As String = ""
        Dim vRota As String = ""
        Dim vNome As String = ""
        Dim vCpfCnpj As String = ""
        Dim vInscEst As String = ""
        Dim vEndereco As String = ""
        Dim vBairro As String = ""
        Dim vCidade As String = ""
        Dim vlciTelefone As String = ""
        Dim vlciTelDDD As String = ""
        Dim vlciCelular As String = ""
        Dim vlciCelDDD As String = ""
        Dim vMedidor As String = ""
        Dim vTipoMed As Integer
        Dim vInstal As String = ""
        Dim vLivro As String = ""
        Dim vServSol As String = ""
        Dim vAtividade As String = ""
        Dim vPtoRef As String = ""
        Dim lCidId As Integer
        Dim vZona As String = ""
        Dim vConta As String = ""
        Dim vSituac As String = ""
        Dim vSolicit As String = ""
        Dim lMeioId As Object
        Dim dtEntr As Object
        Dim vPrioridade As String = ""
        Dim vZonaSolic As String = ""
        Dim vZLC As String = ""
        Dim vDocSol As String = ""
        Dim vCodServSol As String = ""
        Dim vTpLig As String = ""
        Dim drCadAuxiliar As DataRow

        Dim lngRec As Integer = 0

        Try
            strSQL = ""
            ' The solserv columns read here feed the request-related fields of the report row,
            ' such as the address code, the requested service, the date and time, the priority and
            ' the requester's document.
            strSQL = strSQL & "SELECT `solserv`.`cod`, `solserv`.`descr_serv`, `solserv`.`telsol`, `solserv`.`padrao`,`solserv`.`ZLC`, "
            strSQL = strSQL & " `solserv`.`dddtelsol`, `solserv`.`celsol`, `solserv`.`dddcelsol` , `solserv`.`ponto_refer`,`solserv`.`nomesol`, "
            strSQL = strSQL & " `solserv`.`itensserv`, `solserv`.`data_soli`, `solserv`.`hora_soli` , `solserv`.`prioridade`,`solserv`.`zona_solic`, `solserv`.`docsol`"
            strSQL = strSQL & "  FROM `solserv` "
            ' Both the protocol and the machine name go inside double quotes in the SQL text, so
            ' fEscapaSql must escape embedded double quotes as well as single quotes.
            strSQL = strSQL & " WHERE `protocolo` = """ & fEscapaSql(lstrProto) & """ "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            With dt
                If .Rows.Count > 0 Then
                    For Each drCadAuxiliar In dt.Rows
                        ' A NULL column becomes the number 0, which turns into the text "0" when
                        ' stored in a String. If several solserv rows share the protocol, the last
                        ' row read overwrites the earlier ones.
                        lCidId = IIf(IsDBNull(drCadAuxiliar("cod")), 0, drCadAuxiliar("cod"))
                        vDescrServ = IIf(IsDBNull(drCadAuxiliar("descr_serv")), 0, drCadAuxiliar("descr_serv"))
                        vZLC = IIf(IsDBNull(drCadAuxiliar("ZLC")), 0, drCadAuxiliar("ZLC"))
                        ' ZLC is a fixed-width code that is split by position. For example,
                        ' "00112000012345" gives zona "001", livro "12" and conta "000012345". A
                        ' NULL ZLC becomes "0", which gives zona "0" and an empty livro and conta.
                        vZona = Mid(vZLC, 1, 3)
                        vLivro = Mid(vZLC, 4, 2)
                        vConta = Mid(vZLC, 6, 10)
                        vPtoRef = IIf(IsDBNull(drCadAuxiliar("ponto_refer")), 0, drCadAuxiliar("ponto_refer"))
                        vSolicit = IIf(IsDBNull(drCadAuxiliar("nomesol")), 0, drCadAuxiliar("nomesol"))
                        vCodServSol = IIf(IsDBNull(drCadAuxiliar("itensserv")), 0, drCadAuxiliar("itensserv"))
                        ' Only the first 10 characters of itensserv are used as the service code,
                        ' and pegaDescrServ turns that code into the service description stored as
                        ' servsol.
                        vCodServSol = Strings.Left(vCodServSol, 10)
                        vServSol = pegaDescrServ(vCodServSol)
                        dtEntr = IIf(IsDBNull(drCadAuxiliar("data_soli")), 0, drCadAuxiliar("data_soli"))
                        ' hora_soli is held as text so that VB6.Format can later render it as
                        ' hh:mm:ss in the insert.
                        lMeioId = IIf(IsDBNull(drCadAuxiliar("hora_soli")), 0, drCadAuxiliar("hora_soli"))
                        lMeioId = Convert.ToString(lMeioId)
                        vPrioridade = IIf(IsDBNull(drCadAuxiliar("prioridade")), 0, drCadAuxiliar("prioridade"))
                        vZonaSolic = IIf(IsDBNull(drCadAuxiliar("zona_solic")), 0, drCadAuxiliar("zona_solic"))
                        vDocSol = IIf(IsDBNull(drCadAuxiliar("docsol")), 0, drCadAuxiliar("docsol"))
                    Next
                Else
                    ' With no matching request, seq is written as 0, and the request fields keep
                    ' their empty defaults.
                    lCidId = 0
                End If
            End With

            ' Only this workstation's rows are removed from AUX_REL_OS_ARREC, because those rows
            ' are keyed by the computer name. The next two statements empty their tables
            ' completely.
            strSQL = "DELETE FROM `AUX_REL_OS_ARREC` WHERE `nm_usuario` = """ & fEscapaSql(My.Computer.Name) & """ "
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSQL = "DELETE FROM `AUX_REL_OS_CARGA`"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSQL = "DELETE FROM `AUX_REL_SOLSERV`"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            Dim vTxtCabec As String = ""
            Dim vTxtLinha As String = ""

            sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, vTxtCabec, vTxtLinha)

            strSQL = ""
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM `uc_faturamento` "
            ' ilngUnidId is concatenated without quotes. The group is matched only on its first
            ' character, taken from the uppercased istrGrupo.
            strSQL = strSQL & " WHERE `id` = " & ilngUnidId & " AND left(`grupo`,1) = '" & fEscapaSql(UCase(istrGrupo)) & "'"

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            With dt2
                If .Rows.Count > 0 Then
                    For Each drCadAuxiliar In .Rows
                        Dim vTmpRg As String = Trim(IIf(IsDBNull(drCadAuxiliar("rg")), "", drCadAuxiliar("rg")))
                        Dim vTmpInsc As String = Trim(IIf(IsDBNull(drCadAuxiliar("insc")), "", drCadAuxiliar("insc")))
                        ' The state registration falls back to the RG when insc is empty after
                        ' trimming. For example, insc "" with rg "1234" stores "1234" in ie.
                        vInscEst = IIf(Len(vTmpInsc) = 0, vTmpRg, vTmpInsc)
                        ' The route is zero-padded to eight digits, so "12345" becomes "00012345"
                        ' and NULL becomes "00000000". Once a unit row is read, vRota is therefore
                        ' never empty and the neighbour lookup runs.
                        vRota = VB6.Format(Trim(IIf(IsDBNull(drCadAuxiliar("rota")), "0", drCadAuxiliar("rota"))), "00000000")
                        vNome = Trim(IIf(IsDBNull(drCadAuxiliar("nome")), "", drCadAuxiliar("nome")))
                        vCpfCnpj = Trim(IIf(IsDBNull(drCadAuxiliar("cpf_cnpj")), "", drCadAuxiliar("cpf_cnpj")))
                        ' The address is not trimmed. Street "Rua A", number "10" and an empty
                        ' complement give "Rua A - 10 " with a trailing space.
                        vEndereco = IIf(IsDBNull(drCadAuxiliar("end")), "", drCadAuxiliar("end")) & " - " & IIf(IsDBNull(drCadAuxiliar("numero")), "", drCadAuxiliar("numero")) & " " & IIf(IsDBNull(drCadAuxiliar("complement")), "", drCadAuxiliar("complement"))
                        vBairro = Trim(IIf(IsDBNull(drCadAuxiliar("bairro")), "", drCadAuxiliar("bairro")))
                        vCidade = Trim(IIf(IsDBNull(drCadAuxiliar("cidade")), "", drCadAuxiliar("cidade")))
                        ' Group A takes the meter number from eletr and leaves faselig empty.
                        ' Every other group takes it from num and uses faselig, which defaults to
                        ' "ABCN" when NULL.
                        If UCase(istrGrupo) = "A" Then
                            vMedidor = Trim(IIf(IsDBNull(drCadAuxiliar("eletr")), "", drCadAuxiliar("eletr")))
                        Else
                            vMedidor = Trim(IIf(IsDBNull(drCadAuxiliar("num")), "", drCadAuxiliar("num")))
                            vFaseLig = Trim(IIf(IsDBNull(drCadAuxiliar("faselig")), "ABCN", drCadAuxiliar("faselig")))
                        End If
                        lngRec = IIf(IsDBNull(drCadAuxiliar("idmedidor")), 0, drCadAuxiliar("idmedidor"))
                        ' Each remaining NULL column falls back to a fixed default written as-is
                        ' into the report: "0000", 0, "M", "0", "01B1", "L" and "A".
                        vInstal = Trim(IIf(IsDBNull(drCadAuxiliar("instal")), "0000", drCadAuxiliar("instal")))
                        vTipoMed = IIf(IsDBNull(drCadAuxiliar("idtipo_medidor")), 0, drCadAuxiliar("idtipo_medidor"))
                        vFase = Trim(IIf(IsDBNull(drCadAuxiliar("fase")), "M", drCadAuxiliar("fase")))
                        vClas = Trim(IIf(IsDBNull(drCadAuxiliar("clas")), "0", drCadAuxiliar("clas")))
                        vTa = Trim(IIf(IsDBNull(drCadAuxiliar("ta")), "01B1", drCadAuxiliar("ta")))
                        vSituac = Trim(IIf(IsDBNull(drCadAuxiliar("situacao")), "L", drCadAuxiliar("situacao")))
                        vTpLig = Trim(IIf(IsDBNull(drCadAuxiliar("tp_ligacao")), "A", drCadAuxiliar("tp_ligacao")))
                    Next
                End If
            End With

            'Classe de Consumo

            strSQL = ""
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM `classe` "
            ' When no unit row was found, vClas is still "", so this lookup searches for an empty
            ' code.
            strSQL = strSQL & " WHERE `codigo` = """ & fEscapaSql(vClas) & """ "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            With dt3
                If .Rows.Count > 0 Then
                    For Each drCadAuxiliar In dt3.Rows
                        ' "Atividade não encontrada" is used only when a class row exists but its
                        ' description is NULL. With no class row, vAtividade stays "".
                        vAtividade = Trim(IIf(IsDBNull(drCadAuxiliar("descricao")), "Atividade não encontrada", drCadAuxiliar("descricao")))
                    Next
                End If
            End With

            'Pega Morador Anterior
            If vRota <> "" Then

            strSQL = ""
            ' The neighbour's meter always comes from the eletr column, aliased as medidor,
            ' whichever group is selected.
            strSQL = strSQL & "   SELECT `uc_faturamento`.`cons_id`, `uc_faturamento`.`id`, `uc_faturamento`.`zona`, `uc_faturamento`.`livro`, `uc_faturamento`.`conta`, `uc_faturamento`.`rota`, `uc_faturamento`.`nome`, "
            strSQL = strSQL & "          `uc_faturamento`.`eletr` AS `medidor` "
            strSQL = strSQL & "     FROM `uc_faturamento` "
            ' The neighbouring units are found by taking the last six digits of the route and
            ' subtracting or adding one, so "00012345" gives 12344 and 12346. This arithmetic
            ' converts the text to a number. When no unit row was read, vRota is still empty and
            ' the neighbour lookup is skipped.
            strSQL = strSQL & "    WHERE RIGHT(`uc_faturamento`.`rota`, 6) IN(" & Strings.Right(vRota, 6) - 1 & " , " & Strings.Right(vRota, 6) + 1 & ") AND left(Grupo,1) = '" & fEscapaSql(UCase(istrGrupo)) & "'"
            ' The sort compares text, which matches numeric order here because RIGHT(rota, 6) of
            ' an eight-digit padded route is always six digits.
            strSQL = strSQL & " ORDER BY RIGHT(`uc_faturamento`.`rota`, 6) ASC"

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt4 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' The query sorts by route, so the first row is stored as the previous neighbour and
            ' the second as the next. When only one neighbour exists, its route decides whether it
            ' goes into the previous or the next fields. Rows beyond the second are ignored.
            With dt4
                If .Rows.Count > 0 Then
                    Dim lCont As Integer = 1
                    For Each drCadAuxiliar In dt4.Rows
                        ' Val compares the routes as numbers, so "012344" is below "012345"
                        ' whatever their formatting.
                        If lCont = 1 AndAlso Val(Strings.Right(Convert.ToString(drCadAuxiliar("rota")), 6)) < Val(Strings.Right(vRota, 6)) Then
                            vNomeAnt = Trim(IIf(IsDBNull(drCadAuxiliar("nome")), "", drCadAuxiliar("nome")))
                            vMedAnt = Trim(IIf(IsDBNull(drCadAuxiliar("medidor")), "", drCadAuxiliar("medidor")))
                        ElseIf lCont <= 2 Then
                            vNomePost = Trim(IIf(IsDBNull(drCadAuxiliar("nome")), "", drCadAuxiliar("nome")))
                            vMedPost = Trim(IIf(IsDBNull(drCadAuxiliar("medidor")), "", drCadAuxiliar("medidor")))
                            ' Leaving the loop at this point keeps a third row from overwriting
                            ' the next-neighbour fields.
                            Exit For
                        End If
                        lCont = lCont + 1
                    Next
                End If
            End With
            End If

            'Quando vier da Baixa de servico . Tabela Auxiliar vai pegar atendente aqui

            strSQL = "INSERT INTO `AUX_REL_OS_ARREC` SET "
            ' INSERT ... SET writes a single row per call. Because the same computer name was
            ' deleted earlier, each run leaves this workstation exactly one row in
            ' AUX_REL_OS_ARREC.
            strSQL = strSQL & "            `nm_usuario`     = """ & fEscapaSql(My.Computer.Name) & """, "
            strSQL = strSQL & "            `protocolo`      = """ & fEscapaSql(lstrProto) & """, "
            strSQL = strSQL & "            `zona`           = """ & fEscapaSql(Trim(vZona)) & """, "
            strSQL = strSQL & "            `livro`          = """ & fEscapaSql(Trim(vLivro)) & """, "
            strSQL = strSQL & "            `conta`          = """ & fEscapaSql(Trim(vConta)) & """, "
            strSQL = strSQL & "            `rota`           = """ & fEscapaSql(vRota) & """, "
            strSQL = strSQL & "            `unid_id`        = """ & fEscapaSql(ilngUnidId) & """, "
            strSQL = strSQL & "            `nome`           = """ & fEscapaSql(vNome) & """, "
            strSQL = strSQL & "            `endereco`       = """ & fEscapaSql(vEndereco) & """, "
            strSQL = strSQL & "            `bairro`         = """ & fEscapaSql(vBairro) & """, "
            strSQL = strSQL & "            `cidade`         = """ & fEscapaSql(vCidade) & """, "
            ' The four phone fields are never assigned in this method, so they are stored as empty
            ' strings. The same holds for padrao further down.
            strSQL = strSQL & "            `telefone`       = """ & fEscapaSql(Trim(vlciTelefone)) & """, "
            strSQL = strSQL & "            `telefone_ddd`   = """ & fEscapaSql(Trim(vlciTelDDD)) & """, "
            strSQL = strSQL & "            `celular`        = """ & fEscapaSql(Trim(vlciCelular)) & """, "
            strSQL = strSQL & "            `celular_ddd`    = """ & fEscapaSql(Trim(vlciCelDDD)) & """, "
            strSQL = strSQL & "            `cpf`            = """ & fEscapaSql(vCpfCnpj) & ""","
            strSQL = strSQL & "            `ie`             = """ & fEscapaSql(vInscEst) & """, "
            strSQL = strSQL & "            `ponto_refer`    = """ & fEscapaSql(Trim(vPtoRef)) & """, "
            ' An empty meter number is written as "0" instead of "".
            strSQL = strSQL & "            `medidor`        = """ & fEscapaSql(IIf(vMedidor = "", 0, vMedidor)) & """, "
            ' Type 1 maps to "Eletromecânico", 11 to "Eletrônico", and any other value to "". The
            ' mapped text is a fixed literal, so it is inserted without escaping.
            strSQL = strSQL & "            `tipo_medidor`   = """ & IIf(vTipoMed = 1, "Eletromecânico", IIf(vTipoMed = 11, "Eletrônico", "")) & """, "
            strSQL = strSQL & "            `classe`         = """ & fEscapaSql(vClas) & """, "
            strSQL = strSQL & "            `ta`             = """ & fEscapaSql(vTa) & """, "
            strSQL = strSQL & "            `fase`           = """ & fEscapaSql(vFase) & """, "
            strSQL = strSQL & "            `faselig`        = """ & fEscapaSql(vFaseLig) & """, "
            strSQL = strSQL & "            `atividade`      = """ & fEscapaSql(vAtividade) & """, "
            strSQL = strSQL & "            `servsol`        = """ & fEscapaSql(Trim(vServSol)) & """, "
            strSQL = strSQL & "            `descr_serv`     = """ & fEscapaSql(Trim(vDescrServ)) & """, "
            strSQL = strSQL & "            `prioridade`     = """ & fEscapaSql(Trim(vPrioridade)) & """, "
            strSQL = strSQL & "            `zona_serv`      = """ & fEscapaSql(UCase(vZonaSolic)) & """, "
            ' The attendant is the uppercased NOME of vUsuario, not a value read from the request.
            strSQL = strSQL & "            `atendente`      = """ & fEscapaSql(UCase(vUsuario.NOME)) & """, "
            ' When data_soli was NULL, dtEntr holds 0, and that 0 is what gets formatted as the
            ' date here.
            strSQL = strSQL & "            `data_soli`      = """ & fEscapaSql(VB6.Format(Trim(dtEntr), "yyyy-MM-dd")) & """, "
            strSQL = strSQL & "            `hora_soli`      = """ & fEscapaSql(VB6.Format(Trim(lMeioId), "hh:mm:ss")) & """, "
            strSQL = strSQL & "            `nome_soli`      = """ & fEscapaSql(Trim(vSolicit)) & """, "
            strSQL = strSQL & "            `rg_soli`        = """ & fEscapaSql(Trim(vDocSol)) & """, "
            strSQL = strSQL & "            `situacao`       = """ & fEscapaSql(vSituac) & """, "
            strSQL = strSQL & "            `nomeant`        = """ & fEscapaSql(vNomeAnt) & """, "
            strSQL = strSQL & "            `medant`         = """ & fEscapaSql(vMedAnt) & """, "
            strSQL = strSQL & "            `nomepos`        = """ & fEscapaSql(vNomePost) & """, "
            strSQL = strSQL & "            `medpos`         = """ & fEscapaSql(vMedPost) & """, "
            strSQL = strSQL & "            `padrao`         = """ & fEscapaSql(Trim(vPadrao)) & """, "
            strSQL = strSQL & "            `tp_ligacao`     = """ & fEscapaSql(vTpLig) & """, "
            strSQL = strSQL & "            `instal`         = """ & fEscapaSql(vInstal) & """, "
            strSQL = strSQL & "            `idmedidor`      = """ & lngRec & """, "
            ' seq receives the solserv cod read into lCidId, or 0 when the request was not found.
            strSQL = strSQL & "            `seq`            = """ & lCidId & """ "

            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ''''''CARGA-EQUIPAMENTOS

            strSQL = ""
            strSQL = strSQL & "   SELECT B.COD_EQUIPAMENTO, B.EQUIPAMENTO, B.CARGA, A.QTD "
            strSQL = strSQL & "   FROM CARGAUNID A INNER JOIN CARGAEQUIP B ON(A.COD_EQUIPAMENTO = B.COD_EQUIPAMENTO) "
            ' Equipment rows are matched on both the unit id and the first letter of the group, in
            ' the same way as the unit lookup.
            strSQL = strSQL & "   WHERE A.UNID_ID = '" & fEscapaSql(ilngUnidId) & "' AND left(A.GRUPO,1) = '" & fEscapaSql(UCase(istrGrupo)) & "'"
            strSQL = strSQL & "   ORDER BY B.`COD_EQUIPAMENTO` ASC"

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt5 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            With dt5
                If .Rows.Count > 0 Then
                    For Each drCadAuxiliar In dt5.Rows

                        vEqui = Trim(IIf(IsDBNull(drCadAuxiliar("EQUIPAMENTO")), "", drCadAuxiliar("EQUIPAMENTO")))
                        vCodEqui = Trim(IIf(IsDBNull(drCadAuxiliar("COD_EQUIPAMENTO")), "", drCadAuxiliar("COD_EQUIPAMENTO")))
                        vCarga = Trim(IIf(IsDBNull(drCadAuxiliar("CARGA")), "", drCadAuxiliar("CARGA")))
                        vQtd = Trim(IIf(IsDBNull(drCadAuxiliar("QTD")), "", drCadAuxiliar("QTD")))

                        ' One insert runs per equipment row, in COD_EQUIPAMENTO order. The table
                        ' was emptied earlier, so it ends up holding only this unit's equipment.
                        strSQL = "INSERT INTO `AUX_REL_OS_CARGA` SET "
                        strSQL = strSQL & "            `CODEQUIPAMENTO`     = """ & fEscapaSql(vCodEqui) & """, "
                        strSQL = strSQL & "            `EQUIPAMENTO`        = """ & fEscapaSql(vEqui) & """, "
                        strSQL = strSQL & "            `CARGA`              = """ & fEscapaSql(vCarga) & """, "
                        strSQL = strSQL & "            `QTD`                = """ & fEscapaSql(vQtd) & """, "
                        strSQL = strSQL & "            `GRUPO`              = """ & fEscapaSql(UCase(istrGrupo)) & """, "
                        strSQL = strSQL & "            `UNID_ID`            = """ & fEscapaSql(ilngUnidId) & """ "

                        objExecAtualizaBancoDados.QUERY_NAME = strSQL
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    Next
                End If
            End With

        Catch ex As Exception
            ' Any exception stops the remaining steps. A failure after the deletes therefore
            ' leaves the auxiliary tables without this run's rows, and the only signal is the
            ' message box.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Backslashes are doubled first so that the backslashes added for quotes are not doubled
    ''' again. For example, a'b becomes a\'b and a"b becomes a\"b. Nothing becomes "".
    ''' </summary>
    Private Function fEscapaSql(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "\'").Replace("""", "\""")
    End Function

End Class
