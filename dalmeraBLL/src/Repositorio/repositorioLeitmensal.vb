Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `leitmensal`: the month's readings, one a unit (zone, book, account), with what the
    ''' billing analysis writes back; routes are the first four characters of `rota`.
    ''' </summary>
    Public Class repositorioLeitmensal
        Inherits repositorioBase

        Private Const ComUnidade As String = "FROM `leitmensal` `l` LEFT JOIN `uc_faturamento` `u` ON `u`.`zona` = `l`.`zona` AND `u`.`livro` = `l`.`livro` AND `u`.`conta` = `l`.`conta`"
        Private Shared ReadOnly Chaves() As String = {"ZONA", "LIVRO", "CONTA"}

        ''' <summary>
        ''' The billing's choice of readings: those of the month of DT_LEIT, of status up to STATUS, in the
        ''' route range ROTA_INICIAL-ROTA_FINAL (numbers, as the screens list them: 810 is '0810'), of the unit ZONA/LIVRO/CONTA, of the routes listed in ROTA
        ''' (01,02 or '0001','0002'), of micro-generating units (INT_MICRO_GERACAO 1) and of distributed
        ''' generation (MICRO_GERACAO_DISTRIBUIDA 1); empty fields choose nothing.
        ''' </summary>
        Private Shared Function Faturamento(obj As entidadeLeitmensal, parametros As Dictionary(Of String, Object)) As String
            Dim onde As New List(Of String) From {"1 = 1"}
            Dim usar = Sub(condicao As String, nome As String, valor As Object)
                           onde.Add(condicao)
                           parametros(nome) = valor
                       End Sub
            If Definido(obj.DT_LEIT) Then usar("DATE_FORMAT(`l`.`dt_leit`, '%Y%m') = DATE_FORMAT(@DT_LEIT, '%Y%m')", "DT_LEIT", obj.DT_LEIT)
            If obj.STATUS.HasValue Then usar("IFNULL(`l`.`status`, 0) <= @STATUS", "STATUS", obj.STATUS)
            If Definido(obj.ROTA_INICIAL) Then usar("CAST(LEFT(`l`.`rota`, 4) AS DECIMAL) >= @ROTA_INICIAL", "ROTA_INICIAL", obj.ROTA_INICIAL)
            If Definido(obj.ROTA_FINAL) Then usar("CAST(LEFT(`l`.`rota`, 4) AS DECIMAL) <= @ROTA_FINAL", "ROTA_FINAL", obj.ROTA_FINAL)
            If Definido(obj.ZONA) Then usar("`l`.`zona` = @ZONA", "ZONA", obj.ZONA)
            If Definido(obj.LIVRO) Then usar("`l`.`livro` = @LIVRO", "LIVRO", obj.LIVRO)
            If Definido(obj.CONTA) Then usar("`l`.`conta` = @CONTA", "CONTA", obj.CONTA)
            If Definido(obj.ROTA) Then usar(NaLista("`l`.`rota`"), "ROTA", obj.ROTA)
            If obj.INT_MICRO_GERACAO.GetValueOrDefault() = 1 Then onde.Add("`u`.`micro_geracao` = '1'")
            If Definido(obj.MICRO_GERACAO_DISTRIBUIDA) AndAlso Val(obj.MICRO_GERACAO_DISTRIBUIDA) = 1 Then onde.Add("`u`.`microgerador_distribuido` = '1'")
            Return " WHERE " & String.Join(" AND ", onde)
        End Function

        ''' <summary>The route of coluna is one of the list @ROTA (commas, with or without quotes).</summary>
        Private Shared Function NaLista(coluna As String) As String
            Return "FIND_IN_SET(LEFT(" & coluna & ", 4), REPLACE(REPLACE(@ROTA, '''', ''), ' ', '')) > 0"
        End Function

        Private Shared Function Definido(valor As Object) As Boolean
            Return valor IsNot Nothing AndAlso Not IsDBNull(valor) AndAlso Convert.ToString(valor).Trim() <> ""
        End Function

        ''' <summary>The named fields of obj that hold a value, and the unit's keys: what an Update_n writes.</summary>
        Private Shared Function Campos(obj As entidadeLeitmensal, ParamArray nomes() As String) As Dictionary(Of String, Object)
            Dim lista As New Dictionary(Of String, Object)
            For Each c In CamposDefinidos(obj)
                If nomes.Concat(Chaves).Contains(c.Key, StringComparer.OrdinalIgnoreCase) Then lista(c.Key) = c.Value
            Next
            Return lista
        End Function

        ''' <summary>The readings the billing analyses and bills (see Faturamento), by route and sequence.</summary>
        Public Function Select_7(obj As entidadeLeitmensal) As List(Of entidadeLeitmensal)
            Dim p As New Dictionary(Of String, Object)
            Return Consultar(Of entidadeLeitmensal)("SELECT `l`.* " & ComUnidade & Faturamento(obj, p) & " ORDER BY `l`.`rota`, `l`.`seq`", p)
        End Function

        ''' <summary>How many of those readings each unit situation has: columns SITUACAO and QTDE.</summary>
        Public Function Select_8(obj As entidadeLeitmensal) As DataTable
            Dim p As New Dictionary(Of String, Object)
            Return ConsultarTabela("SELECT `u`.`situacao` AS `SITUACAO`, COUNT(*) AS `QTDE` " & ComUnidade & Faturamento(obj, p) & " GROUP BY `u`.`situacao`", p)
        End Function

        ''' <summary>Those readings as rows (the billing takes its dates from them).</summary>
        Public Function Select_9(obj As entidadeLeitmensal) As DataTable
            Dim p As New Dictionary(Of String, Object)
            Return ConsultarTabela("SELECT `l`.* " & ComUnidade & Faturamento(obj, p) & " ORDER BY `l`.`rota`, `l`.`seq`", p)
        End Function

        ''' <summary>The unit's reading of the month of DT_LEIT (the final invoice's reading).</summary>
        Public Function Select_10_1(obj As entidadeLeitmensal) As List(Of entidadeLeitmensal)
            Return Select_7(obj)
        End Function

        ''' <summary>The readings of the unit (UNID_ID, ZONA, LIVRO, CONTA as set).</summary>
        Public Function [Select](obj As entidadeLeitmensal) As List(Of entidadeLeitmensal)
            Return Selecionar(Of entidadeLeitmensal)("leitmensal", New With {obj.UNID_ID, obj.ZONA, obj.LIVRO, obj.CONTA})
        End Function

        ''' <summary>The unit's reading of the day DT_LEIT.</summary>
        Public Function Select_1(obj As entidadeLeitmensal) As List(Of entidadeLeitmensal)
            Return Consultar(Of entidadeLeitmensal)("SELECT * FROM `leitmensal` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND DATE(`dt_leit`) = DATE(@DT_LEIT)",
                                                    New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.DT_LEIT})
        End Function

        ''' <summary>One row, one column: how many readings the unit has on the day DT_LEIT.</summary>
        Public Function SelectCount(obj As entidadeLeitmensal) As DataTable
            Return ConsultarTabela("SELECT COUNT(*) AS `total` FROM `leitmensal` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND DATE(`dt_leit`) = DATE(@DT_LEIT)",
                                   New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.DT_LEIT})
        End Function

        ''' <summary>The reading of the unit ZONA/LIVRO/CONTA.</summary>
        Public Function Select_2(obj As entidadeLeitmensal) As List(Of entidadeLeitmensal)
            Return Selecionar(Of entidadeLeitmensal)("leitmensal", New With {obj.ZONA, obj.LIVRO, obj.CONTA})
        End Function

        ''' <summary>The reading of the unit ZONA/LIVRO/CONTA (its residue).</summary>
        Public Function Select_3(obj As entidadeLeitmensal) As List(Of entidadeLeitmensal)
            Return Select_2(obj)
        End Function

        ''' <summary>The routes that have readings, one a row in ROTA.</summary>
        Public Function Select_4(obj As entidadeLeitmensal) As List(Of entidadeLeitmensal)
            Return Consultar(Of entidadeLeitmensal)("SELECT DISTINCT LEFT(`rota`, 4) AS `ROTA` FROM `leitmensal` ORDER BY 1")
        End Function

        ''' <summary>
        ''' The readings of the route ROTA whose units are in the situations SIT (a quoted list the screen
        ''' builds), of the due day DIAVENC when one is chosen, of micro-generating units when MICRO_GERACAO is True.
        ''' </summary>
        Public Function SelectOthersTables_1(obj As entidadeLeitmensal) As List(Of entidadeLeitmensal)
            Dim p As New Dictionary(Of String, Object) From {{"ROTA", obj.ROTA}}
            Dim texto = "SELECT `l`.* " & ComUnidade & " WHERE LEFT(`l`.`rota`, 4) = LEFT(@ROTA, 4) AND `u`.`situacao` IN (" & obj.SIT & ")"
            If Definido(obj.DIAVENC) Then
                texto &= " AND `u`.`diavenc` = @DIAVENC"
                p("DIAVENC") = obj.DIAVENC.Trim()
            End If
            If Definido(obj.MICRO_GERACAO) AndAlso CBool(obj.MICRO_GERACAO) Then texto &= " AND `u`.`micro_geracao` = '1'"
            Return Consultar(Of entidadeLeitmensal)(texto & " ORDER BY `l`.`seq`", p)
        End Function

        ''' <summary>The routes of the list ROTA that have readings, one a row in ROTA.</summary>
        Public Function SelectCountRota(obj As entidadeLeitmensal) As List(Of entidadeLeitmensal)
            Return Consultar(Of entidadeLeitmensal)("SELECT DISTINCT LEFT(`rota`, 4) AS `ROTA` FROM `leitmensal` `l` WHERE " & NaLista("`l`.`rota`") & " ORDER BY 1", New With {obj.ROTA})
        End Function

        ''' <summary>The routes of the list ROTA whose readings came back from the reading app (a current reading), one a row in ROTA.</summary>
        Public Function SelectCountRotaRecebida(obj As entidadeLeitmensal) As List(Of entidadeLeitmensal)
            Return Consultar(Of entidadeLeitmensal)("SELECT DISTINCT LEFT(`rota`, 4) AS `ROTA` FROM `leitmensal` `l` WHERE " & NaLista("`l`.`rota`") &
                                                    " AND IFNULL(`l`.`leit_atual`, 0) <> 0 ORDER BY 1", New With {obj.ROTA})
        End Function

        Public Sub Insert(obj As entidadeLeitmensal)
            Inserir("leitmensal", obj)
        End Sub

        ''' <summary>A reading loaded from the reading terminal.</summary>
        Public Sub Insert_1(obj As entidadeLeitmensal)
            Inserir("leitmensal", obj)
        End Sub

        ''' <summary>Writes the set fields over the unit's reading (ZONA/LIVRO/CONTA).</summary>
        Public Sub Update(obj As entidadeLeitmensal)
            Atualizar("leitmensal", obj, Chaves)
        End Sub

        Public Sub Update_1(obj As entidadeLeitmensal)
            Atualizar("leitmensal", obj, Chaves)
        End Sub

        Public Sub Update_2(obj As entidadeLeitmensal)
            Atualizar("leitmensal", obj, Chaves)
        End Sub

        ''' <summary>The current reading (and its date when set) the billing took for the unit.</summary>
        Public Sub Update_3(obj As entidadeLeitmensal)
            Atualizar("leitmensal", Campos(obj, "LEIT_ATUAL", "DT_LEIT"), Chaves)
        End Sub

        ''' <summary>What the billing analysis computed for the unit: consumptions, residues, constants, dates and the unit's data.</summary>
        Public Sub Update_4(obj As entidadeLeitmensal)
            Atualizar("leitmensal", Campos(obj, "CONSUMO", "CONSUMOFAT", "CONSUMOKVARH", "RESIDUO", "KVARH", "KVARHATUAL", "KWH_REVERSO", "KWH_REVERSO_FAT",
                                           "KWH_REVERSO_RES", "KWH_REVERSO_MES_ANT", "KWH_RECEBIDO_FORA_PONTA", "KWH_IRRIGANTE", "KWH_IRRIGANTE_FAT",
                                           "KWH_IRRIGANTE_RES", "KWH_PONTA", "KWH_INTERMEDIARIO", "KWH_FORA_PONTA", "CUSTO_CONEXAO", "CONST", "CONSTFP",
                                           "CONSTI", "CLASSE", "DIAVENC", "TA", "CPOF", "DT_LEITANT", "DT_APREST", "DT_FATURAMENTO", "DT_VCTO",
                                           "DT_PROXIMA_LEIT", "DT_VECTOPP", "FP", "TENSAO", "CPFCNPJ", "RGIE", "INSC", "BANCO", "AGENCIA",
                                           "CONTACORRENTE", "FASE", "BANARREC", "CONS_ID"), Chaves)
        End Sub

        ''' <summary>The reading and the billing dates of a unit that is not billed this time.</summary>
        Public Sub Update_5(obj As entidadeLeitmensal)
            Atualizar("leitmensal", Campos(obj, "LEIT_ATUAL", "DIAVENC", "DT_APREST", "DT_FATURAMENTO", "DT_LEITANT", "DT_VCTO", "DT_PROXIMA_LEIT", "DT_VECTOPP"), Chaves)
        End Sub

        ''' <summary>
        ''' A reading the app returned, written over the unit's reading: the channels onto the readings,
        ''' the occurrence and the average flag; the reading date too when Atualiza_Data (the setting
        ''' atualiza.data.leitura.aplicativo) says so.
        ''' </summary>
        Public Sub UpdateLeituraAtualAPP(obj As entidadeAgenciaVirtual)
            Dim campos As New Dictionary(Of String, Object) From {
                {"ZONA", obj.Zona}, {"LIVRO", obj.Livro}, {"CONTA", obj.Conta},
                {"LEIT_ATUAL", If(obj.canal_003_comum_leitura_atual, obj.CanalLeituraAtual)},
                {"LEITURA_ATUAL_PONTA", obj.canal_004_ponta_leitura_atual},
                {"LEIT_IRRIGANTE_ATUAL", obj.canal_006_irrigante_leitura_atual},
                {"LEITURA_ATUAL_INTERMEDIARIO", obj.canal_006_intermediario_leitura_atual},
                {"LEITURA_ATUAL_FORA_PONTA", obj.canal_008_foraponta_leitura_atual},
                {"LEIT_REVERSO_ATUAL", obj.canal_055_reverso_leitura_atual},
                {"LEIT_ATUAL_REVERSO_FORA_PONTA", obj.canal_103_reverso_leitura_atual},
                {"OCORRENC", obj.TipoOcorrenciaId}, {"MEDIA", obj.Media}}
            Dim atualizaData = Convert.ToString(obj.Atualiza_Data).Trim().ToUpper()
            If obj.Atualizacao.HasValue AndAlso (atualizaData = "S" OrElse atualizaData = "SIM" OrElse atualizaData = "1" OrElse atualizaData = "TRUE") Then campos("DT_LEIT") = obj.Atualizacao
            Atualizar("leitmensal", campos.Where(Function(c) c.Value IsNot Nothing).ToDictionary(Function(c) c.Key, Function(c) c.Value), Chaves)
        End Sub

        ''' <summary>Ends the month: removes every reading.</summary>
        Public Sub Delete(obj As entidadeLeitmensal)
            Executar("DELETE FROM `leitmensal`")
        End Sub

        ''' <summary>Removes the readings of the routes listed in ROTA (before a terminal's load).</summary>
        Public Sub Delete_1(obj As entidadeLeitmensal)
            Executar("DELETE FROM `leitmensal` WHERE " & NaLista("`rota`"), New With {obj.ROTA})
        End Sub

        ''' <summary>Removes the unit's reading (the set key fields).</summary>
        Public Sub Delete_2(obj As entidadeLeitmensal)
            Excluir("leitmensal", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.UNID_ID})
        End Sub
    End Class
End Namespace
