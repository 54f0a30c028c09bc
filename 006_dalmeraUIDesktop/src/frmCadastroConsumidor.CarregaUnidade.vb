' Loads the billing record of one consumer unit into the consumer form. The group option is set
' first, then the repository is queried with id, zona, livro and conta, and each record returned
' is copied into text boxes, combos, options and checkboxes. Combo items are found by scanning for
' a matching text prefix or item data, and the earlier selection stays when nothing matches. The
' load writes shared form state: vZona, vLivro, vConta, both address codes, and the VALOR entries
' of vCamposParametros and the group reading lists, whose names, types and precisions must already
' be set. Other form routines run mid-load, so each sees the values placed just before it.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.UTIL
Imports dalmera.Repositorio
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.ComponentModel

Partial Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the consumer form from the billing record of one unit. astrGrupo picks the group A or
    ''' B controls, tariff list and reading arrays; zona, livro and conta narrow the lookup together
    ''' with the id. When vLocaliza is "A", only the grouping boxes are filled from the record
    ''' found.
    ''' </summary>
    Private Sub CarregaDadosUnidade(ByVal alngUnidId As Integer, ByVal astrGrupo As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String)
        'carrega dados da Unid FATURAMENTO
        Dim objs As New entidadeUCFaturamento
        ' The repository's Select is called once, with objs as the filter, and its result is the
        ' only data source for the whole load.
        Dim objr As New repositorioUCFaturamento
        Dim obji As Object
        ' Hold the one-letter situação and região codes that are compared with the first character
        ' of each combo item's text.
        Dim strsit, strreg As String 'guarda situcao e regiao
        ' Holds the e-mail invoice flag as trimmed text. A null column becomes "N", so it leaves
        ' the checkbox unchecked.
        Dim strtransf As String
        ' Holds the class code as text, defaulting to "0000". It is compared with the item data of
        ' cmbClasseU and is passed on to LigDesFisJur later in the same record.
        Dim intclas As String
        Dim strfas As String  'guarda fase
        ' Holds the whole TA code of the record. Characters 3 and 4 pick the tariff combo item,
        ' the demand layout and the constants branch, so it must be set before those blocks run.
        Dim strt1 As String
        ' intcod is the counter shared by most combo searches, and each loop ends it early on a
        ' match. strCod holds the circuit text used by the conjunto lookup.
        Dim intcod As Short, strCod As String 'verifica se encontrou o código
        ' Indexes the parallel NOMECAMPO, TIPO, VALOR and PRECISAO arrays of the parameter list
        ' and of the group reading lists. It runs from LBound to UBound of NOMECAMPO.
        Dim intcampo As Short
        ' Holds the grouping id matched against item data in cmbAgrupa. A null column gives 1.
        Dim intagrup As Integer
        ' Holds the due day padded to two digits, which is compared with the first two characters
        ' of each cmbDiaVencU item.
        Dim strdia As String
        ' strFon holds the padded phone digits that are split into DDD and number. strUf holds the
        ' delivery UF looked up in cmbUfEntregaU. strCpfCnpj holds the raw document, whose length
        ' picks pessoa física or jurídica.
        Dim strFon, strUf As String, strCpfCnpj As String
        ' Holds the connection phase text. It is compared with the whole text of each cmbFaseLigU
        ' item, and "AN" stands in for null or blank.
        Dim strFaseLig As String
        ' Holds the tension text compared with each cmbTensao item after the dots are stripped
        ' from that item. "220" stands in for null or blank.
        Dim strTensao As String
        ' Holds the bank id. A null column becomes 0 before it is compared with the item data of
        ' cmbBancoU.
        Dim lngbanc As Integer
        ' Hold the meter type, conductor, current, measurement standard and feeder ids. Each is
        ' matched against item data in its own combo, and null becomes 0.
        Dim lngTipoMedidor, lngCondutor, lngCorrente, lngTipoPadrao, lngAlimentador As Integer
        Dim intArea As Double
        Dim bytTipoLig As String
        ' Integer counter used only by the bank loop. The other lookups use the Short intcod.
        Dim lngAux As Integer
        Dim bolIrr As Boolean

        ' These eight strings are set only in the constants block near the end, with values chosen
        ' by group and, for group A, by characters 3 and 4 of strt1.
        Dim strEntradaKw As String
        Dim strEntradaKvarh As String
        Dim strEntradaKvarhp As String
        Dim strEntradaKwFP As String
        Dim strEntradaKvarhFP As String
        Dim strEntradaKvarhInd As String
        Dim strEntradaKwReativo As String
        Dim strEntradaKvarhReativo As String

        ' These strings are assigned only in the non-A branch of the constants block. For group A
        ' they stay unset.
        Dim strLeitUlt As String
        Dim strLeitResiduo As String
        Dim strLeitKvarh As String
        Dim strLeitReverso As String
        Dim strLeitReversoRes As String
        Dim strLeitIrrigante As String
        Dim strLeitIrriganteRes As String
        Dim strLeitDesligamento As String
        Dim strLeitCorte As String
        Try
            'carrega grupo
            If UCase(astrGrupo) = "A" Then
                ' UCase lets "a" select group A as well.
                opbGrupoA.Checked = True 'chama o primary text desta option 
                ' Installed load can be typed only for group A.
                txtCargaU.Enabled = True
                ' Both Enabled and ReadOnly are switched, so the load box is editable only in
                ' group A and is fully locked otherwise.
                txtCargaU.ReadOnly = False
            Else
                ' Every value other than "A" lands here, in any case, including "B", blank and
                ' unknown letters, so the group B option is the fallback.
                opbGrupoB.Checked = True 'chama o primary text desta option
                txtCargaU.Enabled = False
                txtCargaU.ReadOnly = True
            End If

            ' The lookup uses the id together with zona, livro and conta exactly as passed in.
            objs.ID = alngUnidId 'unid_id
            objs.ZONA = astrZona
            objs.LIVRO = astrLivro
            objs.CONTA = astrConta

            ' Each record returned overwrites the same controls, so when there are several
            ' records, the last one stays on screen.
            obji = objr.Select(objs)
            ' obji is declared as Object, so Count and the loop bind at run time. With no records,
            ' the form is left untouched except for the group controls set above.
            If obji.Count > 0 Then
                'para cada registro em als encontrado
                For Each als As entidadeUCFaturamento In obji

                    'carrega as zonas/livros
                    If vLocaliza = "A" Then 'se estiver localizando unidade existente
                        ' Format pads the number with zeros: zona 5 becomes "005", conta 1234
                        ' becomes "001234", and rota 12 becomes "00000012".
                        txtAgrupaZona.Text = Format(Trim(CStr(IIf(IsDBNull(als.ZONA) = True, "0", als.ZONA))), "000")
                        ' Livro is padded to two digits, so 3 becomes "03". A null livro is
                        ' formatted from "0" and shows as "00".
                        txtAgrupaLivro.Text = Format(Trim(CStr(IIf(IsDBNull(als.LIVRO) = True, "0", als.LIVRO))), "00")
                        txtAgrupaConta.Text = Format(Trim(CStr(IIf(IsDBNull(als.CONTA) = True, "0", als.CONTA))), "000000")
                        txtAgrupaRota.Text = Format(Trim(CStr(IIf(IsDBNull(als.ROTA) = True, "0", als.ROTA))), "00000000")
                        ' A null name becomes empty. Otherwise the name is trimmed and
                        ' upper-cased, matching how typed names are treated when txtNomeU loses
                        ' focus.
                        txtAgrupaNome.Text = UCase(Trim(CStr(IIf(IsDBNull(als.NOME) = True, "", als.NOME))))
                    Else
                        ' In this branch the same padding fills the unit boxes instead of the
                        ' grouping boxes, and every other field of the record is loaded after it.
                        txtZonaU.Text = Format(Trim(CStr(IIf(IsDBNull(als.ZONA) = True, "0", als.ZONA))), "000")
                        txtLivroU.Text = Format(Trim(CStr(IIf(IsDBNull(als.LIVRO) = True, "0", als.LIVRO))), "00")
                        txtContaU.Text = Format(Trim(CStr(IIf(IsDBNull(als.CONTA) = True, "0", als.CONTA))), "000000")
                        ' These values keep the padded text, for example "005", "03" and "001234".
                        vZona = txtZonaU.Text
                        vLivro = txtLivroU.Text
                        vConta = txtContaU.Text
                        ' Unlike the grouping branch, rota and sequência are shown without
                        ' padding.
                        txtRotaU.Text = Trim(CStr(IIf(IsDBNull(als.ROTA) = True, "0", als.ROTA)))
                        ' Sequência is trimmed but not padded, and a null value shows as "0".
                        txtSeqU.Text = Trim(CStr(IIf(IsDBNull(als.SEQUENCIA) = True, "0", als.SEQUENCIA)))
                        ' The unit name is trimmed and upper-cased. Null becomes empty.
                        txtNomeU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.NOME) = True, "", als.NOME))))
                        ' These are two separate ids: UNID_ID goes to txtUCID and ID goes to
                        ' txtUnidIDU. Null becomes 0.
                        txtUCID.Text = CStr(CInt(IIf(IsDBNull(als.UNID_ID) = True, 0, als.UNID_ID)))
                        txtUnidIDU.Text = CStr(CInt(IIf(IsDBNull(als.ID) = True, 0, als.ID)))

                        ' The value is trimmed before the comparison with "N", so " N " still
                        ' leaves the box unchecked. No UCase is applied, so a lower-case "n"
                        ' checks it.
                        strtransf = Trim(CStr(IIf(IsDBNull(als.ENVIO_EMAIL_FATURA) = True, "N", als.ENVIO_EMAIL_FATURA)))
                        ' Only "N", or null, leaves the box unchecked; any other value checks it.
                        chkenvioemail.CheckState = IIf(strtransf = "N", 0, 1)
                        ' Only "P", or null, shows Pendente; every other value shows Enviado.
                        txtSgd.Text = IIf(UCase(Trim(CStr(IIf(IsDBNull(als.SGDENVIO) = True, "P", als.SGDENVIO)))) = "P", "Pendente", "Enviado")

                        'carrega situacao
                        strsit = UCase(Trim(CStr(IIf(IsDBNull(als.SITUACAO) = True, "L", als.SITUACAO))))
                        ' Null and blank both fall back to "L", which is compared with the first
                        ' character of each item's text.
                        If Len(strsit) = 0 Then
                            strsit = "L"
                        End If
                        intcod = 0
                        With cmbSituacaoU
                            For intcod = 0 To CShort(.Items.Count - 1)
                                ' GetItemString gives the text of item intcod. Only its first
                                ' character, trimmed and upper-cased, is compared, so any item
                                ' whose text begins with the stored letter can match.
                                If UCase(Trim(Strings.Left(GetItemString(cmbSituacaoU, intcod), 1))) = strsit Then
                                    .SelectedIndex = intcod
                                    ' Setting the counter to Items.Count ends the For after this
                                    ' pass, so the first matching item wins. With no match, or
                                    ' with an empty list where the loop runs no pass, the combo
                                    ' keeps its previous selection. Every lookup loop below exits
                                    ' the same way.
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'carrega regiao
                        strreg = UCase(Trim(CStr(IIf(IsDBNull(als.REGIAO) = True, "U", als.REGIAO))))
                        ' Null and blank both fall back to "U", matched on the first character.
                        If Len(strreg) = 0 Then
                            strreg = "U"
                        End If
                        ' The counter is reset before each search, although the For assigns its
                        ' start value again anyway.
                        intcod = 0
                        With cmbRegiao
                            For intcod = 0 To CShort(.Items.Count - 1)
                                ' Same first-letter comparison as situação, applied to the região
                                ' combo.
                                If UCase(Trim(Strings.Left(GetItemString(cmbRegiao, intcod), 1))) = strreg Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'carrega classe
                        intclas = CStr(IIf(IsDBNull(als.CLAS) = True, "0000", als.CLAS))
                        ' The class is matched against the item data of each entry rather than its
                        ' text. A null class looks for "0000". With no match, cmbClasseU keeps its
                        ' earlier selection.
                        intcod = 0
                        With cmbClasseU
                            For intcod = 0 To CShort(.Items.Count - 1)
                                If GetItemData(cmbClasseU, intcod) = intclas Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'carrega tarifa e grupo tarifario
                        intcod = 0
                        ' The group is tested again here. A group that is neither A nor B leaves
                        ' strt1 unset and both tariff combos unchanged.
                        If UCase(astrGrupo) = "A" Then
                            strt1 = UCase(Trim(CStr(IIf(IsDBNull(als.TA) = True, "00A400", als.TA))))
                            If Len(strt1) = 0 Then
                                ' A TA made only of spaces trims to empty and also falls back, so
                                ' it still selects the A4 item.
                                strt1 = "00A400"
                            End If
                            With cmbTarifaGrAU
                                For intcod = 0 To CShort(.Items.Count - 1)
                                    ' Characters 3 and 4 of TA hold the tariff code: "00A400"
                                    ' gives "A4", which is matched against the first two
                                    ' characters of each item. strt1 is read again by the group A
                                    ' demand block, so this assignment must run before it.
                                    If UCase(Trim(Strings.Left(GetItemString(cmbTarifaGrAU, intcod), 2))) = Mid(strt1, 3, 2) Then
                                        .SelectedIndex = intcod
                                        intcod = .Items.Count
                                    End If
                                Next
                            End With
                        ElseIf UCase(astrGrupo) = "B" Then
                            ' For group B, a null or blank TA defaults to "00B100", so "B1" is
                            ' matched.
                            strt1 = UCase(Trim(CStr(IIf(IsDBNull(als.TA) = True, "00B100", als.TA))))
                            If Len(strt1) = 0 Then
                                ' A blank TA also falls back to "00B100", just as null does.
                                strt1 = "00B100"
                            End If
                            With cmbTarifaGrBU
                                For intcod = 0 To CShort(.Items.Count - 1)
                                    ' Same two-character comparison as group A, made against
                                    ' cmbTarifaGrBU. For example, TA "00B300" looks for an item
                                    ' whose text starts with "B3".
                                    If UCase(Trim(Strings.Left(GetItemString(cmbTarifaGrBU, intcod), 2))) = Mid(strt1, 3, 2) Then
                                        .SelectedIndex = intcod
                                        intcod = .Items.Count
                                    End If
                                Next
                            End With
                        End If

                        'carrega carga e nr cartao
                        txtCargaU.Text = FormatNumber(CDbl(IIf(IsDBNull(als.CARGA) = True, 0, als.CARGA)), 0)

                        'carrega agrupamento
                        txtAgrupaZona.Text = Format(Trim(CStr(IIf(IsDBNull(als.AGRUPA_ZONA) = True, "", als.AGRUPA_ZONA))), "000")
                        ' Grouping livro is padded to two digits, as in the localizar branch. Only
                        ' AGRUPA_LIVRO is read here, not LIVRO.
                        txtAgrupaLivro.Text = Format(Trim(CStr(IIf(IsDBNull(als.AGRUPA_LIVRO) = True, "", als.AGRUPA_LIVRO))), "00")
                        ' Grouping conta is padded to six digits from AGRUPA_CONTA. Null is turned
                        ' into empty text before Format is applied.
                        txtAgrupaConta.Text = Format(Trim(CStr(IIf(IsDBNull(als.AGRUPA_CONTA) = True, "", als.AGRUPA_CONTA))), "000000")
                        ' Rota and name are copied to the grouping boxes only when a grouping zone
                        ' was loaded; otherwise those boxes keep what they had.
                        If Len(txtAgrupaZona.Text) > 0 Then
                            ' Rota here is padded to eight digits, as in the localizar branch,
                            ' unlike the plain txtRotaU text above.
                            txtAgrupaRota.Text = Format(Trim(CStr(IIf(IsDBNull(als.ROTA) = True, "0", als.ROTA))), "00000000")
                            txtAgrupaNome.Text = UCase(Trim(CStr(IIf(IsDBNull(als.NOME) = True, "", als.NOME))))
                        End If


                        ' A null grouping defaults to 1.
                        intagrup = CInt(IIf(IsDBNull(als.AGRUPA) = True, 1, als.AGRUPA))
                        With cmbAgrupa
                            For intcod = 0 To CShort(.Items.Count - 1)
                                ' Compared by item data. With no item whose data equals intagrup,
                                ' cmbAgrupa keeps its earlier selection.
                                If GetItemData(cmbAgrupa, intcod) = intagrup Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'conjunto
                        strCod = Trim(CStr(IIf(IsDBNull(als.CIRCUITO) = True, "", als.CIRCUITO)))

                        ' The circuit text is trimmed before it is tested with IsNumeric, so
                        ' surrounding spaces do not prevent a numeric match.
                        With cmbConjuntoU
                            For intcod = 0 To CShort(.Items.Count - 1)
                                ' A non-numeric circuit is compared as 0.
                                If GetItemData(cmbConjuntoU, intcod) = (IIf(IsNumeric(strCod), strCod, 0)) Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With
                        'fp fixo
                        txtFpFixoU.Text = FormatNumber(CDbl(IIf(IsDBNull(als.FPFIXO) = True, 0, als.FPFIXO)), 5)
                        'envio para transferencia
                        txtTransfU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.TRANSF) = True, "", als.TRANSF))))
                        'carrega latitude / longitude
                        txtLatitude.Text = Trim(CStr(IIf(IsDBNull(als.LATITUDE) = True, "", als.LATITUDE)))
                        ' Only the latitude is trimmed. A longitude made of spaces is not empty
                        ' text, so it still counts as present in the map-button test below.
                        txtLongitude.Text = CStr(IIf(IsDBNull(als.LONGITUDE) = True, "", als.LONGITUDE))
                        ' The map button is enabled only when both coordinates are present.
                        cmdGoogleMaps.Enabled = (txtLatitude.Text <> "") And (txtLongitude.Text <> "")

                        'disjuntor/area
                        txtDisjuntorU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.DISJUNTOR) = True, "", als.DISJUNTOR))))
                        ' The area goes through CDbl, so null shows as "0". A stored 12.50 shows
                        ' as "12.5", with the current culture's decimal separator.
                        txtAreaU.Text = CStr(CDbl(IIf(IsDBNull(als.AREA) = True, 0, als.AREA)))


                        'faseLig
                        strFaseLig = UCase(Trim(CStr(IIf(IsDBNull(als.FASELIG) = True, "AN", als.FASELIG))))
                        If Len(strFaseLig) = 0 Then
                            ' Blank after trimming falls back to "AN" as well, so the phase search
                            ' always has a value to look for.
                            strFaseLig = "AN"
                        End If

                        With cmbFaseLigU
                            If Len(strFaseLig) > 0 Then 'corrige a fase de ligação para Tri
                                For intcod = 0 To CShort(.Items.Count - 1)
                                    ' Here the whole item text is compared, not its first
                                    ' character. A null or blank value falls back to "AN".
                                    If UCase(Trim(GetItemString(cmbFaseLigU, intcod))) = strFaseLig Then
                                        .SelectedIndex = intcod
                                        intcod = .Items.Count
                                    End If
                                Next
                            Else
                                .SelectedIndex = 0
                            End If
                        End With

                        ' The date reaches the box as text in the current culture's short date
                        ' format. The check below turns it back into a date with CDate.
                        txtDataLigacaoU.Text = CDate(IIf(IsDBNull(als.DATA_LIGACAO) = True, "1900-01-01", als.DATA_LIGACAO)) '19/03/2002 
                        ' A null date was loaded as 1900-01-01 and is shown as an empty box.
                        ' 01/01/1900 reads the same day-first or month-first, so this check holds
                        ' in any culture.
                        If CDate(txtDataLigacaoU.Text) = CDate("01/01/1900") Then
                            txtDataLigacaoU.Text = ""
                        End If
                        ' A loaded date locks the field against changes. Only ligação and entrada
                        ' are locked this way.
                        If Len(Trim(txtDataLigacaoU.Text)) <> 0 Then
                            ' Nothing in this method sets Enabled back to True. A box disabled by
                            ' an earlier load stays disabled even if the next unit's date is null.
                            If IsDate(txtDataLigacaoU.Text) Then
                                'trava o campo para alteração
                                txtDataLigacaoU.Enabled = False
                            End If
                        End If
                        ' Traced for a null column: "1900-01-01" becomes a date, shows as
                        ' 01/01/1900, and the next check clears the box.
                        txtDataEntradaU.Text = CDate(IIf(IsDBNull(als.DATA_ENTRADA) = True, "1900-01-01", als.DATA_ENTRADA)) '19/03/2002 
                        If CDate(txtDataEntradaU.Text) = CDate("01/01/1900") Then
                            txtDataEntradaU.Text = ""
                        End If
                        ' Same lock as the connection date: only a date that survives the 1900
                        ' clearing disables txtDataEntradaU, and it is not re-enabled here.
                        If Len(Trim(txtDataEntradaU.Text)) <> 0 Then
                            If IsDate(txtDataEntradaU.Text) Then
                                'trava o campo para alteração
                                txtDataEntradaU.Enabled = False
                            End If
                        End If
                        ' Desligamento, corte and religação dates are cleared the same way but
                        ' stay editable.
                        txtDataDesligamentoU.Text = CDate(IIf(IsDBNull(als.DATA_DESLIGAMENTO) = True, "1900-01-01", als.DATA_DESLIGAMENTO)) '19/03/2002 
                        ' The disconnection date is cleared on the 1900 value, but the box stays
                        ' enabled.
                        If CDate(txtDataDesligamentoU.Text) = CDate("01/01/1900") Then
                            txtDataDesligamentoU.Text = ""
                        End If

                        ' The cut date follows the same null-to-1900-then-empty path and stays
                        ' editable.
                        txtDataCorteU.Text = CDate(IIf(IsDBNull(als.DATA_CORTE) = True, "1900-01-01", als.DATA_CORTE)) '19/03/2002 
                        If CDate(txtDataCorteU.Text) = CDate("01/01/1900") Then
                            txtDataCorteU.Text = ""
                        End If
                        ' The reconnection date follows the same path. These three dates never
                        ' change Enabled in this method.
                        txtDataReligacaoU.Text = CDate(IIf(IsDBNull(als.DATA_RELIGACAO) = True, "1900-01-01", als.DATA_RELIGACAO))
                        If CDate(txtDataReligacaoU.Text) = CDate("01/01/1900") Then
                            txtDataReligacaoU.Text = ""
                        End If


                        ' Called once per record, after the connection, entry, disconnection, cut
                        ' and reconnection dates are on screen and before the phase is selected.
                        LigDesTabLeit()

                        strfas = UCase(Trim(CStr(IIf(IsDBNull(als.FASE) = True, "M", als.FASE))))
                        ' Null and blank both fall back to "M", matched on the first character.
                        If Len(strfas) = 0 Then
                            strfas = "M"
                        End If
                        ' Same first-letter search as situação. "M" stands in for null or blank.
                        With cmbFaseU
                            For intcod = 0 To CShort(.Items.Count - 1)
                                If UCase(Trim(Strings.Left(GetItemString(cmbFaseU, intcod), 1))) = strfas Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'cice e tipo de conexão
                        txtCiceU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.CICE) = True, "", als.CICE))))
                        ' CICE and connection type are trimmed and upper-cased, and null becomes
                        ' empty.
                        txtTipoUcU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.TIPOUC) = True, "", als.TIPOUC))))
                        'const
                        txtConst.Text = UCase(Trim(CStr(IIf(IsDBNull(als.CONST) = True, "", als.CONST))))

                        'dia do vencimento
                        strdia = Format(Trim(CStr(IIf(IsDBNull(als.DIAVENC) = True, "20", als.DIAVENC))), "00")
                        ' The due day is padded before matching, so a stored 5 becomes "05" and
                        ' matches an item starting with "05". A null day looks for "20".
                        With cmbDiaVencU
                            For intcod = 0 To CShort(.Items.Count - 1)
                                ' Unlike the letter lookups, this comparison applies no Trim or
                                ' UCase to the item text, so an item with leading spaces cannot
                                ' match.
                                If Strings.Left(GetItemString(cmbDiaVencU, intcod), 2) = strdia Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'tensao
                        strTensao = Trim(CStr(IIf(IsDBNull(als.TENSAO) = True, "220", als.TENSAO)))
                        If Len(strTensao) = 0 Then
                            strTensao = "220"
                        End If
                        With cmbTensao
                            If Len(Trim(strTensao)) > 0 Then
                                For intcod = 0 To CShort(.Items.Count - 1)
                                    ' Dots are stripped from each item's text before comparing, so
                                    ' an item "13.800" matches a stored "13800". A null or blank
                                    ' tension falls back to "220".
                                    If Trim(Replace(GetItemString(cmbTensao, intcod), ".", "")) = strTensao Then
                                        .SelectedIndex = intcod
                                        intcod = .Items.Count
                                    End If
                                Next
                            Else
                                .SelectedIndex = 0
                            End If
                        End With

                        'carga instalada
                        txtCargaU.Text = FormatNumber(PegaCargaInstalada(CInt(CStr(alngUnidId)), astrGrupo), 0)
                        ' PegaCargaInstalada is asked first, with the unit id and group. Only a
                        ' result that formats as "0" falls back to the CARGA column. A result of
                        ' 0.4 also formats as "0", so it falls back too.
                        If txtCargaU.Text = "0" Then
                            txtCargaU.Text = FormatNumber(CDbl(IIf(IsDBNull(als.CARGA) = True, 0, als.CARGA)), 0)
                        End If

                        'perdas
                        txtPerdasU.Text = FormatNumber(IIf(IsDBNull(als.FINAL) = True, 0, als.FINAL), 2)
                        'id_ccee
                        txtIdCcee.Text = FormatNumber(IIf(IsDBNull(als.IDCCEE) = True, 0, als.IDCCEE), 2)

                        'carrega endereco da ligacao
                        vEndCodUC = Trim(CStr(IIf(IsDBNull(als.CODEND) = True, "", als.CODEND)))
                        ' The unit UF is shown as plain text, while the delivery UF below is
                        ' picked from a combo.
                        txtUfU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.UF) = True, "", als.UF))))
                        ' The CEP is passed to FormataCep without Trim, unlike the other address
                        ' fields around it.
                        txtCepU.Text = FormataCep(CStr(IIf(IsDBNull(als.CEP) = True, "", als.CEP)))
                        ' Each address field below is trimmed and upper-cased, and null becomes
                        ' empty.
                        txtCidadeU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.CIDADE) = True, "", als.CIDADE))))
                        txtDistritoU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.DISTRITO) = True, "", als.DISTRITO))))
                        txtBairroU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.BAIRRO) = True, "", als.BAIRRO))))
                        txtEndU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.END) = True, "", als.END))))
                        txtNumeroU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.NUMERO) = True, "", als.NUMERO))))
                        txtComplementU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.COMPLEMENT) = True, "", als.COMPLEMENT))))
                        txtQuadraU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.QUADRA) = True, "", als.QUADRA))))
                        txtLoteU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.LOTE) = True, "", als.LOTE))))

                        'carrega banco e agencia e cc e fone
                        lngbanc = CInt(IIf(IsDBNull(als.BANCO) = True, 0, als.BANCO))
                        With cmbBancoU
                            ' Uses the same first-match exit as the other loops, with an Integer
                            ' counter. A null bank is 0.
                            For lngAux = 0 To .Items.Count - 1
                                If GetItemData(cmbBancoU, lngAux) = lngbanc Then
                                    .SelectedIndex = lngAux
                                    lngAux = .Items.Count
                                End If
                            Next
                        End With
                        ' The agency and account are trimmed and upper-cased, and null becomes
                        ' empty.
                        txtAgencU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.AGENC) = True, "", als.AGENC))))
                        txtccU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.CC) = True, "", als.CC))))

                        ' flag de entrega
                        chkEntregaU.CheckState = IIf(IIf(IsDBNull(als.ENTREGA) = True, 0, als.ENTREGA) = 0, CheckState.Unchecked, CheckState.Checked)

                        ' The phone is padded to ten digits and split: "1122223333" gives DDD "11"
                        ' and number "22223333". A DDD of "00" shows as blanks. An all-zero number
                        ' is trimmed to empty before FormataTel.
                        strFon = Format(UCase(Trim(CStr(IIf(IsDBNull(als.FONE) = True, "", als.FONE)))), "0000000000")
                        ' An eight-digit value such as "22223333" is padded to "0022223333". Its
                        ' first two digits are then "00", so the DDD box shows blanks and the
                        ' number keeps all eight digits.
                        txtDDDFoneU.Text = Strings.Left(CStr(IIf(Strings.Left(strFon, 2) <> "00", strFon, "  ")), 2)
                        ' Right takes the last eight characters. When they are all zero, eight
                        ' spaces are used instead, and Trim empties them before FormataTel.
                        txtFoneU.Text = FormataTel(Trim(Strings.Right(CStr(IIf(Strings.Right(strFon, 8) <> "00000000", strFon, "        ")), 8)))

                        ' CARREGA INFORMACOES DO ENDERECO DE ENTREGA CASO EXISTA
                        '-----------------------------------------------------------------
                        vEndCodEn = CStr(IIf(IsDBNull(als.CODEND_ENTREGA) = True, "", als.CODEND_ENTREGA))
                        ' The delivery address reads its own columns with the same null-to-empty
                        ' rule. Its CEP, like the unit CEP, reaches FormataCep untrimmed.
                        txtCepEntregaU.Text = FormataCep(CStr(IIf(IsDBNull(als.CEP_ENTREGA) = True, "", als.CEP_ENTREGA)))
                        txtCidEntregaU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.CID_ENTREGA) = True, "", als.CID_ENTREGA))))
                        txtDisEntregaU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.DIS_ENTREGA) = True, "", als.DIS_ENTREGA))))
                        txtBaiEntregaU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.BAI_ENTREGA) = True, "", als.BAI_ENTREGA))))
                        txtEndEntregaU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.END_ENTREGA) = True, "", als.END_ENTREGA))))
                        txtNumEntregaU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.NUM_ENTREGA) = True, "", als.NUM_ENTREGA))))
                        txtComplEntregaU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.COMPL_ENTREGA) = True, "", als.COMPL_ENTREGA))))
                        txtQuaEntregaU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.QUA_ENTREGA) = True, "", als.QUA_ENTREGA))))
                        txtLotEntregaU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.LOT_ENTREGA) = True, "", als.LOT_ENTREGA))))
                        ' Called directly once the delivery fields are filled, so the handler runs
                        ' with the loaded values.
                        chkEntregaU_CheckStateChanged(chkEntregaU, New System.EventArgs)

                        ' A null or blank delivery UF falls back to the company UF in
                        ' gstrEmpresa_UF.
                        strUf = UCase(Trim(CStr(IIf(IsDBNull(als.UF_ENTREGA) = True, gstrEmpresa_UF, als.UF_ENTREGA))))
                        If Len(strUf) = 0 Then
                            strUf = gstrEmpresa_UF
                        End If
                        ' Here the whole trimmed, upper-cased item text must equal strUf, not just
                        ' a prefix of it.
                        With cmbUfEntregaU
                            For intcod = 0 To CShort(.Items.Count - 1)
                                If UCase(Trim(GetItemString(cmbUfEntregaU, intcod))) = strUf Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        ' The document is not trimmed before the length test, so any stored spaces
                        ' count towards the 11-character limit.
                        strCpfCnpj = CStr(IIf(IsDBNull(als.CPF_CNPJ) = True, "", als.CPF_CNPJ))
                        ' A document longer than 11 characters is taken as a CNPJ. Up to 11
                        ' characters, including empty, selects pessoa física, and only in that
                        ' case is the RG loaded.
                        If Len(strCpfCnpj) > 11 Then
                            opbJuridicaU.Checked = True  'chama o primary text desta option 
                            ' The CNPJ branch does not touch txtCpfU or txtRgU, so those boxes
                            ' keep whatever the previous load or the user put in them.
                            txtCnpjU.Text = FormataCNPJ(strCpfCnpj)
                        Else
                            opbFisicaU.Checked = True  'chama o primary text desta option 
                            ' The RG is filled only in this branch. It is not trimmed or
                            ' upper-cased, unlike most text here.
                            txtRgU.Text = CStr(IIf(IsDBNull(als.RG) = True, "", als.RG))
                            txtCpfU.Text = FormataCPF(strCpfCnpj)
                        End If
                        ' The state registration is trimmed and loaded for both pessoa física and
                        ' jurídica.
                        txtInscEstadU.Text = Trim(CStr(IIf(IsDBNull(als.INSC) = True, "", als.INSC)))
                        ' This must come after the option buttons are set, since it receives their
                        ' Checked state together with the class read earlier.
                        LigDesFisJur((opbFisicaU.Checked), (opbJuridicaU.Checked), "U", intclas)

                        ' CARREGA O IDCNAE
                        txtIdCnae.Text = CStr(CInt(IIf(IsDBNull(als.IDCNAE) = True, "0", als.IDCNAE)))
                        ' SetaCnae receives the loaded id with an empty code. The CNAE code box's
                        ' Leave handler calls it the other way round, with 0 and the typed code. A
                        ' non-numeric id is passed as 0.
                        SetaCnae(CInt(IIf(IsNumeric(txtIdCnae.Text), txtIdCnae.Text, 0)), "")

                        'carrega historico
                        txtHistoricoU.Text = Trim(CStr(IIf(IsDBNull(als.HISTORICO) = True, "", als.HISTORICO)))

                        'carrega medKWh
                        txtMedkWhU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.ELETR) = True, "", als.ELETR))))

                        'carrega medkW
                        txtMedkWU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.MEDKW) = True, "", als.MEDKW))))

                        'carrega numero
                        txtNumU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.NUM) = True, "", als.NUM))))

                        'carrega dados do medidor
                        txtIdMedidor.Text = CStr(IIf(IsDBNull(als.IDMEDIDOR) = True, "0", als.IDMEDIDOR))

                        ' Reached only when IDMEDIDOR holds empty text, since a null already gave
                        ' "0".
                        If txtIdMedidor.Text = "" Then
                            txtIdMedidor.Text = CStr(0)
                        End If

                        ' Meter search is enabled only for an id above zero.
                        cmdLocalizarMedidor.Enabled = CInt(IIf(IsNumeric(txtIdMedidor.Text), txtIdMedidor.Text, 0)) > 0

                        'carrega medkVArh
                        If UCase(astrGrupo) = "B" Then
                            'medkA é lido em B
                            txtMedkVArhU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.MEDKVARH) = True, "", als.MEDKVARH))))
                        Else
                            'medkVAr é lido em A
                            txtMedkVArhU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.MEDKVARK) = True, "", als.MEDKVARK))))
                        End If

                        ' The brand is trimmed and upper-cased, and null becomes empty.
                        txtMarcaU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.MARCA) = True, "", als.MARCA))))
                        'carrega dados do medidor
                        txtDtaInstMedidorU.Text = CDate(IIf(IsDBNull(als.DTAINSTMEDIDOR) = True, "1900-01-01", als.DTAINSTMEDIDOR))
                        ' The meter installation and manufacture dates use the same 1900-01-01
                        ' rule for null and are cleared the same way.
                        If CDate(txtDtaInstMedidorU.Text) = CDate("01/01/1900") Then
                            txtDtaInstMedidorU.Text = ""
                        End If
                        ' The manufacture date follows the same null-to-1900-then-empty path as
                        ' the installation date, and neither box is locked.
                        txtDtaFabMedidorU.Text = CDate(IIf(IsDBNull(als.DTAFABMEDIDOR) = True, "1900-01-01", als.DTAFABMEDIDOR))
                        If CDate(txtDtaFabMedidorU.Text) = CDate("01/01/1900") Then
                            txtDtaFabMedidorU.Text = ""
                        End If
                        'carrega correios
                        txtLacreU.Text = UCase(Trim(CStr(IIf(IsDBNull(als.LACRE) = True, "", als.LACRE))))
                        'carrega obeservação
                        txtObservacao.Text = UCase(Trim(CStr(IIf(IsDBNull(als.ITENSESP) = True, "", als.ITENSESP))))

                        'carrega o tipo de medidor
                        lngTipoMedidor = CInt(IIf(IsDBNull(als.IDTIPO_MEDIDOR) = True, 0, als.IDTIPO_MEDIDOR))
                        ' The meter type, conductor, current, measurement standard and feeder
                        ' lookups below share one pattern. Null becomes id 0, the item whose data
                        ' equals the id is selected, and with no such item the combo keeps its
                        ' earlier selection.
                        intcod = 0
                        With cmbTipoMedidor
                            For intcod = 0 To CShort(.Items.Count - 1)
                                ' Compared by item data, so an item whose data is 0 is selected
                                ' for a null type if such an item exists.
                                If GetItemData(cmbTipoMedidor, intcod) = lngTipoMedidor Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'carrega o condutor do medidor
                        lngCondutor = CInt(IIf(IsDBNull(als.IDCONDUTOR) = True, 0, als.IDCONDUTOR))
                        intcod = 0
                        With cmbCondutor
                            For intcod = 0 To CShort(.Items.Count - 1)
                                If GetItemData(cmbCondutor, intcod) = lngCondutor Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'carrega o corrente do medidor
                        lngCorrente = CInt(IIf(IsDBNull(als.IDCORRENTE) = True, 0, als.IDCORRENTE))
                        intcod = 0
                        With cmbCorrente
                            For intcod = 0 To CShort(.Items.Count - 1)
                                If GetItemData(cmbCorrente, intcod) = lngCorrente Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'carrega o tipo de padrão de medição
                        lngTipoPadrao = CInt(IIf(IsDBNull(als.IDTIPO_PADRAO_MEDICAO) = True, 0, als.IDTIPO_PADRAO_MEDICAO))
                        intcod = 0
                        With cmbTipoPadraoMedicao
                            For intcod = 0 To CShort(.Items.Count - 1)
                                If GetItemData(cmbTipoPadraoMedicao, intcod) = lngTipoPadrao Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'carrega o alimentador 
                        lngAlimentador = CInt(IIf(IsDBNull(als.IDALIMENTADOR) = True, 0, als.IDALIMENTADOR))
                        intcod = 0
                        With cmbAlimentador
                            For intcod = 0 To CShort(.Items.Count - 1)
                                If GetItemData(cmbAlimentador, intcod) = lngAlimentador Then
                                    .SelectedIndex = intcod
                                    intcod = .Items.Count
                                End If
                            Next
                        End With

                        'carrega o comprimento do fio 
                        txtComprimento.Text = UCase(Trim(CStr(IIf(IsDBNull(als.COMPRIMENTO_FIO) = True, "", als.COMPRIMENTO_FIO))))

                        'carrega o modelo 
                        txtModelo.Text = UCase(Trim(CStr(IIf(IsDBNull(als.MODELO) = True, "", als.MODELO))))

                        'ativa ou desativa o tipo de medição Direta ou indireta
                        'True indireta
                        opbIndireta.Checked = IIf(IsDBNull(als.COD_TIPO_MEDICAO) = True, 0, als.COD_TIPO_MEDICAO) = 1
                        'False direta
                        If Not opbIndireta.Checked Then
                            ' Unchecking one option button does not check its sibling, so Direta
                            ' is set explicitly. Any COD_TIPO_MEDICAO other than 1, including
                            ' null, ends up as direta.
                            opbDireta.Checked = True
                        End If

                        'carrega o TC Relação Primaria 
                        txtTCRelacaoPrimaria.Text = CStr(CShort(IIf(IsDBNull(als.TC_RELACAO_PRIMARIA) = True, 0, als.TC_RELACAO_PRIMARIA)))
                        'carrega o TC Relação Secundaria 
                        txtTCRelacaoSecundaria.Text = CStr(CShort(IIf(IsDBNull(als.TC_RELACAO_SECUNDARIA) = True, 0, als.TC_RELACAO_SECUNDARIA)))

                        'carrega o TP Relação Primaria 
                        txtTPRelacaoPrimaria.Text = CStr(CShort(IIf(IsDBNull(als.TP_RELACAO_PRIMARIA) = True, 0, als.TP_RELACAO_PRIMARIA)))
                        'carrega o TP Relação Secundaria 
                        txtTPRelacaoSecundaria.Text = CStr(CShort(IIf(IsDBNull(als.TP_RELACAO_SECUNDARIA) = True, 0, als.TP_RELACAO_SECUNDARIA)))

                        'CTRL P05072022 Edição de dados de medição INSERIR TC e TP 
                        opbDireta_CheckedChanged(opbDireta, New System.EventArgs)

                        'carrega o periodo teste
                        If UCase(astrGrupo) = "A" Then
                            ' Only a stored 1 checks the test period box. The period pickers are
                            ' set only when the box is checked; otherwise they keep their earlier
                            ' values.
                            chkPeriodoTeste.CheckState = IIf(CShort(IIf(IsDBNull(als.PERIODO_TESTE) = True, 0, als.PERIODO_TESTE)) = 1, 1, 0)

                            If chkPeriodoTeste.CheckState = CheckState.Checked Then
                                ' In a checked test period, a null start or end puts 1900-01-01
                                ' into the picker rather than leaving it at the date set on form
                                ' load.
                                dtpPTesteMesAnoIni.Value = CDate(IIf(IsDBNull(als.INI_PERIODO_TESTE) = True, "1900-01-01", als.INI_PERIODO_TESTE))
                                dtpPTesteMesAnoFim.Value = CDate(IIf(IsDBNull(als.FIM_PERIODO_TESTE) = True, "1900-01-01", als.FIM_PERIODO_TESTE))
                            End If

                            ' Tariffs A4 and AS carry a single contracted demand. It is shown in
                            ' the fora ponta box, and the ponta boxes are emptied. Every other
                            ' group A tariff loads ponta and fora ponta separately, for both
                            ' current and previous demand.
                            If Mid(strt1, 3, 2) = "A4" Or Mid(strt1, 3, 2) = "AS" Then
                                txtDemandaContrPU.Text = ""
                                txtDemandaContrFPU.Text = FormatNumber(IIf(IsDBNull(als.DEMANDA_CONTR) = True, 0, als.DEMANDA_CONTR), 2)
                                txtDemandaAnteriorContrPU.Text = ""
                                txtDemandaAnteriorContrFPU.Text = FormatNumber(IIf(IsDBNull(als.DEMANDA_CONTR_ANTERIOR) = True, 0, als.DEMANDA_CONTR_ANTERIOR), 2)
                            Else
                                ' A TA such as "00AV00" gives "AV", not "A4" or "AS", so it takes
                                ' this branch and loads ponta and fora ponta separately.
                                txtDemandaContrPU.Text = FormatNumber(IIf(IsDBNull(als.DEM_CONTR_PONTA) = True, 0, als.DEM_CONTR_PONTA), 2)
                                txtDemandaContrFPU.Text = FormatNumber(IIf(IsDBNull(als.DEM_CONTR_FP) = True, 0, als.DEM_CONTR_FP), 2)
                                txtDemandaAnteriorContrPU.Text = FormatNumber(IIf(IsDBNull(als.DEM_CONTR_PONTA_ANTERIOR) = True, 0, als.DEM_CONTR_PONTA_ANTERIOR), 2)
                                txtDemandaAnteriorContrFPU.Text = FormatNumber(IIf(IsDBNull(als.DEM_CONTR_FP_ANTERIOR) = True, 0, als.DEM_CONTR_FP_ANTERIOR), 2)
                            End If

                            'carrega as informações do contrato de demanda
                            txtDtDemandaContrU.Text = CDate(IIf(IsDBNull(als.DATA_CONTRATO_DEMANDA) = True, "1900-01-01", als.DATA_CONTRATO_DEMANDA)) '19/03/2002 
                            ' The demand contract date follows the 1900 rule but is loaded only
                            ' for group A, so in group B the box keeps its earlier text.
                            If CDate(txtDtDemandaContrU.Text) = CDate("01/01/1900") Then
                                txtDtDemandaContrU.Text = ""
                            End If

                        End If

                        'preenche as constantes do grupo A e B
                        If UCase(astrGrupo) = "A" Then
                            ' This is the same A4/AS split as the demand block, read from
                            ' characters 3 and 4 of strt1, which the tariff lookup set earlier.
                            If Mid(strt1, 3, 2) = "A4" Or Mid(strt1, 3, 2) = "AS" Then   'carrega as constantes
                                strEntradaKw = "const_consumo" 'monomio
                                strEntradaKvarh = "const_consumo" ' bimonomio
                                strEntradaKvarhp = "const_consumo" ' grupo A3 e A3a
                                strEntradaKwFP = "const_demanda" ' monomio
                                strEntradaKvarhFP = "const_demanda_fp" ' bimonomio
                                strEntradaKvarhInd = "const_kvarh" ' grupo A2, A3 e A3a
                                strEntradaKwReativo = "const_kvarh" ' grupo A2, A3 e A3a
                                strEntradaKvarhReativo = "const_kvarh" ' grupo A2, A3 e A3a
                            ElseIf Mid(strt1, 3, 2) = "AA" Or Mid(strt1, 3, 2) = "AV" Or Mid(strt1, 3, 2) = "AL" Or Mid(strt1, 3, 2) = "AX" Then
                                ' AA, AV, AL and AX take the ponta and fora ponta keys. Any other
                                ' group A tariff, for example TA "00A300" giving "A3", matches
                                ' neither branch and leaves all eight strings unset.
                                strEntradaKw = "const_cons_p"
                                strEntradaKvarh = "const_cons_p"
                                strEntradaKvarhp = "const_cons_fp"
                                strEntradaKwFP = "const_demanda"
                                strEntradaKvarhFP = "const_demanda_fp"
                                strEntradaKvarhInd = "const_kvarh_p"
                                strEntradaKwReativo = "const_kvarh_p"
                                strEntradaKvarhReativo = "const_kvarh_fp"
                            End If
                        Else
                            ' Every non-A group comes here, so both the reading strings and the
                            ' constant strings are set together.
                            strLeitUlt = "ultleit"
                            strLeitResiduo = "residuo_consumo"
                            strLeitKvarh = "kvarh"

                            strLeitReverso = "ultleit_reverso"
                            strLeitReversoRes = "kwh_reverso_res"
                            strLeitIrrigante = "ultleit_irrigante"
                            strLeitIrriganteRes = "kwh_irrigante_res"
                            strLeitDesligamento = "ultleit_desligamento"
                            strLeitCorte = "ult_leit_corte"

                            ' In this branch all five kWh and kW keys share "const", and the three
                            ' reactive keys share "constfp".
                            strEntradaKw = "const"
                            strEntradaKvarh = "const"
                            strEntradaKvarhp = "const"
                            strEntradaKwFP = "const"
                            strEntradaKvarhFP = "const"
                            strEntradaKvarhInd = "constfp"
                            strEntradaKwReativo = "constfp"
                            strEntradaKvarhReativo = "constfp"

                        End If

                        'Tipo Ligação
                        cmbTipoLigacaoU.SelectedIndex = IIf(IIf(IsDBNull(als.TP_LIGACAO) = True, "S", als.TP_LIGACAO) = "S", 1, 0)


                        ' Reset for each record and set only by the irrigacao_aquicultura flag,
                        ' which decides below whether the irrigation hours are shown.
                        bolIrr = False
                        'carrega os dados das unidades tip campo
                        With vCamposParametros
                            ' NOMECAMPO, TIPO and VALOR are read with the same index. "Texto"
                            ' flags are true only for "S", and "Inteiro" flags only for 1. Names
                            ' are matched exactly, and a name not listed here keeps its VALOR.
                            For intcampo = CShort(LBound(.NOMECAMPO)) To CShort(UBound(.NOMECAMPO))
                                ' Only "Texto" and "Inteiro" are handled. An entry of any other
                                ' TIPO keeps its earlier VALOR.
                                If .TIPO(intcampo) = "Texto" Then
                                    ' Every name test runs for each index, and a test writes only
                                    ' when NOMECAMPO equals its literal. The comparison with "S"
                                    ' has no Trim or UCase, so "s" or " S" gives False.
                                    If .NOMECAMPO(intcampo) = "ap_saude" Then .VALOR(intcampo) = CBool(IIf(als.AP_SAUDE = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "estufa" Then .VALOR(intcampo) = CBool(IIf(als.ESTUFA = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "alta_tensao" Then .VALOR(intcampo) = CBool(IIf(als.ALTA_TENSAO = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "vectoproxmes" Then .VALOR(intcampo) = CBool(IIf(als.VECTOPROXMES = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "flg_aviso_debito" Then .VALOR(intcampo) = CBool(IIf(als.FLG_AVISO_DEBITO = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "pagto_governo" Then .VALOR(intcampo) = CBool(IIf(als.PAGTO_GOVERNO = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "luz_todos" Then .VALOR(intcampo) = CBool(IIf(als.LUZ_TODOS = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "isentoreativo" Then .VALOR(intcampo) = CBool(IIf(als.ISENTOREATIVO = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "isento" Then .VALOR(intcampo) = CBool(IIf(als.ISENTO = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "icms_isento_demanda" Then .VALOR(intcampo) = CBool(IIf(als.ICMS_ISENTO_DEMANDA = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "icms_demanda_lida" Then .VALOR(intcampo) = CBool(IIf(als.ICMS_DEMANDA_LIDA = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "icms_diferido" Then .VALOR(intcampo) = CBool(IIf(als.ICMS_DIFERIDO = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "flg_aliquotadif" Then .VALOR(intcampo) = CBool(IIf(als.FLG_ALIQUOTADIF = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "ilum" Then .VALOR(intcampo) = CBool(IIf(als.ILUM = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "qh" Then .VALOR(intcampo) = CBool(IIf(als.QH = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "encargo" Then .VALOR(intcampo) = CBool(IIf(als.ENCARGO = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "vip_comercial" Then .VALOR(intcampo) = CBool(IIf(als.VIP_COMERCIAL = "S", True, False))
                                    If .NOMECAMPO(intcampo) = "vip_tecnico" Then .VALOR(intcampo) = CBool(IIf(als.VIP_TECNICO = "S", True, False))
                                ' Each Inteiro flag is True only when its column equals 1. Zero, 2
                                ' or any other value gives False.
                                ElseIf .TIPO(intcampo) = "Inteiro" Then
                                    If .NOMECAMPO(intcampo) = "pagto_duvidoso" Then .VALOR(intcampo) = CBool(IIf(als.PAGTO_DUVIDOSO = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "leitreativo" Then .VALOR(intcampo) = CBool(IIf(als.LEITREATIVO = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "leitdema" Then .VALOR(intcampo) = CBool(IIf(als.LEITDEMA = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "isento_icms_tusd" Then .VALOR(intcampo) = CBool(IIf(als.ISENTO_ICMS_TUSD = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "envio_cob_judicial" Then .VALOR(intcampo) = CBool(IIf(als.ENVIO_COB_JUDICIAL = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "bloquea_religacao" Then .VALOR(intcampo) = CBool(IIf(als.BLOQUEA_RELIGACAO = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "bloquea_seg_via_fat" Then .VALOR(intcampo) = CBool(IIf(als.BLOQUEA_SEG_VIA_FAT = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "tarifa_branca" Then .VALOR(intcampo) = CBool(IIf(als.TARIFA_BRANCA = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "micro_geracao" Then .VALOR(intcampo) = CBool(IIf(als.MICRO_GERACAO = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "irrigacao_aquicultura" Then
                                        .VALOR(intcampo) = CBool(IIf(als.IRRIGACAO_AQUICULTURA = 1, True, False))
                                        ' bolIrr copies this flag only when the list has an
                                        ' irrigacao_aquicultura entry typed "Inteiro". Without
                                        ' that entry it stays False, and the hours are cleared
                                        ' below.
                                        bolIrr = .VALOR(intcampo)
                                    End If

                                    If .NOMECAMPO(intcampo) = "livre_leitura_consumo" Then .VALOR(intcampo) = CBool(IIf(als.LIVRE_LEITURA_CONSUMO = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "livre_verde" Then .VALOR(intcampo) = CBool(IIf(als.LIVRE_VERDE = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "parcialmente_cativo" Then .VALOR(intcampo) = CBool(IIf(als.PARCIALMENTE_CATIVO = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "livreespecial" Then .VALOR(intcampo) = CBool(IIf(als.LIVREESPECIAL = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "conjuge_fatura" Then .VALOR(intcampo) = CBool(IIf(als.CONJUGE_FATURA = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "GDI" Then .VALOR(intcampo) = CBool(IIf(als.GDI = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "GDII" Then .VALOR(intcampo) = CBool(IIf(als.GDII = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "GDIII" Then .VALOR(intcampo) = CBool(IIf(als.GDIII = 1, True, False))
                                    If .NOMECAMPO(intcampo) = "isento_taxa_correio" Then .VALOR(intcampo) = CBool(IIf(als.ISENTO_TAXA_CORREIO = 1, True, False)) 'ISENTAR TAXA DE CORREIO LANRANO06
                                End If
                            Next

                        End With
                        ' Irrigation hours are loaded only for irrigating units. Otherwise the
                        ' boxes are emptied, but their Enabled state is left as it was.
                        If bolIrr Then
                            ' The stored hour text is shown as it is. Null shows 21:30 and 06:00.
                            ' Hour format checks run only in these boxes' Leave handlers, not
                            ' here.
                            txtIrr_hr_ini.Text = IIf(IsDBNull(als.IRR_HR_INI) = True, "21:30", als.IRR_HR_INI)
                            txtIrr_hr_fim.Text = IIf(IsDBNull(als.IRR_HR_FIM) = True, "06:00", als.IRR_HR_FIM)
                            txtIrr_hr_ini.Enabled = True
                            txtIrr_hr_fim.Enabled = True
                        Else
                            ' Clearing the text here means the boxes hold no hours when the unit
                            ' is not irrigating.
                            txtIrr_hr_ini.Text = ""
                            txtIrr_hr_fim.Text = ""
                        End If


                        'carrega as leituras do grupo B
                        If UCase(astrGrupo) = "B" Then
                            'carrega os dados das unidades tip campo
                            With vCamposLeiturasGrupoB

                                'tipo_grupo - valores numéricos com virgula
                                For intcampo = CShort(LBound(.NOMECAMPO)) To CShort(UBound(.NOMECAMPO))
                                    ' Only "Decimal" entries are touched. Entries of any other
                                    ' TIPO in the reading list keep their earlier VALOR.
                                    If .TIPO(intcampo) = "Decimal" Then
                                        ' The mask is built from PRECISAO. Precision 3 gives
                                        ' "#,###0.000"; zero or a negative precision falls back to
                                        ' 2 and gives "#,##0.00".
                                        .VALOR(intcampo) = Format(IIf(IsDBNull(.NOMECAMPO(intcampo)) = True, 0, .NOMECAMPO(intcampo)), "#," & New String("#"c, IIf(.PRECISAO(intcampo) > 0, .PRECISAO(intcampo), 2)) & "0." & New String("0"c, (IIf(.PRECISAO(intcampo) > 0, .PRECISAO(intcampo), 2))))
                                        ' A value that reads as zero or is not numeric is replaced
                                        ' by the record column named in NOMECAMPO. Record values
                                        ' are written with CStr, not with the mask above, so their
                                        ' decimals follow the current culture. A name with no Case
                                        ' below keeps the text set on the line above.
                                        If CDbl(IIf(IsNumeric(.VALOR(intcampo)), .VALOR(intcampo), 0)) = 0 Then

                                            ' Each Case reads the column named like its literal.
                                            ' Null gives "0", and a name with no Case keeps the
                                            ' text written by the mask line above.
                                            Select Case .NOMECAMPO(intcampo)
                                                Case "ult_leit_kwh_p"
                                                    ' CStr on the record value follows the current
                                                    ' culture: a stored 1234.5 becomes "1234,5" under a
                                                    ' comma-decimal culture.
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KWH_P) = True, 0, als.ULT_LEIT_KWH_P))
                                                Case "ult_leit_kwh_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KWH_I) = True, 0, als.ULT_LEIT_KWH_I))
                                                Case "kwh_res_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_RES_P) = True, 0, als.KWH_RES_P))
                                                Case "kwh_res_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_RES_I) = True, 0, als.KWH_RES_I))
                                                Case "ult_leit_kvarh_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KVARH_P) = True, 0, als.ULT_LEIT_KVARH_P))
                                                Case "ultleit_reverso_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULTLEIT_REVERSO_P) = True, 0, als.ULTLEIT_REVERSO_P))
                                                Case "ult_leit_kvarh_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KVARH_I) = True, 0, als.ULT_LEIT_KVARH_I))
                                                Case "ultleit_reverso_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULTLEIT_REVERSO_I) = True, 0, als.ULTLEIT_REVERSO_I))
                                                Case "kwh_reverso_res_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_REVERSO_RES_P) = True, 0, als.KWH_REVERSO_RES_P))
                                                Case "ult_leit_irrigante_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_IRRIGANTE_P) = True, 0, als.ULT_LEIT_IRRIGANTE_P))
                                                Case "ult_leit_irrigante_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_IRRIGANTE_I) = True, 0, als.ULT_LEIT_IRRIGANTE_I))
                                                Case "kwh_irrigante_res_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_IRRIGANTE_RES_P) = True, 0, als.KWH_IRRIGANTE_RES_P))
                                                Case "ult_leit_desligamento_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_DESLIGAMENTO_P) = True, 0, als.ULT_LEIT_DESLIGAMENTO_P))
                                                Case "ult_leit_desligamento_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_DESLIGAMENTO_I) = True, 0, als.ULT_LEIT_DESLIGAMENTO_I))
                                                Case "ult_leit_corte_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_CORTE_P) = True, 0, als.ULT_LEIT_CORTE_P))
                                                Case "ult_leit_corte_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_CORTE_I) = True, 0, als.ULT_LEIT_CORTE_I))
                                                Case "kwh_irrigante_res_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_IRRIGANTE_RES_I) = True, 0, als.KWH_IRRIGANTE_RES_I))
                                                Case "kwh_reverso_res_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_REVERSO_RES_I) = True, 0, als.KWH_REVERSO_RES_I))
                                                Case "ult_leit_kwh_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KWH_FP) = True, 0, als.ULT_LEIT_KWH_FP))
                                                Case "kwh_res_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_RES_FP) = True, 0, als.KWH_RES_FP))
                                                Case "ult_leit_kvarh_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KVARH_FP) = True, 0, als.ULT_LEIT_KVARH_FP))
                                                Case "ultleit_reverso_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULTLEIT_REVERSO_FP) = True, 0, als.ULTLEIT_REVERSO_FP))
                                                Case "kwh_reverso_res_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_REVERSO_RES_FP) = True, 0, als.KWH_REVERSO_RES_FP))
                                                Case "ult_leit_irrigante_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_IRRIGANTE_FP) = True, 0, als.ULT_LEIT_IRRIGANTE_FP))
                                                Case "kwh_irrigante_res_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_IRRIGANTE_RES_FP) = True, 0, als.KWH_IRRIGANTE_RES_FP))
                                                Case "ult_leit_desligamento_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_DESLIGAMENTO_FP) = True, 0, als.ULT_LEIT_DESLIGAMENTO_FP))
                                                Case "ult_leit_corte_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_CORTE_FP) = True, 0, als.ULT_LEIT_CORTE_FP))
                                                ' The constants sit in the same list as the
                                                ' readings, so a const_* name is filled from its
                                                ' record column in the same pass.
                                                Case "const_kwh_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KWH_P) = True, 0, als.CONST_KWH_P))
                                                Case "const_kwh_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KWH_I) = True, 0, als.CONST_KWH_I))
                                                Case "const_kwh_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KWH_FP) = True, 0, als.CONST_KWH_FP))
                                                Case "const_kw_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KW_P) = True, 0, als.CONST_KW_P))
                                                Case "const_kw_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KW_FP) = True, 0, als.CONST_KW_FP))
                                                Case "const_kvarh_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KVARH_P) = True, 0, als.CONST_KVARH_P))
                                                Case "const_kvarh_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KVARH_I) = True, 0, als.CONST_KVARH_I))
                                                Case "const_kvarh_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KVARH_FP) = True, 0, als.CONST_KVARH_FP))
                                                ' The last-consumption cases appear only in this
                                                ' group B block. In the group A list, an ult_cons_*
                                                ' name keeps the masked text.
                                                Case "ult_cons_kwh_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_CONS_KWH_P) = True, 0, als.ULT_CONS_KWH_P))
                                                Case "ult_cons_kwh_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_CONS_KWH_I) = True, 0, als.ULT_CONS_KWH_I))
                                                Case "ult_cons_kwh_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_CONS_KWH_FP) = True, 0, als.ULT_CONS_KWH_FP))
                                                Case "ult_cons_kvarh_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_CONS_KVARH_P) = True, 0, als.ULT_CONS_KVARH_P))
                                                Case "ult_cons_kvarh_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_CONS_KVARH_I) = True, 0, als.ULT_CONS_KVARH_I))
                                                Case "ult_cons_kvarh_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_CONS_KVARH_FP) = True, 0, als.ULT_CONS_KVARH_FP))

                                            End Select
                                        End If
                                    End If
                                Next
                                'Fim tipo_grupo
                            End With
                        End If

                        ' This block is independent of the group B block above. For a group that
                        ' is neither A nor B, neither reading list is filled.
                        If UCase(astrGrupo) = "A" Then
                            'carrega os dados das unidades tip campo
                            With vCamposLeiturasGrupoA
                                ' The group A list reads the same reading columns as group B, plus
                                ' ult_leit_kw_p and ult_leit_kw_fp.
                                For intcampo = CShort(LBound(.NOMECAMPO)) To CShort(UBound(.NOMECAMPO))
                                    If .TIPO(intcampo) = "Decimal" Then
                                        ' This uses the same mask rule as group B. For example,
                                        ' precision 4 builds "#,####0.0000", and zero precision
                                        ' builds "#,##0.00".
                                        .VALOR(intcampo) = Format(IIf(IsDBNull(.NOMECAMPO(intcampo)) = True, 0, .NOMECAMPO(intcampo)), "#," & New String("#"c, IIf(.PRECISAO(intcampo) > 0, .PRECISAO(intcampo), 2)) & "0." & New String("0"c, (IIf(.PRECISAO(intcampo) > 0, .PRECISAO(intcampo), 2))))
                                        If CDbl(IIf(IsNumeric(.VALOR(intcampo)), .VALOR(intcampo), 0)) = 0 Then
                                            Dim strauxiliar As String
                                            ' The copy only feeds the Select Case. The group B
                                            ' block selects on NOMECAMPO directly, with the same
                                            ' effect.
                                            strauxiliar = .NOMECAMPO(intcampo)
                                            Select Case strauxiliar
                                                ' Group A lists the constant cases first and then
                                                ' the readings. The order does not change the
                                                ' result, since each name matches at most one Case.
                                                Case "const_kwh_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KWH_P) = True, 0, als.CONST_KWH_P))
                                                Case "const_kwh_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KWH_I) = True, 0, als.CONST_KWH_I))
                                                Case "const_kwh_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KWH_FP) = True, 0, als.CONST_KWH_FP))
                                                Case "const_kw_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KW_P) = True, 0, als.CONST_KW_P))
                                                Case "const_kw_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KW_FP) = True, 0, als.CONST_KW_FP))
                                                Case "const_kvarh_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KVARH_P) = True, 0, als.CONST_KVARH_P))
                                                Case "const_kvarh_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KVARH_I) = True, 0, als.CONST_KVARH_I))
                                                Case "const_kvarh_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.CONST_KVARH_FP) = True, 0, als.CONST_KVARH_FP))

                                                Case "ult_leit_kwh_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KWH_P) = True, 0, als.ULT_LEIT_KWH_P))
                                                Case "ult_leit_kwh_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KWH_I) = True, 0, als.ULT_LEIT_KWH_I))
                                                Case "kwh_res_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_RES_P) = True, 0, als.KWH_RES_P))
                                                Case "kwh_res_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_RES_I) = True, 0, als.KWH_RES_I))
                                                Case "ult_leit_kvarh_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KVARH_P) = True, 0, als.ULT_LEIT_KVARH_P))
                                                Case "ultleit_reverso_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULTLEIT_REVERSO_P) = True, 0, als.ULTLEIT_REVERSO_P))
                                                Case "ult_leit_kvarh_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KVARH_I) = True, 0, als.ULT_LEIT_KVARH_I))
                                                Case "ultleit_reverso_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULTLEIT_REVERSO_I) = True, 0, als.ULTLEIT_REVERSO_I))
                                                Case "kwh_reverso_res_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_REVERSO_RES_P) = True, 0, als.KWH_REVERSO_RES_P))
                                                Case "ult_leit_irrigante_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_IRRIGANTE_P) = True, 0, als.ULT_LEIT_IRRIGANTE_P))
                                                Case "ult_leit_irrigante_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_IRRIGANTE_I) = True, 0, als.ULT_LEIT_IRRIGANTE_I))
                                                Case "kwh_irrigante_res_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_IRRIGANTE_RES_P) = True, 0, als.KWH_IRRIGANTE_RES_P))
                                                Case "ult_leit_desligamento_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_DESLIGAMENTO_P) = True, 0, als.ULT_LEIT_DESLIGAMENTO_P))
                                                Case "ult_leit_desligamento_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_DESLIGAMENTO_I) = True, 0, als.ULT_LEIT_DESLIGAMENTO_I))
                                                Case "ult_leit_corte_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_CORTE_P) = True, 0, als.ULT_LEIT_CORTE_P))
                                                Case "ult_leit_corte_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_CORTE_I) = True, 0, als.ULT_LEIT_CORTE_I))
                                                Case "kwh_irrigante_res_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_IRRIGANTE_RES_I) = True, 0, als.KWH_IRRIGANTE_RES_I))
                                                Case "kwh_reverso_res_i"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_REVERSO_RES_I) = True, 0, als.KWH_REVERSO_RES_I))
                                                Case "ult_leit_kwh_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KWH_FP) = True, 0, als.ULT_LEIT_KWH_FP))
                                                Case "kwh_res_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_RES_FP) = True, 0, als.KWH_RES_FP))
                                                Case "ult_leit_kvarh_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KVARH_FP) = True, 0, als.ULT_LEIT_KVARH_FP))
                                                Case "ultleit_reverso_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULTLEIT_REVERSO_FP) = True, 0, als.ULTLEIT_REVERSO_FP))
                                                Case "kwh_reverso_res_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_REVERSO_RES_FP) = True, 0, als.KWH_REVERSO_RES_FP))
                                                Case "ult_leit_irrigante_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_IRRIGANTE_FP) = True, 0, als.ULT_LEIT_IRRIGANTE_FP))
                                                Case "kwh_irrigante_res_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.KWH_IRRIGANTE_RES_FP) = True, 0, als.KWH_IRRIGANTE_RES_FP))
                                                Case "ult_leit_desligamento_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_DESLIGAMENTO_FP) = True, 0, als.ULT_LEIT_DESLIGAMENTO_FP))
                                                Case "ult_leit_corte_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_CORTE_FP) = True, 0, als.ULT_LEIT_CORTE_FP))

                                                ' These two demand readings have no Case in the
                                                ' group B block, so a group B entry with either name
                                                ' would keep its masked text.
                                                Case "ult_leit_kw_p"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KW_P) = True, 0, als.ULT_LEIT_KW_P))
                                                Case "ult_leit_kw_fp"
                                                    .VALOR(intcampo) = CStr(IIf(IsDBNull(als.ULT_LEIT_KW_FP) = True, 0, als.ULT_LEIT_KW_FP))

                                            End Select
                                        End If
                                    End If
                                Next
                                'Fim tipo_grupo
                            End With
                        End If
                    End If

                    'para cada registro em als encontrado
                Next
            End If
        Catch ex As Exception
            ' Any error stops the load where it happened. Controls already filled keep the new
            ' values, and the rest keep the old ones. Err.Description carries the message of the
            ' caught exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "CarregaDadosUnidade" + String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
