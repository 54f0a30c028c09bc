Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The invoices (`nf`). The invoice lists join the unit (`uc_faturamento`, alias UC_FATURAMENTO), the
    ''' consumer (`consum`), the class (`classe`) and the invoice's PIX (`nfpix`) onto the nested entities of
    ''' entidadeNf; callers add their own conditions in TA as SQL text over the aliases FATURAS and UC_FATURAMENTO.
    ''' Fields that callers fill with SQL text (FLGST "'P','C'", GRUPO "'C'", AGENCIA " > ") are kept as text.
    ''' </summary>
    Public Class repositorioNf
        Inherits repositorioBase

        ''' <summary>The invoices of tabela (`nf` or `nftransicao`, alias FATURAS) joined with their unit, consumer, class and PIX (tabelaPix).</summary>
        Friend Shared Function Juncao(tabela As String, tabelaPix As String) As String
            Return " FROM `" & tabela & "` FATURAS" &
                " LEFT JOIN `uc_faturamento` UC_FATURAMENTO ON UC_FATURAMENTO.`zona` = FATURAS.`zona` AND UC_FATURAMENTO.`livro` = FATURAS.`livro` AND UC_FATURAMENTO.`conta` = FATURAS.`conta`" &
                " LEFT JOIN `consum` CONSUM ON CONSUM.`consreg` = FATURAS.`cons_id`" &
                " LEFT JOIN `classe` CLASSE ON CLASSE.`codigo` = FATURAS.`codclas`" &
                " LEFT JOIN `" & tabelaPix & "` NFPIX ON NFPIX.`numnf` = FATURAS.`numnf` AND NFPIX.`mesano` = FATURAS.`mesano`"
        End Function

        Friend Const OrdemNotas As String = " ORDER BY FATURAS.`rota`, UC_FATURAMENTO.`sequencia`, FATURAS.`numnf`"

        ''' <summary>The invoices of tabela with their unit, consumer, class and PIX that meet onde (SQL text over FATURAS and UC_FATURAMENTO).</summary>
        Friend Shared Function Notas(Of T As New)(tabela As String, tabelaPix As String, onde As String, Optional ordem As String = OrdemNotas, Optional parametros As Object = Nothing) As List(Of T)
            Return SelecionarJuncao(Of T)("SELECT FATURAS.*, UC_FATURAMENTO.*, CONSUM.*, CLASSE.*, NFPIX.*" & Juncao(tabela, tabelaPix) & " WHERE 1 = 1 " & onde & ordem, parametros)
        End Function

        Private Shared Function Notas(onde As String, Optional ordem As String = OrdemNotas, Optional parametros As Object = Nothing) As List(Of entidadeNf)
            Return Notas(Of entidadeNf)("nf", "nfpix", onde, ordem, parametros)
        End Function

        '''<summary>
        ''' The invoices that closing a route moves (frmFinalizarRota): the reference month MESANO_REF, the routes in ROTA
        ''' (SQL text "'0101','0102'"), the account ZONA, LIVRO, CONTA and GRUPO when not blank, MICRO_GERACAO 0 or 1 (2: all).
        ''' </summary>
        Friend Shared Function FiltroRota(obj As entidadeNf) As String
            Dim onde As String = " WHERE `mesano_ref` = @MESANO_REF"
            If Not String.IsNullOrWhiteSpace(obj.ROTA) Then onde &= " AND `rota` IN (" & obj.ROTA & ")"
            If Not String.IsNullOrWhiteSpace(obj.ZONA) Then onde &= " AND `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA"
            If Not String.IsNullOrWhiteSpace(obj.GRUPO) Then onde &= " AND `grupo` = @GRUPO"
            If obj.MICRO_GERACAO.HasValue AndAlso obj.MICRO_GERACAO.Value <> 2 Then onde &= " AND IFNULL(`micro_geracao`, 0) = @MICRO_GERACAO"
            Return onde
        End Function

        ''' <summary>
        ''' Own SQL whose columns come from several tables: the columns of each table named in the entity's nested
        ''' properties (entidadeUCFATURAMENTO: uc_faturamento, entidadeCONSUM: consum, entidadeCLASSE: classe,
        ''' entidadeNFPIX: nfpix or nftransicaopix, entidadeRESSARCIMENTONIVELTENSAO: ressarcimento_nivel_tensao, and the
        ''' service-line lookups, TabelaDe) fill that nested entity; the other columns fill the entity itself.
        ''' </summary>
        Public Shared Function SelecionarJuncao(Of T As New)(texto As String, Optional parametros As Object = Nothing) As List(Of T)
            Dim aninhadas As New Dictionary(Of String, PropertyInfo)(StringComparer.OrdinalIgnoreCase)
            For Each p In GetType(T).GetProperties()
                Dim tabela As String = TabelaDe(p.PropertyType)
                If tabela IsNot Nothing Then
                    For Each nome In tabela.Split("|"c) : aninhadas(nome) = p : Next
                End If
            Next
            Dim principal As New DataTable
            Dim partes As New Dictionary(Of PropertyInfo, DataTable)
            Dim destinos As New List(Of KeyValuePair(Of DataTable, Integer))
            SyncLock repositorioGlobal.Trava
                Using comando As New MySqlCommand(texto, repositorioGlobal.Conexao())
                    For Each c In CamposDefinidos(parametros)
                        comando.Parameters.AddWithValue("@" & c.Key, c.Value)
                    Next
                    Using leitor = comando.ExecuteReader()
                        Dim esquema = leitor.GetSchemaTable()
                        Dim colunas As New List(Of Tuple(Of DataTable, Integer, Integer))
                        For i = 0 To leitor.FieldCount - 1
                            Dim baseTabela As String = Convert.ToString(esquema.Rows(i)("BaseTableName"))
                            Dim alvo As DataTable = principal
                            If aninhadas.ContainsKey(baseTabela) Then
                                If Not partes.ContainsKey(aninhadas(baseTabela)) Then partes(aninhadas(baseTabela)) = New DataTable
                                alvo = partes(aninhadas(baseTabela))
                            End If
                            Dim nome As String = leitor.GetName(i)
                            If alvo.Columns.Contains(nome) Then Continue For
                            alvo.Columns.Add(nome, GetType(Object))
                            colunas.Add(Tuple.Create(alvo, i, alvo.Columns.Count - 1))
                        Next
                        Dim todas = New DataTable() {principal}.Concat(partes.Values).ToList()
                        While leitor.Read()
                            Dim linhas = todas.ToDictionary(Function(d) d, Function(d) d.NewRow())
                            For Each c In colunas
                                linhas(c.Item1)(c.Item3) = leitor.GetValue(c.Item2)
                            Next
                            For Each l In linhas : l.Key.Rows.Add(l.Value) : Next
                        End While
                    End Using
                End Using
            End SyncLock
            Dim lista = Mapear(Of T)(principal)
            For Each parte In partes
                Dim mapear = GetType(repositorioBase).GetMethod("Mapear").MakeGenericMethod(parte.Key.PropertyType)
                Dim itens = CType(mapear.Invoke(Nothing, New Object() {parte.Value}), IList)
                For i = 0 To lista.Count - 1
                    parte.Key.SetValue(lista(i), itens(i), Nothing)
                Next
            Next
            Return lista
        End Function

        Private Shared Function TabelaDe(tipo As Type) As String
            Select Case tipo.Name
                Case "entidadeUCFaturamento" : Return "uc_faturamento"
                Case "entidadeConsum" : Return "consum"
                Case "entidadeClasse" : Return "classe"
                Case "entidadeNfPix" : Return "nfpix|nftransicaopix"
                Case "entidadeRessarcimentoNivelTensao" : Return "ressarcimento_nivel_tensao"
                Case "entidadeUnidadeConsumidora" : Return "unidade_consumidora"
                Case "entidadeSituacao" : Return "situacao"
                Case "entidadeTipoPadraoMedicao" : Return "tipo_padrao_medicao"
                Case "entidadeProprietario" : Return "proprietario"
                Case "entidadeRamalFormacao" : Return "ramal_formacao"
                Case "entidadeRamalIsolacao" : Return "ramal_isolacao"
                Case "entidadeRamalMaterial" : Return "ramal_material"
                Case "entidadeRamalTensaoIsolacao" : Return "ramal_tensao_isolacao"
                Case "entidadeUC" : Return "uc"
                Case "entidadeLaudoTensao" : Return "laudo_tensao"
            End Select
            Return Nothing
        End Function

        ''' <summary>The set fields of obj: an unset DATAVENC (Date.MinValue) or NUMNF (0) left out, FLGST given as SQL text ("''") written as its value.</summary>
        Friend Shared Function Campos(obj As entidadeNf) As IDictionary(Of String, Object)
            Dim valores = CamposDefinidos(obj).ToDictionary(Function(c) c.Key, Function(c) c.Value)
            If obj.DATAVENC = Date.MinValue Then valores.Remove("DATAVENC")
            If obj.NUMNF = 0 Then valores.Remove("NUMNF")
            If valores.ContainsKey("FLGST") Then valores("FLGST") = Convert.ToString(valores("FLGST")).Trim("'"c)
            Return valores
        End Function

        ''' <summary>The filter of the selects by set fields: Campos less the fields left empty (callers clear ZONA, LIVRO, CONTA so as not to narrow the search).</summary>
        Friend Shared Function Filtro(obj As entidadeNf) As IDictionary(Of String, Object)
            Return Campos(obj).Where(Function(c) Not (TypeOf c.Value Is String AndAlso CStr(c.Value) = "")).ToDictionary(Function(c) c.Key, Function(c) c.Value)
        End Function

        ''' <summary>FLGST as callers give it: SQL text ("'P','C'", "''") or a plain value (" ").</summary>
        Private Shared Function Situacoes(flgst As String) As String
            If flgst IsNot Nothing AndAlso flgst.Contains("'") Then Return " IN (" & flgst & ")"
            Return " = @FLGST"
        End Function

        ' ---------------------------------------------------------------- rows of nf by the set fields

        Public Function [Select](obj As entidadeNf) As List(Of entidadeNf)
            Return Selecionar(Of entidadeNf)("nf", Filtro(obj), "ORDER BY `mesano_ref`, `numnf`")
        End Function

        ''' <summary>One row, one column: how many invoices match the set fields.</summary>
        Public Function SelectCount(obj As entidadeNf) As DataTable
            Return Contar("nf", Filtro(obj))
        End Function

        ''' <summary>How many invoices of the account are of the groups in GRUPO (SQL text: "'C'").</summary>
        Public Function SelectCount_1(obj As entidadeNf) As DataTable
            Return ConsultarTabela("SELECT COUNT(*) AS `total` FROM `nf` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `grupo` IN (" & obj.GRUPO & ")", obj)
        End Function

        ''' <summary>How many invoices the unit has for the reference month MESANO_REF.</summary>
        Public Function SelectCount_2(obj As entidadeNf) As DataTable
            Return Contar("nf", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.UNID_ID, obj.CONS_ID, obj.MESANO_REF})
        End Function

        ''' <summary>The invoices numbered NUMNF in the reference month MESANO_REF (no row: the number is free).</summary>
        Public Function SelectCount_4(obj As entidadeNf) As DataTable
            Return Numero("nf", obj)
        End Function

        Friend Shared Function Numero(tabela As String, obj As entidadeNf) As DataTable
            Return ConsultarTabela("SELECT `numnf` FROM `" & tabela & "` WHERE `numnf` = @NUMNF AND `mesano_ref` = @MESANO_REF", New With {obj.NUMNF, obj.MESANO_REF})
        End Function

        ''' <summary>Group A invoices of the reference month (TA: more conditions), with their unit.</summary>
        Public Function Select_2(obj As entidadeNf) As List(Of entidadeNf)
            Return Notas(" AND FATURAS.`grupo` = 'A' AND FATURAS.`mesano_ref` = @MESANO_REF " & obj.TA, parametros:=New With {obj.MESANO_REF})
        End Function

        ''' <summary>Group B invoices of the reference month (TA: more conditions), with their unit.</summary>
        Public Function Select_3(obj As entidadeNf) As List(Of entidadeNf)
            Return Notas(" AND FATURAS.`grupo` = 'B' AND FATURAS.`mesano_ref` = @MESANO_REF " & obj.TA, parametros:=New With {obj.MESANO_REF})
        End Function

        ''' <summary>The invoice NUMNF of the reference month MESANO_REF (the cancel screen).</summary>
        Public Function Select_4(obj As entidadeNf) As List(Of entidadeNf)
            Return Notas(" AND FATURAS.`numnf` = @NUMNF AND FATURAS.`mesano_ref` = @MESANO_REF ", parametros:=New With {obj.NUMNF, obj.MESANO_REF})
        End Function

        ''' <summary>The unit's invoices of the group up to the month AGRUPA (yyyyMM; 0: all), newest first, with their voltage-level refund.</summary>
        Public Function Select_5(obj As entidadeNf) As List(Of entidadeNf)
            Return SelecionarJuncao(Of entidadeNf)("SELECT FATURAS.*, RNT.* FROM `nf` FATURAS" &
                " LEFT JOIN `ressarcimento_nivel_tensao` RNT ON RNT.`nf_numnf` = FATURAS.`numnf` AND RNT.`nf_mesano` = FATURAS.`mesano`" &
                " WHERE FATURAS.`cons_id` = @CONS_ID AND FATURAS.`unid_id` = @UNID_ID AND FATURAS.`grupo` = @GRUPO" &
                " AND (IFNULL(@AGRUPA, 0) = 0 OR FATURAS.`mesano_ref` <= @AGRUPA) ORDER BY FATURAS.`mesano_ref` DESC",
                New With {obj.CONS_ID, obj.UNID_ID, obj.GRUPO, .AGRUPA = If(obj.AGRUPA, 0)})
        End Function

        ''' <summary>The unit's last 12 invoices not cancelled, newest first (highest, lowest and average consumption).</summary>
        Public Function Select_6(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `unid_id` = @UNID_ID AND `cons_id` = @CONS_ID AND IFNULL(`flgst`, '') <> 'C'" &
                                            " ORDER BY `mesano_ref` DESC LIMIT 12", New With {obj.UNID_ID, obj.CONS_ID})
        End Function

        ''' <summary>The account's last 12 invoices not cancelled, newest first, up to the month asked (ANOMES_FAT yyyyMM or MESANO MM/yyyy).</summary>
        Public Function Select_7(obj As entidadeNf) As List(Of entidadeNf)
            Dim ate As Integer? = If(IsNumeric(obj.ANOMES_FAT), CInt(obj.ANOMES_FAT), CType(Nothing, Integer?))
            If ate Is Nothing AndAlso Not String.IsNullOrEmpty(obj.MESANO) AndAlso obj.MESANO.Length >= 7 Then ate = CInt(obj.MESANO.Substring(3, 4) & obj.MESANO.Substring(0, 2))
            Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `cons_id` = @CONS_ID" &
                                            " AND `unid_id` = @UNID_ID AND IFNULL(`flgst`, '') <> 'C'" & If(ate.HasValue, " AND `mesano_ref` <= @ATE", "") &
                                            " ORDER BY `mesano_ref` DESC LIMIT 12", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.CONS_ID, obj.UNID_ID, .ATE = ate})
        End Function

        ''' <summary>The due dates of the month's invoices of the group; FATURA_COMPLEMENTAR is compared with the operator in AGENCIA (" = ", " > ").</summary>
        Public Function Select_8(obj As entidadeNf) As List(Of entidadeNf)
            Return DoMes(Of entidadeNf)("nf", "`datavenc`, `ta`", obj)
        End Function

        ''' <summary>The routes of the month's invoices of the group (AGENCIA: the operator for FATURA_COMPLEMENTAR).</summary>
        Public Function Select_23(obj As entidadeNf) As List(Of entidadeNf)
            Return DoMes(Of entidadeNf)("nf", "`rota`", obj)
        End Function

        ''' <summary>The distinct colunas of the month MESANO's invoices of the group whose FATURA_COMPLEMENTAR compares by the operator in AGENCIA.</summary>
        Friend Shared Function DoMes(Of T As New)(tabela As String, colunas As String, obj As entidadeNf) As List(Of T)
            Dim op = If(obj.AGENCIA, "=").Trim()
            If Not {"=", ">", "<", ">=", "<=", "<>"}.Contains(op) Then op = "="
            Return Consultar(Of T)("SELECT DISTINCT " & colunas & " FROM `" & tabela & "` WHERE `mesano` = @MESANO AND `grupo` = @GRUPO AND `fatura_complementar` " & op &
                                   " @FATURA_COMPLEMENTAR ORDER BY " & colunas, New With {obj.MESANO, obj.GRUPO, obj.FATURA_COMPLEMENTAR})
        End Function

        ''' <summary>The account's MESANO_REF last invoices billed before the billing month ANOMES_FAT, newest first (averages).</summary>
        Public Function Select_9(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `unid_id` = @UNID_ID" &
                                            " AND `cons_id` = @CONS_ID AND IFNULL(`flgst`, '') <> 'C' AND `anomes_fat` < @ANOMES_FAT" &
                                            " ORDER BY `mesano_ref` DESC LIMIT " & If(obj.MESANO_REF, 12),
                                            New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.UNID_ID, obj.CONS_ID, obj.ANOMES_FAT})
        End Function

        ''' <summary>The unit's last MESANO_REF invoices of the group not in FLGST; ITENSSERV comes back as the value of the item code given in it.</summary>
        Public Function Select_10(obj As entidadeNf) As List(Of entidadeNf)
            Dim lista = Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `grupo` = @GRUPO AND `unid_id` = @UNID_ID AND IFNULL(`flgst`, '') <> @FLGST" &
                                                 " ORDER BY `mesano_ref` DESC LIMIT " & If(obj.MESANO_REF, 3), New With {obj.GRUPO, obj.UNID_ID, obj.FLGST})
            For Each nf In lista
                nf.ITENSSERV = ValorItem(nf.ITENSSERV, obj.ITENSSERV)
            Next
            Return lista
        End Function

        ''' <summary>The value of the first item whose code starts with codigo in a text of items "code?value$ref;" ("0" when none).</summary>
        Friend Shared Function ValorItem(itens As String, codigo As String) As String
            For Each item In If(itens, "").Split(";"c)
                Dim partes = item.Trim().Split("?"c)
                If partes.Length > 1 AndAlso partes(0).StartsWith(codigo) Then Return partes(1).Split("$"c)(0).Trim()
            Next
            Return "0"
        End Function

        ''' <summary>The account's open invoices (FLGST: SQL text, "''").</summary>
        Public Function Select_11(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `cons_id` = @CONS_ID" &
                                            " AND `unid_id` = @UNID_ID AND IFNULL(`flgst`, '')" & Situacoes(obj.FLGST) & " ORDER BY `mesano_ref`", obj)
        End Function

        ''' <summary>The account's open invoices due before DATAVENC (FLGST: SQL text, "''").</summary>
        Public Function Select_12(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `cons_id` = @CONS_ID" &
                                            " AND `unid_id` = @UNID_ID AND IFNULL(`flgst`, '')" & Situacoes(obj.FLGST) & " AND `datavenc` < @DATAVENC ORDER BY `mesano_ref`", obj)
        End Function

        ''' <summary>The month's invoices of the group not cancelled, by account.</summary>
        Public Function Select_13(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `mesano_ref` = @MESANO_REF AND `grupo` = @GRUPO AND IFNULL(`flgst`, '') <> 'C'" &
                                            " ORDER BY `zona`, `livro`, `conta`", New With {obj.MESANO_REF, obj.GRUPO})
        End Function

        ''' <summary>The account's last 12 invoices up to the reference month, newest first.</summary>
        Public Function Select_14(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `grupo` = @GRUPO" &
                                            " AND `unid_id` = @UNID_ID AND `mesano_ref` <= @MESANO_REF AND IFNULL(`flgst`, '') <> 'C' ORDER BY `mesano_ref` DESC LIMIT 12",
                                            New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.GRUPO, obj.UNID_ID, obj.MESANO_REF})
        End Function

        ''' <summary>The invoices paid between DATAINICIAL and DATAFINAL, by bank and day.</summary>
        Public Function Select_15(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `flgst` = 'P' AND DATE(`datapag`) BETWEEN DATE(@DATAINICIAL) AND DATE(@DATAFINAL)" &
                                            " ORDER BY `banarrec`, `datapag`, `numnf`", New With {obj.DATAINICIAL, obj.DATAFINAL})
        End Function

        ''' <summary>The unit's invoice of the group for the billing month (its reverse reading); a DataTable of nf's columns.</summary>
        Public Function Select_17(obj As entidadeNf) As DataTable
            Return FaturaDoMes("nf", obj)
        End Function

        Friend Shared Function FaturaDoMes(tabela As String, obj As entidadeNf) As DataTable
            Return ConsultarTabela("SELECT * FROM `" & tabela & "` WHERE `fatura_complementar` = @FATURA_COMPLEMENTAR AND `grupo` = @GRUPO AND `cons_id` = @CONS_ID" &
                                   " AND `unid_id` = @UNID_ID AND `anomes_fat` = @ANOMES_FAT",
                                   New With {obj.FATURA_COMPLEMENTAR, obj.GRUPO, obj.CONS_ID, obj.UNID_ID, obj.ANOMES_FAT})
        End Function

        ''' <summary>The account's invoices whose FLGST equals the value given (" ": open).</summary>
        Public Function Select_18(obj As entidadeNf) As List(Of entidadeNf)
            Return Selecionar(Of entidadeNf)("nf", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.CONS_ID, obj.UNID_ID, obj.FLGST}, "ORDER BY `mesano_ref`")
        End Function

        ''' <summary>The account's final invoice of the month (FATURA_FINAL; FLGST: SQL text "'P','C'").</summary>
        Public Function Select_19_1(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `mesano` = @MESANO" &
                                            " AND `grupo` = @GRUPO AND `fatura_final` = @FATURA_FINAL AND `flgst`" & Situacoes(obj.FLGST) & " ORDER BY `numnf`", obj)
        End Function

        ''' <summary>The account's invoices of the month with FATURA_FINAL and FLGST (SQL text "'C'").</summary>
        Public Function Select_28(obj As entidadeNf) As List(Of entidadeNf)
            Return Select_19_1(obj)
        End Function

        ''' <summary>The invoice NUMNF of the month MESANO and the group.</summary>
        Public Function Select_20(obj As entidadeNf) As List(Of entidadeNf)
            Return Selecionar(Of entidadeNf)("nf", New With {obj.NUMNF, obj.MESANO, obj.GRUPO})
        End Function

        ''' <summary>The invoices that replaced the cancelled NUMNF of CANCELADA_MESANO.</summary>
        Public Function Select_21(obj As entidadeNf) As List(Of entidadeNf)
            Return Selecionar(Of entidadeNf)("nf", New With {obj.CANCELADA_NUMNF, obj.CANCELADA_MESANO}, "ORDER BY `numnf`")
        End Function

        ''' <summary>The invoices numbered NUMNF (a payment's own number), with their unit and consumer.</summary>
        Public Function Select_22(obj As entidadeNf) As List(Of entidadeNf)
            Return Notas(" AND FATURAS.`numnf` = @NUMNF ", " ORDER BY FATURAS.`mesano_ref` DESC", New With {obj.NUMNF})
        End Function

        ''' <summary>The invoice NUMNF of the month MESANO (a PIX payment), with its unit and consumer.</summary>
        Public Function Consulta_Nf_Arrecadacao_Automatica(obj As entidadeNf) As List(Of entidadeNf)
            Return Notas(" AND FATURAS.`numnf` = @NUMNF AND FATURAS.`mesano` = @MESANO ", " ORDER BY FATURAS.`numnf`", New With {obj.NUMNF, obj.MESANO})
        End Function

        ''' <summary>The invoices that replaced the cancelled invoice CANCELADA_NUMNF.</summary>
        Public Function Select_Nf_Cancelada(obj As entidadeNf) As List(Of entidadeNf)
            Return Notas(" AND FATURAS.`cancelada_numnf` = @CANCELADA_NUMNF ", " ORDER BY FATURAS.`numnf`", New With {obj.CANCELADA_NUMNF})
        End Function

        ''' <summary>The invoices paid on or after DATAPAG.</summary>
        Public Function Select_24(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `flgst` = 'P' AND `datapag` >= @DATAPAG ORDER BY `datapag`, `numnf`", New With {obj.DATAPAG})
        End Function

        ''' <summary>The unit's group B invoice header of the month (FATURA_FINAL; FLGMEDFAT the billing type), to reuse its number.</summary>
        Public Function Select_25(obj As entidadeNf) As List(Of entidadeNf)
            Return Selecionar(Of entidadeNf)("nf", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.MESANO, obj.CONS_ID, obj.UNID_ID, obj.GRUPO, obj.FATURA_FINAL})
        End Function

        ''' <summary>Column `difdias`: the days between the invoice's previous and current readings.</summary>
        Public Function Select_26(obj As entidadeNf) As DataTable
            Return DiferencaDias("nf", obj)
        End Function

        Friend Shared Function DiferencaDias(tabela As String, obj As entidadeNf) As DataTable
            Return ConsultarTabela("SELECT DATEDIFF(`dataleit`, `dataleitant`) AS `difdias` FROM `" & tabela & "` WHERE `numnf` = @NUMNF AND `mesano_ref` = @MESANO_REF",
                                   New With {obj.NUMNF, obj.MESANO_REF})
        End Function

        ''' <summary>The invoices cancelled (FLGST) between DATAINICIAL and DATAFINAL, with the unit's name.</summary>
        Public Function SelectOthersTables(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT FATURAS.*, UC_FATURAMENTO.`nome` AS `NOME` FROM `nf` FATURAS" &
                " LEFT JOIN `uc_faturamento` UC_FATURAMENTO ON UC_FATURAMENTO.`zona` = FATURAS.`zona` AND UC_FATURAMENTO.`livro` = FATURAS.`livro` AND UC_FATURAMENTO.`conta` = FATURAS.`conta`" &
                " WHERE FATURAS.`flgst` = @FLGST AND DATE(FATURAS.`datast`) BETWEEN DATE(@DATAINICIAL) AND DATE(@DATAFINAL) ORDER BY FATURAS.`datast`, FATURAS.`numnf`",
                New With {obj.FLGST, obj.DATAINICIAL, obj.DATAFINAL})
        End Function

        ''' <summary>The account's invoices of the group (the register locks the unit's keys when there is one).</summary>
        Public Function SelectOthersTables_1(obj As entidadeNf) As List(Of entidadeNf)
            Return Selecionar(Of entidadeNf)("nf", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.GRUPO}, "LIMIT 1")
        End Function

        ''' <summary>
        ''' The closing report's invoices: the months MESANOINI..MESANOFIM (yyyyMM), the group, the routes ROTAINI..ROTAFIM,
        ''' REGIAO ("" all), FATURA_COMPLEMENTAR, the micro-generation flags when set, and FLGMEDFAT as SQL text (a reading-date condition).
        ''' </summary>
        Public Function SelectOthersTables_2(obj As entidadeNf) As List(Of entidadeNf)
            Return Fechamento(Of entidadeNf)("nf", "nfpix", obj)
        End Function

        Friend Shared Function Fechamento(Of T As New)(tabela As String, tabelaPix As String, obj As entidadeNf) As List(Of T)
            Dim onde As String = " AND FATURAS.`mesano_ref` BETWEEN @MESANOINI AND @MESANOFIM AND FATURAS.`fatura_complementar` = @FATURA_COMPLEMENTAR"
            If Not String.IsNullOrEmpty(obj.GRUPO) Then onde &= " AND FATURAS.`grupo` = @GRUPO"
            If obj.ROTAINI.HasValue AndAlso obj.ROTAFIM.HasValue Then onde &= " AND CAST(FATURAS.`rota` AS UNSIGNED) BETWEEN @ROTAINI AND @ROTAFIM"
            If Not String.IsNullOrWhiteSpace(obj.REGIAO) Then onde &= " AND UC_FATURAMENTO.`regiao` = @REGIAO"
            If obj.MICRO_GERACAO.HasValue Then onde &= " AND IFNULL(FATURAS.`micro_geracao`, 0) = @MICRO_GERACAO"
            If obj.MICRO_GERACAO_DISTRIBUIDA.HasValue Then onde &= " AND IFNULL(FATURAS.`micro_geracao_distribuida`, 0) = @MICRO_GERACAO_DISTRIBUIDA"
            If obj.MICRO_GERACAO_CONVENIO_SEFAZ.HasValue Then onde &= " AND IFNULL(FATURAS.`micro_geracao_convenio_sefaz`, 0) = @MICRO_GERACAO_CONVENIO_SEFAZ"
            Return Notas(Of T)(tabela, tabelaPix, onde & " " & obj.FLGMEDFAT, " ORDER BY FATURAS.`mesano_ref`, FATURAS.`rota`, FATURAS.`numnf`", obj)
        End Function

        ''' <summary>The route books (the first four digits of the routes) of the invoices, in CADERNO.</summary>
        Public Function SelectOthersTables_4(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT DISTINCT LEFT(`rota`, 4) AS `CADERNO` FROM `nf` WHERE IFNULL(`rota`, '') <> '' ORDER BY 1")
        End Function

        ''' <summary>The route prefixes (first two digits) of the invoices of the months MESANOINI..MESANOFIM, in ROTA_QUATRO.</summary>
        Public Function SelectOthersTables_5(obj As entidadeNf) As List(Of entidadeNf)
            Return Consultar(Of entidadeNf)("SELECT DISTINCT LEFT(`rota`, 2) AS `ROTA_QUATRO` FROM `nf` WHERE IFNULL(`rota`, '') <> ''" &
                                            If(obj.MESANOINI Is Nothing, "", " AND `mesano_ref` BETWEEN @MESANOINI AND @MESANOFIM") & " ORDER BY 1",
                                            New With {obj.MESANOINI, obj.MESANOFIM})
        End Function

        ''' <summary>The reading dates of the invoices of the months MESANOINI..MESANOFIM.</summary>
        Public Function SelectOthersTables_6(obj As entidadeNf) As List(Of entidadeNf)
            Return DatasLeitura(Of entidadeNf)("nf", obj)
        End Function

        Friend Shared Function DatasLeitura(Of T As New)(tabela As String, obj As entidadeNf) As List(Of T)
            Return Consultar(Of T)("SELECT DISTINCT `dataleit` FROM `" & tabela & "` WHERE `mesano_ref` BETWEEN @MESANOINI AND @MESANOFIM AND `dataleit` IS NOT NULL ORDER BY `dataleit`",
                                   New With {obj.MESANOINI, obj.MESANOFIM})
        End Function

        ''' <summary>Invoices (group A callers) with unit, consumer, class and PIX; TA holds the conditions.</summary>
        Public Function SelectOthersTables_7(obj As entidadeNf) As List(Of entidadeNf)
            Return Notas(obj.TA, OrdemApos(obj.TA))
        End Function

        ''' <summary>Invoices (group B callers) with unit, consumer, class and PIX; TA holds the conditions.</summary>
        Public Function SelectOthersTables_8(obj As entidadeNf) As List(Of entidadeNf)
            Return Notas(obj.TA, OrdemApos(obj.TA))
        End Function

        ''' <summary>The invoices after a number (the publishing service's "FATURAS.NUMNF > " the last one sent) in number order, whose last is the next start; the others in route order (the prints).</summary>
        Private Shared Function OrdemApos(onde As String) As String
            Return If(InStr(onde, "FATURAS.NUMNF > ") > 0, " ORDER BY FATURAS.`numnf`", OrdemNotas)
        End Function

        ''' <summary>Paid (FLGST) invoices, between DATAINICIAL and DATAFINAL when set; MICRO_GERACAO 1: micro-generators only (MICRO_GERACAO_CONVENIO_SEFAZ when set).</summary>
        Public Function SelectOthersTables_9(obj As entidadeNf) As List(Of entidadeNf)
            Dim onde As String = " AND FATURAS.`flgst` = @FLGST"
            If obj.DATAINICIAL IsNot Nothing Then onde &= " AND DATE(FATURAS.`datapag`) BETWEEN DATE(@DATAINICIAL) AND DATE(@DATAFINAL)"
            If obj.MICRO_GERACAO = 1 Then onde &= " AND (FATURAS.`micro_geracao` = 1 OR FATURAS.`micro_geracao_distribuida` = 1)"
            If obj.MICRO_GERACAO = 1 AndAlso obj.MICRO_GERACAO_CONVENIO_SEFAZ.HasValue Then onde &= " AND IFNULL(FATURAS.`micro_geracao_convenio_sefaz`, 0) = @MICRO_GERACAO_CONVENIO_SEFAZ"
            Return Notas(onde, " ORDER BY FATURAS.`datapag`, FATURAS.`numnf`", New With {obj.FLGST, obj.DATAINICIAL, obj.DATAFINAL, obj.MICRO_GERACAO_CONVENIO_SEFAZ})
        End Function

        ''' <summary>Columns CONSUMIDOR_EMAIL, CONSUMIDOR_NOME, FATURAS_MESANO, FATURAS_ROTA of the invoice NUMNF of MESANO.</summary>
        Public Function SelectOthersTables_12(obj As entidadeNf) As DataTable
            Return Contribuinte("nf", obj)
        End Function

        Friend Shared Function Contribuinte(tabela As String, obj As entidadeNf) As DataTable
            Return ConsultarTabela("SELECT CONSUM.`email` AS `CONSUMIDOR_EMAIL`, CONSUM.`nome` AS `CONSUMIDOR_NOME`, FATURAS.`mesano` AS `FATURAS_MESANO`," &
                                   " FATURAS.`rota` AS `FATURAS_ROTA` FROM `" & tabela & "` FATURAS LEFT JOIN `consum` CONSUM ON CONSUM.`consreg` = FATURAS.`cons_id`" &
                                   " WHERE FATURAS.`numnf` = @NUMNF AND FATURAS.`mesano` = @MESANO", New With {obj.NUMNF, obj.MESANO})
        End Function

        Private Shared Function Pagas(obj As entidadeNf, condicao As String) As DataTable
            Return ConsultarTabela("SELECT FATURAS.`numnf` AS `NUMNF`, FATURAS.`mesano` AS `MESANO`, FATURAS.`zona` AS `ZONA`, FATURAS.`livro` AS `LIVRO`," &
                " FATURAS.`conta` AS `CONTA`, UC_FATURAMENTO.`nome` AS `NOME`, FATURAS.`datavenc` AS `DATAVENC`, FATURAS.`datapag` AS `DATAPAG`," &
                " FATURAS.`valortot` AS `VALORTOT`, FATURAS.`valorliq` AS `VALORLIQ`, FATURAS.`banarrec` AS `BANARREC`, FATURAS.`banident` AS `BANIDENT`" &
                Juncao("nf", "nfpix") & " WHERE FATURAS.`flgst` = @FLGST AND FATURAS.`banarrec` = @BANARREC AND FATURAS.`datapag` BETWEEN @DATAINICIAL AND @DATAFINAL " &
                condicao & " ORDER BY FATURAS.`datapag`, FATURAS.`numnf`", New With {obj.FLGST, obj.BANARREC, obj.DATAINICIAL, obj.DATAFINAL})
        End Function

        ''' <summary>The bank's invoices paid in the period (the paid-invoices report).</summary>
        Public Function SelectOthersTables_13(obj As entidadeNf) As DataTable
            Return Pagas(obj, "")
        End Function

        ''' <summary>The bank's invoices paid in the period that carry a refund or charge agreement.</summary>
        Public Function SelectOthersTables_14(obj As entidadeNf) As DataTable
            Return Pagas(obj, " AND EXISTS (SELECT 1 FROM `convenios` CV WHERE CV.`numnf_gerou` = FATURAS.`numnf`)")
        End Function

        ''' <summary>The bank's invoices paid in the period by PIX.</summary>
        Public Function SelectOthersTables_17(obj As entidadeNf) As DataTable
            Return Pagas(obj, " AND NFPIX.`typescope` = 'pix'")
        End Function

        ''' <summary>The bank's invoices paid in the period by barcode (no PIX charge).</summary>
        Public Function SelectOthersTables_18(obj As entidadeNf) As DataTable
            Return Pagas(obj, " AND IFNULL(NFPIX.`typescope`, '') <> 'pix'")
        End Function

        ''' <summary>NF3e export of group B: invoices with their unit; TA holds the conditions.</summary>
        Public Function SelectOthersTables_15(obj As entidadeNf) As List(Of entidadeNf)
            Return Notas(obj.TA)
        End Function

        ''' <summary>NF3e export of group A: invoices with their unit; TA holds the conditions.</summary>
        Public Function SelectOthersTables_16(obj As entidadeNf) As List(Of entidadeNf)
            Return Notas(obj.TA)
        End Function

        ' ---------------------------------------------------------------- writes

        Public Sub Insert(obj As entidadeNf)
            Inserir("nf", Campos(obj))
        End Sub

        ''' <summary>Closing routes: the transition invoices of the filter (FiltroRota) copied into `nf`.</summary>
        Public Sub Insert_2(obj As entidadeNf)
            Executar("INSERT INTO `nf` SELECT * FROM `nftransicao`" & FiltroRota(obj), obj)
        End Sub

        ''' <summary>Closing routes: the rebilled transition invoices (CANCELADA_NUMNF set) of the filter copied into `nf`.</summary>
        Public Sub Insert_Refaturadas(obj As entidadeNf)
            Executar("INSERT INTO `nf` SELECT * FROM `nftransicao`" & FiltroRota(obj) &
                     " AND IFNULL(`cancelada_numnf`, 0) > 0", obj)
        End Sub

        ''' <summary>A group B invoice header (the billing analysis).</summary>
        Public Sub Insert_3(obj As entidadeNf)
            Inserir("nf", Campos(obj))
        End Sub

        ''' <summary>The cancel: FLGST, DATAST, MOTIVOCANC, ANOMES_CANCELAMENTO of the invoice NUMNF of MESANO_REF.</summary>
        Public Sub Update(obj As entidadeNf)
            Executar("UPDATE `nf` SET `flgst` = @FLGST, `datast` = @DATAST, `motivocanc` = @MOTIVOCANC, `anomes_cancelamento` = @ANOMES_CANCELAMENTO" &
                     " WHERE `numnf` = @NUMNF AND `mesano_ref` = @MESANO_REF",
                     New With {obj.FLGST, obj.DATAST, obj.MOTIVOCANC, obj.ANOMES_CANCELAMENTO, obj.NUMNF, obj.MESANO_REF})
        End Sub

        ''' <summary>The header found by Select_25, rewritten: every field set, for the invoice NUMNF of MESANO_REF.</summary>
        Public Sub Update_1(obj As entidadeNf)
            Atualizar("nf", Campos(obj), "NUMNF", "MESANO_REF")
        End Sub

        ''' <summary>The billed values: items, amounts, status, days and barcode of the invoice NUMNF of MESANO_REF.</summary>
        Public Sub Update_2(obj As entidadeNf)
            GravarFaturados("nf", obj)
        End Sub

        Friend Shared Sub GravarFaturados(tabela As String, obj As entidadeNf)
            Executar("UPDATE `" & tabela & "` SET `itensserv` = @ITENSSERV, `itensimp` = @ITENSIMP, `valortot` = @VALORTOT, `valorliq` = @VALORLIQ, `flgst` = @FLGST," &
                     " `dias` = @DIAS, `codbarra` = @CODBARRA, `dvcodbarra` = @DVCODBARRA, `codhash` = @CODHASH, `codbarra_imagem` = @CODBARRA_IMAGEM" &
                     " WHERE `numnf` = @NUMNF AND `mesano_ref` = @MESANO_REF",
                     New With {obj.ITENSSERV, obj.ITENSIMP, obj.VALORTOT, obj.VALORLIQ, obj.FLGST, obj.DIAS, obj.CODBARRA, obj.DVCODBARRA, obj.CODHASH,
                               obj.CODBARRA_IMAGEM, obj.NUMNF, obj.MESANO_REF})
        End Sub

        ''' <summary>The payment: DATAPAG, FLGST, BANARREC, BANIDENT of the invoice NUMNF of MESANO.</summary>
        Public Sub Update_3(obj As entidadeNf)
            Executar("UPDATE `nf` SET `datapag` = @DATAPAG, `flgst` = @FLGST, `banarrec` = @BANARREC, `banident` = @BANIDENT WHERE `numnf` = @NUMNF AND `mesano` = @MESANO",
                     New With {obj.DATAPAG, obj.FLGST, obj.BANARREC, obj.BANIDENT, obj.NUMNF, obj.MESANO})
        End Sub

        Public Sub Update_CodHash(obj As entidadeNf)
            Executar("UPDATE `nf` SET `codhash` = @CODHASH WHERE `numnf` = @NUMNF AND `mesano_ref` = @MESANO_REF", New With {obj.CODHASH, obj.NUMNF, obj.MESANO_REF})
        End Sub

        Public Sub Update_CodBarras(obj As entidadeNf)
            GravarCodBarras("nf", obj)
        End Sub

        Friend Shared Sub GravarCodBarras(tabela As String, obj As entidadeNf)
            Executar("UPDATE `" & tabela & "` SET `codbarra` = @CODBARRA, `dvcodbarra` = @DVCODBARRA, `codbarra_imagem` = @CODBARRA_IMAGEM WHERE `numnf` = @NUMNF AND `mesano_ref` = @MESANO_REF",
                     New With {obj.CODBARRA, obj.DVCODBARRA, obj.CODBARRA_IMAGEM, obj.NUMNF, obj.MESANO_REF})
        End Sub

        ''' <summary>The bank's barcode and payment line of the invoice NUMNF of MESANO and GRUPO.</summary>
        Public Sub Update_CodBarrasPix(obj As entidadeNf)
            Executar("UPDATE `nf` SET `codbarra_imagem` = @CODBARRA_IMAGEM, `codbarra` = @CODBARRA WHERE `numnf` = @NUMNF AND `mesano` = @MESANO AND `grupo` = @GRUPO",
                     New With {obj.CODBARRA_IMAGEM, obj.CODBARRA, obj.NUMNF, obj.MESANO, obj.GRUPO})
        End Sub

        ' ---------------------------------------------------------------- item rows of an issued invoice

        ''' <summary>Group A: the item rows of the invoice NUMNF of MESANO_REF into `temp_item_fatura`.</summary>
        Public Sub Execute(obj As entidadeNf)
            GravarItens(obj, "temp_item_fatura")
        End Sub

        ''' <summary>Group B: the item rows into `temp_item_fatura_b`.</summary>
        Public Sub Execute_1(obj As entidadeNf)
            GravarItens(obj, "temp_item_fatura_b")
        End Sub

        Public Sub Execute_A_NF3e(obj As entidadeNf)
            GravarItens(obj, "temp_item_fatura_a_nf3e")
        End Sub

        Public Sub Execute_B_NF3e(obj As entidadeNf)
            GravarItens(obj, "temp_item_fatura_b_nf3e")
        End Sub

        ''' <summary>The invoice NUMNF of the reference month MESANO_REF (yyyyMM, or MM/yyyy as some callers give it): its items into tabela.</summary>
        Private Shared Sub GravarItens(obj As entidadeNf, tabela As String)
            Dim nota = Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `numnf` = @NUMNF AND (`mesano_ref` = @REF OR `mesano` = @REF) ORDER BY `mesano_ref` DESC LIMIT 1",
                                                New With {obj.NUMNF, .REF = Convert.ToString(obj.MESANO_REF)}).FirstOrDefault()
            If nota IsNot Nothing Then GravarItens(tabela, nota.NUMNF, nota.MESANO, If(obj.ANOMES_FAT, nota.ANOMES_FAT), nota.ITENSSERV)
        End Sub

        ''' <summary>
        ''' One row of tabela a service item of itens ("code?value$reference;"): numnf, mesano, anomes_fat, codigo_item,
        ''' valor_item, referencia.
        ''' </summary>
        Friend Shared Sub GravarItens(tabela As String, numnf As Double?, mesano As String, anomesFat As Object, itens As String)
            For Each item In If(itens, "").Split(";"c)
                Dim partes = item.Trim().Split("?"c)
                If partes.Length < 2 OrElse partes(0).Trim() = "" Then Continue For
                Dim valorRef = partes(1).Split("$"c)
                Executar("INSERT INTO `" & tabela & "` SET `numnf` = @NUMNF, `mesano` = @MESANO, `anomes_fat` = @ANOMES_FAT, `codigo_item` = @CODIGO, `valor_item` = @VALOR, `referencia` = @REF",
                         New With {.NUMNF = numnf, .MESANO = mesano, .ANOMES_FAT = anomesFat, .CODIGO = partes(0).Trim(),
                                   .VALOR = Val(valorRef(0).Trim().Replace(",", ".")), .REF = If(valorRef.Length > 1, valorRef(1).Trim(), "")})
            Next
        End Sub
    End Class
End Namespace
