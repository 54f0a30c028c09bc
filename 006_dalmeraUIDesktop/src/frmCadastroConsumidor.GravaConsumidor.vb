' Saves consumer records and checks the related data behind the consumer and unit screens of this
' form. GravaCons copies and normalises the consumer fields into an entity and sends it to lUpdate
' or lInsert. VerificaDependenciasZLC and ExisteFatura query the invoice, service request and
' agreement repositories to decide whether a zone/book/account key is in use, and ExisteFatura
' switches the unit controls on or off to match. BuscaAlimentadorRota looks up a feeder from a
' route, and AtualizaCargaInstalada writes the installed load. Every routine catches its own
' exceptions and shows the error text in a message box instead of rethrowing.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    Private Function BuscaAlimentadorRota(ByVal astrRota As String) As Integer

        Dim lngIDALIMENTADOR As Integer, lvObj As Object
        Dim ENTAlimentadorLigacao As New entidadeAlimentadorLigacao
        Dim BLLAlimentadorLigacao As New repositorioAlimentadorLigacao

        Try

            ' Set first, so an exception in the lookup leaves the function returning 0.
            BuscaAlimentadorRota = 0

            ' Only the first four characters of the route are used as the key, so "0123XY"
            ' searches IDROTA "0123".
            ENTAlimentadorLigacao.IDROTA = Microsoft.VisualBasic.Left(astrRota, 4)

            lvObj = BLLAlimentadorLigacao.Select(ENTAlimentadorLigacao)

            If lvObj.Count > 0 Then
                ' When several rows match, each one overwrites the variable and the last row wins.
                ' A database null becomes 0.
                For Each ENTAlimentadorLigacao In lvObj
                    lngIDALIMENTADOR = IIf(IsDBNull(ENTAlimentadorLigacao.IDALIMENTADOR), 0, ENTAlimentadorLigacao.IDALIMENTADOR) 'Nulo no Banco de Dados
                Next
            End If

            BuscaAlimentadorRota = lngIDALIMENTADOR

        Catch oExcept As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: " + "BuscaAlimentadorRota" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Private Function ExisteFatura(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String)

        Dim lvObj As Object
        Dim ENTNotaFiscal As New entidadeNf, BLLNotaFiscal As New repositorioNf

        Try

            ENTNotaFiscal.ZONA = astrZona
            ENTNotaFiscal.LIVRO = astrLivro
            ENTNotaFiscal.CONTA = astrConta
            ' The group comes from the radio button, "A" when opbGrupoA is checked and "B"
            ' otherwise, so the same zone/book/account can give different results per group.
            ENTNotaFiscal.GRUPO = IIf(opbGrupoA.Checked, "A", "B")

            lvObj = BLLNotaFiscal.SelectOthersTables_1(ENTNotaFiscal)

            ' If any invoice exists for the key, the key fields, class, both tariff combos and the
            ' delete button are locked. The loop sets the same values once per row.
            If lvObj.Count > 0 Then
                For Each ENTNotaFiscal In lvObj
                    txtZonaU.Enabled = False
                    txtLivroU.Enabled = False
                    txtContaU.Enabled = False
                    cmbClasseU.Enabled = False
                    cmbTarifaGrAU.Enabled = False
                    cmbTarifaGrBU.Enabled = False
                    cmdExcluirU.Enabled = False
                Next
            Else
                txtZonaU.Enabled = True
                txtLivroU.Enabled = True
                txtContaU.Enabled = True
                cmbClasseU.Enabled = True
                cmbTarifaGrAU.Enabled = True
                ' The group B tariff combo stays disabled even when no invoice exists.
                cmbTarifaGrBU.Enabled = False
                ' The delete button stays off when vQtdUnid is 1. Otherwise it follows the
                ' vUsuarioUnidadeConsumidoraExcluir flag.
                If vQtdUnid = 1 Then
                    cmdExcluirU.Enabled = False
                Else
                    cmdExcluirU.Enabled = vUsuarioUnidadeConsumidoraExcluir
                End If
            End If

        Catch oExcept As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: " + "ExisteFatura" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Returns True as soon as one of three checks finds matching rows, in this order: invoices,
    ''' service requests, agreements. Later checks run only while the result is still False. On an
    ''' exception the error is shown and the function returns its default False.
    ''' </summary>
    Private Function VerificaDependenciasZLC(ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal astrZona As String, _
                                             ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String) As Boolean

        Dim llngCount As DataTable
        Dim llngReturn As Boolean
        Dim ENTNotaFiscal As New entidadeNf, BLLNotaFiscal As New repositorioNf
        Dim ENTSolServ As New entidadeSolServ, BLLSolServ As New repositorioSolServ
        Dim ENTConvenios As New entidadeConvenios, BLLConvenios As New repositorioConvenios

        Try

            llngReturn = False

            ENTNotaFiscal.UNID_ID = alngUnidId
            ENTNotaFiscal.ZONA = astrZona
            ENTNotaFiscal.LIVRO = astrLivro
            ENTNotaFiscal.CONTA = astrConta
            ENTNotaFiscal.GRUPO = astrGrupo
            llngCount = BLLNotaFiscal.SelectCount(ENTNotaFiscal)
            ' SelectCount returns a DataTable, and the count is read from the first cell of the
            ' first row.
            If Convert.ToInt32(llngCount.Rows(0).ItemArray(0).ToString) > 0 Then llngReturn = True

            If llngReturn = False Then
                ENTSolServ.UNID_ID = alngUnidId
                ' Service requests store zone, book and account as one concatenated string, e.g.
                ' "01" & "002" & "0003" gives "010020003". The group goes into the UNID field.
                ENTSolServ.ZLC = astrZona & astrLivro & astrConta
                ENTSolServ.UNID = astrGrupo
                llngCount = BLLSolServ.SelectCount(ENTSolServ)
                If Convert.ToInt32(llngCount.Rows(0).ItemArray(0).ToString) > 0 Then llngReturn = True
            End If

            If llngReturn = False Then
                ' The agreement check filters by consumer id instead of group.
                ENTConvenios.UNID_ID = alngUnidId
                ENTConvenios.CONS_ID = alngConsId
                ENTConvenios.ZONA = astrZona
                ENTConvenios.LIVRO = astrLivro
                ENTConvenios.CONTA = astrConta
                llngCount = BLLConvenios.SelectCount(ENTConvenios)
                If Convert.ToInt32(llngCount.Rows(0).ItemArray(0).ToString) > 0 Then llngReturn = True
            End If

            VerificaDependenciasZLC = llngReturn

        Catch oExcept As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: " + "VerificaDependenciasZLC" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Public Sub AtualizaCargaInstalada(ByVal alngUnidId As Integer, ByVal adblCarga As Double, ByVal ablnGravou As Boolean)

        Dim ENTUnidCons As New entidadeUCFaturamento

        Try

            ' Nothing happens unless ablnGravou is True.
            If ablnGravou Then

                ' The text box is updated before the save, so it shows the new load even when the
                ' save reports failure.
                txtCargaU.Text = adblCarga
                ENTUnidCons.CARGA = adblCarga
                ENTUnidCons.ID = alngUnidId

                ' The Boolean returned by lDelete for this entity selects which message is shown.
                If lDelete(ENTUnidCons) = False Then
                    MessageBox.Show("A Carga Instalada não pode ser atualizada!", "Confirmação de Atualização", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("A Carga Instalada foi atualizada com sucesso!", "Confirmação de Atualização", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

        Catch oExcept As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: " + "AtualizaCargaInstalada" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' astrTipo "U" updates the consumer whose code is in txtConsRegC, and "I" inserts a new one.
    ''' Any other value builds the entity but saves nothing and returns False.
    ''' </summary>
    Private Function GravaCons(ByVal astrTipo As String) As Boolean

        Dim lblnReturn As Boolean, ldtmAgora As Date
        Dim ENTConsum As New entidadeConsum, BLLConsum As New repositorioConsum
        Dim lvObj As Object

        Try

            lblnReturn = False
            ldtmAgora = Now

            ' Punctuation and spaces are stripped and the length is cut to 11 digits for CPF and
            ' 14 for CNPJ before validation. An invalid number empties its box, so an empty value
            ' is saved in CGC.
            If Not ValidaCPF(Microsoft.VisualBasic.Left(Str_Retira(txtCpfC.Text, ".-/ ", ""), 11)) Then txtCpfC.Text = String.Empty
            If Not ValidaCNPJ(Microsoft.VisualBasic.Left(Str_Retira(txtCgcC.Text, ".-/ ", ""), 14)) Then txtCgcC.Text = String.Empty

            If astrTipo = "U" Then ENTConsum.CONSREG = txtConsRegC.Text
            ' A blank registration number is stored as 0.
            ENTConsum.MATRICULA = IIf(Len(Trim(txtMatriculaC.Text)) = 0, 0, txtMatriculaC.Text)
            ' The registration date falls back to the current date when the box does not hold a
            ' valid date. Dates are sent as "yyyy-MM-dd" text.
            ENTConsum.DT_CADASTRO = VB6.Format(IIf(IsDate(txtDtCadastroC.Text), txtDtCadastroC.Text, ldtmAgora), "yyyy-MM-dd")
            ' The birth date is kept only for individuals (opbFisicaC). Legal entities and invalid
            ' dates get "1900-01-01".
            ENTConsum.DT_NASCTO = IIf(opbFisicaC.Checked, VB6.Format(IIf(IsDate(txtDtNasctoC.Text), txtDtNasctoC.Text, "1900-01-01"), "yyyy-MM-dd"), "1900-01-01")
            ENTConsum.NOME = UCase(txtNomeC.Text)
            ENTConsum.CODEND = vEndCodC
            ENTConsum.CIDADE = UCase(txtCidadeC.Text)
            ENTConsum.DISTRITO = UCase(txtDistritoC.Text)
            ENTConsum.BAIRRO = UCase(txtBairroC.Text)
            ENTConsum.END = UCase(txtEndC.Text)
            ENTConsum.NUMERO = UCase(txtNumeroC.Text)
            ENTConsum.COMPLEMENT = UCase(txtComplementC.Text)
            ENTConsum.LOTE = UCase(txtLoteC.Text)
            ENTConsum.QUADRA = UCase(txtQuadraC.Text)
            ENTConsum.UF = UCase(txtUfC.Text)
            ENTConsum.CEP = Str_Retira(txtCepC.Text, ".-/ ", "")
            ' CGC holds the CPF for individuals and the CNPJ otherwise, digits only.
            ENTConsum.CGC = Str_Retira(IIf(opbFisicaC.Checked, txtCpfC.Text, txtCgcC.Text), ".-/ ", "")
            ENTConsum.INSC = Str_Retira(txtInscC.Text, ".-/ ", "")
            ENTConsum.RG = IIf(opbFisicaC.Checked, txtRgC.Text, "")
            ENTConsum.CTPS = IIf(opbFisicaC.Checked, txtCtpsC.Text, "")
            ENTConsum.TITULO_ELEITOR = IIf(opbFisicaC.Checked, txtTituloEleitorC.Text, "")
            ENTConsum.DDDTEL = txtDDDTelC.Text
            ENTConsum.TELEFONE = Str_Retira(txtTelefoneC.Text, ".-/ ", "")
            ENTConsum.DDDFAX = txtDDDFaxC.Text
            ENTConsum.FAX = Str_Retira(txtFaxC.Text, ".-/ ", "")
            ENTConsum.DDDCEL = txtDDDCelC.Text
            ENTConsum.CEL = Str_Retira(txtCelC.Text, ".-/ ", "")
            ENTConsum.TELCONTATO = Str_Retira(txtDDDTelContatoC.Text & txtTelContatoC.Text, ".-/ ", "")
            ENTConsum.OBSERVACAO = txtObsCons.Text
            ENTConsum.EMAIL = txtEmailC.Text
            ENTConsum.ICMS = " "
            ENTConsum.CIP = " "
            ' Only the first character of the selected marital status item is stored.
            ENTConsum.ESTADO_CIVIL = Microsoft.VisualBasic.Left(Trim(VB6.GetItemString(cmbEstCivilC, cmbEstCivilC.SelectedIndex)), 1)
            ENTConsum.PROFISSAO = UCase(Trim(txtProfissaoC.Text))
            ' Apostrophes are escaped with a backslash and the escaped text is written back into
            ' the box before being uppercased into the entity.
            txtNomeContatoC.Text = Replace(txtNomeContatoC.Text, "'", "\'")
            ENTConsum.NOMECONTATO = UCase(txtNomeContatoC.Text)
            txtConjuge.Text = Replace(txtConjuge.Text, "'", "\'")
            ENTConsum.NOME_CONJUGE = UCase(IIf(opbFisicaC.Checked, txtConjuge.Text, ""))
            txtNomePaiC.Text = Replace(txtNomePaiC.Text, "'", "\'")
            ENTConsum.NOMEPAI = UCase(IIf(opbFisicaC.Checked, txtNomePaiC.Text, ""))
            txtNomeMaeC.Text = Replace(txtNomeMaeC.Text, "'", "\'")
            ENTConsum.NOMEMAE = UCase(IIf(opbFisicaC.Checked, txtNomeMaeC.Text, ""))
            ' Any combo text other than "SIM" is stored as "N".
            ENTConsum.F600RETFONTE = IIf(cmbf600.Text = "SIM", "S", "N")

            If astrTipo = "U" Then
                lblnReturn = lUpdate(ENTConsum)
            ElseIf astrTipo = "I" Then
                lblnReturn = lInsert(ENTConsum)
                ' After an insert, the highest CONSREG is read back into txtConsRegC so the new
                ' consumer's code appears on screen. A null value shows 0.
                lvObj = BLLConsum.SelectMax(ENTConsum)
                For Each ENTConsumMax As entidadeConsum In lvObj
                    txtConsRegC.Text = CInt(IIf(IsDBNull(ENTConsumMax.CONSREG), 0, ENTConsumMax.CONSREG))
                Next
            End If

            GravaCons = lblnReturn

        Catch oExcept As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: " + "GravaCons" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any exception makes the save report failure.
            GravaCons = False
        End Try

    End Function

End Class
