' Builds the item detail groups of an NF3e energy bill from database rows. PreencherNFdet loads
' the bill's item rows and works out the tariff-flag periods once from the first row's reading and
' issue dates. It then turns each row into one detail item with product, measurement, tariff-flag
' and tax groups. One Boolean passed by reference makes sure the flag periods are not repeated
' across items. The tax steps first reset the item's tax object, then fill ICMS, PIS, COFINS,
' withholding and IBS/CBS in turn from the same row.
Imports System.Data.SqlClient
Imports NF3e
Imports System.Xml.Serialization
Imports MetroFramework
Imports dalmera.Util
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports dalmera.ENTIDADE
Imports dalmera.Facade
Imports System.Xml.Schema
Imports dalmera.SuiteClient

Partial Public Class frmExportaNF3E
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a list that holds at most one NFdet, and that one NFdet holds every item row of the
    ''' bill; the list is empty when the query returns no rows.
    ''' </summary>
    Private Function PreencherNFdet(numnf As String, anomes_fat As String, tabela As String) As List(Of NF3e.Schema.TNF3einfNF3eNFdet)
        Dim nfDets As New List(Of NF3e.Schema.TNF3einfNF3eNFdet)()

        Dim dadosNF = BuscaDadosNF3e("itens", numnf, anomes_fat, tabela, "")

        ' An empty result returns the empty list before any row is read, so the FirstOrDefault
        ' calls below always run on a table with at least one row.
        If dadosNF Is Nothing OrElse dadosNF.Rows.Count = 0 Then
            Return nfDets
        End If

        ' Checked over the whole bill before the loop, because how a non-flag item is treated
        ' depends on whether any other row is a flag item.
        Dim possuiItemBandeira = dadosNF.AsEnumerable().Any(Function(r) EhItemBandeira(r))
        ' Shared by reference with PreencherBandeirasNF3e across all rows, so the green-flag entry
        ' or the full set of flag periods is written at most once per bill.
        Dim bandeiraVerdeAdicionada As Boolean = False

        ' Variáveis Compartilhadas por Determinados Registros
        Dim data_leit_ant = dadosNF.AsEnumerable().Select(Function(x) x.Field(Of Date)("dataleitant")).FirstOrDefault()
        ' Dates, group and class all come from the first row only, so every item of the bill is
        ' taken to share the same reading period.
        Dim data_leit_atual = dadosNF.AsEnumerable().Select(Function(x) x.Field(Of Date)("dataleit")).FirstOrDefault()
        Dim data_emissao = dadosNF.AsEnumerable().Select(Function(x) x.Field(Of Date)("dataem")).FirstOrDefault()
        Dim grupo = dadosNF.AsEnumerable().Select(Function(x) x.Field(Of String)("grupo")).FirstOrDefault()
        Dim codClas = dadosNF.AsEnumerable().Select(Function(x) x.Field(Of String)("codclas")).FirstOrDefault()

        Dim ini_band As DataTable
        ' Group "A" bills pass the fixed class 6401 instead of the row's codclas; ini_band is
        ' declared without a value and filled by this call, then used below as the flag table.
        Dim valorBand = TarifaProporcionalBandeiraNova(data_leit_ant, data_leit_atual, 0, data_emissao, "", If(grupo = "A", 6401, codClas), 0, ini_band) / 1000

        ' PreencherBandeirasNF3e reads this entity's per-flag start and end dates and values, so
        ' the same entity is passed for every row.
        Dim bandeira = New ENTIDADE.Bandeira() With {
            .dtBandeira = ini_band,
            .leitura_anterior = data_leit_ant,
            .leitura_atual = data_leit_atual
        }

        Dim nfDet As New NF3e.Schema.TNF3einfNF3eNFdet

        ' The previous-note key, its hash and each item's previous-note groups are set to Nothing,
        ' so this bill is never built as an adjustment of an earlier one.
        nfDet.chNF3eAnt = Nothing
        nfDet.mod6HashAnt = Nothing
        nfDet.det = New List(Of NF3e.Schema.TNF3einfNF3eNFdetdet)

        For Each dr As DataRow In dadosNF.Rows
            Dim _det As New NF3e.Schema.TNF3einfNF3eNFdetdet With {
                .nItem = Convert.ToInt32(dr("nItem"))
            }
            _det.gAjusteNF3eAnt = Nothing
            _det.detItemAnt = Nothing

            _det.detItem = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItem()
            ' The product group is filled from the columns of the same row, and the measurement
            ' group below is built on top of it.
            _det.detItem.prod = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemprod)(dr, "")
            ' A measurement group is added only when tpGrMed exists and is not blank; otherwise
            ' gMedicao is set to Nothing.
            If TemDadosMedicao(dr) Then
                _det.detItem.prod.gMedicao = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemprodgMedicao)(dr, "")
                ' Every measured item gets measurement number "01", so each item carries a single
                ' measurement.
                _det.detItem.prod.gMedicao.nMed = "01"
                _det.detItem.prod.gMedicao.gMedida = PreencherObjeto(Of NF3e.Schema.TMedida)(dr, "")
                ' The measurement unit is cast from the uMedMed column into the schema's unit
                ' enum.
                _det.detItem.prod.gMedicao.gMedida.uMed = CType(dr("uMedMed"), NF3e.Schema.TUMed)
            Else
                _det.detItem.prod.gMedicao = Nothing
            End If

            ' The tariff group is always left empty in this path, whatever tariff columns the row
            ' holds.
            _det.detItem.gTarif = Nothing
            ' Called once per row in item order, so the first row that qualifies takes the flag
            ' entries and sets the shared flag for the rows after it.
            _det.detItem.gAdBand = PreencherBandeirasNF3e(dr, bandeira, possuiItemBandeira, bandeiraVerdeAdicionada)
            PreencherImpostosNF3e(_det, dr)

            nfDet.det.Add(_det)

        Next

        nfDets.Add(nfDet)

        Return nfDets
    End Function

    ''' <summary>
    ''' Returns False when the tpGrMed column is missing, holds DBNull, or holds only whitespace.
    ''' </summary>
    Private Function TemDadosMedicao(row As DataRow) As Boolean
        Return row.Table.Columns.Contains("tpGrMed") AndAlso
               Not IsDBNull(row("tpGrMed")) AndAlso
               row("tpGrMed").ToString().Trim() <> ""
    End Function

    ''' <summary>
    ''' True when at least one of vTarifHom, vTarifTUSD or vTarifTE exists as a column and is not
    ''' DBNull for this row.
    ''' </summary>
    Private Function TemDadosTarifa(row As DataRow) As Boolean
        Return (row.Table.Columns.Contains("vTarifHom") AndAlso Not IsDBNull(row("vTarifHom"))) OrElse
               (row.Table.Columns.Contains("vTarifTUSD") AndAlso Not IsDBNull(row("vTarifTUSD"))) OrElse
               (row.Table.Columns.Contains("vTarifTE") AndAlso Not IsDBNull(row("vTarifTE")))
    End Function

    ''' <summary>
    ''' Builds one item's flag-period list. Take a bill with a normal item followed by a row with
    ''' cClass "0640120". The normal item gets nothing, because possuiItemBandeira is True. The flag
    ''' row gets the zero-valued green period, if green has dates, and then a yellow period priced
    ''' at vTarifHom. If the bill has no flag rows at all, the first row instead gets every dated
    ''' period, and the rows after it get nothing.
    ''' </summary>
    Private Function PreencherBandeirasNF3e(row As DataRow, bandeiras As ENTIDADE.Bandeira,
                                            possuiItemBandeira As Boolean,
                                            ByRef bandeiraVerdeAdicionada As Boolean) As List(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand)

        Dim bandeiras_list As New List(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand)

        If EhItemBandeira(row) Then
            ' Green is added to the first flag row only, and only when both of its dates are set;
            ' Date.MinValue means that flag did not occur in the reading period.
            If Not bandeiraVerdeAdicionada AndAlso bandeiras.ini_band_vde <> Date.MinValue AndAlso bandeiras.fim_band_vde <> Date.MinValue Then
                Dim bandeiraVerde = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand() With {
                    .dIniAdBand = bandeiras.ini_band_vde,
                    .dFimAdBand = bandeiras.fim_band_vde,
                    .tpBand = NF3e.Schema.TBand.Item1,
                    .vAdBand = DecimalNF3e(0D, 2, 10),
                    .vAdBandAplic = DecimalNF3e(0D, 2, 10),
                    .motDifBand = "02"
                }
                bandeiras_list.Add(bandeiraVerde)
                bandeiraVerdeAdicionada = True
            End If

            ' The rest of cClass picks which single flag this row prices; a code that starts with
            ' "064" but matches no case below adds nothing past the green entry.
            Dim tipoBandeira As String = row("cClass").ToString().Trim()

            'Aqui, etapa daqui para frente é adicionar Band_amr, Band_vm1, Band_vm2, Band_esc
            Select Case tipoBandeira
                ' Yellow uses flag type Item2, and both the value and the applied value come from
                ' the row's vTarifHom.
                Case "0640120"
                    If bandeiras.ini_band_amr <> Date.MinValue AndAlso bandeiras.fim_band_amr <> Date.MinValue Then

                        Dim bandeiraAmarela = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand With {
                            .dIniAdBand = bandeiras.ini_band_amr,
                            .dFimAdBand = bandeiras.fim_band_amr,
                            .tpBand = NF3e.Schema.TBand.Item2,
                            .vAdBand = GetDecimalNF3e(row, "vTarifHom"),
                            .vAdBandAplic = GetDecimalNF3e(row, "vTarifHom"),
                            .motDifBand = "02"
                        }
                        bandeiras_list.Add(bandeiraAmarela)
                    End If

                ' Red level 1 uses Item3, priced from vTarifHom, and is added only when its period
                ' has both dates.
                Case "0640131"
                    If bandeiras.ini_band_vm1 <> Date.MinValue AndAlso bandeiras.fim_band_vm1 <> Date.MinValue Then
                        Dim bandeiraVermelha1 = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand With {
                            .dIniAdBand = bandeiras.ini_band_vm1,
                            .dFimAdBand = bandeiras.fim_band_vm1,
                            .tpBand = NF3e.Schema.TBand.Item3,
                            .vAdBand = GetDecimalNF3e(row, "vTarifHom"),
                            .vAdBandAplic = GetDecimalNF3e(row, "vTarifHom"),
                            .motDifBand = "02"
                        }
                        bandeiras_list.Add(bandeiraVermelha1)
                    End If

                ' Red level 2 uses Item4 and keeps the same rule that both period dates must be
                ' set.
                Case "0640132"
                    If bandeiras.ini_band_vm2 <> Date.MinValue AndAlso bandeiras.fim_band_vm2 <> Date.MinValue Then
                        Dim bandeiraVermelha2 = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand With {
                            .dIniAdBand = bandeiras.ini_band_vm2,
                            .dFimAdBand = bandeiras.fim_band_vm2,
                            .tpBand = NF3e.Schema.TBand.Item4,
                            .vAdBand = GetDecimalNF3e(row, "vTarifHom"),
                            .vAdBandAplic = GetDecimalNF3e(row, "vTarifHom"),
                            .motDifBand = "02"
                        }
                        bandeiras_list.Add(bandeiraVermelha2)
                    End If

                ' Scarcity uses Item5; like the other cases, it adds nothing when its period dates
                ' are missing.
                Case "0640150"
                    If bandeiras.ini_band_esc <> Date.MinValue AndAlso bandeiras.fim_band_esc <> Date.MinValue Then
                        Dim bandeiraEscassez = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand With {
                            .dIniAdBand = bandeiras.ini_band_esc,
                            .dFimAdBand = bandeiras.fim_band_esc,
                            .tpBand = NF3e.Schema.TBand.Item5,
                            .vAdBand = GetDecimalNF3e(row, "vTarifHom"),
                            .vAdBandAplic = GetDecimalNF3e(row, "vTarifHom"),
                            .motDifBand = "02"
                        }
                        bandeiras_list.Add(bandeiraEscassez)
                    End If
            End Select

        ElseIf Not possuiItemBandeira AndAlso Not bandeiraVerdeAdicionada Then
            ' With no flag rows in the bill, every flag period that has dates is attached here to
            ' the first row that reaches this branch.
            If bandeiras.ini_band_vde <> Date.MinValue AndAlso bandeiras.fim_band_vde <> Date.MinValue Then
                Dim bandeiraVerde = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand With {
                    .dIniAdBand = bandeiras.ini_band_vde,
                    .dFimAdBand = bandeiras.fim_band_vde,
                    .tpBand = NF3e.Schema.TBand.Item1,
                    .vAdBand = DecimalNF3e(0D, 2, 10),
                    .vAdBandAplic = DecimalNF3e(0D, 2, 10),
                    .motDifBand = "02"
                }
                bandeiras_list.Add(bandeiraVerde)
            End If

            ' In this branch the flag value comes from the entity's stored value, while the
            ' applied value is always zero.
            If bandeiras.ini_band_amr <> Date.MinValue AndAlso bandeiras.fim_band_amr <> Date.MinValue Then
                Dim bandeiraAmarela = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand With {
                    .dIniAdBand = bandeiras.ini_band_amr,
                    .dFimAdBand = bandeiras.fim_band_amr,
                    .tpBand = NF3e.Schema.TBand.Item2,
                    .vAdBand = DecimalNF3e(bandeiras.vlr_band_amr, 2, 10),
                    .vAdBandAplic = DecimalNF3e(0D, 2, 10),
                    .motDifBand = "02"
                }
                bandeiras_list.Add(bandeiraAmarela)
            End If

            If bandeiras.ini_band_vm1 <> Date.MinValue AndAlso bandeiras.fim_band_vm1 <> Date.MinValue Then
                Dim bandeiraVermelha1 = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand With {
                    .dIniAdBand = bandeiras.ini_band_vm1,
                    .dFimAdBand = bandeiras.fim_band_vm1,
                    .tpBand = NF3e.Schema.TBand.Item3,
                    .vAdBand = DecimalNF3e(bandeiras.vlr_band_vm1, 2, 10),
                    .vAdBandAplic = DecimalNF3e(0D, 2, 10),
                    .motDifBand = "02"
                }
                bandeiras_list.Add(bandeiraVermelha1)
            End If

            If bandeiras.ini_band_vm2 <> Date.MinValue AndAlso bandeiras.fim_band_vm2 <> Date.MinValue Then
                Dim bandeiraVermelha2 = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand With {
                    .dIniAdBand = bandeiras.ini_band_vm2,
                    .dFimAdBand = bandeiras.fim_band_vm2,
                    .tpBand = NF3e.Schema.TBand.Item4,
                    .vAdBand = DecimalNF3e(bandeiras.vlr_band_vm2, 2, 10),
                    .vAdBandAplic = DecimalNF3e(0D, 2, 10),
                    .motDifBand = "02"
                }
                bandeiras_list.Add(bandeiraVermelha2)
            End If

            If bandeiras.ini_band_esc <> Date.MinValue AndAlso bandeiras.fim_band_esc <> Date.MinValue Then
                Dim bandeiraEscassez = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand With {
                    .dIniAdBand = bandeiras.ini_band_esc,
                    .dFimAdBand = bandeiras.fim_band_esc,
                    .tpBand = NF3e.Schema.TBand.Item5,
                    .vAdBand = DecimalNF3e(bandeiras.vlr_band_esc, 2, 10),
                    .vAdBandAplic = DecimalNF3e(0D, 2, 10),
                    .motDifBand = "02"
                }
                bandeiras_list.Add(bandeiraEscassez)
            End If
            ' Set even when no period had dates, so later rows never run this branch again.
            bandeiraVerdeAdicionada = True
        End If

        ' Returns Nothing instead of an empty list, so items without flag data carry no gAdBand.
        Return If(bandeiras_list.Count = 0, Nothing, bandeiras_list)
    End Function

    ''' <summary>
    ''' Returns False when cClass is missing or DBNull, so those rows count as normal items.
    ''' </summary>
    Private Function EhItemBandeira(row As DataRow) As Boolean
        ' Verifica se é um item de bandeira (cClass começa com "064")
        Return row.Table.Columns.Contains("cClass") AndAlso
               Not IsDBNull(row("cClass")) AndAlso
               row("cClass").ToString().Trim().StartsWith("064")
    End Function

    ''' <summary>
    ''' Builds a one-element list from explicit arguments; only the dates (as yyyy-MM-dd text), the
    ''' type and the value are set, and the applied value and reason code are left unset.
    ''' </summary>
    Private Function PreencherBandeira(dataInicio As Date, dataFim As Date, tipoBandeira As Integer, valorBandeira As Decimal) As List(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand)
        Dim bandeiras As New List(Of NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand)

        Dim bandeira As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemgAdBand With {
                .dIniAdBand = dataInicio.ToString("yyyy-MM-dd"),
                .dFimAdBand = dataFim.ToString("yyyy-MM-dd"),
                .tpBand = tipoBandeira,
                .vAdBand = valorBandeira
            }
        bandeiras.Add(bandeira)

        Return bandeiras
    End Function

    ''' <summary>
    ''' A new tax object is made first because every Preencher step below writes into
    ''' det.detItem.imposto, which would otherwise be Nothing; the steps run in this order, each
    ''' reading the same row.
    ''' </summary>
    Private Sub PreencherImpostosNF3e(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)

        ' Inicializar o objeto de imposto
        det.detItem.imposto = New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimposto()

        ' 1. Preencher ICMS
        PreencherICMS(det, row)

        ' 2. Preencher PIS
        PreencherPIS(det, row)

        ' 3. Preencher COFINS
        PreencherCOFINS(det, row)

        ' 4. Preencher Retenção de Impostos
        PreencherRetTrib(det, row)

        ' 5. Preencher IBS e CBS (Se aplicável)
        PreencherIBSCBS(det, row)
    End Sub

    ' 1. Preencher ICMS
    Private Sub PreencherICMS(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        ' Limpa os itens de imposto
        det.detItem.imposto.ICMS00 = Nothing
        det.detItem.imposto.ICMS10 = Nothing
        det.detItem.imposto.ICMS20 = Nothing
        det.detItem.imposto.ICMS40 = Nothing
        det.detItem.imposto.ICMS51 = Nothing
        det.detItem.imposto.ICMS60 = Nothing
        det.detItem.imposto.ICMS90 = Nothing
        det.detItem.imposto.indSemCST = Nothing

        ' Verifica se não existe CST e se indSemCST está presente
        If GetInteger(row, "indSemCST") = 1 Then
            det.detItem.imposto.indSemCST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoindSemCSTEnum.Item1
        Else
            ' The CST picks exactly one ICMS group; a CST that matches no case, including a blank
            ' one, leaves every ICMS group empty after the reset above.
            Dim cstIcms = GetString(row, "CST")

            ' Mapear o CST com o respectivo método de preenchimento de ICMS
            Select Case cstIcms
                Case "00"
                    PreencherICMS00(det, row)
                Case "10"
                    PreencherICMS10(det, row)
                Case "20"
                    PreencherICMS20(det, row)
                ' CST 40 and 41 share one fill routine.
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

    ' Preenchimento de ICMS00
    Private Sub PreencherICMS00(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        ' The CST is fixed to 00, and the base, rate, tax, FCP rate and FCP value are each read
        ' from their own columns through GetDecimalNF3e.
        Dim icms As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS00 With {
            .CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS00CSTEnum.Item00,
            .vBC = GetDecimalNF3e(row, "vBC"),
            .pICMS = GetDecimalNF3e(row, "pICMS"),
            .vICMS = GetDecimalNF3e(row, "vICMS"),
            .pFCP = GetDecimalNF3e(row, "pFCP"),
            .vFCP = GetDecimalNF3e(row, "vFCP")
        }
        ' This is the only ICMS group set for the item, since PreencherICMS cleared all the others
        ' before choosing this one.
        det.detItem.imposto.ICMS00 = icms
    End Sub


End Class
