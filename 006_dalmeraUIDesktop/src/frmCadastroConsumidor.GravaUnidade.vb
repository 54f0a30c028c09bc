' Builds a consumer-unit record from the registration form's controls and saves it, then writes
' distributed-generation profile rows and, for tariff group B, a previous-reading record.
' GravaUnid reads the fixed controls first. It then reads the dynamic flag fields from
' vCamposParametros and the reading fields from vCamposLeiturasGrupoA or vCamposLeiturasGrupoB,
' chosen by the tariff group, so those arrays must be filled before it runs. The unit goes through
' lUpdate or lInsert, and the GDTipo rows and the reading update run only when that write reports
' success. Any exception ends in a message box and a False result.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the unit shown on the form. astrTipo "U" updates the unit whose keys are in txtUCID
    ''' and txtUnidIDU, and "I" inserts a new one and reloads its ID into txtUnidIDU. Any other
    ''' value builds the entity but writes nothing and returns False. Several text boxes are also
    ''' rewritten in place with escaped quotes or stripped separators, so the form shows the changed
    ''' text after a save. True comes back only when the unit write succeeds and, for group B, the
    ''' reading update succeeds too.
    ''' </summary>
    Private Function GravaUnid(ByRef astrTipo As String) As Boolean
        Dim intIdBanco As String
        Dim strCodClasse As String
        Dim strClasse As String
        Dim strUF As String
        Dim aux As Integer
        Dim StrTA As String
        Dim StrGrupo As String
        Dim blnOK As Boolean
        Dim StrBXRenda As String
        Dim intBloqueadoDataCorte As Boolean
        Dim Dtrefatual As String
        Dim dblULT_LEIT_KWH As Double
        Dim intMaxLA As Short
        Dim intLeiRev As Short
        Dim intKWHRev As Short
        Dim intLeiCorte As Short
        Dim intResiduo As Short

        ' objEntidadeUC carries every unit column written below. objRepositorioUC is used only for
        ' SelectMax after an insert, and objEntidadeLei feeds the reading update at the end.
        Dim objEntidadeUC As New dalmera.ENTIDADE.entidadeUCFaturamento
        Dim objRepositorioUC As New dalmera.BLL.Repositorio.repositorioUCFaturamento
        Dim objEntidadeLei As New dalmera.ENTIDADE.entidadeLeitmensal
        Dim objRepositorioLei As New dalmera.BLL.Repositorio.repositorioLeitmensal
        Dim entidadeUC As New dalmera.ENTIDADE.entidadeUC
        Dim repositorioUC As New dalmera.BLL.Repositorio.repositorioUC
        ' A single GDTipo instance is reused for every Insert_Update call in the generation block.
        ' The unit's own row is written first, and then its fields are overwritten for each linked
        ' entry, so any new field set there must also be set inside the loop.
        Dim GDTipo As New dalmera.ENTIDADE.entidadeGDTipo
        Dim repositorioUC_GDTipo As New dalmera.BLL.Repositorio.repositorioGDTipo
        ' MdGeracaoEn acts only as a filter: its CONS_ID and UNID_ID are set from the saved unit.
        ' MdGeracaoRepos.Select returns the linked entries, whose _D columns are then copied into
        ' GDTipo.
        Dim MdGeracaoEn As New dalmera.ENTIDADE.entidadeMicrogeracaoDistribuida
        Dim MdGeracaoRepos As New dalmera.BLL.Repositorio.repositorioMicrogeracaoDistribuida
        Dim i As Short

        ' Every failure inside this block is caught at the end, shown in a message box and turned
        ' into a False result. That includes conversion errors from CDbl, CInt or CDate on bad
        ' input. Writes already completed before the failure are not undone here.
        Try
            ' RODA TABELAS DE CAMPOS DINÂMICOS PARA LER OS VALORES
            ' PARA GRAVÁ-LOS NO REGISTRO AGORA

            ' INICIALIZAÇÃO

            ' RESUMO
            blnOK = False
            ' The CPF box text goes through Str_Retira with the separators '.-/ ', is cut to 11
            ' characters and is checked by ValidaCPF. When the check fails the box is cleared, so
            ' a natural person's CPF_CNPJ later comes out empty.
            If Not ValidaCPF(Strings.Left(Str_Retira(Me.txtCpfU.Text, ".-/ ", ""), 11)) Then
                Me.txtCpfU.Text = String.Empty
            End If

            ' The same rule applies to the CNPJ box with 14 characters. Both checks run whatever
            ' person type is selected, so the box that is not used can be emptied as well.
            If Not ValidaCNPJ(Strings.Left(Str_Retira(Me.txtCnpjU.Text, ".-/ ", ""), 14)) Then
                Me.txtCnpjU.Text = String.Empty
            End If

            ' With no bank selected the id is 0, which the BANCO column later formats as "000".
            ' Otherwise the selected item's data is used; for example, 1 becomes "001".
            If Me.cmbBancoU.SelectedIndex >= 0 Then
                intIdBanco = VB6.GetItemData(Me.cmbBancoU, Me.cmbBancoU.SelectedIndex)
            Else
                intIdBanco = 0
            End If
            ' The class code is the selected item's data padded to four digits; for example, 610
            ' becomes "0610". This code drives the TA choice below and is stored in CLAS.
            strCodClasse = VB6.Format(VB6.GetItemData(Me.cmbClasseU, Me.cmbClasseU.SelectedIndex), "0000")
            strClasse = BuscaDescricaoClasse(strCodClasse)

            StrBXRenda = "N"

            'Captura do Grupo da Tarifa

            If Me.opbGrupoA.Checked = True Then
                ' StrGrupo holds the first two characters of the chosen tariff text, such as "B3"
                ' or "A4". If neither group option is checked it stays Nothing, which makes the TA
                ' "0100" and skips both reading loops below.
                StrGrupo = Strings.Left(VB6.GetItemString(Me.cmbTarifaGrAU, Me.cmbTarifaGrAU.SelectedIndex), 2)
            ElseIf Me.opbGrupoB.Checked = True Then
                StrGrupo = Strings.Left(VB6.GetItemString(Me.cmbTarifaGrBU, Me.cmbTarifaGrBU.SelectedIndex), 2)
            End If

            'Captura da TA
            If StrGrupo = "B3" Then
                ' For group B3 the TA depends on the class. The first two class digits are
                ' compared as a number: class "6150" (prefix 61) gives "01B334", prefix 62 gives
                ' "01B335" and prefix 63 gives "01B336". Whole classes 7100 and 7200 give "01B337"
                ' and "01B338", and any other class gives "01B300".
                If Strings.Left(strCodClasse, 2) = 61 Then
                    StrTA = "01B334"
                ElseIf Strings.Left(strCodClasse, 2) = 62 Then
                    StrTA = "01B335"
                ElseIf Strings.Left(strCodClasse, 2) = 63 Then
                    StrTA = "01B336"
                ElseIf strCodClasse = 7100 Then
                    StrTA = "01B337"
                ElseIf strCodClasse = 7200 Then
                    StrTA = "01B338"
                Else
                    StrTA = "01B300"
                End If
            Else
                ' Outside B3 the TA is the group wrapped in "01" and "00"; for example, "A4" gives
                ' "01A400" and "B1" gives "01B100".
                StrTA = "01" & StrGrupo & "00"
            End If

            ' Only an update carries existing keys, and a key box that is not numeric gives 0. On
            ' insert, UNID_ID and ID keep the entity defaults, and the new ID is read back after
            ' lInsert.
            If astrTipo = "U" Then
                objEntidadeUC.UNID_ID = IIf(IsNumeric(Me.txtUCID.Text), Me.txtUCID.Text, 0)
                objEntidadeUC.ID = CInt(IIf(IsNumeric(Me.txtUnidIDU.Text), Me.txtUnidIDU.Text, 0))
            End If

            ' CONS_ID comes from the consumer box, or 0 if that box is not numeric. ZONA, LIVRO,
            ' CONTA, ROTA and SEQUENCIA are stored as text after Str_Retira with ",".
            objEntidadeUC.CONS_ID = IIf(IsNumeric(Me.txtConsRegC.Text), Me.txtConsRegC.Text, 0)
            objEntidadeUC.ZONA = moduleGlobal.Str_Retira(Me.txtZonaU.Text, ",", "")
            objEntidadeUC.LIVRO = moduleGlobal.Str_Retira(Me.txtLivroU.Text, ",", "")
            objEntidadeUC.CONTA = moduleGlobal.Str_Retira(Me.txtContaU.Text, ",", "")
            objEntidadeUC.ROTA = moduleGlobal.Str_Retira(Me.txtRotaU.Text, ",", "")
            objEntidadeUC.SEQUENCIA = moduleGlobal.Str_Retira(Me.txtSeqU.Text, ",", "")
            ' SITUACAO keeps only the first character of the trimmed combo text.
            objEntidadeUC.SITUACAO = Strings.Left(Trim(VB6.GetItemString(Me.cmbSituacaoU, Me.cmbSituacaoU.SelectedIndex)), 1)
            ' The name is upper-cased and cut to 85 characters before single quotes become \'. The
            ' stored text can therefore exceed 85 characters by one for each quote.
            objEntidadeUC.NOME = Replace(Strings.Left(UCase(Me.txtNomeU.Text), 85), "'", "\'")
            ' GRUPO is "A" only when the group A option is checked; any other state gives "B",
            ' including the case where neither option is checked.
            objEntidadeUC.GRUPO = IIf(Me.opbGrupoA.Checked = True, "A", "B")
            objEntidadeUC.CLAS = VB6.Format(strCodClasse, "0000")
            objEntidadeUC.TA = UCase(StrTA)
            ' A date box that IsDate rejects is replaced by the code's fixed default before
            ' formatting. Both dates therefore reach the entity as yyyy-MM-dd text.
            objEntidadeUC.DATA_LIGACAO = VB6.Format(IIf(IsDate(Me.txtDataLigacaoU.Text), Me.txtDataLigacaoU.Text, "1900-01-01"), "yyyy-MM-dd")
            objEntidadeUC.DATA_ENTRADA = VB6.Format(IIf(IsDate(Me.txtDataEntradaU.Text), Me.txtDataEntradaU.Text, "1900-01-01"), "yyyy-MM-dd")
            ' Numeric boxes go through CDbl and back to text, and then any comma becomes a dot.
            ' Under a culture with a comma decimal separator, "0,92" is read as 0.92 and stored as
            ' "0.92". A non-numeric box stores "0".
            objEntidadeUC.FPFIXO = Replace(CStr(CDbl(IIf(IsNumeric(Me.txtFpFixoU.Text), Me.txtFpFixoU.Text, 0))), ",", ".")
            objEntidadeUC.FINAL = Replace(CStr(CDbl(IIf(IsNumeric(Me.txtPerdasU.Text), Me.txtPerdasU.Text, 0))), ",", ".")
            objEntidadeUC.IDCCEE = CInt(IIf(IsNumeric(Me.txtIdCcee.Text), Me.txtIdCcee.Text, 0))
            objEntidadeUC.CARGA = Replace(CStr(CDbl(IIf(IsNumeric(Me.txtCargaU.Text), Me.txtCargaU.Text, 0))), ",", ".")
            ' Latitude and longitude are passed through exactly as typed, with no numeric check
            ' and no change of separators.
            objEntidadeUC.LATITUDE = Me.txtLatitude.Text
            objEntidadeUC.LONGITUDE = Me.txtLongitude.Text
            ' AREA drops both separators from a numeric entry, so "1.250,5" is stored as "12505".
            ' A non-numeric box gives 0.
            objEntidadeUC.AREA = Replace(Replace(IIf(IsNumeric(Me.txtAreaU.Text), Me.txtAreaU.Text, 0), ",", ""), ".", "")
            ' CICE and TIPOUC are trimmed and cut to 12 and 10 characters respectively.
            objEntidadeUC.CICE = Strings.Left(Trim(Me.txtCiceU.Text), 12)
            objEntidadeUC.TIPOUC = Strings.Left(Trim(Me.txtTipoUcU.Text), 10)
            ' This field has no IsNumeric fallback, unlike the numeric fields around it. A blank
            ' or non-numeric constant therefore throws, and the save ends in the Catch before any
            ' write.
            objEntidadeUC.CONST = CDbl(Me.txtConst.Text)

            ' CIRCUITO
            If VB6.GetItemString(Me.cmbConjuntoU, Me.cmbConjuntoU.SelectedIndex) = "" Then
                ' When the selected text is empty the circuit is stored as ""; otherwise the
                ' item's data, not its text, is saved.
                objEntidadeUC.CIRCUITO = ""
            Else
                objEntidadeUC.CIRCUITO = VB6.GetItemData(Me.cmbConjuntoU, Me.cmbConjuntoU.SelectedIndex)
            End If

            ' REGIÃO
            If VB6.GetItemString(Me.cmbRegiao, Me.cmbRegiao.SelectedIndex) = "" Then
                objEntidadeUC.REGIAO = ""
            Else
                ' REGIAO keeps only the first character of the trimmed region text.
                objEntidadeUC.REGIAO = Strings.Left(Trim(VB6.GetItemString(Me.cmbRegiao, Me.cmbRegiao.SelectedIndex)), 1)
            End If
            ' The flag is "S" when the e-mail box is checked and "N" otherwise.
            objEntidadeUC.ENVIO_EMAIL_FATURA = IIf(chkenvioemail.CheckState = CheckState.Checked, "S", "N")
            If VB6.GetItemString(Me.cmbTensao, Me.cmbTensao.SelectedIndex) = "" Then
                objEntidadeUC.TENSAO = ""
            Else
                ' Voltage text loses its dots and commas; for example, "13.800" is stored as
                ' "13800".
                objEntidadeUC.TENSAO = Replace(Replace(VB6.GetItemString(Me.cmbTensao, Me.cmbTensao.SelectedIndex), ".", ""), ",", "")
            End If
            objEntidadeUC.FASE = Strings.Left(Trim(VB6.GetItemString(Me.cmbFaseU, Me.cmbFaseU.SelectedIndex)), 1)

            ' DAV/BAIXA
            If VB6.GetItemString(Me.cmbDiaVencU, Me.cmbDiaVencU.SelectedIndex) = "" Then
                objEntidadeUC.DIAVENC = ""
            Else
                ' The due day is padded to two digits; for example, "5" becomes "05".
                objEntidadeUC.DIAVENC = VB6.Format(Trim(VB6.GetItemString(Me.cmbDiaVencU, Me.cmbDiaVencU.SelectedIndex)), "00")
            End If


            objEntidadeUC.IRR_HR_INI = Me.txtIrr_hr_ini.Text
            objEntidadeUC.IRR_HR_FIM = Me.txtIrr_hr_fim.Text
            objEntidadeUC.BXRENDA = StrBXRenda

            ' ROTINA QUE LÊ OS VALORES DO TIPO SEM DECIMAIS
            ' E GRAVA NO REGISTRO DENTRO OO FORM GENÉRICO
            ' OBS: AO USAR ESTA ROTINA É NECESSÃO CHAMAR ANTES A ROTINA:
            '      MontaCamposPersonalizados, localizada no módulo MODPARAMETROS.BAS
            '      ESTA ROTINA, EM RESUMO, CARREGA UMA VARIÁVEL PÚBLICA
            '      vCamposParametros COM TODOS OS CAMPOS DINÂMICOS (DO TIPO SEM
            '      DECIMAIS) EXISTENTES NA BASE PARA UNIDADES DE CONSUMO

            ' ROTINA QUE LÊ OS VALORES DO TIPO SIM / NÃO
            ' E GRAVA NO REGISTRO DENTRO OO FORM GENÉRICO
            ' OBS: AO USAR ESTA ROTINA É NECESSÃO CHAMAR ANTES A ROTINA:
            '      MontaCamposPersonalizados, localizada no módulo MODPARAMETROS.BAS
            '      ESTA ROTINA, EM RESUMO, CARREGA UMA VARIÁVEL PÚBLICA
            '      vCamposParametros COM TODOS OS CAMPOS DINÂMICOS EXISTENTES
            '      NA BASE PARA UNIDADES DE CONSUMO
            intBloqueadoDataCorte = False
            ' Each dynamic parameter is matched by its upper-cased name, and the truth test is
            ' VALOR(i) = True. Type "Texto" fields are stored as "S" or "N", and type "Inteiro"
            ' fields as 1 or 0. A name that matches no branch is ignored. A column whose field is
            ' missing from the array keeps the entity default, which matters for GDI, GDII and
            ' GDIII in the generation block.
            For i = LBound(vCamposParametros.NOMECAMPO) To UBound(vCamposParametros.NOMECAMPO)
                If vCamposParametros.TIPO(i) = "Texto" Then
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "AP_SAUDE" Then objEntidadeUC.AP_SAUDE = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ESTUFA" Then objEntidadeUC.ESTUFA = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ALTA_TENSAO" Then objEntidadeUC.ALTA_TENSAO = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "VECTOPROXMES" Then objEntidadeUC.VECTOPROXMES = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "FLG_AVISO_DEBITO" Then objEntidadeUC.FLG_AVISO_DEBITO = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "PAGTO_GOVERNO" Then objEntidadeUC.PAGTO_GOVERNO = IIf(vCamposParametros.VALOR(i) = True, "S", "N") 'N/A Com utilização da nova variável "SITUAÇÃO"
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "LUZ_TODOS" Then objEntidadeUC.LUZ_TODOS = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ISENTOREATIVO" Then objEntidadeUC.ISENTOREATIVO = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ISENTO" Then objEntidadeUC.ISENTO = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ICMS_ISENTO_DEMANDA" Then objEntidadeUC.ICMS_ISENTO_DEMANDA = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ICMS_DEMANDA_LIDA" Then objEntidadeUC.ICMS_DEMANDA_LIDA = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ICMS_DIFERIDO" Then objEntidadeUC.ICMS_DIFERIDO = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "FLG_ALIQUOTADIF" Then objEntidadeUC.FLG_ALIQUOTADIF = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ILUM" Then objEntidadeUC.ILUM = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "QH" Then objEntidadeUC.QH = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ENCARGO" Then objEntidadeUC.ENCARGO = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "VIP_COMERCIAL" Then objEntidadeUC.VIP_COMERCIAL = IIf(vCamposParametros.VALOR(i) = True, "S", "N")
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "VIP_TECNICO" Then objEntidadeUC.VIP_TECNICO = IIf(vCamposParametros.VALOR(i) = True, "S", "N") 'N/A Com utilização da nova variável "SITUAÇÃO"
                ElseIf vCamposParametros.TIPO(i) = "Inteiro" Then
                    ' Inteiro flags use the same truth test but store 1 or 0 instead of letters.
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "PAGTO_DUVIDOSO" Then objEntidadeUC.PAGTO_DUVIDOSO = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "LEITREATIVO" Then objEntidadeUC.LEITREATIVO = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "LEITDEMA" Then objEntidadeUC.LEITDEMA = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ISENTO_ICMS_TUSD" Then objEntidadeUC.ISENTO_ICMS_TUSD = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ENVIO_COB_JUDICIAL" Then objEntidadeUC.ENVIO_COB_JUDICIAL = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "BLOQUEA_SEG_VIA_FAT" Then objEntidadeUC.BLOQUEA_SEG_VIA_FAT = IIf(vCamposParametros.VALOR(i) = True, 1, 0) 'Nesta entidade
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "BLOQUEA_RELIGACAO" Then objEntidadeUC.BLOQUEA_RELIGACAO = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "TARIFA_BRANCA" Then objEntidadeUC.TARIFA_BRANCA = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "MICRO_GERACAO" Then objEntidadeUC.MICRO_GERACAO = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "IRRIGACAO_AQUICULTURA" Then objEntidadeUC.IRRIGACAO_AQUICULTURA = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "LIVRE_LEITURA_CONSUMO" Then objEntidadeUC.LIVRE_LEITURA_CONSUMO = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "LIVRE_VERDE" Then objEntidadeUC.LIVRE_VERDE = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "PARCIALMENTE_CATIVO" Then objEntidadeUC.PARCIALMENTE_CATIVO = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "LIVREESPECIAL" Then objEntidadeUC.LIVREESPECIAL = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "CONJUGE_FATURA" Then objEntidadeUC.CONJUGE_FATURA = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "GDI" Then objEntidadeUC.GDI = IIf(vCamposParametros.VALOR(i) = True, 1, 0) 'N/A Com utilização da nova variável "SITUAÇÃO"
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "GDII" Then objEntidadeUC.GDII = IIf(vCamposParametros.VALOR(i) = True, 1, 0) 'N/A Com utilização da nova variável "SITUAÇÃO"
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "GDIII" Then objEntidadeUC.GDIII = IIf(vCamposParametros.VALOR(i) = True, 1, 0) 'N/A Com utilização da nova variável "SITUAÇÃO"
                    If vCamposParametros.NOMECAMPO(i).ToUpper = "ISENTO_TAXA_CORREIO" Then objEntidadeUC.ISENTO_TAXA_CORREIO = IIf(vCamposParametros.VALOR(i) = True, 1, 0)
                End If
            Next

            ' ROTINA QUE LÊ OS VALORES DO TIPO DECIMAIS
            ' E GRAVA NO REGISTRO DENTRO OO FORM GENÉRICO
            ' OBS: AO USAR ESTA ROTINA É NECESSÃO CHAMAR ANTES AS ROTINAS:
            '      MontaCamposLeiturasGrupoB e MontaCamposLeiturasGrupoA,
            '      localizadas no módulo MODPARAMETROS.BAS
            '      ESTAS ROTINAS, EM RESUMO, CARREGAM UMA VARIÁVEL PÚBLICA
            '      vCamposLeiturasGrupox, CONFORME O GRUPO DE TARIFA, COM
            '      TODOS OS CAMPOS DINÂMICOS DE LEITURA QUE EXISTEM NA BASE
            '      (ISTO EXISTE PORQUE PARA CADA GRUPO DE TARIFA TEM UM
            '      CONJUNTO DE LEITURAS DIFERENTE)
            intMaxLA = -1
            ' The four position markers start at -1 and only the group B loop sets them, when it
            ' finds the matching _FP field. A value still at -1 later makes the reading update
            ' store 0 for that column.
            intLeiRev = -1
            intKWHRev = -1
            intLeiCorte = -1
            intResiduo = -1
            ' The group B array is read only when the group starts with B, and only its entries of
            ' type "Decimal" are used. Each value goes through CDbl and back to text, with 0 for
            ' values that are not numeric.
            If Strings.Left(StrGrupo, 1) = "B" Then
                For i = LBound(vCamposLeiturasGrupoB.NOMECAMPO) To UBound(vCamposLeiturasGrupoB.NOMECAMPO)
                    If vCamposLeiturasGrupoB.TIPO(i) = "Decimal" Then
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_KWH_P" Then objEntidadeUC.ULT_LEIT_KWH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_KWH_I" Then objEntidadeUC.ULT_LEIT_KWH_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        ' The off-peak kWh reading fills three places: ULT_LEIT_KWH_FP, the
                        ' general ULTLEIT, and dblULT_LEIT_KWH, which later becomes LEIT_ANT of
                        ' the reading record. If the field is absent, dblULT_LEIT_KWH stays at 0.
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_KWH_FP" Then
                            objEntidadeUC.ULT_LEIT_KWH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                            objEntidadeUC.ULTLEIT = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                            dblULT_LEIT_KWH = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        End If
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "KWH_RES_P" Then objEntidadeUC.KWH_RES_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "KWH_RES_I" Then objEntidadeUC.KWH_RES_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        ' Besides filling the column, this branch keeps the field's array
                        ' position. The residue is re-read from that position for RESIDUO_CONSUMO
                        ' and for the reading record.
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "KWH_RES_FP" Then
                            objEntidadeUC.KWH_RES_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                            intResiduo = i
                        End If
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "CONST_KWH_P" Then objEntidadeUC.CONST_KWH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "CONST_KWH_I" Then objEntidadeUC.CONST_KWH_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "CONST_KWH_FP" Then objEntidadeUC.CONST_KWH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_CONS_KWH_P" Then objEntidadeUC.ULT_CONS_KWH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_CONS_KWH_I" Then objEntidadeUC.ULT_CONS_KWH_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_CONS_KWH_FP" Then objEntidadeUC.ULT_CONS_KWH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_KVARH_P" Then objEntidadeUC.ULT_LEIT_KVARH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_KVARH_I" Then objEntidadeUC.ULT_LEIT_KVARH_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_KVARH_FP" Then objEntidadeUC.ULT_LEIT_KVARH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "CONST_KVARH_P" Then objEntidadeUC.CONST_KVARH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "CONST_KVARH_I" Then objEntidadeUC.CONST_KVARH_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "CONST_KVARH_FP" Then objEntidadeUC.CONST_KVARH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_CONS_KVARH_P" Then objEntidadeUC.ULT_CONS_KVARH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_CONS_KVARH_I" Then objEntidadeUC.ULT_CONS_KVARH_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_CONS_KVARH_FP" Then objEntidadeUC.ULT_CONS_KVARH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULTLEIT_REVERSO_P" Then objEntidadeUC.ULTLEIT_REVERSO_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULTLEIT_REVERSO_I" Then objEntidadeUC.ULTLEIT_REVERSO_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        ' The array position is kept so LEIT_REVERSO_ANT can be re-read in the
                        ' reading update.
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULTLEIT_REVERSO_FP" Then
                            objEntidadeUC.ULTLEIT_REVERSO_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                            intLeiRev = i
                        End If
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "KWH_REVERSO_RES_P" Then objEntidadeUC.KWH_REVERSO_RES_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "KWH_REVERSO_RES_I" Then objEntidadeUC.KWH_REVERSO_RES_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        ' The array position is kept so KWH_REVERSO_RES can be re-read in the
                        ' reading update.
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "KWH_REVERSO_RES_FP" Then
                            objEntidadeUC.KWH_REVERSO_RES_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                            intKWHRev = i
                        End If
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_IRRIGANTE_P" Then objEntidadeUC.ULT_LEIT_IRRIGANTE_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_IRRIGANTE_I" Then objEntidadeUC.ULT_LEIT_IRRIGANTE_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_IRRIGANTE_FP" Then objEntidadeUC.ULT_LEIT_IRRIGANTE_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "KWH_IRRIGANTE_RES_P" Then objEntidadeUC.KWH_IRRIGANTE_RES_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "KWH_IRRIGANTE_RES_I" Then objEntidadeUC.KWH_IRRIGANTE_RES_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "KWH_IRRIGANTE_RES_FP" Then objEntidadeUC.KWH_IRRIGANTE_RES_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_DESLIGAMENTO_P" Then objEntidadeUC.ULT_LEIT_DESLIGAMENTO_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_DESLIGAMENTO_I" Then objEntidadeUC.ULT_LEIT_DESLIGAMENTO_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_DESLIGAMENTO_FP" Then objEntidadeUC.ULT_LEIT_DESLIGAMENTO_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_CORTE_P" Then objEntidadeUC.ULT_LEIT_CORTE_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_CORTE_I" Then objEntidadeUC.ULT_LEIT_CORTE_I = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                        ' The array position is kept so ULT_LEIT_CORTE can be re-read in the
                        ' reading update.
                        If vCamposLeiturasGrupoB.NOMECAMPO(i).ToUpper = "ULT_LEIT_CORTE_FP" Then
                            objEntidadeUC.ULT_LEIT_CORTE_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(i)), vCamposLeiturasGrupoB.VALOR(i), 0)))
                            intLeiCorte = i
                        End If

                    End If
                Next
            End If


            ' Group A uses only peak and off-peak columns and adds the kW demand fields. It sets
            ' no position markers, so the reading update below, which is group B only, never reads
            ' this array.
            If Strings.Left(StrGrupo, 1) = "A" Then
                For i = LBound(vCamposLeiturasGrupoA.NOMECAMPO) To UBound(vCamposLeiturasGrupoA.NOMECAMPO)
                    If vCamposLeiturasGrupoA.TIPO(i) = "Decimal" Then
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_KWH_P" Then objEntidadeUC.ULT_LEIT_KWH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_KWH_FP" Then objEntidadeUC.ULT_LEIT_KWH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "KWH_RES_P" Then objEntidadeUC.KWH_RES_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "KWH_RES_FP" Then objEntidadeUC.KWH_RES_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "CONST_KWH_P" Then objEntidadeUC.CONST_KWH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "CONST_KWH_FP" Then objEntidadeUC.CONST_KWH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_CONS_KWH_P" Then objEntidadeUC.ULT_CONS_KWH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_CONS_KWH_FP" Then objEntidadeUC.ULT_CONS_KWH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_KW_P" Then objEntidadeUC.ULT_LEIT_KW_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_KW_FP" Then objEntidadeUC.ULT_LEIT_KW_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "CONST_KW_P" Then objEntidadeUC.CONST_KW_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "CONST_KW_FP" Then objEntidadeUC.CONST_KW_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_CONS_KW_P" Then objEntidadeUC.ULT_CONS_KW_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_CONS_KW_FP" Then objEntidadeUC.ULT_CONS_KW_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_KVARH_P" Then objEntidadeUC.ULT_LEIT_KVARH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_KVARH_FP" Then objEntidadeUC.ULT_LEIT_KVARH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "CONST_KVARH_P" Then objEntidadeUC.CONST_KVARH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "CONST_KVARH_FP" Then objEntidadeUC.CONST_KVARH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_CONS_KVARH_P" Then objEntidadeUC.ULT_CONS_KVARH_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_CONS_KVARH_FP" Then objEntidadeUC.ULT_CONS_KVARH_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULTLEIT_REVERSO_P" Then objEntidadeUC.ULTLEIT_REVERSO_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULTLEIT_REVERSO_FP" Then objEntidadeUC.ULTLEIT_REVERSO_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "KWH_REVERSO_RES_P" Then objEntidadeUC.KWH_REVERSO_RES_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        ' This is the only group A field whose comma becomes a dot after
                        ' conversion; the others keep the text CStr produces.
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "KWH_REVERSO_RES_FP" Then objEntidadeUC.KWH_REVERSO_RES_FP = Replace(CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0))), ",", ".")
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_IRRIGANTE_P" Then objEntidadeUC.ULT_LEIT_IRRIGANTE_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_IRRIGANTE_FP" Then objEntidadeUC.ULT_LEIT_IRRIGANTE_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "KWH_IRRIGANTE_RES_P" Then objEntidadeUC.KWH_IRRIGANTE_RES_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "KWH_IRRIGANTE_RES_FP" Then objEntidadeUC.KWH_IRRIGANTE_RES_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_DESLIGAMENTO_P" Then objEntidadeUC.ULT_LEIT_DESLIGAMENTO_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_DESLIGAMENTO_FP" Then objEntidadeUC.ULT_LEIT_DESLIGAMENTO_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_CORTE_P" Then objEntidadeUC.ULT_LEIT_CORTE_P = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))
                        If vCamposLeiturasGrupoA.NOMECAMPO(i).ToUpper = "ULT_LEIT_CORTE_FP" Then objEntidadeUC.ULT_LEIT_CORTE_FP = CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoA.VALOR(i)), vCamposLeiturasGrupoA.VALOR(i), 0)))

                    End If
                Next
            End If


            '------------------------- FIM LEITURAS ANTERIORES ---------------------------

            '------------------------- INICIO DADOS CADASTRAIS ---------------------------

            ' DADOS CADASTRAIS
            'DADOS IDENTIFICACAO
            objEntidadeUC.CODEND = Strings.Left(vEndCodUC, 15)

            ' ENDEREÇO ATUAL
            Me.txtUfU.Text = Replace(Me.txtUfU.Text, "'", "\'")
            ' Each address box is first rewritten in place with single quotes escaped as \', then
            ' upper-cased, trimmed and cut to its column width for the entity. The escaped text
            ' stays in the form, and it is that text the no-delivery branch copies below.
            objEntidadeUC.UF = Strings.Left(UCase(Trim(Me.txtUfU.Text)), 2)
            ' The CEP box is passed through Str_Retira with '.-/ ' and escaped in place. Only its
            ' first 10 characters are stored.
            Me.txtCepU.Text = Replace(Str_Retira(Me.txtCepU.Text, ".-/ ", ""), "'", "\'")
            objEntidadeUC.CEP = Strings.Left(Me.txtCepU.Text, 10)
            Me.txtCidadeU.Text = Replace(Me.txtCidadeU.Text, "'", "\'")
            objEntidadeUC.CIDADE = Strings.Left(UCase(Trim(Me.txtCidadeU.Text)), 60)
            Me.txtDistritoU.Text = Replace(Me.txtDistritoU.Text, "'", "\'")
            objEntidadeUC.DISTRITO = Strings.Left(UCase(Trim(Me.txtDistritoU.Text)), 60)
            Me.txtBairroU.Text = Replace(Me.txtBairroU.Text, "'", "\'")
            objEntidadeUC.BAIRRO = Strings.Left(UCase(Trim(Me.txtBairroU.Text)), 60)
            Me.txtEndU.Text = Replace(Me.txtEndU.Text, "'", "\'")
            objEntidadeUC.END = Strings.Left(UCase(Trim(Me.txtEndU.Text)), 60)
            Me.txtNumeroU.Text = Replace(Me.txtNumeroU.Text, "'", "\'")
            objEntidadeUC.NUMERO = Strings.Left(UCase(Trim(Me.txtNumeroU.Text)), 10)
            Me.txtComplementU.Text = Replace(Me.txtComplementU.Text, "'", "\'")
            objEntidadeUC.COMPLEMENT = Strings.Left(UCase(Trim(Me.txtComplementU.Text)), 100)
            ' LOTE is cut to 6 characters before escaping, and the lot box itself is left
            ' unchanged, unlike the other address boxes.
            objEntidadeUC.LOTE = Replace(Strings.Left(UCase(Trim(Me.txtLoteU.Text)), 6), "'", "\'")
            Me.txtQuadraU.Text = Replace(Me.txtQuadraU.Text, "'", "\'")
            objEntidadeUC.QUADRA = Strings.Left(UCase(Trim(Me.txtQuadraU.Text)), 6)

            ' TELEFONE
            Me.txtFoneU.Text = Str_Retira(Me.txtFoneU.Text, ".-/ ", "")
            ' The phone is the DDD padded to two digits followed by the number padded to eight.
            ' For example, DDD "11" and a number box holding "34567890" give "1134567890", and a
            ' number of "3456789" becomes "03456789".
            objEntidadeUC.FONE = VB6.Format(Me.txtDDDFoneU.Text, "00") & VB6.Format(Me.txtFoneU.Text, "00000000")

            'BANCO / AG / C.C
            objEntidadeUC.BANCO = VB6.Format(intIdBanco, "000")
            Me.txtAgencU.Text = Replace(Me.txtAgencU.Text, "'", "\'")
            ' Agency and account are escaped in their boxes and then cut to 4 and 12 characters.
            objEntidadeUC.AGENC = Strings.Left(UCase(Trim(Me.txtAgencU.Text)), 4)
            Me.txtccU.Text = Replace(Me.txtccU.Text, "'", "\'")
            objEntidadeUC.CC = Strings.Left(UCase(Trim(Me.txtccU.Text)), 12)

            'RESPONSABILIDADE
            objEntidadeUC.ENTREGA = IIf(Me.chkEntregaU.CheckState = CheckState.Checked, 1, 0)

            'ENDEREÇO DE ENTREGA
            If Me.chkEntregaU.CheckState = CheckState.Checked Then
                ' With a separate delivery address, the delivery columns come from their own
                ' controls, and the address code comes from vEndCodEn. The same escape, trim,
                ' upper-case and width rules apply as for the unit address.
                objEntidadeUC.CODEND_ENTREGA = Strings.Left(vEndCodEn, 15)
                If VB6.GetItemString(Me.cmbUfEntregaU, Me.cmbUfEntregaU.SelectedIndex) = "" Then
                    objEntidadeUC.UF_ENTREGA = ""
                Else
                    ' An empty UF selection stores ""; otherwise the first two upper-cased
                    ' characters are stored.
                    objEntidadeUC.UF_ENTREGA = Replace(Strings.Left(UCase(Trim(VB6.GetItemString(Me.cmbUfEntregaU, Me.cmbUfEntregaU.SelectedIndex))), 2), "'", "\'")
                End If
                Me.txtCepEntregaU.Text = Str_Retira(Me.txtCepEntregaU.Text, ".-/ ", "")
                Me.txtCepEntregaU.Text = Replace(Me.txtCepEntregaU.Text, "'", "\'")
                objEntidadeUC.CEP_ENTREGA = Strings.Left(Me.txtCepEntregaU.Text, 10)
                Me.txtCidEntregaU.Text = Replace(Me.txtCidEntregaU.Text, "'", "\'")
                objEntidadeUC.CID_ENTREGA = Strings.Left(UCase(Trim(Me.txtCidEntregaU.Text)), 60)
                Me.txtDisEntregaU.Text = Replace(Me.txtDisEntregaU.Text, "'", "\'")
                objEntidadeUC.DIS_ENTREGA = Strings.Left(UCase(Trim(Me.txtDisEntregaU.Text)), 60)
                Me.txtBaiEntregaU.Text = Replace(Me.txtBaiEntregaU.Text, "'", "\'")
                objEntidadeUC.BAI_ENTREGA = Strings.Left(UCase(Trim(Me.txtBaiEntregaU.Text)), 60)
                Me.txtEndEntregaU.Text = Replace(Me.txtEndEntregaU.Text, "'", "\'")
                objEntidadeUC.END_ENTREGA = Strings.Left(UCase(Trim(Me.txtEndEntregaU.Text)), 60)
                Me.txtNumEntregaU.Text = Replace(Me.txtNumEntregaU.Text, "'", "\'")
                objEntidadeUC.NUM_ENTREGA = Strings.Left(UCase(Trim(Me.txtNumEntregaU.Text)), 10)
                Me.txtComplEntregaU.Text = Replace(Me.txtComplEntregaU.Text, "'", "\'")
                objEntidadeUC.COMPL_ENTREGA = Strings.Left(UCase(Trim(Me.txtComplEntregaU.Text)), 100)
                Me.txtLotEntregaU.Text = Replace(Me.txtLotEntregaU.Text, "'", "\'")
                objEntidadeUC.LOT_ENTREGA = Strings.Left(UCase(Trim(Me.txtLotEntregaU.Text)), 6)
                Me.txtQuaEntregaU.Text = Replace(Me.txtQuaEntregaU.Text, "'", "\'")
                objEntidadeUC.QUA_ENTREGA = Strings.Left(UCase(Trim(Me.txtQuaEntregaU.Text)), 6)
            Else
                ' Without a separate delivery address, every delivery column copies the unit
                ' address boxes, which were already escaped above. The lot reuses LOTE directly.
                objEntidadeUC.CODEND_ENTREGA = Strings.Left(vEndCodUC, 15)
                objEntidadeUC.UF_ENTREGA = Strings.Left(UCase(Trim(Me.txtUfU.Text)), 2)
                Me.txtCepU.Text = Str_Retira(Me.txtCepU.Text, ".-/ ", "")
                objEntidadeUC.CEP_ENTREGA = Strings.Left(Me.txtCepU.Text, 10)
                objEntidadeUC.CID_ENTREGA = Strings.Left(UCase(Trim(Me.txtCidadeU.Text)), 60)
                objEntidadeUC.DIS_ENTREGA = Strings.Left(UCase(Trim(Me.txtDistritoU.Text)), 60)
                objEntidadeUC.BAI_ENTREGA = Strings.Left(UCase(Trim(Me.txtBairroU.Text)), 60)
                objEntidadeUC.END_ENTREGA = Strings.Left(UCase(Trim(Me.txtEndU.Text)), 60)
                objEntidadeUC.NUM_ENTREGA = Strings.Left(UCase(Trim(Me.txtNumeroU.Text)), 10)
                objEntidadeUC.COMPL_ENTREGA = Strings.Left(UCase(Trim(Me.txtComplementU.Text)), 100)
                objEntidadeUC.LOT_ENTREGA = objEntidadeUC.LOTE
                objEntidadeUC.QUA_ENTREGA = Strings.Left(UCase(Trim(Me.txtQuadraU.Text)), 6)
            End If

            'IDENTIFICACAO FISCAL
            objEntidadeUC.PESSOA = IIf(Me.opbJuridicaU.Checked = True, "J", "F")
            Me.txtRgU.Text = Replace(Me.txtRgU.Text, "'", "\'")
            objEntidadeUC.RG = Strings.Left(UCase(Trim(Me.txtRgU.Text)), 25)
            ' CPF_CNPJ follows the person type, after Str_Retira: the CNPJ box for a legal entity
            ' and the CPF box otherwise. A box cleared by the validation at the top gives an empty
            ' value.
            objEntidadeUC.CPF_CNPJ = Str_Retira(IIf(Me.opbJuridicaU.Checked = True, Me.txtCnpjU.Text, Me.txtCpfU.Text), ".-/ ", "")
            Me.txtInscEstadU.Text = Replace(Me.txtInscEstadU.Text, "'", "\'")
            ' The state registration is escaped, trimmed and passed through Str_Retira. The box
            ' keeps that text, and at most 25 characters are stored.
            Me.txtInscEstadU.Text = Str_Retira(Trim(Me.txtInscEstadU.Text), ".-/ ", "")
            objEntidadeUC.INSC = Strings.Left(Me.txtInscEstadU.Text, 25)
            objEntidadeUC.CNAE = Me.txtCdCnae.Text
            ' IDCNAE falls back to 0 when its box is not numeric; CNAE is copied as typed.
            objEntidadeUC.IDCNAE = CInt(IIf(IsNumeric(Me.txtIdCnae.Text), Me.txtIdCnae.Text, 0))

            'AGRUPAMENTO
            objEntidadeUC.AGRUPA_ZONA = Me.txtAgrupaZona.Text
            objEntidadeUC.AGRUPA_LIVRO = Me.txtAgrupaLivro.Text
            objEntidadeUC.AGRUPA_CONTA = Me.txtAgrupaConta.Text

            ' With no grouping selected, AGRUPA is 0; otherwise it takes the item's data. The same
            ' empty-text test gives 0 for the conductor, measurement-standard, current and
            ' meter-type ids below.
            If VB6.GetItemString(Me.cmbAgrupa, Me.cmbAgrupa.SelectedIndex) = "" Then
                objEntidadeUC.AGRUPA = 0
            Else
                objEntidadeUC.AGRUPA = VB6.GetItemData(Me.cmbAgrupa, Me.cmbAgrupa.SelectedIndex)
            End If

            'NUMERO DE SERIE
            objEntidadeUC.NUM = Str_Retira(Me.txtNumU.Text, ",./- ", "")
            ' Meter numbers go through Str_Retira with ",./- " and are stored as text. MEDKVARH
            ' reads the kvarh box before that box is rewritten a few lines down.
            objEntidadeUC.ELETR = Str_Retira(Me.txtMedkWhU.Text, ",./- ", "")
            objEntidadeUC.MEDKVARH = Str_Retira(Me.txtMedkVArhU.Text, ",./- ", "")
            ' The kW and kvarh boxes lose their dots and commas before CDbl, so "1.5" is stored as
            ' "15". A non-numeric box gives "0".
            Me.txtMedkWU.Text = Replace(Replace(Me.txtMedkWU.Text, ",", ""), ".", "")
            objEntidadeUC.MEDKW = CStr(CDbl(IIf(IsNumeric(Me.txtMedkWU.Text), Me.txtMedkWU.Text, 0)))
            Me.txtMedkVArhU.Text = Replace(Replace(Me.txtMedkVArhU.Text, ",", ""), ".", "")
            objEntidadeUC.MEDKVARK = CStr(CDbl(IIf(IsNumeric(Me.txtMedkVArhU.Text), Me.txtMedkVArhU.Text, 0)))
            Me.txtMarcaU.Text = Replace(Me.txtMarcaU.Text, "'", "\'")
            objEntidadeUC.MARCA = Strings.Left(UCase(Trim(Me.txtMarcaU.Text)), 30)
            Me.txtModelo.Text = Replace(Me.txtModelo.Text, "'", "\'")
            objEntidadeUC.MODELO = Strings.Left(UCase(Trim(Me.txtModelo.Text)), 30)
            ' Meter manufacture and installation dates use the same IsDate fallback and yyyy-MM-dd
            ' format as the connection dates above.
            objEntidadeUC.DTAFABMEDIDOR = VB6.Format(IIf(IsDate(Me.txtDtaFabMedidorU.Text), Me.txtDtaFabMedidorU.Text, "1900-01-01"), "yyyy-MM-dd")
            objEntidadeUC.DTAINSTMEDIDOR = VB6.Format(IIf(IsDate(Me.txtDtaInstMedidorU.Text), Me.txtDtaInstMedidorU.Text, "1900-01-01"), "yyyy-MM-dd")
            Me.txtLacreU.Text = Replace(Me.txtLacreU.Text, "'", "\'")
            objEntidadeUC.LACRE = Strings.Left(UCase(Trim(Me.txtLacreU.Text)), 100)
            Me.txtDisjuntorU.Text = Replace(Me.txtDisjuntorU.Text, "'", "\'")
            objEntidadeUC.DISJUNTOR = Strings.Left(UCase(Trim(Me.txtDisjuntorU.Text)), 30)
            Me.txtTransfU.Text = Replace(Me.txtTransfU.Text, "'", "\'")
            objEntidadeUC.TRANSF = Strings.Left(UCase(Trim(Me.txtTransfU.Text)), 10)
            ' FASELIG keeps the first four upper-cased characters of the phase combo text.
            objEntidadeUC.FASELIG = Strings.Left(UCase(VB6.GetItemString(Me.cmbFaseLigU, Me.cmbFaseLigU.SelectedIndex)), 4)

            'IDCONDUTOR
            If VB6.GetItemString(Me.cmbCondutor, Me.cmbCondutor.SelectedIndex) = "" Then
                objEntidadeUC.IDCONDUTOR = 0
            Else
                objEntidadeUC.IDCONDUTOR = VB6.GetItemData(Me.cmbCondutor, Me.cmbCondutor.SelectedIndex)
            End If

            'TIPO_MEDICAO
            objEntidadeUC.TIPO_MEDICAO = IIf(opbDireta.Checked = True, "Direta", "Indireta")

            'IDTIPO_PADRAO_MEDICAO
            If VB6.GetItemString(Me.cmbTipoPadraoMedicao, Me.cmbTipoPadraoMedicao.SelectedIndex) = "" Then
                objEntidadeUC.IDTIPO_PADRAO_MEDICAO = 0
            Else
                objEntidadeUC.IDTIPO_PADRAO_MEDICAO = VB6.GetItemData(Me.cmbTipoPadraoMedicao, Me.cmbTipoPadraoMedicao.SelectedIndex)
            End If

            'IDCORRENTE
            If VB6.GetItemString(Me.cmbCorrente, Me.cmbCorrente.SelectedIndex) = "" Then
                objEntidadeUC.IDCORRENTE = 0
            Else
                objEntidadeUC.IDCORRENTE = VB6.GetItemData(Me.cmbCorrente, Me.cmbCorrente.SelectedIndex)
            End If

            'COMPRIMENTO_FIO
            Me.txtComprimento.Text = Replace(Me.txtComprimento.Text, ",", ".")
            ' Commas in the length box become dots before IsNumeric and CDbl run. The value read
            ' therefore depends on the current culture's decimal separator, and the box keeps the
            ' changed text.
            objEntidadeUC.COMPRIMENTO_FIO = CStr(CDbl(IIf(IsNumeric(Me.txtComprimento.Text), Me.txtComprimento.Text, 0)))

            'IDALIMENTADOR
            If VB6.GetItemString(Me.cmbAlimentador, Me.cmbAlimentador.SelectedIndex) = "" Then
                ' With no feeder selected, the id comes from BuscaAlimentadorRota, given the route
                ' text after Str_Retira with "./ -".
                objEntidadeUC.IDALIMENTADOR = BuscaAlimentadorRota(Str_Retira(Me.txtRotaU.Text, "./ -", ""))
            Else
                objEntidadeUC.IDALIMENTADOR = VB6.GetItemData(Me.cmbAlimentador, Me.cmbAlimentador.SelectedIndex)
            End If

            'IDTIPO_MEDIDOR
            If VB6.GetItemString(Me.cmbTipoMedidor, Me.cmbTipoMedidor.SelectedIndex) = "" Then
                objEntidadeUC.IDTIPO_MEDIDOR = 0
            Else
                objEntidadeUC.IDTIPO_MEDIDOR = VB6.GetItemData(Me.cmbTipoMedidor, Me.cmbTipoMedidor.SelectedIndex)
            End If

            'COD_TIPO_MEDICAO
            objEntidadeUC.COD_TIPO_MEDICAO = IIf(opbDireta.Checked = True, 0, 1)

            'TC E TP
            objEntidadeUC.TC_RELACAO_PRIMARIA = CInt(Replace(CStr(CDbl(IIf(IsNumeric(Me.txtTCRelacaoPrimaria.Text), Me.txtTCRelacaoPrimaria.Text, 0))), ",", "."))
            ' Each TC and TP ratio goes through CDbl, to text, has any comma turned into a dot,
            ' and ends in CInt. A non-numeric box gives 0.
            objEntidadeUC.TC_RELACAO_SECUNDARIA = CInt(Replace(CStr(CDbl(IIf(IsNumeric(Me.txtTCRelacaoSecundaria.Text), Me.txtTCRelacaoSecundaria.Text, 0))), ",", "."))
            objEntidadeUC.TP_RELACAO_PRIMARIA = CInt(Replace(CStr(CDbl(IIf(IsNumeric(Me.txtTPRelacaoPrimaria.Text), Me.txtTPRelacaoPrimaria.Text, 0))), ",", "."))
            objEntidadeUC.TP_RELACAO_SECUNDARIA = CInt(Replace(CStr(CDbl(IIf(IsNumeric(Me.txtTPRelacaoSecundaria.Text), Me.txtTPRelacaoSecundaria.Text, 0))), ",", "."))

            'PERIODO_TESTE
            objEntidadeUC.PERIODO_TESTE = IIf(Me.chkPeriodoTeste.CheckState = CheckState.Checked, 1, 0)

            'INI_PERIODO_TESTE 'FIM_PERIODO_TESTE
            objEntidadeUC.INI_PERIODO_TESTE = CDate(VB6.Format(Me.dtpPTesteMesAnoIni.Value, "yyyy-MM-dd"))
            ' Both test-period dates are formatted as yyyy-MM-dd and parsed back with CDate, which
            ' drops the time of day from the picker values. They are stored even when the
            ' test-period box is unchecked.
            objEntidadeUC.FIM_PERIODO_TESTE = CDate(VB6.Format(Me.dtpPTesteMesAnoFim.Value, "yyyy-MM-dd"))

            'DADOS CONTRATUAIS
            objEntidadeUC.DATA_CONTRATO_DEMANDA = VB6.Format(IIf(IsDate(Me.txtDtDemandaContrU.Text), Me.txtDtDemandaContrU.Text, "1900-01-01"), "yyyy-MM-dd")
            ' DEMANDA_CONTR and DEM_CONTR_FP both read the off-peak box txtDemandaContrFPU. Their
            ' previous-demand counterparts both read txtDemandaAnteriorContrFPU. Only the peak
            ' values come from the P boxes.
            objEntidadeUC.DEMANDA_CONTR = Replace(CStr(CDbl(IIf(IsNumeric(Me.txtDemandaContrFPU.Text), Me.txtDemandaContrFPU.Text, 0))), ",", ".")
            objEntidadeUC.DEM_CONTR_PONTA = Replace(CStr(CDbl(IIf(IsNumeric(Me.txtDemandaContrPU.Text), Me.txtDemandaContrPU.Text, 0))), ",", ".")
            objEntidadeUC.DEM_CONTR_FP = Replace(CStr(CDbl(IIf(IsNumeric(Me.txtDemandaContrFPU.Text), Me.txtDemandaContrFPU.Text, 0))), ",", ".")
            objEntidadeUC.DEMANDA_CONTR_ANTERIOR = Replace(CStr(CDbl(IIf(IsNumeric(Me.txtDemandaAnteriorContrFPU.Text), Me.txtDemandaAnteriorContrFPU.Text, 0))), ",", ".")
            objEntidadeUC.DEM_CONTR_PONTA_ANTERIOR = Replace(CStr(CDbl(IIf(IsNumeric(Me.txtDemandaAnteriorContrPU.Text), Me.txtDemandaAnteriorContrPU.Text, 0))), ",", ".")
            objEntidadeUC.DEM_CONTR_FP_ANTERIOR = Replace(CStr(CDbl(IIf(IsNumeric(Me.txtDemandaAnteriorContrFPU.Text), Me.txtDemandaAnteriorContrFPU.Text, 0))), ",", ".")

            If Strings.Left(UCase(StrGrupo), 1) = "B" Then
                ' RESIDUO_CONSUMO is re-read from the group B array at the remembered position,
                ' but only when that position is above 0. At -1 or 0 the column keeps the entity
                ' default.
                If intResiduo > 0 Then objEntidadeUC.RESIDUO_CONSUMO = Replace(CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(intResiduo)), vCamposLeiturasGrupoB.VALOR(intResiduo), 0))), ",", ".")
            ElseIf (StrGrupo = "A4" Or StrGrupo = "AS") Then
            End If

            'OBSERVACAO
            Me.txtObservacao.Text = Replace(UCase(Trim(Me.txtObservacao.Text)), "'", "\'")
            ' Observations are upper-cased, trimmed and escaped in the box, and stored without a
            ' length cut. TP_LIGACAO keeps the first character of the connection-type text.
            objEntidadeUC.ITENSESP = Me.txtObservacao.Text
            objEntidadeUC.TP_LIGACAO = Strings.Left(UCase(VB6.GetItemString(Me.cmbTipoLigacaoU, Me.cmbTipoLigacaoU.SelectedIndex)), 1)

            If astrTipo = "U" Then
                ' The result of lUpdate or lInsert decides whether the generation and reading
                ' steps run.
                blnOK = lUpdate(objEntidadeUC)
            ElseIf astrTipo = "I" Then
                blnOK = lInsert(objEntidadeUC)

                ' SelectMax receives the entity just inserted. Each returned row writes its ID to
                ' txtUnidIDU, so the last row wins, and a DBNull ID becomes 0. The entity's ID is
                ' then reloaded from that box, so the GDTipo rows below use the new key.
                For Each EntidadeConsumidor As dalmera.ENTIDADE.entidadeUCFaturamento In objRepositorioUC.SelectMax(objEntidadeUC)
                    Me.txtUnidIDU.Text = CInt(IIf(IsDBNull(EntidadeConsumidor.ID) = True, 0, EntidadeConsumidor.ID))
                Next
                objEntidadeUC.ID = CInt(IIf(IsNumeric(Me.txtUnidIDU.Text), Me.txtUnidIDU.Text, 0))

                ' The unit list is reloaded for the consumer. CInt has no numeric guard here, so a
                ' non-numeric consumer box throws into the Catch after the insert has already been
                ' written.
                Call listaUnidades(CInt(Me.txtConsRegC.Text))
            End If

            '----------------------- INICIO LEIT. GRUPO MICRO GERACAO ----------------------------
            If blnOK Then
                ' This block runs only after a successful unit write. It uses objEntidadeUC.ID,
                ' which on insert was just reloaded.
                MdGeracaoEn.CONS_ID = objEntidadeUC.CONS_ID
                MdGeracaoEn.UNID_ID = objEntidadeUC.ID
                Dim mgdEnCol As New List(Of dalmera.ENTIDADE.entidadeMicrogeracaoDistribuida)
                mgdEnCol = MdGeracaoRepos.Select(MdGeracaoEn)
                'Grava na tabela UC
                Dim perfil As Object = ""
                Dim tipo As Object = ""
                ' perfil and tipo list the active GD flags in order. GDI=1 with GDIII=1 gives tipo
                ' "GDI, GDIII" and perfil "1, 3". GDII=1 alone gives ", GDII" and ", 2", which the
                ' prefix trims below turn into "GDII" and "2". When all three flags are 0, both
                ' stay empty.
                If objEntidadeUC.GDI = 0 And objEntidadeUC.GDIII = 0 And objEntidadeUC.GDII = 0 Then
                    perfil = ""
                    tipo = ""
                Else
                    If objEntidadeUC.GDI = 1 Then
                        tipo += "GDI"
                        perfil += "1"
                    End If
                    If objEntidadeUC.GDII = 1 Then
                        tipo += ", GDII"
                        perfil += ", 2"
                    End If
                    If objEntidadeUC.GDIII = 1 Then
                        tipo += ", GDIII"
                        perfil += ", 3"
                    End If
                    ' This removes the leading ", " left behind when GDI is off. perfil and tipo
                    ' are declared Object, so StartsWith and Substring are resolved at run time on
                    ' the string they hold.
                    If tipo.StartsWith(", ") Then
                        tipo = tipo.Substring(", ".Length)
                    End If

                    If perfil.StartsWith(", ") Then
                        perfil = perfil.Substring(", ".Length)
                    End If

                End If
                ' The unit's own row uses the entity's zone, book and account as stored above,
                ' after Str_Retira with ",".
                GDTipo.ZONA = objEntidadeUC.ZONA
                GDTipo.LIVRO = objEntidadeUC.LIVRO
                GDTipo.CONTA = objEntidadeUC.CONTA
                GDTipo.UNID_ID = objEntidadeUC.ID
                GDTipo.CONS_ID = objEntidadeUC.CONS_ID
                GDTipo.PERFIL = perfil
                GDTipo.TIPO = tipo
                ' The unit's profile row is written first. The Insert_Update result does not
                ' affect the value GravaUnid returns.
                repositorioUC_GDTipo.Insert_Update(GDTipo)

                ' Every linked entry returned by MdGeracaoRepos.Select gets its own row. Each row
                ' uses that entry's zone, book, account and ids from the _D columns, with the same
                ' perfil and tipo as the unit.
                For j As Integer = 0 To mgdEnCol.Count - 1
                    GDTipo.ZONA = mgdEnCol(j).ZONA_D
                    GDTipo.LIVRO = mgdEnCol(j).LIVRO_D
                    GDTipo.CONTA = mgdEnCol(j).CONTA_D
                    GDTipo.UNID_ID = mgdEnCol(j).UNID_ID_D
                    GDTipo.CONS_ID = mgdEnCol(j).CONS_ID_D
                    GDTipo.PERFIL = perfil
                    GDTipo.TIPO = tipo
                    repositorioUC_GDTipo.Insert_Update(GDTipo)
                Next

                '----------------------- FIM LEIT. GRUPO MICRO GERACAO ----------------------------


                'Repositório da Leitura 
                'ATUALIZA LEITURA

                Call LigDesTabLeit()


                ' The billing month comes from the mes.ano.faturamento setting. The date built
                ' below takes characters 1-2 as the month and 4-7 as the year, so a value shaped
                ' MM/YYYY gives day 01 of that month.
                Dtrefatual = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")

                ' The reading record is updated only when the group B option is checked, and its
                ' result replaces blnOK. For group B the function therefore returns False if this
                ' update fails, even though the unit was saved.
                If opbGrupoB.Checked = True Then
                    ' A negative last reading is stored as "0". When the field was absent,
                    ' dblULT_LEIT_KWH is already 0.
                    If dblULT_LEIT_KWH >= 0 Then
                        objEntidadeLei.LEIT_ANT = CStr(dblULT_LEIT_KWH)
                    Else
                        objEntidadeLei.LEIT_ANT = CStr(0)
                    End If
                    ' Each remembered position that was found (>= 0, so index 0 counts here) is
                    ' re-read with the same IsNumeric and CDbl conversion and comma-to-dot change.
                    ' A position still at -1 stores 0.
                    If intLeiRev >= 0 Then
                        objEntidadeLei.LEIT_REVERSO_ANT = Replace(CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(intLeiRev)), vCamposLeiturasGrupoB.VALOR(intLeiRev), 0))), ",", ".")
                    Else
                        objEntidadeLei.LEIT_REVERSO_ANT = CStr(0)
                    End If
                    If intKWHRev >= 0 Then
                        objEntidadeLei.KWH_REVERSO_RES = Replace(CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(intKWHRev)), vCamposLeiturasGrupoB.VALOR(intKWHRev), 0))), ",", ".")
                    Else
                        objEntidadeLei.KWH_REVERSO_RES = 0
                    End If
                    If intLeiCorte >= 0 Then
                        objEntidadeLei.ULT_LEIT_CORTE = Replace(CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(intLeiCorte)), vCamposLeiturasGrupoB.VALOR(intLeiCorte), 0))), ",", ".")
                    Else
                        objEntidadeLei.ULT_LEIT_CORTE = 0
                    End If
                    If intResiduo >= 0 Then
                        objEntidadeLei.RESIDUO = Replace(CStr(CDbl(IIf(IsNumeric(vCamposLeiturasGrupoB.VALOR(intResiduo)), vCamposLeiturasGrupoB.VALOR(intResiduo), 0))), ",", ".")
                    Else
                        objEntidadeLei.RESIDUO = 0
                    End If
                    ' Keys are copied from the form boxes after Str_Retira, using "./-" for the
                    ' route and ".-/ " for the others.
                    objEntidadeLei.ROTA = Str_Retira(Me.txtRotaU.Text, "./-", "")
                    objEntidadeLei.ZONA = Str_Retira(Me.txtZonaU.Text, ".-/ ", "")
                    objEntidadeLei.LIVRO = Str_Retira(Me.txtLivroU.Text, ".-/ ", "")
                    objEntidadeLei.CONTA = Str_Retira(Me.txtContaU.Text, ".-/ ", "")
                    ' DT_LEIT is day 01 of the billing month, parsed by CDate in the current
                    ' culture. A setting shorter than seven characters leaves an incomplete string
                    ' that can make CDate throw into the Catch.
                    objEntidadeLei.DT_LEIT = CDate("01" & "/" & Mid(Dtrefatual, 1, 2) & "/" & Mid(Dtrefatual, 4, 4))
                    blnOK = lUpdate(objEntidadeLei)
                End If
            End If


            ' The function returns the last success flag: the unit write, or the reading update
            ' for group B.
            GravaUnid = blnOK

        Catch ex As Exception
            ' The message text comes from Err.Description, and the function then returns False.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaUnid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GravaUnid = False
        End Try

    End Function


End Class
