' Loads one consumer unit, found by its id, into the collection form. It fills in the unit's
' registration row from uc_faturamento, the linked consumer record from consum, and four invoice
' grids read from nf: open, reserved, paid or cancelled, and consumption history. The unit and
' consumer ids it finds are kept in the shared fields ilngUnidId and ilngConsId, and each later
' section runs only when the matching id is non-zero, so the registration query must run first.
' Every query is passed as text in objAtualizaBancoDados.QUERY_NAME to
' repositorioAtualizaBancoDados.Consultar, which returns a DataTable. A wait panel and wait cursor
' stay up for the whole load and are cleared on both the normal path and the error path.
Imports dalmera.Entidade
Imports dalmera.BLL
Imports dalmera.BarcodeLib
Imports dalmera.Util
Imports AxMSFlexGridLib
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.UI

Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a registration row with a non-zero id was found. aintQtdeHistorico
    ''' caps how many invoices each nf query returns, newest month first; zero or a negative value
    ''' adds no LIMIT, so all months up to the current one come back. The grids, summary text boxes
    ''' and grouping controls are all overwritten, so calling this again for another unit replaces
    ''' everything on screen.
    ''' </summary>
    Private Function BuscaUnidadeConsumidora(ByVal alngUnidId As Integer, ByVal aintQtdeHistorico As Short, Optional ByVal astrGrupo As String = "") As Boolean
        ' Any exception goes to the Catch below, which restores the UI and shows a message. The
        ' function then ends without a Return, so it yields the Boolean default, False.
        Try
            ' One SQL string is rebuilt from "" before each query, and objAtualizaBancoDados is
            ' reused, so each QUERY_NAME assignment replaces the previous query.
            Dim SQL As String
            Dim lngDCB As Integer
            Dim strAP_SAUDE, strGrupo As String
            Dim lngNF As Integer
            Dim strESTUFA As String
            Dim lngCSC As Integer
            Dim vAux As String
            Dim dtv As Date
            Dim dta As Date
            Dim lngNumIdent As Double
            Dim cbBANCO As Integer
            Dim dtl As Date
            Dim dtp As Date
            Dim strSituatC As String
            Dim cbNumBanc As Integer
            Dim iVD As Integer
            Dim lngCBANCO As Integer
            Dim lngPRAZO As Integer
            Dim cbMesAno As String
            Dim dblValorTotaldoMes As Double
            Dim strMESANO As String
            Dim strTipoNF As String
            Dim strTAREFATU As String
            Dim lngVNC As Integer
            Dim lngFF As Short
            Dim lqtd As Integer
            Dim datant As Date
            Dim lngContadorVenctoPago As Integer
            Dim lngVLR_FATURADOItem As Double
            Dim strITENSREAV As String
            Dim dblConsumo1 As Double
            Dim strZona, strLivro, strConta, strRota, strSequencia As String
            Dim strCpfCnpjU As String
            Dim strTMP As String

            '-- LIMPA OS CAMPOS DA GRID
            txtQtdeAberto.Text = "0"
            ' The open and reserve totals are reset first, so they show zero when the unit is
            ' missing or has no invoices in those states.
            txtValorAberto.Text = "0,00"

            txtQtdeReserva.Text = "0"
            txtValorReserva.Text = "0,00"

            ' The grouping fields are cleared before loading because only group B units fill them
            ' again. Without this, a group A unit would still show the previous unit's grouping
            ' data. Setting cmbAgrupa.SelectedIndex to 0 assumes the combo already holds at least
            ' one item.
            txtAgrupaZona.Text = ""
            txtAgrupaLivro.Text = ""
            txtAgrupaConta.Text = ""
            txtAgrupaZona.Text = ""
            txtAgrupaRota.Text = ""
            txtAgrupaNome.Text = ""
            cmbAgrupa.SelectedIndex = 0

            ' These three counters are filled only from the paid/cancelled grid. The first counts
            ' rows paid after their due date. The second counts rows paid on or before the due
            ' date that are not cancelled. The third counts rows that carry a deadline date.
            Dim VENCIMENTOS_VENCIDOS_NAO_PAGOS As Integer = 0
            Dim VENCIMENTOS_A_VENCER_PAGOS As Integer = 0
            Dim VENCIMENTOS_VENCIDOS_PAGOS As Integer = 0
            '-- CONTADORES DE VENCIMENTO DE FATURAS
            lngContadorVenctoPago = 0
            Dim TEM_DADOS As Boolean = True ' Para depuração devem estar em true
            ' DATA_COMP is captured once, so every "days overdue" value, colour choice and yyyyMM
            ' month filter below measures against the same moment, even if the load runs across
            ' midnight.
            Dim DATA_COMP As Date
            With fmeAguarde
                ' The twip coordinates are converted to pixels, and only the location is applied.
                ' BoundsSpecified.Location makes the zero width and height arguments be ignored.
                .SetBounds(CInt(VB6.TwipsToPixelsX(3480)), CInt(VB6.TwipsToPixelsY(2400)), 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            End With
            fmeAguarde.Enabled = True
            fmeAguarde.Visible = True
            ' DoEvents lets the wait panel paint before the blocking queries start. Without it,
            ' the panel would only appear once the load had finished.
            System.Windows.Forms.Application.DoEvents()
            DATA_COMP = System.DateTime.Now
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


            ' Both ids are zeroed before the lookup. If no row matches, the consumer section, the
            ' grid section and the True result are all skipped.
            ilngConsId = 0
            ilngUnidId = 0

            SQL = ""
            ' The numeric id is joined straight into the text. HIGH_PRIORITY and FORCE INDEX are
            ' MySQL query hints. The ORDER BY casts rota and sequencia to unsigned numbers so "10"
            ' sorts after "9", not before it. If more than one row came back, the loop below would
            ' leave the last row's values on screen.
            SQL = SQL & "SELECT HIGH_PRIORITY * "
            SQL = SQL & "FROM `uc_faturamento` FORCE INDEX (`idx_rota`, `idx_zona`, `idx_livro`, `idx_conta`) "
            SQL = SQL & "WHERE id = " & alngUnidId & " "
            SQL = SQL & " ORDER BY CAST(`rota` AS UNSIGNED) ASC, CAST(`sequencia` AS UNSIGNED) ASC"

            objAtualizaBancoDados.QUERY_NAME = SQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With no rows, ilngUnidId and ilngConsId stay 0 from the reset above, and every
            ' section that depends on them is skipped.
            If dt.Rows.Count > 0 Then

                '-- UNIDADES CONSUMIDORAS
                If alngUnidId > 0 Then
                    ilngLimite = 0
                    ilngUnidId = 0
                End If

                ' Each row writes straight into the form controls, so when there are several rows
                ' the last one processed is what the user sees.
                For Each objConsumidor As DataRow In dt.Rows
                    ' A null comprovante_rural counts as "N". Only an exact "S" switches the class
                    ' description to bold in the OLE colour &HC000. Any other value restores
                    ' regular weight and the system window-text colour &H80000008.
                    istrIsRural = Trim(IIf(IsDBNull(objConsumidor("comprovante_rural")), "N", objConsumidor("comprovante_rural")))
                    If istrIsRural = "S" Then
                        txtDescrClasse.ForeColor = ColorTranslator.FromOle(&HC000)
                        txtDescrClasse.Font = VB6.FontChangeBold(txtDescrClasse.Font, True)
                    Else
                        txtDescrClasse.ForeColor = ColorTranslator.FromOle(&H80000008)
                        txtDescrClasse.Font = VB6.FontChangeBold(txtDescrClasse.Font, False)
                    End If
                    ' Null ids become 0. A null id therefore makes the function behave as if no
                    ' unit was found.
                    ilngUnidId = CInt(IIf(IsDBNull(objConsumidor("id")), 0, objConsumidor("id")))
                    ilngConsId = CInt(IIf(IsDBNull(objConsumidor("cons_id")), 0, objConsumidor("cons_id")))
                    ' A null ta falls back to "01B100". Characters 3 and 4 of this code choose
                    ' which constants panel is shown and which meter columns are read. For
                    ' example, with "01B100", Mid(…,3,1) is "B", so only fmeAuxB is enabled.
                    strTAREFATU = Trim(IIf(IsDBNull(objConsumidor("ta")), "01B100", objConsumidor("ta")))
                    strZona = Trim(IIf(IsDBNull(objConsumidor("zona")), "", objConsumidor("zona")))
                    strLivro = Trim(IIf(IsDBNull(objConsumidor("livro")), "", objConsumidor("livro")))
                    strConta = Trim(IIf(IsDBNull(objConsumidor("conta")), "", objConsumidor("conta")))
                    strRota = Trim(IIf(IsDBNull(objConsumidor("rota")), "", objConsumidor("rota")))
                    strSequencia = Trim(IIf(IsDBNull(objConsumidor("sequencia")), "", objConsumidor("sequencia")))
                    strCpfCnpjU = Trim(IIf(IsDBNull(objConsumidor("cpf_cnpj")), "", objConsumidor("cpf_cnpj")))
                    ' Only the first character of Grupo is kept. The If operator evaluates only
                    ' the chosen branch, so CStr is never applied to DBNull. A null or empty group
                    ' checks optGrupoA, because anything other than "B" falls to the Else branch.
                    strGrupo = Trim(If(IsDBNull(objConsumidor("Grupo")), "", Strings.Left(CStr(objConsumidor("Grupo")), 1)))
                    If UCase(strGrupo) = "B" Then
                        optGrupoB.Checked = True
                        optGrupoA.Checked = False
                    Else
                        optGrupoB.Checked = False
                        optGrupoA.Checked = True
                    End If
                    If UCase(strGrupo) = "B" Then
                        ' strAP_SAUDE is set only for group B units. It is read only under the
                        ' same group B condition further down, so it is never used unset.
                        strAP_SAUDE = Trim(IIf(IsDBNull(objConsumidor("ap_saude")), "N", objConsumidor("ap_saude")))
                    End If
                    strESTUFA = Trim(IIf(IsDBNull(objConsumidor("estufa")), "N", objConsumidor("estufa")))
                    ' The identifier joins zona, livro and conta with dots. For example, zona
                    ' "12", livro "3" and conta "45" give "12.3.45". The route field joins rota
                    ' and sequencia with a slash.
                    txtIdent.Text = strZona & "." & strLivro & "." & strConta
                    txtRota.Text = strRota & "/" & strSequencia
                    txtClasse.Text = Trim(IIf(IsDBNull(objConsumidor("clas")), "", objConsumidor("clas")))
                    txtNomeU.Text = Trim(IIf(IsDBNull(objConsumidor("nome")), "", objConsumidor("nome")))
                    ' pegaNis is called only when the unit has a document number; otherwise the
                    ' NIS box is blanked.
                    If Len(strCpfCnpjU) > 0 Then
                        txtNis.Text = pegaNis(strCpfCnpjU, strZona, strLivro, strConta, ilngUnidId)
                    Else
                        txtNis.Text = ""
                    End If
                    ' Any length below 14, including an empty string, goes through FormataCPF.
                    ' Lengths of 14 or more go through FormataCNPJ.
                    If Len(strCpfCnpjU) < 14 Then
                        txtCpfCnpjU.Text = FormataCPF(strCpfCnpjU)
                    Else
                        txtCpfCnpjU.Text = FormataCNPJ(strCpfCnpjU)
                    End If
                    txtInscU.Text = Trim(IIf(IsDBNull(objConsumidor("insc")), "", objConsumidor("insc")))
                    txtRgU.Text = Trim(IIf(IsDBNull(objConsumidor("rg")), "", objConsumidor("rg")))
                    ' Each panel's Enabled and Visible flags follow the same test. With ta
                    ' "01A4…", characters 3–4 are "A4", so only fmeAuxAC shows. With "AA", "AV" or
                    ' "AL", only fmeAuxAH shows. With "B…", only fmeAuxB shows. Any other code
                    ' hides all three panels.
                    fmeAuxB.Enabled = (Mid(strTAREFATU, 3, 1) = "B")
                    fmeAuxB.Visible = (Mid(strTAREFATU, 3, 1) = "B")
                    fmeAuxAC.Enabled = (Mid(strTAREFATU, 3, 2) = "A4" Or Mid(strTAREFATU, 3, 2) = "AS")
                    fmeAuxAC.Visible = (Mid(strTAREFATU, 3, 2) = "A4" Or Mid(strTAREFATU, 3, 2) = "AS")
                    fmeAuxAH.Enabled = (Mid(strTAREFATU, 3, 2) = "AA" Or Mid(strTAREFATU, 3, 2) = "AV" Or Mid(strTAREFATU, 3, 2) = "AL")
                    fmeAuxAH.Visible = (Mid(strTAREFATU, 3, 2) = "AA" Or Mid(strTAREFATU, 3, 2) = "AV" Or Mid(strTAREFATU, 3, 2) = "AL")
                    ' Group B reads the meter numbers from num and medkvarh and its constants from
                    ' const and constfp. Every other group reads eletr, medkw and medkvark
                    ' instead. Null constants become 0 and are shown with five decimals.
                    If UCase(strGrupo) = "B" Then
                        chkApSaude.CheckState = IIf(strAP_SAUDE = "S", 1, 0)
                        txtMedkWh.Text = Trim(IIf(IsDBNull(objConsumidor("num")), "", objConsumidor("num")))
                        txtMedkVArh.Text = Trim(IIf(IsDBNull(objConsumidor("medkvarh")), "", objConsumidor("medkvarh")))
                        txtGBConstante.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("const")), 0, objConsumidor("const"))), 5)
                        txtGBConstKvarh.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("constfp")), 0, objConsumidor("constfp"))), 5)
                    Else
                        txtMedkWh.Text = Trim(IIf(IsDBNull(objConsumidor("eletr")), "", objConsumidor("eletr")))
                        txtMedkW.Text = Trim(IIf(IsDBNull(objConsumidor("medkw")), "", objConsumidor("medkw")))
                        txtMedkVArh.Text = Trim(IIf(IsDBNull(objConsumidor("medkvark")), "", objConsumidor("medkvark")))
                        ' In the non-B branch, A4 and AS tariffs fill the three single-rate
                        ' constants. Every other tariff, including AA, AV and AL, fills the six
                        ' constants split into "P" and "FP" pairs.
                        If Mid(strTAREFATU, 3, 2) = "A4" Or Mid(strTAREFATU, 3, 2) = "AS" Then
                            txtGACConstkWh.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("const_consumo")), 0, objConsumidor("const_consumo"))), 5)
                            txtGACConstkW.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("const_demanda")), 0, objConsumidor("const_demanda"))), 5)
                            txtGACConstkVArh.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("const_kvarh")), 0, objConsumidor("const_kvarh"))), 5)
                        Else
                            txtGAHConstkWhP.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("const_cons_p")), 0, objConsumidor("const_cons_p"))), 5)
                            txtGAHConstkWhFP.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("const_cons_fp")), 0, objConsumidor("const_cons_fp"))), 5)
                            txtGAHConstkWP.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("const_demanda")), 0, objConsumidor("const_demanda"))), 5)
                            txtGAHConstkWFP.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("const_demanda_fp")), 0, objConsumidor("const_demanda_fp"))), 5)
                            txtGAHConstkVArhP.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("const_kvarh_p")), 0, objConsumidor("const_kvarh_p"))), 5)
                            txtGAHConstkVArhFP.Text = FormatNumber(CDbl(IIf(IsDBNull(objConsumidor("const_kvarh_fp")), 0, objConsumidor("const_kvarh_fp"))), 5)
                        End If
                    End If

                    '-- ENDERECO
                    istrEndCodUC = Trim(IIf(IsDBNull(objConsumidor("codend")), "", objConsumidor("codend")))

                    txtEndU.Text = Trim(IIf(IsDBNull(objConsumidor("end")), "", objConsumidor("end")))
                    ' The CEP is padded on the right with zeros to eight digits, then split 5+3.
                    ' For example, "8701" becomes "87010000", shown as "87010-000". A null CEP
                    ' becomes "00000-000", and anything longer than eight characters is cut to its
                    ' first eight.
                    strTMP = Strings.Left(Trim(IIf(IsDBNull(objConsumidor("cep")), "0", objConsumidor("cep"))) & "00000000", 8)
                    txtCepU.Text = Strings.Left(strTMP, 5) & "-" & Strings.Right(strTMP, 3)
                    txtNumeroU.Text = Trim(IIf(IsDBNull(objConsumidor("numero")), "", objConsumidor("numero")))
                    txtLoteU.Text = Trim(IIf(IsDBNull(objConsumidor("lote")), "", objConsumidor("lote")))
                    txtQuadraU.Text = Trim(IIf(IsDBNull(objConsumidor("quadra")), "", objConsumidor("quadra")))
                    txtBairroU.Text = Trim(IIf(IsDBNull(objConsumidor("bairro")), "", objConsumidor("bairro")))
                    txtDistritoU.Text = Trim(IIf(IsDBNull(objConsumidor("distrito")), "", objConsumidor("distrito")))
                    txtComplementoU.Text = Trim(IIf(IsDBNull(objConsumidor("complement")), "", objConsumidor("complement")))
                    txtCidadeU.Text = Trim(IIf(IsDBNull(objConsumidor("cidade")), "", objConsumidor("cidade")))
                    txtUfU.Text = Trim(IIf(IsDBNull(objConsumidor("uf")), "", objConsumidor("uf")))

                    ' The SGD code is looked up in the logra table, filtered by the unit's address
                    ' code inside single quotes. A null address code is looked up as '0'.
                    txtSGD.Text = moduleGlobal.GetValorTabela("logra", "codigo_sgd", String.Format("cod = '{0}'", Trim(IIf(IsDBNull(objConsumidor("codend")), "0", objConsumidor("codend")))), "", "", "")
                    ' The tariff box shows only characters 3–4 of ta, for example "B1" for the
                    ' default "01B100".
                    txtTarifa.Text = Mid(strTAREFATU, 3, 2)


                    ' A null phase is treated as "M". Codes other than M, B or T show an empty
                    ' phase. The same text is copied into txtFaseUc a few lines below.
                    Select Case Trim(IIf(IsDBNull(objConsumidor("fase")), "M", objConsumidor("fase")))
                        Case "M"
                            txtFase.Text = "MONOFÁSICO"
                        Case "B"
                            txtFase.Text = "BIFÁSICO"
                        Case "T"
                            txtFase.Text = "TRIFÁSICO"

                        Case Else
                            txtFase.Text = ""
                    End Select

                    ' A null region is treated as "U". The comparison is case-insensitive, and
                    ' every value other than "U", including an empty one, is shown as "Rural".
                    Select Case UCase(IIf(IsDBNull(objConsumidor("regiao")), "U", objConsumidor("regiao")))
                        Case "U"
                            txtRegiao.Text = "Urbano"
                        Case Else
                            txtRegiao.Text = "Rural"
                    End Select

                    txtFaseUc.Text = txtFase.Text

                    txtTensao.Text = Trim(IIf(IsDBNull(objConsumidor("tensao")), "", objConsumidor("tensao")))

                    ' Only group B units have transformer, breaker, area and connection-phase data
                    ' and may be grouped. For them, the grouping lookup controls are enabled and
                    ' filled from the agrupa_* columns.
                    If UCase(strGrupo) = "B" Then
                        txtTrafo.Text = Trim(IIf(IsDBNull(objConsumidor("transf")), "", objConsumidor("transf")))
                        txtDisjuntor.Text = Trim(IIf(IsDBNull(objConsumidor("disjuntor")), "", objConsumidor("disjuntor")))
                        txtArea.Text = Trim(IIf(IsDBNull(objConsumidor("area")), "", objConsumidor("area")))
                        txtFaseLig.Text = Trim(IIf(IsDBNull(objConsumidor("faselig")), "", objConsumidor("faselig")))

                        cmdLocZlcAgrupa.Enabled = True
                        txtAgrupaZona.Enabled = True
                        txtAgrupaConta.Enabled = True
                        txtAgrupaLivro.Enabled = True
                        cmbAgrupa.Enabled = True

                        ' A null agrupa is treated as 1. The loop searches cmbAgrupa for the item
                        ' whose ItemData equals that value. Setting iVD to Items.Count makes the
                        ' For loop stop after the match. If nothing matches, the combo keeps index
                        ' 0 from the reset at the top.
                        lngCSC = CInt(IIf(IsDBNull(objConsumidor("agrupa")), 1, objConsumidor("agrupa")))
                        iVD = 0
                        With cmbAgrupa
                            For iVD = 0 To .Items.Count - 1
                                If VB6.GetItemData(cmbAgrupa, iVD) = lngCSC Then
                                    .SelectedIndex = iVD
                                    iVD = .Items.Count
                                End If
                            Next iVD
                        End With
                        ' Format pads numeric text with zeros: zona to 3 digits, livro to 2 and
                        ' conta to 6. For example, "7" becomes "007". These padded values are both
                        ' shown and used as keys in the query below.
                        txtAgrupaZona.Text = Format(Trim(IIf(IsDBNull(objConsumidor("agrupa_zona")), "", objConsumidor("agrupa_zona"))), "000")

                        txtAgrupaLivro.Text = Format(Trim(IIf(IsDBNull(objConsumidor("agrupa_livro")), "", objConsumidor("agrupa_livro"))), "00")

                        txtAgrupaConta.Text = Format(Trim(IIf(IsDBNull(objConsumidor("agrupa_conta")), "", objConsumidor("agrupa_conta"))), "000000")
                        ' The grouped unit's route and name are looked up only when a grouping
                        ' zona is present. Otherwise, txtAgrupaRota and txtAgrupaNome keep the
                        ' empty values set at the start.
                        If Len(txtAgrupaZona.Text) > 0 Then
                            SQL = ""
                            SQL = SQL & "SELECT `zona`, `livro`, `conta`, `rota`, `nome`, `unid_id`, `cons_id` "
                            SQL = SQL & "  FROM `uc_faturamento` "
                            ' In each value, backslashes are doubled before quotes are doubled, so
                            ' the text cannot end the MySQL string literal early. The lookup also
                            ' filters on the current unit's group letter.
                            SQL = SQL & " WHERE `zona`  = '" & Replace(Replace(txtAgrupaZona.Text, "\", "\\"), "'", "''") & "' "
                            SQL = SQL & "   AND `livro` = '" & Replace(Replace(txtAgrupaLivro.Text, "\", "\\"), "'", "''") & "' "
                            SQL = SQL & "   AND `conta` = '" & Replace(Replace(txtAgrupaConta.Text, "\", "\\"), "'", "''") & "' "
                            SQL = SQL & "   AND `grupo` = '" & Replace(Replace(strGrupo, "\", "\\"), "'", "''") & "' "

                            objAtualizaBancoDados.QUERY_NAME = SQL

                            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                            If dt1.Rows.Count > 0 Then
                                For Each objConsumidor1 As DataRow In dt1.Rows
                                    ' If several rows match, the last one wins. The route is
                                    ' zero-padded to eight digits, a null route showing as
                                    ' "00000000", and the name is upper-cased.
                                    txtAgrupaRota.Text = Format(Trim(IIf(IsDBNull(objConsumidor1("rota")), "0", objConsumidor1("rota"))), "00000000")
                                    txtAgrupaNome.Text = UCase(Trim(IIf(IsDBNull(objConsumidor1("nome")), "", objConsumidor1("nome"))))

                                Next objConsumidor1
                            End If
                            ' Releasing dt1 here means the next query does not hold on to this
                            ' table.
                            dt1 = Nothing
                        End If

                    Else
                        ' For units outside group B, the grouping controls are disabled and keep
                        ' the empty values set at the start.
                        cmdLocZlcAgrupa.Enabled = False
                        txtAgrupaZona.Enabled = False
                        txtAgrupaConta.Enabled = False
                        txtAgrupaLivro.Enabled = False
                        cmbAgrupa.Enabled = False
                    End If

                    txtTipoLig.Text = Trim(IIf(IsDBNull(objConsumidor("tp_ligacao")), "", objConsumidor("tp_ligacao")))
                    ' Null meter dates are replaced by 1900-01-01. This sentinel date is used
                    ' throughout the function to mean "no date", and it is shown as an empty text
                    ' box.
                    Dim DT_FAB As Date = CDate(IIf(IsDBNull(objConsumidor("dtafabmedidor")), "1900-01-01", objConsumidor("dtafabmedidor")))
                    Dim DT_INST As Date = CDate(IIf(IsDBNull(objConsumidor("dtainstmedidor")), "1900-01-01", objConsumidor("dtainstmedidor")))

                    If DT_FAB <> CDate("01/01/1900") Then
                        txtDteFab.Text = VB6.Format(DT_FAB, "dd/mm/yyyy")
                    Else
                        txtDteFab.Text = ""
                    End If

                    If DT_INST <> CDate("01/01/1900") Then
                        txtDteInst.Text = VB6.Format(DT_INST, "dd/mm/yyyy")
                    Else
                        txtDteInst.Text = ""
                    End If

                    txtMarca.Text = Trim(IIf(IsDBNull(objConsumidor("marca")), "", objConsumidor("marca")))
                    txtLacre.Text = Trim(IIf(IsDBNull(objConsumidor("lacre")), "", objConsumidor("lacre")))
                    txtObsUc.Text = Trim(IIf(IsDBNull(objConsumidor("itensesp")), "", objConsumidor("itensesp")))
                    ' A null situation is treated as "L" (LIGADO). Unknown codes show an empty
                    ' box.
                    Select Case Trim(IIf(IsDBNull(objConsumidor("situacao")), "L", objConsumidor("situacao")))
                        Case "L"
                            txtSituacao.Text = "LIGADO"
                        Case "D"
                            txtSituacao.Text = "DESLIGADO"
                        Case "C"
                            txtSituacao.Text = "CORTADO"
                        Case "N"
                            txtSituacao.Text = "NÃO LIGADO"
                        Case "I"
                            txtSituacao.Text = "INATIVADO"
                        Case Else
                            txtSituacao.Text = ""
                    End Select

                    txtCargaU.Text = Trim(IIf(IsDBNull(objConsumidor("carga")), "", objConsumidor("carga")))
                    ' The due day is zero-padded to two characters before it is passed to
                    ' BuscaDiaVencimento. For example, 5 becomes "05", and a null day becomes
                    ' "00".
                    vAux = VB6.Format(Trim(IIf(IsDBNull(objConsumidor("diavenc")), "0", objConsumidor("diavenc"))), "00")
                    Call BuscaDiaVencimento(vAux)
                    ' A null CNAE id becomes "0". The IsNumeric guard on the next call keeps
                    ' BuscaNomeCNAE receiving 0 if the box ever holds non-numeric text.
                    txtIdCnae.Text = CStr(CInt(IIf(IsDBNull(objConsumidor("idcnae")), 0, objConsumidor("idcnae"))))
                    Call BuscaNomeCNAE(CInt(IIf(IsNumeric(txtIdCnae.Text), txtIdCnae.Text, 0)))
                    ' A null bank code becomes 0 before BuscaNomeBancos resolves its name.
                    lngDCB = CInt(Trim(IIf(IsDBNull(objConsumidor("banco")), 0, objConsumidor("banco"))))
                    lngCBANCO = 0
                    txtBanco.Text = BuscaNomeBancos(lngDCB)
                    txtAg.Text = Trim(IIf(IsDBNull(objConsumidor("agenc")), "", objConsumidor("agenc")))
                    txtCC.Text = Trim(IIf(IsDBNull(objConsumidor("cc")), "", objConsumidor("cc")))

                    ' The class description is resolved from the code already placed in txtClasse,
                    ' so it must be set after that box is filled.
                    txtDescrClasse.Text = BuscaNomeClasse(txtClasse.Text)

                    '-- ENDERECO DE ENTREGA
                    istrEndCodEn = IIf(IsDBNull(objConsumidor("codend_entrega")), "", objConsumidor("codend_entrega"))

                    txtEndE.Text = IIf(IsDBNull(objConsumidor("end_entrega")), "", objConsumidor("end_entrega"))

                    ' The same eight-digit padding and 5+3 split as the unit CEP, applied to
                    ' cep_entrega.
                    strTMP = Strings.Left(Trim(IIf(IsDBNull(objConsumidor("cep_entrega")), "0", objConsumidor("cep_entrega"))) & "00000000", 8)
                    txtCepE.Text = Strings.Left(strTMP, 5) & "-" & Strings.Right(strTMP, 3)

                    txtNumeroE.Text = Trim(IIf(IsDBNull(objConsumidor("num_entrega")), "", objConsumidor("num_entrega")))
                    txtBairroE.Text = Trim(IIf(IsDBNull(objConsumidor("bai_entrega")), "", objConsumidor("bai_entrega")))
                    txtDistritoE.Text = Trim(IIf(IsDBNull(objConsumidor("dis_entrega")), "", objConsumidor("dis_entrega")))
                    txtComplementE.Text = Trim(IIf(IsDBNull(objConsumidor("compl_entrega")), "", objConsumidor("compl_entrega")))
                    txtLoteE.Text = Trim(IIf(IsDBNull(objConsumidor("lot_entrega")), "", objConsumidor("lot_entrega")))
                    txtQuadraE.Text = Trim(IIf(IsDBNull(objConsumidor("qua_entrega")), "", objConsumidor("qua_entrega")))
                    txtCidadeE.Text = Trim(IIf(IsDBNull(objConsumidor("cid_entrega")), "", objConsumidor("cid_entrega")))
                    txtUfE.Text = Trim(IIf(IsDBNull(objConsumidor("uf_entrega")), "", objConsumidor("uf_entrega")))


                Next objConsumidor
            End If
            ' The registration table is released once its last row has been copied to the form.
            dt = Nothing

            '-- CONSUMIDOR
            If ilngConsId > 0 Then
                SQL = ""
                SQL = SQL & "SELECT * "
                SQL = SQL & "  FROM `consum` "
                ' The consumer is matched on consreg using the numeric id taken from the unit row.
                SQL = SQL & " WHERE `consum`.`consreg` = " & ilngConsId
                objAtualizaBancoDados.QUERY_NAME = SQL

                dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt3.Rows.Count > 0 Then
                    For Each objConsumidor As DataRow In dt3.Rows
                        txtNomeC.Text = Trim(IIf(IsDBNull(objConsumidor("nome")), "", objConsumidor("nome")))
                        txtConsId.Text = CStr(ilngConsId)
                        ' strCpfCnpjU is reused here for the consumer's cgc value. The unit's
                        ' document is already on screen, so from this point the variable holds the
                        ' consumer's number. The same CPF/CNPJ length rule as for the unit
                        ' applies.
                        strCpfCnpjU = Trim(IIf(IsDBNull(objConsumidor("cgc")), "", objConsumidor("cgc")))
                        If Len(strCpfCnpjU) < 14 Then
                            txtCpfCnpjC.Text = FormataCPF(strCpfCnpjU)
                        Else
                            txtCpfCnpjC.Text = FormataCNPJ(strCpfCnpjU)
                        End If
                        txtInscC.Text = Trim(IIf(IsDBNull(objConsumidor("insc")), "", objConsumidor("insc")))
                        txtRgC.Text = Trim(IIf(IsDBNull(objConsumidor("rg")), "", objConsumidor("rg")))
                        ' The consumer's address code is kept in a shared field, alongside the
                        ' unit and delivery address codes.
                        istrEndCodC = Trim(IIf(IsDBNull(objConsumidor("codend")), "", objConsumidor("codend")))
                        txtEndC.Text = Trim(IIf(IsDBNull(objConsumidor("end")), "", objConsumidor("end")))

                        ' The same CEP padding as the other addresses applies. For example,
                        ' "87010" becomes "87010000", shown as "87010-000".
                        strTMP = Strings.Left(Trim(IIf(IsDBNull(objConsumidor("cep")), "0", objConsumidor("cep"))) & "00000000", 8)
                        txtCepC.Text = Strings.Left(strTMP, 5) & "-" & Strings.Right(strTMP, 3)

                        txtNumeroC.Text = Trim(IIf(IsDBNull(objConsumidor("numero")), "", objConsumidor("numero")))
                        txtLoteC.Text = Trim(IIf(IsDBNull(objConsumidor("lote")), "", objConsumidor("lote")))
                        txtQuadraC.Text = Trim(IIf(IsDBNull(objConsumidor("quadra")), "", objConsumidor("quadra")))

                        txtBairroC.Text = Trim(IIf(IsDBNull(objConsumidor("bairro")), "", objConsumidor("bairro")))
                        txtDistritoC.Text = Trim(IIf(IsDBNull(objConsumidor("distrito")), "", objConsumidor("distrito")))
                        txtComplementoC.Text = Trim(IIf(IsDBNull(objConsumidor("complement")), "", objConsumidor("complement")))
                        txtCidadeC.Text = Trim(IIf(IsDBNull(objConsumidor("cidade")), "", objConsumidor("cidade")))
                        txtUfC.Text = Trim(IIf(IsDBNull(objConsumidor("uf")), "", objConsumidor("uf")))

                        txtDddTel.Text = Trim(IIf(IsDBNull(objConsumidor("dddtel")), "", objConsumidor("dddtel")))
                        strTMP = Trim(IIf(IsDBNull(objConsumidor("telefone")), "", objConsumidor("telefone")))
                        ' Only exactly eight-digit numbers get a hyphen; for example, "12345678"
                        ' becomes "1234-5678". Any other length, such as nine digits, is shown
                        ' unchanged. The same rule applies to cell phone and fax below.
                        txtTel.Text = IIf(Len(strTMP) = 8, Strings.Left(strTMP, 4) & "-" & Strings.Right(strTMP, 4), strTMP)

                        txtEmail.Text = Trim(IIf(IsDBNull(objConsumidor("email")), "", objConsumidor("email")))
                        txtObsCons.Text = Trim(IIf(IsDBNull(objConsumidor("observacao")), "", objConsumidor("observacao")))

                        txtDddCel.Text = Trim(IIf(IsDBNull(objConsumidor("dddcel")), "", objConsumidor("dddcel")))
                        strTMP = Trim(IIf(IsDBNull(objConsumidor("cel")), "", objConsumidor("cel")))
                        txtCel.Text = IIf(Len(strTMP) = 8, Strings.Left(strTMP, 4) & "-" & Strings.Right(strTMP, 4), strTMP)

                        txtDddFax.Text = Trim(IIf(IsDBNull(objConsumidor("dddfax")), "", objConsumidor("dddfax")))
                        strTMP = Trim(IIf(IsDBNull(objConsumidor("fax")), "", objConsumidor("fax")))
                        txtFax.Text = IIf(Len(strTMP) = 8, Strings.Left(strTMP, 4) & "-" & Strings.Right(strTMP, 4), strTMP)

                        txtNomeMae.Text = Trim(IIf(IsDBNull(objConsumidor("nomemae")), "", objConsumidor("nomemae")))
                        txtNomePai.Text = Trim(IIf(IsDBNull(objConsumidor("nomepai")), "", objConsumidor("nomepai")))
                    Next objConsumidor
                End If
                dt3 = Nothing
            End If

            ' The document check runs only for the tab currently selected: tab 0 checks the unit's
            ' document and tab 1 checks the consumer's. After separators, hyphens, slashes and
            ' spaces are removed, 11 digits go to CPFOk, 14 go to Int_Valida_CNPJ, and any other
            ' non-empty length gets the generic warning. The warnings only inform the user; the
            ' load carries on.
            If SSTab1.SelectedIndex = 0 Then
                '-- VALIDAÇÃO DO CONSUMIDOR
                If Len(txtCpfCnpjU.Text) > 0 Then
                    If Len(Trim(Str_Retira(txtCpfCnpjU.Text, ".-/ ", ""))) = 11 Then
                        If Not CPFOk(Str_Retira(txtCpfCnpjU.Text, ".-/ ", "")) Then
                            MsgBox("ATENÇÃO! O CPF cadastrado não é válido!" & vbNewLine & vbNewLine & "Se possível, atualize o cadastro.", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                        End If
                    ElseIf Len(Trim(Str_Retira(txtCpfCnpjU.Text, ".-/ ", ""))) = 14 Then
                        If Not Int_Valida_CNPJ(Str_Retira(txtCpfCnpjU.Text, ".-/ ", "")) Then
                            MsgBox("ATENÇÃO! O CNPJ cadastrado não é válido!" & vbNewLine & vbNewLine & "Se possível, atualize o cadastro.", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                        End If
                    Else
                        MsgBox("ATENÇÃO! O CPF/CNPJ do consumidor não é válido!" & vbNewLine & vbNewLine & "Se possível, atualize o cadastro.", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    End If
                End If
            ElseIf SSTab1.SelectedIndex = 1 Then
                If Len(txtCpfCnpjC.Text) > 0 Then
                    If Len(Trim(Str_Retira(txtCpfCnpjC.Text, ".-/ ", ""))) = 11 Then
                        If Not CPFOk(Str_Retira(txtCpfCnpjC.Text, ".-/ ", "")) Then
                            MsgBox("ATENÇÃO! O CPF cadastrado não é válido!" & vbNewLine & vbNewLine & "Se possível, atualize o cadastro.", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                        End If
                    ElseIf Len(Trim(Str_Retira(txtCpfCnpjC.Text, ".-/ ", ""))) = 14 Then
                        If Not Int_Valida_CNPJ(Str_Retira(txtCpfCnpjC.Text, ".-/ ", "")) Then
                            MsgBox("ATENÇÃO! O CNPJ cadastrado não é válido!" & vbNewLine & vbNewLine & "Se possível, atualize o cadastro.", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                        End If
                    Else
                        MsgBox("ATENÇÃO! O CPF/CNPJ do consumidor não é válido!" & vbNewLine & vbNewLine & "Se possível, atualize o cadastro.", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    End If
                End If
            End If

            '-- ABAS DA TELA ARRECADACAO
            If ilngUnidId > 0 Then

                ' MontaGrids runs before any grid is filled, and each grid is then cut back to its
                ' header row.
                MontaGrids()

                dblValorTotaldoMes = 0


                '-- GRID DE ABERTAS
                With mfgAbertas
                    ' Rows = 1 keeps only the header row. Redraw = False stops the grid repainting
                    ' after every added row until the list is complete.
                    .Rows = 1
                    .Redraw = False
                End With

                ' Open invoices are rows with an empty flgst, for this unit and its upper-cased
                ' group letter. Only billing months up to the current one are included; for
                ' example, the filter reads anomes_fat <= 202405 while DATA_COMP is in May 2024.
                ' Rows are sorted newest month first.
                SQL = ""
                SQL = SQL & "  SELECT `nf`.`anomes_fat` AS mesano_ref, "
                SQL = SQL & "         `nf`.`datavenc`, "
                SQL = SQL & "         `nf`.`dataprazo`, "
                SQL = SQL & "         `nf`.`valortot`, "
                SQL = SQL & "         `nf`.`numnf`, "
                SQL = SQL & "         `nf`.`cons_id`, "
                SQL = SQL & "         `nf`.`unid_id`, "
                SQL = SQL & "         `nf`.`flgst`, "
                SQL = SQL & "         `nf`.`flgmedfat`, "
                SQL = SQL & "         `nf`.`fatura_final`, "
                SQL = SQL & "         `nf`.`grupo`, "
                SQL = SQL & "         `nf`.`codclas`, "
                SQL = SQL & "         `nf`.`zona`, "
                SQL = SQL & "         `nf`.`livro`, "
                SQL = SQL & "         `nf`.`conta`, "
                SQL = SQL & "         `nf`.`datapag`, "
                SQL = SQL & "         `nf`.`datast`, "
                SQL = SQL & "         `nf`.`mesano`, "
                SQL = SQL & "         `nf`.`rota`, "
                SQL = SQL & "         `nf`.`ta` "
                SQL = SQL & "    FROM `nf` "
                SQL = SQL & "   WHERE `nf`.`unid_id`    = " & ilngUnidId
                SQL = SQL & "     AND `nf`.`flgst`      = '' "
                SQL = SQL & "     AND `nf`.`grupo`      = '" & UCase(strGrupo) & "' "
                '-- PEGA VENCIDAS E A VENCER.
                SQL = SQL & "     AND `nf`.`anomes_fat` <= " & VB6.Format(DATA_COMP, "yyyyMM") & " "
                SQL = SQL & "ORDER BY `mesano_ref` DESC "
                ' A positive aintQtdeHistorico keeps only the newest N months. The same rule is
                ' applied to every nf query below.
                If aintQtdeHistorico > 0 Then
                    SQL = SQL & " LIMIT 0, " & aintQtdeHistorico
                End If
                objAtualizaBancoDados.QUERY_NAME = SQL

                dt4 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


                If dt4.Rows.Count > 0 Then
                    For Each oFatura As DataRow In dt4.Rows
                        ' The billing month is turned from yyyyMM into MM/yyyy. For example,
                        ' "202405" becomes "05/2024".
                        cbMesAno = Trim(IIf(IsDBNull(oFatura("mesano_ref")), "", oFatura("mesano_ref")))
                        cbMesAno = Strings.Right(cbMesAno, 2) & "/" & Strings.Left(cbMesAno, 4)
                        ' Null due dates and null deadline dates both become the 1900-01-01
                        ' sentinel.
                        dtv = CDate(IIf(IsDBNull(oFatura("datavenc")), "1900-01-01", oFatura("datavenc")))
                        dta = CDate(IIf(IsDBNull(oFatura("dataprazo")), "1900-01-01", oFatura("dataprazo")))
                        lngVLR_FATURADOItem = CDbl(IIf(IsDBNull(oFatura("valortot")), 0, oFatura("valortot")))
                        lngNumIdent = CDbl(IIf(IsDBNull(oFatura("numnf")), 0, oFatura("numnf")))
                        lngNF = CInt(IIf(IsDBNull(oFatura("cons_id")), 0, oFatura("cons_id")))
                        strMESANO = Trim(IIf(IsDBNull(oFatura("flgmedfat")), "N", oFatura("flgmedfat")))
                        lngFF = CShort(IIf(IsDBNull(oFatura("fatura_final")), "0", oFatura("fatura_final")))

                        ' Days overdue are counted from the due date to DATA_COMP, and a negative
                        ' value is clamped to 0. For example, a bill due three days ago shows 3,
                        ' while one due ten days from now gives -10, shown as 0.
                        lqtd = CInt(DateDiff(DateInterval.Day, dtv, DATA_COMP))
                        ' Every open row with a deadline date adds one to the deadline counter.
                        ' The reserve grid adds to the same counter below.
                        If dta <> CDate("01/01/1900") Then
                            lngContadorVenctoPago = lngContadorVenctoPago + 1
                        End If
                        If lqtd < 1 Then
                            lqtd = 0
                        End If

                        ' FillStyle 1 makes CellForeColor apply to the whole row from column 0 to
                        ' ColSel. FromOle reads the value in BGR order. A deadline still in the
                        ' future paints the row &HFF0000 (blue). Otherwise, a due date before
                        ' today paints it &HFF (red). Anything else uses the system text colour.
                        ' FillStyle is then set back to 0 so later formatting touches single cells
                        ' only.
                        With mfgAbertas
                            .Rows = .Rows + 1
                            .FillStyle = 1
                            If dta > DATA_COMP Then
                                .Row = .Rows - 1
                                .Col = 0
                                .ColSel = .Cols - 1
                                .CellForeColor = ColorTranslator.FromOle(&HFF0000)
                            ElseIf dtv < DATA_COMP.Date Then
                                .Row = .Rows - 1
                                .Col = 0
                                .ColSel = .Cols - 1
                                .CellForeColor = ColorTranslator.FromOle(&HFF)
                            Else
                                .Row = .Rows - 1
                                .Col = 0
                                .ColSel = .Cols - 1
                                .CellForeColor = ColorTranslator.FromOle(&H80000008)
                            End If
                            .FillStyle = 0
                            .set_TextMatrix(.Rows - 1, 0, cbMesAno)
                            .set_TextMatrix(.Rows - 1, 1, VB6.Format(dtv, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 2, VB6.Format(lngVLR_FATURADOItem, "Standard"))
                            .set_TextMatrix(.Rows - 1, 3, CStr(lngNumIdent))
                            .set_TextMatrix(.Rows - 1, 4, CStr(lqtd))
                            ' The reminder status is looked up once per row, from the MM/yyyy
                            ' month and the invoice number. Long histories therefore make one
                            ' extra lookup per invoice.
                            .set_TextMatrix(.Rows - 1, 5, BuscaSituacaoReaviso(cbMesAno, lngNumIdent))
                            ' Rows without a deadline date show the placeholder "__/__/____"
                            ' instead of 01/01/1900.
                            .set_TextMatrix(.Rows - 1, 6, IIf(dta <> CDate("01/01/1900"), VB6.Format(dta, "dd/mm/yyyy"), "__/__/____"))
                            ' The consumer name is resolved from each invoice's own cons_id, so
                            ' invoices billed to different consumers of the same unit show their
                            ' own names.
                            .set_TextMatrix(.Rows - 1, 7, PegaNmConsumidor(lngNF))
                            dblValorTotaldoMes = dblValorTotaldoMes + lngVLR_FATURADOItem
                        End With


                    Next oFatura
                End If
                dt4 = Nothing

                ' The open total is the plain sum of valortot over the rows shown, so with a LIMIT
                ' it covers only the newest N invoices. The count is Rows - 1, leaving out the
                ' header row.
                txtValorAberto.Text = VB6.Format(dblValorTotaldoMes, "Standard")

                With mfgAbertas
                    ' HighLight 0 hides the selection highlight, and turning Redraw back on
                    ' repaints the grid once with all rows.
                    .HighLight = 0
                    .Redraw = True
                    txtQtdeAberto.Text = CStr(.Rows - 1)
                End With

                '-- GRID DE RESERVAS

                dblValorTotaldoMes = 0

                With mfgReserva
                    .Rows = 1
                    .Redraw = False
                End With

                ' Reserved invoices are rows whose flgst is R or J. They use the same group, month
                ' filter, limit, columns, colours and deadline counting as the open grid, and
                ' their totals go to the reserve boxes.
                SQL = ""
                SQL = SQL & "  SELECT `nf`.`anomes_fat` AS `mesano_ref`, "
                SQL = SQL & "         `nf`.`datavenc`, "
                SQL = SQL & "         `nf`.`dataprazo`, "
                SQL = SQL & "         `nf`.`valortot`, "
                SQL = SQL & "         `nf`.`numnf`, "
                SQL = SQL & "         `nf`.`cons_id`, "
                SQL = SQL & "         `nf`.`unid_id`, "
                SQL = SQL & "         `nf`.`flgst`, "
                SQL = SQL & "         `nf`.`flgmedfat`, "
                SQL = SQL & "         `nf`.`fatura_final`, "
                SQL = SQL & "         `nf`.`grupo`, "
                SQL = SQL & "         `nf`.`codclas`, "
                SQL = SQL & "         `nf`.`zona`, "
                SQL = SQL & "         `nf`.`livro`, "
                SQL = SQL & "         `nf`.`conta`, "
                SQL = SQL & "         `nf`.`datapag`, "
                SQL = SQL & "         `nf`.`datast`, "
                SQL = SQL & "         `nf`.`mesano`, "
                SQL = SQL & "         `nf`.`rota`, "
                SQL = SQL & "         `nf`.`ta` "
                SQL = SQL & "    FROM `nf` "
                SQL = SQL & "   WHERE `nf`.`unid_id`    = " & ilngUnidId
                SQL = SQL & "     AND `nf`.`flgst`      IN ('R','J') "
                SQL = SQL & "     AND `nf`.`grupo`      = '" & UCase(strGrupo) & "' "
                '-- PEGA VENCIDAS E A VENCER.
                SQL = SQL & "     AND `nf`.`anomes_fat` <= " & VB6.Format(DATA_COMP, "yyyyMM") & " "
                SQL = SQL & "ORDER BY `mesano_ref` DESC "


                If aintQtdeHistorico > 0 Then
                    SQL = SQL & " LIMIT 0, " & aintQtdeHistorico
                End If

                objAtualizaBancoDados.QUERY_NAME = SQL

                dt5 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt5.Rows.Count > 0 Then
                    For Each oFatura As DataRow In dt5.Rows
                        cbMesAno = Trim(IIf(IsDBNull(oFatura("mesano_ref")), "", oFatura("mesano_ref")))
                        cbMesAno = Strings.Right(cbMesAno, 2) & "/" & Strings.Left(cbMesAno, 4)
                        dtv = CDate(IIf(IsDBNull(oFatura("datavenc")), "1900-01-01", oFatura("datavenc")))
                        dta = CDate(IIf(IsDBNull(oFatura("dataprazo")), "1900-01-01", oFatura("dataprazo")))
                        lngVLR_FATURADOItem = CDbl(IIf(IsDBNull(oFatura("valortot")), 0, oFatura("valortot")))
                        lngNumIdent = CDbl(IIf(IsDBNull(oFatura("numnf")), 0, oFatura("numnf")))
                        lngNF = CInt(IIf(IsDBNull(oFatura("cons_id")), 0, oFatura("cons_id")))
                        ' Overdue days follow the same rule as the open grid: days from the due
                        ' date to DATA_COMP, with negative values clamped to 0.
                        lqtd = CInt(DateDiff(DateInterval.Day, dtv, DATA_COMP))

                        If dta <> CDate("01/01/1900") Then
                            lngContadorVenctoPago = lngContadorVenctoPago + 1
                        End If

                        If lqtd < 1 Then
                            lqtd = 0
                        End If
                        With mfgReserva
                            '-- ACRESCENTAO VETOR DA FLEXGRID DE RESERVA
                            .Rows = .Rows + 1
                            .FillStyle = 1
                            If dta > DATA_COMP Then
                                .Row = .Rows - 1
                                .Col = 0
                                .ColSel = .Cols - 1
                                .CellForeColor = ColorTranslator.FromOle(&HFF0000)
                            ElseIf dtv < DATA_COMP.Date Then
                                .Row = .Rows - 1
                                .Col = 0
                                .ColSel = .Cols - 1
                                .CellForeColor = ColorTranslator.FromOle(&HFF)
                            Else
                                .Row = .Rows - 1
                                .Col = 0
                                .ColSel = .Cols - 1
                                .CellForeColor = ColorTranslator.FromOle(&H80000008)
                            End If
                            .FillStyle = 0
                            .set_TextMatrix(.Rows - 1, 0, cbMesAno)
                            .set_TextMatrix(.Rows - 1, 1, VB6.Format(dtv, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 2, VB6.Format(lngVLR_FATURADOItem, "Standard"))
                            .set_TextMatrix(.Rows - 1, 3, CStr(lngNumIdent))
                            .set_TextMatrix(.Rows - 1, 4, CStr(lqtd))
                            .set_TextMatrix(.Rows - 1, 5, BuscaSituacaoReaviso(cbMesAno, lngNumIdent))
                            .set_TextMatrix(.Rows - 1, 6, IIf(dta <> CDate("01/01/1900"), VB6.Format(dta, "dd/mm/yyyy"), "__/__/____"))
                            .set_TextMatrix(.Rows - 1, 7, PegaNmConsumidor(lngNF))
                            dblValorTotaldoMes = dblValorTotaldoMes + lngVLR_FATURADOItem
                        End With

                    Next oFatura
                End If
                dt5 = Nothing

                ' This total is the sum of the reserve rows only; the running sum was reset before
                ' this grid was filled.
                txtValorReserva.Text = VB6.Format(dblValorTotaldoMes, "Standard")
                With mfgReserva
                    .HighLight = 0
                    .Redraw = True
                    txtQtdeReserva.Text = CStr(.Rows - 1)
                End With

                '-- GRID DE PAGAS
                With mfgPagas
                    .Rows = 1
                    .Redraw = False
                End With


                ' Paid and cancelled invoices are rows whose flgst is P or C. This query also
                ' reads banarrec, so the collecting bank can be shown.
                SQL = ""
                SQL = SQL & "  SELECT `nf`.`anomes_fat` AS `mesano_ref`, "
                SQL = SQL & "         `nf`.`datavenc`, "
                SQL = SQL & "         `nf`.`dataprazo`, "
                SQL = SQL & "         `nf`.`banarrec`, "
                SQL = SQL & "         `nf`.`valortot`, "
                SQL = SQL & "         `nf`.`numnf`, "
                SQL = SQL & "         `nf`.`cons_id`, "
                SQL = SQL & "         `nf`.`unid_id`, "
                SQL = SQL & "         `nf`.`flgst`, "
                SQL = SQL & "         `nf`.`flgmedfat`, "
                SQL = SQL & "         `nf`.`fatura_final`, "
                SQL = SQL & "         `nf`.`grupo`, "
                SQL = SQL & "         `nf`.`codclas`, "
                SQL = SQL & "         `nf`.`zona`, "
                SQL = SQL & "         `nf`.`livro`, "
                SQL = SQL & "         `nf`.`conta`, "
                SQL = SQL & "         `nf`.`datapag`, "
                SQL = SQL & "         `nf`.`datast`, "
                SQL = SQL & "         `nf`.`mesano`, "
                SQL = SQL & "         `nf`.`rota`, "
                SQL = SQL & "         `nf`.`ta` "
                SQL = SQL & "    FROM `nf` "
                SQL = SQL & "   WHERE `nf`.`unid_id` = " & ilngUnidId
                SQL = SQL & "     AND `nf`.`flgst`  in('P', 'C') "
                SQL = SQL & "     AND `nf`.`grupo`   = '" & UCase(strGrupo) & "' "
                SQL = SQL & "     AND `nf`.`anomes_fat` <= " & VB6.Format(DATA_COMP, "yyyyMM") & " "
                SQL = SQL & "ORDER BY `mesano_ref` DESC "
                If aintQtdeHistorico > 0 Then
                    SQL = SQL & " LIMIT 0, " & aintQtdeHistorico
                End If
                objAtualizaBancoDados.QUERY_NAME = SQL

                dt6 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt6.Rows.Count > 0 Then
                    For Each oFatura As DataRow In dt6.Rows
                        cbMesAno = Trim(IIf(IsDBNull(oFatura("mesano_ref")), "", oFatura("mesano_ref")))
                        cbMesAno = Strings.Right(cbMesAno, 2) & "/" & Strings.Left(cbMesAno, 4)
                        dtv = CDate(IIf(IsDBNull(oFatura("datavenc")), "1900-01-01", oFatura("datavenc")))
                        dtp = CDate(IIf(IsDBNull(oFatura("datapag")), "1900-01-01", oFatura("datapag")))
                        dta = CDate(IIf(IsDBNull(oFatura("dataprazo")), "1900-01-01", oFatura("dataprazo")))
                        lngVLR_FATURADOItem = CDbl(IIf(IsDBNull(oFatura("valortot")), 0, oFatura("valortot")))
                        lngNumIdent = CDbl(IIf(IsDBNull(oFatura("numnf")), 0, oFatura("numnf")))
                        lngNF = CInt(IIf(IsDBNull(oFatura("cons_id")), 0, oFatura("cons_id")))
                        ' The collecting bank code defaults to 0 when null. Its name is resolved
                        ' per row with BuscaNomeBancos.
                        cbNumBanc = CInt(IIf(IsDBNull(oFatura("banarrec")), 0, oFatura("banarrec")))
                        strTipoNF = Trim(IIf(IsDBNull(oFatura("flgmedfat")), "N", oFatura("flgmedfat")))
                        lngFF = CShort(IIf(IsDBNull(oFatura("fatura_final")), "0", oFatura("fatura_final")))
                        strSituatC = CStr(IIf(IsDBNull(oFatura("flgst")), "", oFatura("flgst")))
                        ' The one-letter flag is replaced by the text shown in column 8. Any other
                        ' value is left as it is.
                        If strSituatC = "P" Then
                            strSituatC = "PAGO"
                        ElseIf strSituatC = "C" Then
                            strSituatC = "CANCELADO"
                        End If


                        '-- CASO EXISTA DATA DE PRAZO IRA TOTALIZAR QTDE PAGAS COM PRAZO
                        If dta <> CDate("01/01/1900") Then
                            VENCIMENTOS_VENCIDOS_PAGOS = VENCIMENTOS_VENCIDOS_PAGOS + 1
                        End If

                        '-- CASO A DATA DO PAGAMENTO SEJA MAIOR QUE A DATA DE VENCIMENTO IRA TOTALIZAR QUANTOS PAGARAM EM ATRASO
                        If dtp > dtv Then
                            VENCIMENTOS_VENCIDOS_NAO_PAGOS = VENCIMENTOS_VENCIDOS_NAO_PAGOS + 1
                        ElseIf strSituatC <> "CANCELADO" Then
                            VENCIMENTOS_A_VENCER_PAGOS = VENCIMENTOS_A_VENCER_PAGOS + 1
                        End If

                        With mfgPagas
                            '-- ACRESCENTA AO VETOR DA FLEXGRID DE PAGAS
                            .Rows = .Rows + 1
                            .FillStyle = 1
                            ' Only cancelled rows are painted &HFF (red, in OLE BGR order). Paid
                            ' rows keep the grid's default colour.
                            If strSituatC = "CANCELADO" Then
                                .Row = .Rows - 1
                                .Col = 0
                                .ColSel = .Cols - 1
                                .CellForeColor = ColorTranslator.FromOle(&HFF)
                            End If
                            .FillStyle = 0
                            .set_TextMatrix(.Rows - 1, 0, cbMesAno)
                            .set_TextMatrix(.Rows - 1, 1, VB6.Format(dtv, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 2, VB6.Format(lngVLR_FATURADOItem, "Standard"))
                            .set_TextMatrix(.Rows - 1, 3, CStr(lngNumIdent))
                            .set_TextMatrix(.Rows - 1, 4, VB6.Format(dtp, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 5, BuscaNomeBancos(cbNumBanc))
                            .set_TextMatrix(.Rows - 1, 6, IIf(dta <> CDate("01/01/1900"), VB6.Format(dta, "dd/mm/yyyy"), "__/__/____"))
                            .set_TextMatrix(.Rows - 1, 7, PegaNmConsumidor(lngNF))
                            .set_TextMatrix(.Rows - 1, 8, strSituatC)
                        End With
                    Next oFatura
                End If
                dt6 = Nothing

                With mfgPagas
                    .HighLight = 0
                    .Redraw = True
                End With

                '-- GRID DE CONSUMOS

                With mfgConsumos
                    .Rows = 1
                    .Redraw = False
                End With

                ' The consumption grid reads every invoice state for this unit and group, with the
                ' same month ceiling and limit as the other grids. It also reads the reading dates
                ' and the itensserv text that the item values are pulled from.
                SQL = ""
                SQL = SQL & "  SELECT `nf`.`anomes_fat` AS `mesano_ref`, "
                SQL = SQL & "         `nf`.`datavenc`, "
                SQL = SQL & "         `nf`.`dataprazo`, "
                SQL = SQL & "         `nf`.`dataleit`, "
                SQL = SQL & "         `nf`.`dataleitant`, "
                SQL = SQL & "         `nf`.`banarrec`, "
                SQL = SQL & "         `nf`.`valortot`, "
                SQL = SQL & "         `nf`.`numnf`, "
                SQL = SQL & "         `nf`.`cons_id`, "
                SQL = SQL & "         `nf`.`unid_id`, "
                SQL = SQL & "         `nf`.`flgst`, "
                SQL = SQL & "         `nf`.`flgmedfat`, "
                SQL = SQL & "         `nf`.`fatura_final`, "
                SQL = SQL & "         `nf`.`grupo`, "
                SQL = SQL & "         `nf`.`codclas`, "
                SQL = SQL & "         `nf`.`zona`, "
                SQL = SQL & "         `nf`.`livro`, "
                SQL = SQL & "         `nf`.`conta`, "
                SQL = SQL & "         `nf`.`datapag`, "
                SQL = SQL & "         `nf`.`datast`, "
                SQL = SQL & "         `nf`.`mesano`, "
                SQL = SQL & "         `nf`.`rota`, "
                SQL = SQL & "         `nf`.`itensserv`, "
                SQL = SQL & "         `nf`.`ta` "
                SQL = SQL & "     FROM `nf` "
                SQL = SQL & "    WHERE `nf`.`unid_id` = " & ilngUnidId
                SQL = SQL & "      AND `nf`.`grupo`   = '" & UCase(strGrupo) & "' "
                SQL = SQL & "      AND `nf`.`anomes_fat` <=" & VB6.Format(DATA_COMP, " yyyymm") & " "
                SQL = SQL & " ORDER BY `mesano_ref` DESC "
                If aintQtdeHistorico > 0 Then
                    SQL = SQL & " LIMIT 0, " & aintQtdeHistorico
                End If
                objAtualizaBancoDados.QUERY_NAME = SQL

                dt7 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt7.Rows.Count > 0 Then
                    For Each oFatura As DataRow In dt7.Rows
                        ' The tariff is read from each invoice, so the layout of a row follows the
                        ' tariff that applied in that month, not the unit's current one.
                        strTAREFATU = Trim(IIf(IsDBNull(oFatura("ta")), "01B100", oFatura("ta")))
                        cbMesAno = Trim(IIf(IsDBNull(oFatura("mesano_ref")), "", oFatura("mesano_ref")))
                        cbMesAno = Strings.Right(cbMesAno, 2) & "/" & Strings.Left(cbMesAno, 4)
                        dtl = CDate(IIf(IsDBNull(oFatura("dataleit")), "1900-01-01", oFatura("dataleit")))
                        datant = CDate(IIf(IsDBNull(oFatura("dataleitant")), "1900-01-01", oFatura("dataleitant")))
                        lngVLR_FATURADOItem = CDbl(IIf(IsDBNull(oFatura("valortot")), 0, oFatura("valortot")))
                        lngNumIdent = CDbl(IIf(IsDBNull(oFatura("numnf")), 0, oFatura("numnf")))
                        lngNF = CInt(IIf(IsDBNull(oFatura("cons_id")), 0, oFatura("cons_id")))
                        cbBANCO = CInt(IIf(IsDBNull(oFatura("banarrec")), 0, oFatura("banarrec")))
                        strITENSREAV = Trim(IIf(IsDBNull(oFatura("itensserv")), "", oFatura("itensserv")))
                        strSituatC = Trim(IIf(IsDBNull(oFatura("flgst")), "", oFatura("flgst")))
                        strTipoNF = Trim(IIf(IsDBNull(oFatura("flgmedfat")), "N", oFatura("flgmedfat")))
                        lngFF = CShort(IIf(IsDBNull(oFatura("fatura_final")), "0", oFatura("fatura_final")))

                        With mfgConsumos
                            '-- ACRESCENTAR ITEM AO VETOR DE CONSUMO
                            .Rows = .Rows + 1
                            .FillStyle = 1
                            .set_TextMatrix(.Rows - 1, 0, cbMesAno)
                            ' Group A and group B rows fill different column layouts. If the group
                            ' letter is neither A nor B, a row gets only its month in column 0.
                            If UCase(strGrupo) = "A" Then
                                If Mid(strTAREFATU, 3, 2) = "A4" Or Mid(strTAREFATU, 3, 2) = "AS" Then
                                    ' For A4 and AS tariffs, columns 1 and 3 come from item codes
                                    ' in itensserv. Column 3 is the sum of two items rounded to a
                                    ' whole number with Arredondar, and columns 2 and 4 are fixed
                                    ' at 0. Other group A tariffs fill all four columns from their
                                    ' own item codes.
                                    .set_TextMatrix(.Rows - 1, 1, CStr(BuscaValorItem(strITENSREAV, "0302010009", "")))
                                    .set_TextMatrix(.Rows - 1, 2, CStr(0))
                                    .set_TextMatrix(.Rows - 1, 3, CStr(Arredondar(BuscaValorItem(strITENSREAV, "0302010017", "") + BuscaValorItem(strITENSREAV, "0302010018", ""), 0)))
                                    .set_TextMatrix(.Rows - 1, 4, CStr(0))
                                Else
                                    .set_TextMatrix(.Rows - 1, 1, CStr(BuscaValorItem(strITENSREAV, "0302010010", "")))
                                    .set_TextMatrix(.Rows - 1, 2, CStr(BuscaValorItem(strITENSREAV, "0302010011", "")))
                                    .set_TextMatrix(.Rows - 1, 3, CStr(Arredondar(BuscaValorItem(strITENSREAV, "0302010021", "") + BuscaValorItem(strITENSREAV, "0302010022", ""), 0)))
                                    .set_TextMatrix(.Rows - 1, 4, CStr(Arredondar(BuscaValorItem(strITENSREAV, "0302010025", "") + BuscaValorItem(strITENSREAV, "0302010026", ""), 0)))
                                End If
                                .set_TextMatrix(.Rows - 1, 5, VB6.Format(dtl, "dd/MM/yyyy"))
                                .set_TextMatrix(.Rows - 1, 6, CStr(BuscaValorItem(strITENSREAV, "0302990039", "")))
                                .set_TextMatrix(.Rows - 1, 7, CStr(BuscaValorItem(strITENSREAV, "0302990040", "")))
                                ' Column 8 holds the days between the previous and the current
                                ' reading. It is 0 when there is no previous reading date.
                                If datant <> CDate("1900-01-01") Then
                                    .set_TextMatrix(.Rows - 1, 8, CStr(DateDiff(DateInterval.Day, datant, dtl)))
                                Else
                                    .set_TextMatrix(.Rows - 1, 8, CStr(0))
                                End If
                                .set_TextMatrix(.Rows - 1, 9, CStr(lngNumIdent))
                                ' Column 10 in group A uses BuscaVlrItem on one of the same codes,
                                ' a different helper from the BuscaValorItem calls used for the
                                ' other columns.
                                .set_TextMatrix(.Rows - 1, 10, CStr(BuscaVlrItem(strITENSREAV, "0302010009")))
                            ElseIf UCase(strGrupo) = "B" Then
                                ' In group B, column 1 sums four items and column 2 sums four
                                ' other items, all read from itensserv with BuscaValorItem. Column
                                ' 10 below compares these two sums.
                                .set_TextMatrix(.Rows - 1, 1, CStr(BuscaValorItem(strITENSREAV, "030201008", "") + BuscaValorItem(strITENSREAV, "030201018", "") + BuscaValorItem(strITENSREAV, "030201028", "") + BuscaValorItem(strITENSREAV, "030201038", "")))
                                .set_TextMatrix(.Rows - 1, 2, CStr(BuscaValorItem(strITENSREAV, "030201009", "") + BuscaValorItem(strITENSREAV, "030201019", "") + BuscaValorItem(strITENSREAV, "030201029", "") + BuscaValorItem(strITENSREAV, "030201039", "")))
                                .set_TextMatrix(.Rows - 1, 3, VB6.Format(dtl, "dd/MM/yyyy"))
                                .set_TextMatrix(.Rows - 1, 4, CStr(BuscaValorItem(strITENSREAV, "0302990039", "")))
                                .set_TextMatrix(.Rows - 1, 5, CStr(BuscaValorItem(strITENSREAV, "0302990040", "")))
                                If datant <> CDate("1900-01-01") Then
                                    .set_TextMatrix(.Rows - 1, 6, CStr(DateDiff(DateInterval.Day, datant, dtl)))
                                Else
                                    .set_TextMatrix(.Rows - 1, 6, CStr(0))
                                End If
                                .set_TextMatrix(.Rows - 1, 7, CStr(lngNumIdent))

                                ' When itensserv contains "90410000", column 8 takes the last two
                                ' of the ten characters starting at that code. Column 9 shows the
                                ' item's reference from BuscaRefItem, followed by "(Gera Média)"
                                ' when BuscaVlrItem returns exactly 1 and "(Sem Média)" otherwise.
                                ' Without the code, both columns are blank.
                                lngPRAZO = InStr(1, strITENSREAV, "90410000")
                                If lngPRAZO > 0 Then
                                    .set_TextMatrix(.Rows - 1, 8, Strings.Right(Mid(strITENSREAV, InStr(1, strITENSREAV, "90410000"), 10), 2))
                                    dblConsumo1 = BuscaVlrItem(strITENSREAV, "90410000")
                                    .set_TextMatrix(.Rows - 1, 9, BuscaRefItem(strITENSREAV, "90410000") & IIf(dblConsumo1 = 1, "(Gera Média)", "(Sem Média)"))
                                Else
                                    .set_TextMatrix(.Rows - 1, 8, "")
                                    .set_TextMatrix(.Rows - 1, 9, "")
                                End If

                                ' If column 1 is less than column 2, column 10 reads "Custo de
                                ' disponibilidade". Non-numeric text is counted as 0, so a blank
                                ' column 1 with a positive column 2 also gets the label.
                                .set_TextMatrix(.Rows - 1, 10, IIf(CDbl(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 1)), .get_TextMatrix(.Rows - 1, 1), 0)) < CDbl(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 2)), .get_TextMatrix(.Rows - 1, 2), 0)), "Custo de disponibilidade", ""))

                                ' These labels replace the one set above, in priority order:
                                ' refaturamento (flgmedfat "S"), then final invoice (fatura_final
                                ' 1), then cancelled. A row that matches more than one shows only
                                ' the first.
                                If strTipoNF = "S" Then
                                    .set_TextMatrix(.Rows - 1, 10, "Re-Faturamento")
                                ElseIf lngFF = 1 Then
                                    .set_TextMatrix(.Rows - 1, 10, "Fatura Final")
                                ElseIf strSituatC = "C" Then
                                    .set_TextMatrix(.Rows - 1, 10, "Fat.Cancelada")
                                End If
                            End If
                        End With
                    Next oFatura
                End If
                dt7 = Nothing

                ' The total paid is late plus on time, so cancelled rows that were not late are
                ' left out of it.
                txtPagasAtrazo.Text = FormatNumber(VENCIMENTOS_VENCIDOS_NAO_PAGOS, 0)
                txtPagasVecto.Text = FormatNumber(VENCIMENTOS_A_VENCER_PAGOS, 0)
                txtTotalPagas.Text = FormatNumber(VENCIMENTOS_VENCIDOS_NAO_PAGOS + VENCIMENTOS_A_VENCER_PAGOS, 0)

                ' The open-deadline count covers the open and reserve grids together. The grand
                ' total adds the paid grid's deadline count.
                txtPrazoAbertas.Text = FormatNumber(lngContadorVenctoPago, 0)
                txtPrazoPagas.Text = FormatNumber(VENCIMENTOS_VENCIDOS_PAGOS, 0)
                txtTotalPedPrazos.Text = FormatNumber(lngContadorVenctoPago + VENCIMENTOS_VENCIDOS_PAGOS, 0)

                With mfgConsumos
                    .HighLight = 0
                    .Redraw = True
                End With

                ' cmbMeses is refilled with "1" through the number of consumption rows. It selects
                ' "12" when there are more than 12 rows and the last item otherwise; for example,
                ' 30 rows select "12" and 5 rows select "5". The change handler is then called
                ' directly with cmbMeses as the sender.
                With cmbMeses
                    If mfgConsumos.Rows > 1 Then
                        .Items.Clear()
                        For iVD = 1 To mfgConsumos.Rows - 1
                            .Items.Add(CStr(iVD))
                        Next iVD
                        If .Items.Count > 12 Then
                            .SelectedIndex = 11
                        Else
                            .SelectedIndex = .Items.Count - 1
                        End If
                        Call cmbMeses_SelectedIndexChanged(cmbMeses, New System.EventArgs())
                    Else
                        ' With no consumption rows, the list holds only "1" and the change handler
                        ' is not called.
                        .Items.Clear()
                        .Items.Add(CStr(1))
                        .SelectedIndex = 0
                    End If
                End With
            End If
            ' DoEvents lets the filled grids paint before the next two grid loads run.
            System.Windows.Forms.Application.DoEvents()

            ' These two grids are filled on every call, even when no unit was found, and they
            ' receive the same history limit.
            Call EncheGridSS(aintQtdeHistorico)

            Call EncheGridRC(aintQtdeHistorico)

            ' The unit's observation takes priority over the consumer's. The estufa flag and the
            ' defaulter flag are then appended, with " - " between parts only when text is already
            ' present.
            txtAviso.Text = IIf(Len(Trim(txtObsUc.Text)) > 0, txtObsUc.Text, txtObsCons.Text)
            If strESTUFA = "S" Then
                txtAviso.Text = txtAviso.Text & IIf(Len(Trim(txtAviso.Text)) > 0, " - ", "") & "Possui ESTUFA"
            End If


            ' lngNF still holds the cons_id of the last invoice row read in any grid, or 0 when no
            ' invoice rows were read. It is passed with the requested unit id and the value 3.
            ' Three or more returned from BuscaQtdeSuspensao mark the unit as a defaulter.
            lngVNC = CInt(BuscaQtdeSuspensao(lngNF, alngUnidId, 3))
            If lngVNC >= 3 Then
                txtAviso.Text = txtAviso.Text & IIf(Len(Trim(txtAviso.Text)) > 0, " - ", "") & "*** +Inadimplente ***"
            End If
            ' The warning box is shown only when it has non-blank text, so units with no notes
            ' show nothing.
            txtAviso.Visible = Len(Trim(txtAviso.Text)) > 0

            Me.Cursor = System.Windows.Forms.Cursors.Default
            fmeAguarde.Enabled = False
            fmeAguarde.Visible = False

            ' True only when the registration lookup set a non-zero unit id, regardless of how
            ' many invoices were found.
            Return (ilngUnidId > 0)
        Catch excErro As System.Exception
            ' On error, the cursor and wait panel are restored, and Redraw is turned back on for
            ' all four grids, since any of them may have been left frozen mid-fill. The message
            ' uses Err.Description, which the Catch fills from the caught exception.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            fmeAguarde.Enabled = False
            fmeAguarde.Visible = False
            mfgAbertas.Redraw = True
            mfgReserva.Redraw = True
            mfgPagas.Redraw = True
            mfgConsumos.Redraw = True
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaUnidadeConsumidora", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
