' Builds the monthly DMR report for the month picked in dtpMesAno and writes it as an XML file.
' Gera_Arquivo_XML_DMR_Mensal drives the whole path: it reads rows from Retorna_Quadro_I_Mensal,
' Retorna_Quadro_II_Mensal and Retorna_Quadro_III_Mensal, and copies counts and formatted sums
' into the DMR_Mensal_XML object tree before GeraXML writes it. PreencherObjetoDinamicamente finds
' string properties by reflection and maps each property name onto a consumption band and tipo
' code. PreencherObjetoDinamicamenteII sums per tipo, optionally per vdmr_tipo. Both query
' functions shown set the shared objBancoDados.QUERY_NAME right before calling Consultar2, and
' they filter on the same month, group, class range and cancellation cutoff.
Imports System.Xml.Serialization
Imports System.Configuration.ConfigurationSettings

Imports dalmera.Util.config
Imports Newtonsoft.Json

Imports System.Runtime.InteropServices

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports dalmera.BLL.Repositorio

Imports dalmera.ENTIDADE
Imports dalmera.BLL

Partial Friend Class frmEmissaoTseeDmr_v2
    Inherits System.Windows.Forms.Form

#Region "DMR Mensal"

    ''' <summary>
    ''' Builds the whole report object first and calls GeraXML only at the end, so nothing reaches
    ''' GeraXML unless every quadro was built. A failure in any query or helper lands in the Catch
    ''' below.
    ''' </summary>
    Private Sub Gera_Arquivo_XML_DMR_Mensal()
        Try

            Dim dtt As DataTable = New DataTable
            dtt = Retorna_Quadro_I_Mensal()

            Dim XmlMensal As New DMR_Mensal_XML

            XmlMensal.distribuidora = New DMR_Mensal_Distribuidora
            XmlMensal.distribuidora.nomearq = "mensal"
            ' The configured code is left-padded with zeros to four characters, so "12" becomes
            ' "0012". A code that already has four or more characters is kept as is, and the same
            ' padded code goes into the file name.
            XmlMensal.distribuidora.idagente = moduleGlobal.GetConfig("aneel.codigo_distribuidora", Nothing, Nothing, "").PADLEFT(4, "0")
            XmlMensal.distribuidora.sigla = moduleGlobal.GetConfig("aneel.sigla_distribuidora", Nothing, Nothing, "")
            ' competencia uses MM/yyyy, the file name uses MMyyyy and the queries use yyyyMM, all
            ' taken from the same dtpMesAno value.
            XmlMensal.distribuidora.competencia = dtpMesAno.Value.ToString("MM/yyyy")
            XmlMensal.distribuidora.parte = "01de01"


            XmlMensal.quadro_i = New DMR_Mensal_QuadroI
            XmlMensal.quadro_i.unidades_consumidoras = New DMR_Mensal_Unidades_Consumidoras
            XmlMensal.quadro_i.unidades_consumidoras.residencialtotal = New DMR_Mensal_UC_Residencial_Total
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.unidades_consumidoras.residencialtotal, dtt, "uc", "rt", "N")
            XmlMensal.quadro_i.unidades_consumidoras.baixarenda = New DMR_Mensal_UC_Baixa_Renda
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.unidades_consumidoras.baixarenda, dtt, "uc", "bxr", "N")
            XmlMensal.quadro_i.unidades_consumidoras.indigena = New DMR_Mensal_UC_Indigena
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.unidades_consumidoras.indigena, dtt, "uc", "ind", "N")
            XmlMensal.quadro_i.unidades_consumidoras.quilombola = New DMR_Mensal_UC_Quilombola
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.unidades_consumidoras.quilombola, dtt, "uc", "qui", "N")
            XmlMensal.quadro_i.unidades_consumidoras.bpc = New DMR_Mensal_UC_Bpc
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.unidades_consumidoras.bpc, dtt, "uc", "bpc", "N")



            XmlMensal.quadro_i.energia_faturada = New DMR_Mensal_Energia_Faturada
            XmlMensal.quadro_i.energia_faturada.residencialtotal = New DMR_Mensal_Energ_Fat_Residencial_Total
            ' Passing a colunaSoma switches the helper from counting rows to summing that column:
            ' mwh_faturado is summed with three decimals and vlr_faturado with two.
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.energia_faturada.residencialtotal, dtt, "mwh", "rt", "N", "mwh_faturado")
            XmlMensal.quadro_i.energia_faturada.baixarenda = New DMR_Mensal_Energ_Fat_Baixa_Renda
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.energia_faturada.baixarenda, dtt, "mwh", "bxr", "N", "mwh_faturado")
            XmlMensal.quadro_i.energia_faturada.indigena = New DMR_Mensal_Energ_Fat_Indigena
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.energia_faturada.indigena, dtt, "mwh", "ind", "N", "mwh_faturado")
            XmlMensal.quadro_i.energia_faturada.quilombola = New DMR_Mensal_Energ_Fat_Quilombola
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.energia_faturada.quilombola, dtt, "mwh", "qui", "N", "mwh_faturado")
            XmlMensal.quadro_i.energia_faturada.bpc = New DMR_Mensal_Energ_Fat_Bpc
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.energia_faturada.bpc, dtt, "mwh", "bpc", "N", "mwh_faturado")

            XmlMensal.quadro_i.faturamento_real = New DMR_Mensal_Faturamento_Real
            XmlMensal.quadro_i.faturamento_real.residencialtotal = New DMR_Mensal_Faturamento_Real_Residencial_Total
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.faturamento_real.residencialtotal, dtt, "fat", "rt", "N", "vlr_faturado")
            XmlMensal.quadro_i.faturamento_real.baixarenda = New DMR_Mensal_Faturamento_Real_Baixa_Renda
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.faturamento_real.baixarenda, dtt, "fat", "bxr", "N", "vlr_faturado")
            XmlMensal.quadro_i.faturamento_real.indigena = New DMR_Mensal_Faturamento_Real_Indigena
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.faturamento_real.indigena, dtt, "fat", "ind", "N", "vlr_faturado")
            XmlMensal.quadro_i.faturamento_real.quilombola = New DMR_Mensal_Faturamento_Real_Quilombola
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.faturamento_real.quilombola, dtt, "fat", "qui", "N", "vlr_faturado")
            XmlMensal.quadro_i.faturamento_real.bpc = New DMR_Mensal_Faturamento_Real_Bpc
            PreencherObjetoDinamicamente(XmlMensal.quadro_i.faturamento_real.bpc, dtt, "fat", "bpc", "N", "vlr_faturado")


            XmlMensal.quadro_i.dmr = New DMR_Mensal_DMR
            PreencherObjetoDinamicamenteII(XmlMensal.quadro_i.dmr, dtt, "vdmr", "N")


            XmlMensal.quadro_ii = New DMR_Mensal_QuadroII
            XmlMensal.quadro_ii.unidademultifamiliar = New List(Of Unidadade_Multi_Familiar)

            ' From here on, dtt holds only the multifamily rows, one for each matching nf row.
            dtt = Retorna_Quadro_II_Mensal()

            ' With no rows the list stays empty, but it is still assigned, so quadro_ii exists in
            ' the object either way.
            If dtt.Rows.Count > 0 Then
                For Each dtrUnidadeMultifamiliar As DataRow In dtt.Rows
                    Dim UnidadadeMultifamiliar As Object = New Unidadade_Multi_Familiar

                    ' Each row is handed over whole, so the values available are the column
                    ' aliases of Retorna_Quadro_II_Mensal: cod_uc, mwh_faturado, fat_real and the
                    ' qtde_ columns.
                    PreencherObjeto(UnidadadeMultifamiliar, dtrUnidadeMultifamiliar)

                    XmlMensal.quadro_ii.unidademultifamiliar.Add(UnidadadeMultifamiliar)
                Next
            End If

            XmlMensal.quadro_iii = New List(Of QuadroIII_DMR)

            dtt = Retorna_Quadro_III_Mensal()
            If dtt.Rows.Count > 0 Then


                ' The distinct values of vdmr_tipo decide how many QuadroIII_DMR entries are
                ' produced. For example, rows with types A, B, A give two entries.
                Dim tiposFaturas = dtt.AsEnumerable().[Select](Function(row) row("vdmr_tipo")).Distinct()

                For Each tipoFaturas In tiposFaturas
                    Dim QuadroIII As New QuadroIII_DMR

                    ' If vdmr_tipo is a public property, its name also starts with "vdmr_", so the
                    ' helper reads "tipo" as a tipo code and writes a sum into it. Assigning
                    ' vdmr_tipo after the call is what leaves the real value in place.
                    PreencherObjetoDinamicamenteII(QuadroIII, dtt, "vdmr", "S", tipoFaturas)
                    QuadroIII.vdmr_tipo = tipoFaturas

                    XmlMensal.quadro_iii.Add(QuadroIII)
                Next

            End If

            ' With code 12 this gives "/scs_0012_dmr_mensal_" followed by the month as MMyyyy and
            ' ".xml". The leading slash joins the name to the folder path.
            Dim nome_arquivo = "/scs_" & moduleGlobal.GetConfig("aneel.codigo_distribuidora", Nothing, Nothing, "").PADLEFT(4, "0") & "_dmr_mensal_" & dtpMesAno.Value.ToString("MMyyyy") & ".xml"

            ' The target path is plain concatenation of txtArquivo.Text, nome_pasta and the file
            ' name; no separator is added between the first two.
            GeraXML(Of DMR_Mensal_XML)(XmlMensal, txtArquivo.Text & nome_pasta & nome_arquivo)

        Catch ex As Exception
            ' The new exception carries only Err.Description and the routine name as text. The
            ' caught exception is not attached as its inner exception.
            Throw New Exception(If("Ocorreu o Erro: " + Err.Description + " - Rotina: Gera_Arquivo_XML_DMR_Mensal", ""))
        End Try
    End Sub

    ''' <summary>
    ''' Fills each public instance property of T named agrupamento_tipo_&lt;band&gt; with a row
    ''' count or a formatted sum for that consumption band. GetType(T) uses the type argument, not
    ''' the runtime type of objeto. SetValue is given a String, so each matching property must
    ''' accept one.
    ''' </summary>
    Public Sub PreencherObjetoDinamicamente(Of T)(ByRef objeto As T, dt As DataTable, agrupamento As String, tipo As String, flgMedFat As String, Optional colunaSoma As String = "")
        If dt.Rows.Count > 0 Then


            Dim agrupamento_Ini As String = agrupamento & "_" & tipo & "_"

            Dim faixas() = GetType(T).GetProperties(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)

            For Each faixa In faixas 'campos
                If faixa.Name.StartsWith(agrupamento_Ini) Then
                    ' The remainder is the band key: "uc_rt_51_100" minus "uc_rt_" gives "51_100",
                    ' which is compared with faixa_consumo from the query. A property named
                    ' exactly as the prefix gives an empty key and is skipped.
                    Dim coluna As String = faixa.Name.Replace(agrupamento_Ini, "")
                    If Not String.IsNullOrEmpty(coluna) Then
                        ' This default is written when no row matches, so every band property gets
                        ' a value. The defaults and computed sums both carry a comma separator.
                        Dim resultado = If(colunaSoma = "", "0", If(colunaSoma = "mwh_faturado", "0,000", "0,00"))
                        ' The rt group takes every row in the band whatever its flgmedfat or tipo,
                        ' including 'RES' and the social tipos. Every other group keeps only rows
                        ' whose flgmedfat equals flgMedFat.
                        Dim filtered_dt As IEnumerable(Of DataRow) = dt.AsEnumerable().Where(Function(row) row("faixa_consumo") = coluna And ((row("flgmedfat") = flgMedFat And tipo <> "rt") Or tipo = "rt"))
                        If filtered_dt.Any() Then
                            Dim filtered_dt_a_enviar = filtered_dt.CopyToDataTable()

                            ' The group filter runs on a copy of the band rows. The rt group skips
                            ' it and is counted or summed exactly as filtered above.
                            If tipo <> "rt" Then
                                ' ind, fam and qui match on tipo alone. bxr also needs
                                ' valor_residencial_normal below 57, and any other tipo, such as
                                ' bpc, needs it above 57. Convert.ToInt32 rounds first, so 56.40
                                ' becomes 56 and counts for bxr, while 56.80 becomes 57 and passes
                                ' neither test. A null value also passes neither test.
                                filtered_dt = filtered_dt_a_enviar.AsEnumerable().Where(Function(row) If(tipo = "bxr", Not IsDBNull(row("valor_residencial_normal")) AndAlso Convert.ToInt32(row("valor_residencial_normal")) < 57 AndAlso row("tipo") = tipo, If(tipo = "ind", row("tipo") = tipo, If(tipo = "fam", row("tipo") = tipo, If(tipo = "qui", row("tipo") = tipo, Not IsDBNull(row("valor_residencial_normal")) AndAlso Convert.ToInt32(row("valor_residencial_normal")) > 57 AndAlso row("tipo") = tipo)))))
                            End If
                            If filtered_dt.Any() Then
                                filtered_dt_a_enviar = filtered_dt.CopyToDataTable()
                                ' uc counts matching rows, so three bxr rows in band ate_30 give
                                ' "3". Any other agrupamento sums colunaSoma instead.
                                If agrupamento = "uc" Then
                                    resultado = filtered_dt_a_enviar.Rows.Count.ToString
                                Else
                                    ' Energy is summed to three decimals and money to two. For
                                    ' example, 0.150 + 0.085 MWh gives "0,235".
                                    resultado = If(colunaSoma <> "mwh_faturado", filtered_dt_a_enviar.AsEnumerable().Sum(Function(row) Convert.ToDouble(row(colunaSoma))).ToString("0.00"), filtered_dt_a_enviar.AsEnumerable().Sum(Function(row) Convert.ToDouble(row(colunaSoma))).ToString("0.000")).Replace(".", ",")

                                End If
                            End If
                        End If
                        ' This overwrites the property, so calling the helper twice on one object
                        ' keeps only the values from the second call.
                        faixa.SetValue(objeto, resultado)
                    End If
                End If
            Next

        End If
    End Sub
    ''' <summary>
    ''' Each property named "vdmr_..." is split on "_". Its second part is the tipo value whose rows
    ''' are summed, among the rows whose flgmedfat is flgMedFat; with tipoFaturamento, only the rows
    ''' of that vdmr_tipo (Quadro I has no vdmr_tipo).
    ''' </summary>
    Public Sub PreencherObjetoDinamicamenteII(Of T)(ByRef objeto As T, dt As DataTable, agrupamento As String, flgMedFat As String, Optional tipoFaturamento As String = "")
        ' An empty table leaves every property untouched rather than setting "0,00".
        If dt.Rows.Count > 0 Then


            Dim agrupamento_Ini As String = agrupamento & "_"

            Dim faixas() = GetType(T).GetProperties(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)

            For Each faixa In faixas 'campos
                If faixa.Name.StartsWith(agrupamento_Ini) Then
                    Dim informações = faixa.Name.Split("_"c)

                    Dim tipo As String = informações(1)
                    Dim faixa_consumo As Double = Convert.ToDouble(If(informações.Length = 4, informações(3), "0"))

                    If Not String.IsNullOrEmpty(faixa_consumo) Then
                        Dim resultado = "0,00"
                        ' Rows are kept when tipo matches the second part of the property name and
                        ' flgmedfat matches. When tipoFaturamento is empty, OrElse skips reading
                        ' vdmr_tipo, so a table without that column works.
                        Dim filtered_dt As IEnumerable(Of DataRow) = dt.AsEnumerable().Where(Function(row) row("tipo") = tipo And row("flgmedfat") = flgMedFat And (tipoFaturamento = "" OrElse row("vdmr_tipo") = tipoFaturamento))
                        If filtered_dt.Any() Then
                            Dim filtered_dt_a_enviar = filtered_dt.CopyToDataTable()

                            If tipoFaturamento = "" Then
                                ' Without tipoFaturamento the result is the sum of
                                ' valor_residencial_normal minus vlr_faturado. For example, 60.00
                                ' - 45.50 on one row gives "14,50".
                                resultado = filtered_dt_a_enviar.AsEnumerable().Sum(Function(row) Convert.ToDouble(row("valor_residencial_normal")) - Convert.ToDouble(row("vlr_faturado"))).ToString("0.00").Replace(".", ",")
                            Else
                                ' With tipoFaturamento set, the table's own vdmr column is summed:
                                ' 10.25 and 4.75 give "15,00".
                                resultado = filtered_dt_a_enviar.AsEnumerable().Sum(Function(row) Convert.ToDouble(row("vdmr"))).ToString("0.00").Replace(".", ",")
                            End If
                        End If
                        faixa.SetValue(objeto, resultado)
                    End If
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Returns one row per group B nf record of the month with class 9100–9999, carrying energy,
    ''' amount, a proportional tariff value, a tipo code and a band. Both helpers key on the tipo,
    ''' faixa_consumo and flgmedfat columns. No return type is declared, so callers receive Object.
    ''' </summary>
    Public Function Retorna_Quadro_I_Mensal()
        Dim strSQL As String = ""
        strSQL += "SELECT" & vbTab & "`nf`.`numnf`, " & vbCrLf
        strSQL += vbTab & vbTab & "`nf`.`zona`, " & vbCrLf
        strSQL += vbTab & vbTab & "`nf`.`livro`, " & vbCrLf
        strSQL += vbTab & vbTab & "`nf`.`conta`, " & vbCrLf
        strSQL += vbTab & vbTab & "`nf`.`codclas`, " & vbCrLf
        strSQL += vbTab & vbTab & "`nf`.`flgmedfat`, " & vbCrLf
        strSQL += vbTab & vbTab & "`buscavaloritem`(`itensserv`, '030201009') AS `kwh_faturado`, " & vbCrLf
        ' The '030201009' item (aliased kwh_faturado) divided by 1000 gives MWh, so 1234 becomes
        ' 1.234. The '030202009' item is rounded to two places.
        strSQL += vbTab & vbTab & "CAST(ROUND(`buscavaloritem`(`itensserv`, '030201009')/1000, 3) AS DECIMAL(10, 3)) AS `mwh_faturado`, " & vbCrLf
        strSQL += vbTab & vbTab & "CAST(ROUND(`buscavaloritem`(`itensserv`, '030202009'), 2) AS DECIMAL(10, 2)) AS `vlr_faturado`, " & vbCrLf
        strSQL += vbTab & vbTab & " `valor_residencial_proporcional`.`valor_residencial_normal`, " & vbCrLf
        strSQL += vbCrLf
        strSQL += vbTab & vbTab & "CASE " & vbCrLf
        ' Only class 9105 gets a social tipo, and the nis flags are tested in order, so a record
        ' marked both indigena and quilombola becomes 'ind'. With no nis match, every flag
        ' coalesces to 'N' and the row becomes 'bxr'. Every other class gets 'RES', which only the
        ' rt group counts.
        strSQL += vbTab & vbTab & vbTab & "WHEN `nf`.`codclas` IN (9105) THEN " & vbCrLf
        strSQL += vbTab & vbTab & vbTab & vbTab & "CASE" & vbCrLf
        strSQL += vbTab & vbTab & vbTab & vbTab & vbTab & "WHEN COALESCE(`nis`.`indigena`,      'N') = 'S' THEN 'ind'" & vbCrLf
        strSQL += vbTab & vbTab & vbTab & vbTab & vbTab & "WHEN COALESCE(`nis`.`quilombola`,    'N') = 'S' THEN 'qui'" & vbCrLf
        strSQL += vbTab & vbTab & vbTab & vbTab & vbTab & "WHEN COALESCE(`nis`.`multifamiliar`, 'N') = 'S' THEN 'fam'" & vbCrLf
        strSQL += vbTab & vbTab & vbTab & vbTab & vbTab & "WHEN COALESCE(`nis`.`bpc`,           'N') = 'S' THEN 'bpc'" & vbCrLf
        strSQL += vbTab & vbTab & vbTab & vbTab & vbTab & "WHEN COALESCE(`nis`.`bpc`,           'N') = 'N' THEN 'bxr'" & vbCrLf
        strSQL += vbTab & vbTab & vbTab & vbTab & vbTab & "ELSE  ''" & vbCrLf
        strSQL += vbTab & vbTab & vbTab & vbTab & "END " & vbCrLf
        strSQL += vbTab & vbTab & vbTab & "ELSE 'RES' " & vbCrLf
        strSQL += vbTab & vbTab & "END AS `tipo`," & vbCrLf
        strSQL += vbCrLf
        strSQL += vbCrLf
        strSQL += vbTab & vbTab & "CASE " & vbCrLf
        ' Bands come from the kWh item: 30 gives 'ate_30', 30.5 and 50 give '31_50', and 221 gives
        ' 'acima_220'. A null item matches no WHEN, which leaves faixa_consumo null.
        strSQL += vbTab & vbTab & vbTab & "WHEN `buscavaloritem`(`itensserv`, '030201009') <= 30                                                       THEN 'ate_30' " & vbCrLf
        strSQL += vbTab & vbTab & vbTab & "WHEN `buscavaloritem`(`itensserv`, '030201009') >  30 AND `buscavaloritem`(`itensserv`, '030201009') <=  50 THEN '31_50' " & vbCrLf
        strSQL += vbTab & vbTab & vbTab & "WHEN `buscavaloritem`(`itensserv`, '030201009') >  50 AND `buscavaloritem`(`itensserv`, '030201009') <= 100 THEN '51_100' " & vbCrLf
        strSQL += vbTab & vbTab & vbTab & "WHEN `buscavaloritem`(`itensserv`, '030201009') > 100 AND `buscavaloritem`(`itensserv`, '030201009') <= 220 THEN '101_220' " & vbCrLf
        strSQL += vbTab & vbTab & vbTab & "WHEN `buscavaloritem`(`itensserv`, '030201009') > 220                                                       THEN 'acima_220' " & vbCrLf
        strSQL += vbTab & vbTab & "END AS `faixa_consumo` " & vbCrLf
        strSQL += vbCrLf
        strSQL += "FROM `nf` " & vbCrLf
        ' Joins each nf row to the nis record with the highest id for its unid_id and cons_id.
        ' This applies only to class 9105 and only if that record is active or was deactivated
        ' after UltimoDiaDoMesCorrente. An older record is never used, even when the latest one
        ' fails those tests.
        strSQL += "LEFT JOIN (SELECT `nis_ult`.* FROM `nis` AS `nis_ult` INNER JOIN (SELECT MAX(`id`) AS `id` FROM `nis` GROUP BY `unid_id`, `cons_id`) AS `nis_max` ON `nis_ult`.`id` = `nis_max`.`id`) AS `nis` ON `nf`.`unid_id` = `nis`.`unid_id` AND `nf`.`cons_id` = `nis`.`cons_id` AND `nf`.`codclas` = 9105 AND (`nis`.`ativo` = True OR (`nis`.`ativo` = False AND `nis`.`data_desativacao` > '" & UltimoDiaDoMesCorrente & "')) " & vbCrLf
        strSQL += "LEFT JOIN (  " & vbCrLf
        ' For each nf row, the outer sum gives a day-weighted mean tariff truncated to two places,
        ' then multiplies it by consumo/1000 and truncates again. For example, 10 days at 800.00
        ' and 20 days at 830.00 give (8000 + 16600) / 30 = 820.00. With 60 kWh, that is 820.00 ×
        ' 0.06 = 49.20.
        strSQL += "   " & vbTab & vbTab & "SELECT `numnf`, `anomes_fat`, TRUNCATE(`consumo` * (TRUNCATE(SUM(`tarifas`.`valor` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`), 2) / 1000), 2) AS `valor_residencial_normal` " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & "FROM ( " & vbCrLf
        strSQL += "  " & vbTab & "    " & vbTab & vbTab & vbTab & "SELECT  " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "`tarifa_inicio`.`num`,  " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "`tarifa_inicio`.`valor`,  " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "`tarifa_inicio`.`valor_base_economica`,  " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "`tarifa_inicio`.`referencia`,  " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "`nf`.`dataleit`, " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "`nf`.`dataleitant`, " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "`nf`.`numnf`, " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "`nf`.`anomes_fat`, " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "`buscavaloritem`(`nf`.`itensserv`, '030201009') AS `consumo`, " & vbCrLf
        ' A tariff period ends at the next referencia of the same num. The latest period is given
        ' an end five years after its start.
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)) AS `data_fim`, " & vbCrLf
        ' The days counted are the overlap between the tariff period and the reading window from
        ' dataleitant to dataleit, clipped at both ends.
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "DATEDIFF(LEAST(IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)), `nf`.`dataleit`), GREATEST(`tarifa_inicio`.`referencia`, `nf`.`dataleitant`)) AS `dias_periodo` " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "FROM `tarifa` `tarifa_inicio` " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "LEFT JOIN `tarifa` `tarifa_fim` ON `tarifa_inicio`.`num` = `tarifa_fim`.`num` AND `tarifa_inicio`.`referencia` < `tarifa_fim`.`referencia` " & vbCrLf
        ' This nf join repeats the outer filters for month, group, class and cancellation, so
        ' tariffs are paired only with nf rows that can appear in the result.
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "LEFT JOIN `nf` ON `nf`.`anomes_fat` = " & dtpMesAno.Value.ToString("yyyyMM") & " AND `nf`.`grupo` = 'B'  AND (`nf`.`codclas` BETWEEN '9100' AND '9999')  AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & UltimoDiaDoMesCorrente & "')) " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "WHERE `tarifa_inicio`.`num_oito` = '01B1021104' OR `tarifa_inicio`.`num` = '01B1021104' " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "GROUP BY `tarifa_inicio`.`num`, `tarifa_inicio`.`valor`, `tarifa_inicio`.`valor_base_economica`, `tarifa_inicio`.`referencia`, `NUMNF` " & vbCrLf
        ' The nf join has no tariff condition, so each period is paired with every such nf row.
        ' HAVING keeps the pairs whose period starts by dataleit and ends on or after dataleitant.
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "HAVING `tarifa_inicio`.`referencia` <= `nf`.`dataleit` AND IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)) >= `nf`.`dataleitant` " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & vbTab & "ORDER BY `tarifa_inicio`.`num`, `tarifa_inicio`.`referencia` " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & vbTab & ") AS `tarifas` " & vbCrLf
        strSQL += "  " & vbTab & vbTab & vbTab & "GROUP BY `numnf`) AS `valor_residencial_proporcional` ON `nf`.`numnf` = `valor_residencial_proporcional`.`numnf` " & vbCrLf
        ' The month and the UltimoDiaDoMesCorrente cutoff are concatenated into the SQL text. Rows
        ' with flgst 'C' still count when their datast falls after the cutoff.
        strSQL += "WHERE `nf`.`anomes_fat` = " & dtpMesAno.Value.ToString("yyyyMM") & " " & vbCrLf
        strSQL += "  AND `nf`.`grupo` = 'B' " & vbCrLf
        strSQL += "  AND (`nf`.`codclas` BETWEEN '9100' AND '9999') " & vbCrLf
        strSQL += "  AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & UltimoDiaDoMesCorrente & "')) ORDER BY `zona` ASC, `livro` ASC, `conta` ASC, `flgmedfat` ASC;" & vbCrLf


        ' objBancoDados is shared by both query functions, so QUERY_NAME has to be set immediately
        ' before Consultar2 runs.
        objBancoDados.QUERY_NAME = strSQL

        Dim dtDados = repBancoDados.Consultar2(objBancoDados)

        Return dtDados

    End Function

    ''' <summary>
    ''' The nis join only matches class 9105, so a row passes the multifamiliar = 'S' test only
    ''' through a matching latest nis record. All other rows coalesce to 'N' and are dropped.
    ''' </summary>
    Public Function Retorna_Quadro_II_Mensal()
        Dim strSQL As String = ""
        strSQL += " SELECT CONCAT(`nf`.`zona`, `nf`.`livro`, `nf`.`conta`) As `cod_uc`," & vbCrLf
        strSQL += " `buscavaloritem`(`itensserv`, '030201009')/1000 AS `mwh_faturado`," & vbCrLf
        strSQL += " CAST(ROUND(`buscavaloritem`(`itensserv`, '030202009'), 2) AS DECIMAL(10, 2)) AS `fat_real`," & vbCrLf
        ' The three qtde_ columns are the constant 0 on every row.
        strSQL += " 0 As `qtde_fam_benef`," & vbCrLf
        strSQL += " 0 AS `qtde_fam_ind`," & vbCrLf
        strSQL += " 0 AS `qtde_fam_qui`  " & vbCrLf
        strSQL += " FROM `nf`" & vbCrLf
        strSQL += " LEFT JOIN (SELECT `nis_ult`.`id`, `nis_ult`.`unid_id`, `nis_ult`.`cons_id`, `nis_ult`.`indigena`, `nis_ult`.`quilombola`, `nis_ult`.`bpc`, `nis_ult`.`multifamiliar`, `nis_ult`.`evento`, `nis_ult`.`data_alteracao`, `nis_ult`.`ativo`, `nis_ult`.`data_desativacao` FROM `nis` AS `nis_ult` INNER JOIN (SELECT MAX(`id`) AS `id` FROM `nis` GROUP BY `unid_id`, `cons_id`) AS `nis_max` ON `nis_ult`.`id` = `nis_max`.`id`) AS `nis` ON `nf`.`unid_id` = `nis`.`unid_id` And `nf`.`cons_id` = `nis`.`cons_id` And `nf`.`codclas` = 9105 AND (`nis`.`ativo` = True OR (`nis`.`ativo` = False AND `nis`.`data_desativacao` > '" & UltimoDiaDoMesCorrente & "') ) " & vbCrLf
        strSQL += "  WHERE `nf`.`anomes_fat` = " & dtpMesAno.Value.ToString("yyyyMM") & " " & vbCrLf
        strSQL += "    AND `nf`.`grupo` = 'B' " & vbCrLf
        strSQL += "    AND COALESCE(`nis`.`multifamiliar`, 'N') = 'S'" & vbCrLf
        strSQL += "    AND (`nf`.`codclas` BETWEEN '9100' AND '9999')" & vbCrLf
        strSQL += "    AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & UltimoDiaDoMesCorrente & "')) ORDER BY `zona` ASC, `livro` ASC, `conta` ASC, `flgmedfat` ASC" & vbCrLf

        ' QUERY_NAME is overwritten here, replacing the text left by the previous query.
        objBancoDados.QUERY_NAME = strSQL

        Dim dtDados = repBancoDados.Consultar2(objBancoDados)

        Return dtDados

    End Function

#End Region

End Class
