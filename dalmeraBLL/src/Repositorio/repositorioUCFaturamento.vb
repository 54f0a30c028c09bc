Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `uc_faturamento`: the consumer units as billing sees them. The screens leave a key
    ''' field blank ("") or 0 when it is no filter, so the selects filter only by the named fields
    ''' that hold a value (Preenchidos). SITUACAO may hold a quoted list ("'L','D'") and CLAS a
    ''' condition ("BETWEEN 6400 AND 6499"); those are put into the SQL as the callers give them.
    ''' </summary>
    Public Class repositorioUCFaturamento
        Inherits repositorioBase

        Private Const Tabela As String = "uc_faturamento"

        ''' <summary>The named fields of obj that hold a value other than blank text or 0.</summary>
        Private Shared Function Preenchidos(obj As entidadeUCFaturamento, ParamArray nomes() As String) As List(Of KeyValuePair(Of String, Object))
            Return CamposDefinidos(obj).Where(Function(c) nomes.Contains(c.Key, StringComparer.OrdinalIgnoreCase) AndAlso
                                                  Not (TypeOf c.Value Is String AndAlso Trim(CStr(c.Value)) = "") AndAlso
                                                  Not (IsNumeric(c.Value) AndAlso Val(c.Value) = 0 AndAlso Not TypeOf c.Value Is String)).ToList()
        End Function

        ''' <summary>Rows whose named fields equal the filled ones of obj, plus the conditions given; complemento follows the WHERE.</summary>
        Private Shared Function Filtrar(obj As entidadeUCFaturamento, nomes() As String, Optional condicoes As IEnumerable(Of String) = Nothing, Optional complemento As String = "", Optional extras As Object = Nothing) As List(Of entidadeUCFaturamento)
            Dim campos = Preenchidos(obj, nomes)
            Dim partes = campos.Select(Function(c) "`" & c.Key & "` = @" & c.Key).ToList()
            If condicoes IsNot Nothing Then partes.AddRange(condicoes.Where(Function(c) Not String.IsNullOrEmpty(c)))
            campos.AddRange(CamposDefinidos(extras))
            Return Consultar(Of entidadeUCFaturamento)("SELECT * FROM `" & Tabela & "`" & If(partes.Count = 0, "", " WHERE " & String.Join(" AND ", partes)) & " " & complemento, campos)
        End Function

        Private Shared ReadOnly ZLC As String() = {"ZONA", "LIVRO", "CONTA"}
        Private Shared ReadOnly UnidadeZLC As String() = {"ID", "CONS_ID", "UNID_ID", "ZONA", "LIVRO", "CONTA", "GRUPO"}

        ''' <summary>The key of an update: ID when set, else the set ones of CONS_ID, UNID_ID, ZONA, LIVRO, CONTA.</summary>
        Private Shared Function Chaves(obj As entidadeUCFaturamento) As String()
            If obj.ID.HasValue AndAlso obj.ID.Value <> 0 Then Return {"ID"}
            Return Preenchidos(obj, "CONS_ID", "UNID_ID", "ZONA", "LIVRO", "CONTA").Select(Function(c) c.Key).ToArray()
        End Function

        ''' <summary>Writes the set fields of obj over the row of its key; a blank or 0 key field is neither key nor written.</summary>
        Private Shared Function Atualiza(obj As entidadeUCFaturamento) As Integer
            Dim vazios = {"ID", "CONS_ID", "UNID_ID", "ZONA", "LIVRO", "CONTA"}.Except(Preenchidos(obj, "ID", "CONS_ID", "UNID_ID", "ZONA", "LIVRO", "CONTA").Select(Function(c) c.Key)).ToList()
            Dim campos As IDictionary(Of String, Object) = CamposDefinidos(obj).Where(Function(c) Not vazios.Contains(c.Key)).ToDictionary(Function(c) c.Key, Function(c) c.Value)
            Return Atualizar(Tabela, campos, Chaves(obj))
        End Function

        ''' <summary>A situation list as given ("'L','D'"), or Nothing when blank.</summary>
        Private Shared Function Lista(valor As String) As String
            Return If(String.IsNullOrEmpty(Trim(valor)), Nothing, valor)
        End Function

        Public Function [Select](obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, UnidadeZLC)
        End Function

        ''' <summary>The units of a consumer (CONS_ID).</summary>
        Public Function Select_1(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"CONS_ID"}, Nothing, "ORDER BY `zona`, `livro`, `conta`")
        End Function

        ''' <summary>
        ''' Read as a table (the meters survey report) and as entities (the unit register): with INSTAL set, the units of
        ''' the transformers INSTAL to INSC; else another unit (id other than ID) with the same zone, book and account.
        ''' </summary>
        Public Function Select_2(obj As entidadeUCFaturamento) As TabelaEntidades(Of entidadeUCFaturamento)
            If Not String.IsNullOrEmpty(Trim(obj.INSTAL)) Then
                Return New TabelaEntidades(Of entidadeUCFaturamento)(ConsultarTabela("SELECT * FROM `uc_faturamento` WHERE CAST(`instal` AS UNSIGNED) BETWEEN @INI AND @FIM " &
                                                                                     "ORDER BY `instal`, `zona`, `livro`, `conta`", New With {.INI = Val(obj.INSTAL), .FIM = Val(obj.INSC)}))
            End If
            Return New TabelaEntidades(Of entidadeUCFaturamento)(ConsultarTabela("SELECT * FROM `uc_faturamento` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `id` <> @ID",
                                                                                 New With {obj.ZONA, obj.LIVRO, obj.CONTA, .ID = If(obj.ID, 0)}))
        End Function

        Public Function Select_4(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, ZLC)
        End Function

        ''' <summary>The units read on a route (ROTA), of the due day (DIAVENC, " " for any), in the situations listed (SITUACAO), zone other than ZONA (999 groups invoices), with micro generation when MICRO_GERACAO is 1.</summary>
        Public Function Select_6(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Dim condicoes As New List(Of String)
            If Lista(obj.SITUACAO) IsNot Nothing Then condicoes.Add("`situacao` IN (" & obj.SITUACAO & ")")
            If Val(obj.MICRO_GERACAO) = 1 Then condicoes.Add("`micro_geracao` = 1")
            If Not String.IsNullOrEmpty(Trim(obj.ZONA)) Then condicoes.Add("`zona` <> @ZONA_FORA")
            Return Filtrar(obj, {"ROTA", "DIAVENC"}, condicoes, "ORDER BY `rota`, `sequencia`", New With {.ZONA_FORA = obj.ZONA})
        End Function

        ''' <summary>The units of the due day (DIAVENC) not in the situation SITUACAO, sorted by the ORDER BY that ROTA carries.</summary>
        Public Function Select_8(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"DIAVENC"}, {If(Lista(obj.SITUACAO) Is Nothing, Nothing, "`situacao` NOT IN (" & obj.SITUACAO & ")")}, obj.ROTA)
        End Function

        Public Function Select_9(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"UNID_ID"})
        End Function

        ''' <summary>The invoice hash: HISTORICO comes back as the MD5 (upper case) of the HISTORICO given.</summary>
        Public Function Select_10(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Consultar(Of entidadeUCFaturamento)("SELECT UPPER(MD5(@HISTORICO)) AS `historico`", New With {obj.HISTORICO})
        End Function

        ''' <summary>The unit of the account ZONA, LIVRO, CONTA in GRUPO, the four matched as given (a blank account is none).</summary>
        Public Function Select_11(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Consultar(Of entidadeUCFaturamento)("SELECT * FROM `" & Tabela & "` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `grupo` = @GRUPO", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.GRUPO})
        End Function

        Public Function Select_12(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"ZONA", "LIVRO", "CONTA", "GRUPO", "UNID_ID"})
        End Function

        Public Function Select_13(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"GRUPO", "UNID_ID", "CONS_ID"})
        End Function

        Public Function Select_14(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, UnidadeZLC)
        End Function

        ''' <summary>The unit ID with its consumer, for the connection contract report.</summary>
        Public Function Select_15(obj As entidadeUCFaturamento) As DataTable
            Return ConsultarTabela("SELECT u.*, c.`nome` AS `nome_consumidor`, c.`cpf_cnpj` AS `cpf_cnpj_consumidor`, c.`rg` AS `rg_consumidor` " &
                                   "FROM `uc_faturamento` u LEFT JOIN `consum` c ON c.`consreg` = u.`cons_id` WHERE u.`id` = @ID", New With {obj.ID})
        End Function

        ''' <summary>The units of group GRUPO in situation SITUACAO whose class meets CLAS (a condition) and whose meter is IDMEDIDOR.</summary>
        Public Function Select_16(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Consultar(Of entidadeUCFaturamento)("SELECT * FROM `uc_faturamento` WHERE `situacao` = @SITUACAO AND LEFT(`grupo`, 1) = @GRUPO AND IFNULL(`idmedidor`, 0) = @IDMEDIDOR" &
                                                       If(String.IsNullOrEmpty(obj.CLAS), "", " AND `clas` " & obj.CLAS) & " ORDER BY `zona`, `livro`, `conta`",
                                                       New With {obj.SITUACAO, obj.GRUPO, .IDMEDIDOR = If(obj.IDMEDIDOR, 0)})
        End Function

        Public Function Select_17(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"ID", "GRUPO"})
        End Function

        ''' <summary>How many units (QTDE) of each SITUACAO: of a route range (ROTA_INICIAL-ROTA_FINAL), a route list (ROTA, quoted) or one unit (ZONA, LIVRO, CONTA).</summary>
        Public Function Select_18(obj As entidadeUCFaturamento) As DataTable
            Dim condicoes As New List(Of String)
            If Not String.IsNullOrEmpty(obj.ROTA_INICIAL) Then condicoes.Add("CAST(LEFT(`rota`, 4) AS DECIMAL) BETWEEN @ROTA_INICIAL AND @ROTA_FINAL")
            If Not String.IsNullOrEmpty(obj.ROTA) Then condicoes.Add("`rota` IN (" & obj.ROTA & ")")
            Dim campos = Preenchidos(obj, ZLC)
            condicoes.AddRange(campos.Select(Function(c) "`" & c.Key & "` = @" & c.Key))
            campos.AddRange(Preenchidos(obj, "ROTA_INICIAL", "ROTA_FINAL"))
            Return ConsultarTabela("SELECT `situacao` AS `SITUACAO`, COUNT(*) AS `QTDE` FROM `uc_faturamento`" &
                                   If(condicoes.Count = 0, "", " WHERE " & String.Join(" AND ", condicoes)) & " GROUP BY `situacao`", campos)
        End Function

        Public Function Select_19(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, UnidadeZLC)
        End Function

        ''' <summary>The units to send for reading: of the routes listed in ROTA (their first four digits, quoted), in the situations listed, connected by DATALIGACAO.</summary>
        Public Function Select_20(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Consultar(Of entidadeUCFaturamento)("SELECT * FROM `uc_faturamento` WHERE LEFT(`rota`, 4) IN (" & obj.ROTA & ") AND `situacao` IN (" & obj.SITUACAO & ")" &
                                                       " AND (`data_ligacao` IS NULL OR `data_ligacao` <= @DATALIGACAO) ORDER BY `rota`, `sequencia`", New With {obj.DATALIGACAO})
        End Function

        ''' <summary>The units of the routes from ROTA to AGRUPA (no end when blank), leaving out the situations listed in SITUACAO.</summary>
        Public Function Select_21(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Dim fim As String = Trim(CStr(If(obj.AGRUPA, "")))
            Return Consultar(Of entidadeUCFaturamento)("SELECT * FROM `uc_faturamento` WHERE `rota` >= @ROTA" & If(fim = "", "", " AND `rota` <= @FIM") &
                                                       If(Lista(obj.SITUACAO) Is Nothing, "", " AND `situacao` NOT IN (" & obj.SITUACAO & ")") & " ORDER BY `rota`, `sequencia`",
                                                       New With {obj.ROTA, .FIM = fim})
        End Function

        Public Function Select_22(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"ID", "ZONA", "LIVRO", "CONTA"})
        End Function

        ''' <summary>Where the address code in GRUPO is used: one row a unit group (NAME) and one for the consumers (NAME "C"), each with its COUNT.</summary>
        Public Function SelectCount(obj As entidadeUCFaturamento) As DataTable
            Return ConsultarTabela("SELECT `grupo` AS `NAME`, COUNT(*) AS `COUNT` FROM `uc_faturamento` WHERE `codend` LIKE CONCAT(@COD, '%') OR `codend_entrega` LIKE CONCAT(@COD, '%') GROUP BY `grupo` " &
                                   "UNION ALL SELECT 'C', COUNT(*) FROM `consum` WHERE `codend` LIKE CONCAT(@COD, '%')", New With {.COD = obj.GRUPO})
        End Function

        ''' <summary>The last unit written (highest id).</summary>
        Public Function SelectMax(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Consultar(Of entidadeUCFaturamento)("SELECT MAX(`id`) AS `id` FROM `uc_faturamento`")
        End Function

        ''' <summary>The units whose installation address is CODEND.</summary>
        Public Function SelectOthersTables(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"CODEND"})
        End Function

        ''' <summary>The units whose delivery address is CODEND_ENTREGA.</summary>
        Public Function SelectOthersTables_1(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"CODEND_ENTREGA"})
        End Function

        Public Function SelectOthersTables_2(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, ZLC)
        End Function

        ''' <summary>The unit search: the search screen clears every field ("" or 0) and fills the one chosen; each field with a value
        ''' filters, text by part, GRUPO and the others by value; AGRUPA_ZONA "999" leaves out the units of zone 999. By name.</summary>
        Public Function SelectOthersTables_3(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Dim campos = Preenchidos(obj, CamposDefinidos(obj).Select(Function(c) c.Key).ToArray())
            Dim onde = campos.Select(Function(c) If(c.Key = "AGRUPA_ZONA", "`zona` <> @AGRUPA_ZONA", "`" & c.Key & "`" &
                                         If(TypeOf c.Value Is String AndAlso c.Key <> "GRUPO", " LIKE CONCAT('%', @" & c.Key & ", '%')", " = @" & c.Key))).ToList()
            Return Consultar(Of entidadeUCFaturamento)("SELECT * FROM `" & Tabela & "`" & If(onde.Count = 0, "", " WHERE " & String.Join(" AND ", onde)) & " ORDER BY `nome`", campos)
        End Function

        Public Function SelectOthersTables_4(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, ZLC)
        End Function

        ''' <summary>The other units (id other than ID) of group GRUPO that carry one of the meters set (NUM, ELETR, MEDKW, MEDKVARH, MEDKVARK).</summary>
        Public Function SelectOthersTables_5(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Dim medidores = Preenchidos(obj, "NUM", "ELETR", "MEDKW", "MEDKVARH", "MEDKVARK").Where(Function(c) Trim(CStr(c.Value)) <> "0").ToList()
            If medidores.Count = 0 Then Return New List(Of entidadeUCFaturamento)
            Dim campos = New List(Of KeyValuePair(Of String, Object))(medidores)
            campos.Add(New KeyValuePair(Of String, Object)("ID", If(obj.ID, 0)))
            campos.Add(New KeyValuePair(Of String, Object)("GRUPO", obj.GRUPO))
            Return Consultar(Of entidadeUCFaturamento)("SELECT * FROM `uc_faturamento` WHERE `id` <> @ID AND LEFT(`grupo`, 1) = @GRUPO AND (" &
                                                       String.Join(" OR ", medidores.Select(Function(c) "`" & c.Key & "` = @" & c.Key)) & ")", campos)
        End Function

        Public Function SelectOthersTables_7(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"UNID_ID", "CONS_ID"})
        End Function

        Public Function SelectOthersTables_8(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, ZLC)
        End Function

        Public Function SelectOthersTables_9(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"ID"})
        End Function

        ''' <summary>The units with the meter IDMEDIDOR.</summary>
        Public Function SelectOthersTables_10(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"IDMEDIDOR"})
        End Function

        ''' <summary>The routes in use, for a list: ROTA shown, AGRUPA its value.</summary>
        Public Function SelectOthersTables_11(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Consultar(Of entidadeUCFaturamento)("SELECT DISTINCT `rota`, `rota` AS `agrupa` FROM `uc_faturamento` WHERE IFNULL(`rota`, '') <> '' ORDER BY `rota`")
        End Function

        ''' <summary>The routes (first four digits) of the units in the situations listed in SITUACAO.</summary>
        Public Function SelectOthersTables_12(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Consultar(Of entidadeUCFaturamento)("SELECT DISTINCT LEFT(`rota`, 4) AS `rota` FROM `uc_faturamento`" &
                                                       If(Lista(obj.SITUACAO) Is Nothing, "", " WHERE `situacao` IN (" & obj.SITUACAO & ")") & " ORDER BY 1")
        End Function

        Public Function SelectOthersTables_13(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, {"ID"})
        End Function

        Public Function SelectOthersTables_24(obj As entidadeUCFaturamento) As List(Of entidadeUCFaturamento)
            Return Filtrar(obj, UnidadeZLC)
        End Function

        ''' <summary>The unit ID as the metering register sees it: its row of `unidade_consumidora` (unid_id = ID) made or brought in step.</summary>
        Private Shared Sub Espelha(id As Object)
            Executar("INSERT INTO `unidade_consumidora` (`unid_id`) SELECT @ID FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM `unidade_consumidora` WHERE `unid_id` = @ID); " &
                     "UPDATE `unidade_consumidora` `u` JOIN `uc_faturamento` `f` ON `f`.`id` = `u`.`unid_id` SET `u`.`cons_id` = `f`.`cons_id`, `u`.`zona` = `f`.`zona`, " &
                     "`u`.`livro` = `f`.`livro`, `u`.`conta` = `f`.`conta`, `u`.`grupo` = `f`.`grupo`, `u`.`nome` = `f`.`nome`, `u`.`situacao` = `f`.`situacao`, `u`.`idmedidor` = `f`.`idmedidor` WHERE `f`.`id` = @ID",
                     New With {.ID = id})
        End Sub

        ''' <summary>A new unit, in `uc_faturamento` and in `unidade_consumidora`.</summary>
        Public Sub Insert(obj As entidadeUCFaturamento)
            Dim novo = Inserir(Tabela, obj)
            Espelha(If(obj.ID.GetValueOrDefault() <> 0, obj.ID.Value, novo))
        End Sub

        ''' <summary>The installation address of the unit (transfer of addresses).</summary>
        Public Sub Update(obj As entidadeUCFaturamento)
            Atualiza(obj)
        End Sub

        ''' <summary>The delivery address of the unit (transfer of addresses).</summary>
        Public Sub Update_1(obj As entidadeUCFaturamento)
            Atualiza(obj)
        End Sub

        Public Sub Update_2(obj As entidadeUCFaturamento)
            Atualiza(obj)
        End Sub

        ''' <summary>The meter fields of the units of group GRUPO that carry the meter IDMEDIDOR.</summary>
        Public Sub Update_3(obj As entidadeUCFaturamento)
            Atualizar(Tabela, obj, "IDMEDIDOR", "GRUPO")
        End Sub

        Public Sub Update_4(obj As entidadeUCFaturamento)
            Atualiza(obj)
        End Sub

        ''' <summary>The unit register's save, also into `unidade_consumidora`.</summary>
        Public Sub Update_5(obj As entidadeUCFaturamento)
            Atualiza(obj)
            If obj.ID.HasValue Then Espelha(obj.ID)
        End Sub

        ''' <summary>The last readings and consumptions of the unit ID (month closing).</summary>
        Public Sub Update_6(obj As entidadeUCFaturamento)
            Atualiza(obj)
        End Sub

        Public Sub Update_7(obj As entidadeUCFaturamento)
            Atualiza(obj)
        End Sub

        Public Sub Update_8(obj As entidadeUCFaturamento)
            Atualiza(obj)
        End Sub

        ''' <summary>The rounding carried to the next invoice (ARREDONDA_TEMP) of the unit ID.</summary>
        Public Sub Update_9(obj As entidadeUCFaturamento)
            Atualiza(obj)
        End Sub

        Public Sub Delete_1(obj As entidadeUCFaturamento)
            Excluir(Tabela, New With {obj.ID})
        End Sub
    End Class
End Namespace
