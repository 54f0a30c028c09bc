' Builds the detail section (NFdet) of an NF3e document from database item rows, turning each row
' into one item with product, optional measurement, tariff flag periods (bandeiras) and tax
' groups. PreencherNFdet loads the rows once, takes header dates and class from the first row,
' builds one shared Bandeira object, then loops the rows calling PreencherBandeirasNF3e and
' PreencherImpostosNF3e. The flag routine and the loop share a ByRef Boolean, so the green period
' or the full table-driven set is added only once per document. The tax routine creates the
' imposto object before any ICMS helper writes into it. The small DataRow readers let optional or
' missing columns yield Nothing or 0 instead of throwing.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Windows.Forms
Imports System.Web.UI.WebControls
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports dalmera.UTIL
Imports dalmera.ENTIDADE
Imports System.Security.AccessControl
Imports ExportaDados
Imports System.Web
Imports DALMERA.Domain.Repository
Imports DALMERA.FACADE
Imports Newtonsoft.Json

Imports dalmera.Domain.Enums

Partial Public Class frmTeste_Funcoes
    Inherits Form

    ' --- Helpers de Conversão e Leitura Segura ---

    ' Lê string limpando espaços e tratando nulos/vazios
    Private Function GetString(ByVal row As DataRow, ByVal coluna As String) As String
        ' A missing column and a DBNull value are handled the same way, so callers can read
        ' optional columns without first checking the query's schema.
        If Not row.Table.Columns.Contains(coluna) OrElse IsDBNull(row(coluna)) Then
            Return Nothing
        End If
        Dim val As String = row(coluna).ToString().Trim()
        ' Whitespace-only text becomes Nothing and padding is removed, so "  " gives Nothing and "
        ' 00 " gives "00", which lets the CST match in PreencherICMS ignore padding.
        If val = "" Then Return Nothing
        Return val
    End Function

    ' Lê inteiro tratando nulos (retorna 0 se nulo ou inexistente)
    Private Function GetInteger(ByVal row As DataRow, ByVal coluna As String) As Integer
        If Not row.Table.Columns.Contains(coluna) OrElse IsDBNull(row(coluna)) Then
            Return 0
        End If
        ' A missing or null column gives 0, the same as a stored 0, so callers cannot tell them
        ' apart; Convert.ToInt32 still throws on non-numeric text.
        Return Convert.ToInt32(row(coluna))
    End Function

    ' Lê decimal e retorna string formatada para XML (padrão ponto, ex: "10.50")
    Private Function GetDecimalNF3e(ByVal row As DataRow, ByVal coluna As String) As String
        If Not row.Table.Columns.Contains(coluna) OrElse IsDBNull(row(coluna)) Then
            Return Nothing
        End If
        Dim val As Decimal = Convert.ToDecimal(row(coluna))
        ' The invariant culture always writes a point and no group separator whatever the machine
        ' culture; Decimal keeps its scale, so a stored 10.50 gives "10.50" and 1234.5 gives
        ' "1234.5".
        Return val.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ' Verifica se deve imprimir tag opcional (não vazia e não 0 implícito se quiser filtrar 0)
    Private Function TemValor(ByVal row As DataRow, ByVal coluna As String) As Boolean
        If Not row.Table.Columns.Contains(coluna) OrElse IsDBNull(row(coluna)) Then Return False
        ' Blank or whitespace-only text counts as no value, like a missing column or DBNull.
        Return Not String.IsNullOrWhiteSpace(row(coluna).ToString())
    End Function

    ' Função principal de preencher NFDet
    Private Function PreencherNFdet(ByVal numnf As String, ByVal anomes_fat As String) As List(Of NF3e.Schema.TNF3einfNF3eNFdet)

        Dim lista_nfs As New List(Of NF3e.Schema.TNF3einfNF3eNFdet)
        Dim dtItens As DataTable = BuscaDados("itens", numnf, anomes_fat, "")
        ' With no rows the caller gets an empty list, not Nothing.
        If dtItens Is Nothing OrElse dtItens.Rows.Count = 0 Then Return lista_nfs

        ' This is computed over all rows before the loop because PreencherBandeirasNF3e chooses
        ' its branch by whether any row of the document is a flag item.
        Dim possuiItemBandeira As Boolean = dtItens.AsEnumerable().Any(Function(r) EhItemBandeira(r))
        Dim bandeiraVerdeAdicionada As Boolean = False

        ' --- Obtenção de dados comuns para cabeçalho (uma só vez) ---
        Dim DtCabec As DataTable

        ' Converte valores para variáveis tipadas corretamente
        Dim dataInicialLeitura As DateTime = dtItens.AsEnumerable().Select(Function(x) x.Field(Of DateTime)("dataleitant")).FirstOrDefault
        ' The header dates, group and class come from the first row only; Field(Of DateTime)
        ' throws if that row holds DBNull in one of these date columns.
        Dim dataFinalLeitura As DateTime = dtItens.AsEnumerable().Select(Function(x) x.Field(Of DateTime)("dataleit")).FirstOrDefault()
        Dim dataMinFaturamento As DateTime = dtItens.AsEnumerable().Select(Function(x) x.Field(Of DateTime)("dataem")).FirstOrDefault()
        Dim grupo As String = dtItens.AsEnumerable().Select(Function(x) x.Field(Of String)("grupo")).FirstOrDefault()
        Dim codclas As String = dtItens.AsEnumerable().Select(Function(x) x.Field(Of String)("codclas")).FirstOrDefault()

        Dim Qtd_Mes As Object
        ' DtCabec is passed to the tariff routine and then stored in the Bandeira object below;
        ' rows of group "A" pass the literal 6401 in place of codclas.
        Qtd_Mes = TarifaProporcionalBandeiraNova(dataInicialLeitura, dataFinalLeitura, 0, dataMinFaturamento, "", (If(grupo = "A", 6401, codclas)), 0, DtCabec) / 1000


        ' One Bandeira object is shared by every row, so all flag periods in the document come
        ' from the same source.
        Dim dadosCabecalhoBandeira = New Bandeira With {
        .dtBandeira = DtCabec,
        .leitura_anterior = dataInicialLeitura,
        .leitura_atual = dataFinalLeitura
    }

        ' 1. Objeto Principal NFdet
        Dim nfDet As New NF3e.Schema.TNF3einfNF3eNFdet

        ' Campos NF3e restaurados (podem ser nulos/vazios dependendo de cenários de nota normal ou ajuste)
        nfDet.chNF3eAnt = Nothing
        ' No previous-document key or hash is set, so the detail is built as a normal note, not an
        ' adjustment.
        nfDet.mod6HashAnt = Nothing

        ' A propriedade 'det' é uma Lista dentro do NFdet
        nfDet.det = New List(Of NF3e.Schema.TNF3einfNF3eNFdetdet)

        ' Every row becomes one det appended to the single nfDet, so a non-empty query always
        ' yields a list with exactly one NFdet.
        For Each row As DataRow In dtItens.Rows

            ' Cada linha do banco é um item (det) dentro deste NFdet
            Dim det As New NF3e.Schema.TNF3einfNF3eNFdetdet()

            ' Atributos do item
            det.nItem = Convert.ToInt32(row("nItem"))

            ' Campos obrigatórios para modelos específicos --> NF3e (grupo gAjusteNF3eAnt)
            det.gAjusteNF3eAnt = Nothing    ' Grupo de ajuste anterior, para cenários de correção
            ' The adjustment groups stay empty for every item.
            det.detItemAnt = Nothing        ' Item da nota que está sendo ajustada

            ' detItem é um único objeto com id_det dentro de det
            det.detItem = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItem()

            ' PRODUTO
            det.detItem.prod = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemprod)(row, "")
            ' The measurement group is built only when tpGrMed is non-blank; otherwise it is set
            ' to Nothing.
            If TemDadosMedicao(row) Then
                det.detItem.prod.gMedicao = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemprodgMedicao)(row, "")
                ' The measurement number is fixed at "1" because each item carries at most one
                ' measurement group.
                det.detItem.prod.gMedicao.nMed = "1"
                det.detItem.prod.gMedicao.gMedida = PreencherObjeto(Of NF3e.Schema.TMedida)(row, "")
                ' CInt throws if uMedMed is DBNull or not numeric, even though tpGrMed was
                ' present.
                det.detItem.prod.gMedicao.gMedida.uMed = CInt(row("uMedMed"))
            Else
                det.detItem.prod.gMedicao = Nothing
            End If


            ' The tariff group is always left empty here, whatever tariff columns the row has.
            det.detItem.gTarif = Nothing

            ' BANDEIRAS TARIFÁRIAS
            det.detItem.gAdBand = PreencherBandeirasNF3e(row, dadosCabecalhoBandeira, possuiItemBandeira, bandeiraVerdeAdicionada)

            ' IMPOSTOS (ICMS, PIS, COFINS...)
            PreencherImpostosNF3e(det, row)

            ' Adiciona item à lista de itens do NFdet
            nfDet.det.Add(det)

        Next

        lista_nfs.Add(nfDet)

        Return lista_nfs

    End Function

    ' Helpers para verificar se deve preencher grupos obrigatórios mesmo que vazios

    Private Function TemDadosMedicao(ByVal row As DataRow) As Boolean
        ' tpGrMed é obrigatório na sua lógica
        Return row.Table.Columns.Contains("tpGrMed") AndAlso Not IsDBNull(row("tpGrMed")) AndAlso row("tpGrMed").ToString().Trim() <> ""
    End Function

    ''' <summary>
    ''' Returns True when at least one of the three tariff columns exists and is non-null; a stored
    ''' zero counts as present.
    ''' </summary>
    Private Function TemDadosTarifa(ByVal row As DataRow) As Boolean
        ' Checa se existe alguma tarifa base (Hom, TUSD ou TE)
        If (row.Table.Columns.Contains("vTarifHom") AndAlso Not IsDBNull(row("vTarifHom"))) OrElse
           (row.Table.Columns.Contains("vTarifTUSD") AndAlso Not IsDBNull(row("vTarifTUSD"))) OrElse
           (row.Table.Columns.Contains("vTarifTE") AndAlso Not IsDBNull(row("vTarifTE"))) Then
            Return True
        End If
        Return False
    End Function

    ' --- Função Isolada de Bandeiras ---
    Private Function PreencherBandeirasNF3e(ByVal row As DataRow, bandeiras As Bandeira, ByVal possuiItemBandeira As Boolean,
                                        ByRef bandeiraVerdeAdicionada As Boolean) _
        As List(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand)

        Dim lista_bandeiras As New List(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand)

        ' Rows whose class starts with "064" get the green period (once) plus the period matching
        ' their own class; other rows get flags only through the ElseIf branch.
        If EhItemBandeira(row) Then
            'Adiciona Bandeira Verde (Normal), se ainda não foi adicionada
            If bandeiraVerdeAdicionada = False AndAlso
               CDate(bandeiras.ini_band_vde) <> Nothing AndAlso CDate(bandeiras.fim_band_vde) <> Nothing Then

                Dim bandeiraVerde As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand

                bandeiraVerde.dIniAdBand = bandeiras.ini_band_vde
                bandeiraVerde.dFimAdBand = bandeiras.fim_band_vde
                bandeiraVerde.tpBand = 1 ' TBand.Verde
                bandeiraVerde.vAdBand = 0D ' Verde é neutra para BT sem Faixa
                lista_bandeiras.Add(bandeiraVerde)

                ' If the green dates are the default Date, the flag stays False, so a later flag
                ' row tries to add the green period again.
                bandeiraVerdeAdicionada = True
            End If

            ' Define metadada e valor baseado na classificação do item
            Select Case row("cClass").ToString().Trim()

                ' Each listed class adds only its own period, valued from the row's tarifa_valor;
                ' a "064" class not listed here adds at most the green entry, e.g. "0640120" on
                ' the first flag row gives green (value 0) plus yellow.
                Case "0640120" ' Amarela Normal Disponível
                    If CDate(bandeiras.ini_band_amr) <> Nothing AndAlso CDate(bandeiras.fim_band_amr) <> Nothing Then

                        Dim bandeiraAmarela As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand

                        bandeiraAmarela.dIniAdBand = bandeiras.ini_band_amr
                        bandeiraAmarela.dFimAdBand = bandeiras.fim_band_amr
                        bandeiraAmarela.tpBand = 2

                        ' Convert.ToDecimal throws if tarifa_valor is DBNull, so flag rows need
                        ' that column filled.
                        bandeiraAmarela.vAdBand = Convert.ToDecimal(row("tarifa_valor"))
                        lista_bandeiras.Add(bandeiraAmarela)

                    End If

                Case "0640131" ' Vermelha 1 Normal Disponível
                    If CDate(bandeiras.ini_band_vm1) <> Nothing AndAlso CDate(bandeiras.fim_band_vm1) <> Nothing Then

                        Dim bandeiraVermelha1 As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand
                        bandeiraVermelha1.dIniAdBand = bandeiras.ini_band_vm1
                        bandeiraVermelha1.dFimAdBand = bandeiras.fim_band_vm1
                        bandeiraVermelha1.tpBand = 3
                        bandeiraVermelha1.vAdBand = Convert.ToDecimal(row("tarifa_valor"))

                        lista_bandeiras.Add(bandeiraVermelha1)

                    End If

                Case "0640132" ' Vermelha 2 Normal Disponível
                    If CDate(bandeiras.ini_band_vm2) <> Nothing AndAlso CDate(bandeiras.fim_band_vm2) <> Nothing Then

                        Dim bandeiraVermelha2 As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand
                        bandeiraVermelha2.dIniAdBand = bandeiras.ini_band_vm2
                        bandeiraVermelha2.dFimAdBand = bandeiras.fim_band_vm2
                        bandeiraVermelha2.tpBand = 4
                        bandeiraVermelha2.vAdBand = Convert.ToDecimal(row("tarifa_valor"))
                        lista_bandeiras.Add(bandeiraVermelha2)

                    End If

                Case "0640150" ' Escassez Hídrica
                    If CDate(bandeiras.ini_band_esc) <> Nothing AndAlso CDate(bandeiras.fim_band_esc) <> Nothing Then

                        Dim escassezHidrica As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand

                        escassezHidrica.dIniAdBand = bandeiras.ini_band_esc
                        escassezHidrica.dFimAdBand = bandeiras.fim_band_esc
                        escassezHidrica.tpBand = 5
                        escassezHidrica.vAdBand = Convert.ToDecimal(row("tarifa_valor"))
                        lista_bandeiras.Add(escassezHidrica)
                    End If
            End Select

        ElseIf possuiItemBandeira = False AndAlso bandeiraVerdeAdicionada = False Then

            ' Montar as bandeiras baseado na tabela auxiliar de Bandeiras

            ' Adiciona Bandeira Verde (Normal), se ainda não foi adicionada
            If CDate(bandeiras.ini_band_vde) <> Nothing AndAlso CDate(bandeiras.fim_band_vde) <> Nothing Then

                ' The ElseIf branch runs only when no row in the whole document is a flag item and
                ' nothing was added yet; it adds every period whose dates differ from the default
                ' Date, valued from the Bandeira object's vlr_band fields, not from the row.
                Dim bandeiraVerde As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand

                bandeiraVerde.dIniAdBand = bandeiras.ini_band_vde
                bandeiraVerde.dFimAdBand = bandeiras.fim_band_vde
                bandeiraVerde.tpBand = 1 ' TBand.Verde
                bandeiraVerde.vAdBand = 0D ' Verde é neutra para BT sem Faixa
                lista_bandeiras.Add(bandeiraVerde)

            End If

            If CDate(bandeiras.ini_band_amr) <> Nothing AndAlso CDate(bandeiras.fim_band_amr) <> Nothing Then

                Dim bandeiraAmarela As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand

                bandeiraAmarela.dIniAdBand = bandeiras.ini_band_amr
                bandeiraAmarela.dFimAdBand = bandeiras.fim_band_amr
                bandeiraAmarela.tpBand = 2

                bandeiraAmarela.vAdBand = bandeiras.vlr_band_amr

                lista_bandeiras.Add(bandeiraAmarela)

            End If

            If CDate(bandeiras.ini_band_vm1) <> Nothing AndAlso CDate(bandeiras.fim_band_vm1) <> Nothing Then

                Dim bandeiraVermelha1 As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand

                bandeiraVermelha1.dIniAdBand = bandeiras.ini_band_vm1
                bandeiraVermelha1.dFimAdBand = bandeiras.fim_band_vm1
                bandeiraVermelha1.tpBand = 3
                bandeiraVermelha1.vAdBand = bandeiras.vlr_band_vm1

                lista_bandeiras.Add(bandeiraVermelha1)

            End If

            If CDate(bandeiras.ini_band_vm2) <> Nothing AndAlso CDate(bandeiras.fim_band_vm2) <> Nothing Then

                Dim bandeiraVermelha2 As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand

                bandeiraVermelha2.dIniAdBand = bandeiras.ini_band_vm2
                bandeiraVermelha2.dFimAdBand = bandeiras.fim_band_vm2
                bandeiraVermelha2.tpBand = 4
                bandeiraVermelha2.vAdBand = bandeiras.vlr_band_vm2
                lista_bandeiras.Add(bandeiraVermelha2)

            End If

            If CDate(bandeiras.ini_band_esc) <> Nothing AndAlso CDate(bandeiras.fim_band_esc) <> Nothing Then

                Dim escassezHidrica As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand

                escassezHidrica.dIniAdBand = bandeiras.ini_band_esc
                escassezHidrica.dFimAdBand = bandeiras.fim_band_esc
                escassezHidrica.tpBand = 5
                escassezHidrica.vAdBand = bandeiras.vlr_band_esc
                lista_bandeiras.Add(escassezHidrica)

            End If

            ' The flag is set even if no period had dates, so only the first row gets the set,
            ' e.g. three rows with no "064" class give the set on row 1 and Nothing on rows 2 and
            ' 3.
            bandeiraVerdeAdicionada = True ' Marca como adicionada para evitar duplicação

        End If

        ' Retorna Nothing (NULL) se não encontrar nenhuma bandeira para o grupo
        If lista_bandeiras.Count = 0 Then
            ' An empty list is returned as Nothing, so the item's gAdBand stays unset instead of
            ' holding an empty list.
            Return Nothing
        End If

        Return lista_bandeiras

    End Function

    Private Function EhItemBandeira(ByVal row As DataRow) As Boolean
        If Not row.Table.Columns.Contains("cClass") OrElse IsDBNull(row("cClass")) Then
            Return False
        End If

        ' Only the "064" prefix of the trimmed class decides, so any class code beginning that way
        ' counts as a flag item.
        Return row("cClass").ToString().Trim().StartsWith("064")

    End Function

    Private Function PreencherBandeira(ByVal dataInicio As Date, ByVal dataFim As Date, ByVal tipoBandeira As Integer,
                                   ByVal valorBandeira As Decimal) As List(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand)

        Dim lista_bandeiras As New List(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand)
        Dim bandeira As NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand

        bandeira = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand
        ' Builds a one-element list; the dates are written as year-month-day text and the type and
        ' value are copied unchanged.
        bandeira.dIniAdBand = dataInicio.ToString("yyyy-MM-dd")
        bandeira.dFimAdBand = dataFim.ToString("yyyy-MM-dd")
        bandeira.tpBand = tipoBandeira
        bandeira.vAdBand = valorBandeira

        lista_bandeiras.Add(bandeira)

        Return lista_bandeiras

    End Function

    ' --- Função de Impostos ---

    Private Sub PreencherImpostosNF3e(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, ByVal row As DataRow)

        ' A new imposto object replaces any earlier one, and it must exist before the helpers
        ' below, since they write into its members.
        det.detItem.imposto = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimposto

        ' ICMS is filled first, then PIS, COFINS, retained taxes and IBS/CBS, each reading the
        ' same row.
        PreencherICMS(det, row)

        PreencherPIS(det, row)

        PreencherCOFINS(det, row)

        PreencherRetTrib(det, row)

        PreencherIBSCBS(det, row)

    End Sub

    Private Sub PreencherICMS(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, ByVal row As DataRow)

        ' Clearing every ICMS group and indSemCST first leaves at most one ICMS choice set on the
        ' item.
        det.detItem.imposto.ICMS00 = Nothing
        det.detItem.imposto.ICMS10 = Nothing
        det.detItem.imposto.ICMS20 = Nothing
        det.detItem.imposto.ICMS40 = Nothing
        det.detItem.imposto.ICMS51 = Nothing
        det.detItem.imposto.ICMS60 = Nothing
        det.detItem.imposto.ICMS90 = Nothing

        det.detItem.imposto.indSemCST = Nothing

        ' indSemCST = 1 takes precedence over any CST value; a missing or null column reads as 0
        ' and falls through to the CST match.
        If GetInteger(row, "indSemCST") = 1 Then

            det.detItem.imposto.indSemCST = 1

        Else

            ' The CST is matched as trimmed text; Nothing or a code not listed leaves every ICMS
            ' group empty.
            Select Case GetString(row, "CST")

                Case "00"
                    PreencherICMS00(det, row)

                Case "10"
                    PreencherICMS10(det, row)

                Case "20"
                    PreencherICMS20(det, row)

                ' CST "40" and "41" both go to the ICMS40 group.
                Case "40", "41"
                    PreencherICMS40(det, row)

                Case "51"
                    PreencherICMS51(det, row)

                Case "60"
                    PreencherICMS60(det, row)

                Case "90"
                    PreencherICMS90(det, row)

            End Select
        End If

    End Sub

    Private Sub PreencherICMS00(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, ByVal row As DataRow)
        Dim icms As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS00

        ' The CST is set from the enum matching this group, not read from the row.
        icms.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS00CSTEnum.Item00

        'Campos obrigatórios
        icms.vBC = GetDecimalNF3e(row, "vBC")

        icms.pICMS = GetDecimalNF3e(row, "pICMS")

        icms.vICMS = GetDecimalNF3e(row, "vICMS")

        icms.pFCP = GetDecimalNF3e(row, "pFCP")

        icms.vFCP = GetDecimalNF3e(row, "vFCP")

        ' The group is attached only after all its fields are read; each missing or null column
        ' leaves that field Nothing.
        det.detItem.imposto.ICMS00 = icms

    End Sub

    Private Sub PreencherICMS10(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, ByVal row As DataRow)
        Dim icms As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS10

        icms.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS10CSTEnum.Item10
        ' Only substitution-tax fields are filled for CST 10; no own-operation base or value is
        ' read.
        icms.vBCST = GetDecimalNF3e(row, "vBCST")
        icms.pICMSST = GetDecimalNF3e(row, "pICMSST")
        icms.vICMSST = GetDecimalNF3e(row, "vICMSST")

        icms.pFCPST = GetDecimalNF3e(row, "pFCPST")
        icms.vFCPST = GetDecimalNF3e(row, "vFCPST")
        det.detItem.imposto.ICMS10 = icms
    End Sub

    Private Sub PreencherICMS20(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, ByVal row As DataRow)
        Dim icms As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS20
        icms.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS20CSTEnum.Item20
        'Campos obrigatórios
        icms.pRedBC = GetDecimalNF3e(row, "pRedBC")
        ' Besides the base, rate and value, CST 20 reads the reduction percentage, the exempted
        ' ICMS and the benefit code.
        icms.vBC = GetDecimalNF3e(row, "vBC")
        icms.pICMS = GetDecimalNF3e(row, "pICMS")
        icms.vICMS = GetDecimalNF3e(row, "vICMS")
        icms.vICMSDeson = GetDecimalNF3e(row, "vICMSDeson")
        ' cBenef goes through GetString, so a blank code becomes Nothing rather than an empty
        ' string.
        icms.cBenef = GetString(row, "cBenef")
        'Não aparece no layout do ABRADEE em FaseTeste, porém o CBS vem com esse valor
        icms.pFCP = GetDecimalNF3e(row, "pFCP")
        ' The FCP fields follow the same rule as the others: a missing column or null value
        ' becomes Nothing.
        icms.vFCP = GetDecimalNF3e(row, "vFCP")

        det.detItem.imposto.ICMS20 = icms
    End Sub


End Class
