' Sets up and runs a form that prepares a bank file, either a debit remittance or a boleto file,
' with the mode read from sRemessaBoleto at load. Load builds the default output path and
' month/year, shows or locks controls for the mode, and fills the bank list. Picking a bank in
' cbxBanco sets iintBanID and calls Buscadados, which reads that bank's row into shared fields for
' the sequence, bank data and file name pattern. The bank handler then shows the sequence and a
' full path built from strPath and strNomeArquivo, falling back to the dated default name built at
' load.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class FrmEnviarBcos
    Inherits System.Windows.Forms.Form

    Public WithEvents lblTipo As System.Windows.Forms.Label
    Public WithEvents btnCanceladas As System.Windows.Forms.Button
    ''' <summary>
    ''' Load sets this box's visibility per mode, but its last lines then show and enable it only
    ''' for one login.
    ''' </summary>
    Public WithEvents chkBaixarTitulos As CheckBox

    ''' <summary>
    ''' Any change to this box recomputes the due dates through pegaDatasVencimento.
    ''' </summary>
    Private Sub chkTrans_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles chkTrans.CheckStateChanged
        pegaDatasVencimento()

    End Sub

    Private Sub chkRota_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles chkRota.CheckStateChanged
        ' Por Rota: cbProcessar lists the routes to pick; unchecked, the list is emptied and every
        ' route goes to the file.
        cbProcessar.Enabled = chkRota.Checked
        If Not chkRota.Checked Then
            lvRota.Items.Clear()
            lvRota.Enabled = False
            chktodas.Enabled = False
        End If
    End Sub


    Private Sub FrmEnviarBcos_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try
            ''Rotina para definir o path e nome do arquivo para remessa/retorno do Banco
            strTabela = "nf f"

            ' The default name is a prefix for the mode plus today's date as ddMMyyyy, so boleto
            ' mode gives RemBoleto followed by eight digits. The bank handler uses it when the
            ' bank row leaves strNomeArquivo empty.
            strNomeArquivoSecundario = IIf(sRemessaBoleto = "B", "RemBoleto", "RemBanco") & Format(Date.Now, "ddMMyyyy")
            ''Rotina para definir o path e nome do arquivo para remessa/retorno do Banco
            strPath = GetConfig("dir.geracao.banco")
            txtMesAno.Text = GetConfig("mes.ano.faturamento")
            ' istrMesAnoAnt keeps the month/year as read from config, before fdataBanco converts
            ' the text box value.
            istrMesAnoAnt = txtMesAno.Text
            txtDir.Text = strPath & strNomeArquivoSecundario

            txtMesAno.Text = fdataBanco((txtMesAno.Text))

            Select Case sRemessaBoleto
                ' Both boleto modes share this branch, and BPP differs only in the lines below
                ' that test for it.
                Case Is = "B", "BPP"
                    lblHeader.Text = "Gerar Arquivo de Boleto"
                    cmbTipo.SelectedIndex = 1
                    lblTipoArquivo.Text = "BOLETO"

                    chkMovtoExclui.Visible = False
                    chkBaixarTitulos.Visible = False

                    ' With bank filtering set to N, the combo stays disabled and no bank data is
                    ' loaded here.
                    If sFiltraBancos = "N" Then
                        cbxBanco.Enabled = False
                    Else

                        sCarregaBanco()
                        ' Setting SelectedIndex fires cbxBanco_SelectedIndexChanged when the index
                        ' changes, and that handler sets iintBanID and calls Buscadados before the
                        ' next lines run.
                        cbxBanco.SelectedIndex = 0
                        intBanID = VB6.GetItemData(cbxBanco, cbxBanco.SelectedIndex)
                        Buscadados()
                    End If

                    ' The Pix group appears only in BPP mode and the route group only in plain
                    ' boleto mode.
                    grpPagasPorPix.Visible = If(sRemessaBoleto = "B", False, True)

                    grpRota.Visible = If(sRemessaBoleto = "B", True, False)

                    ' BPP fixes the window size and forces four boxes checked and locked, so the
                    ' user cannot change them in this mode.
                    If sRemessaBoleto = "BPP" Then
                        Me.MaximumSize = New Size(600, 410)
                        Me.MinimumSize = New Size(600, 410)
                        Me.Size = New Size(600, 410)
                        chkPagasPix.Checked = True
                        chkBaixarTitulos.Checked = True
                        chkMobile.Checked = True

                        chkMobile.Enabled = False
                        chkTrans.Enabled = False
                        chkPagasPix.Enabled = False
                        chkBaixarTitulos.Enabled = False
                    End If
                Case Else
                    lblHeader.Text = "Gerar Arquivo de Débito"
                    cmbTipo.SelectedIndex = 0
                    lblTipoArquivo.Text = "REMESSA"

                    chkMovtoExclui.Visible = True
                    chkBaixarTitulos.Visible = False

                    grpPagasPorPix.Visible = False

                    sCarregaBanco()
                    cbxBanco.SelectedIndex = 0
                    intBanID = VB6.GetItemData(cbxBanco, cbxBanco.SelectedIndex)
                    Buscadados()
            End Select
            ' DoEvents lets pending window messages run after the progress bar reset and before
            ' the due dates are computed.
            pgb.Value = 0
            Application.DoEvents()
            pegaDatasVencimento()
            cmdGerar.Enabled = True
            cbProcessar.Enabled = False
            lvRota.Enabled = False
            chktodas.Enabled = False
            ' These lines run after the mode branches, so they override the earlier settings: the
            ' box is shown and enabled only for the usr_adm login, even in BPP where it was
            ' disabled above.
            chkBaixarTitulos.Enabled = If(vUsuario.LOGIN = "usr_adm", True, False)
            chkBaixarTitulos.Visible = If(vUsuario.LOGIN = "usr_adm", True, False)
            Me.Text = "Gerar Arquivo Banco"


        Catch ex As Exception
            ' Err.Description carries the text of the caught exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmEnviarBcos_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cbxBanco_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cbxBanco.SelectedIndexChanged
        ' The item data holds the bank id that Buscadados queries. The item text has the bank
        ' number in its first three characters and the name from position 6 on.
        iintBanID = VB6.GetItemData(cbxBanco, cbxBanco.SelectedIndex)
        Dim s As String = Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) 'ag.nome
        Dim insBanco As String = Trim(Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 6))

        Try
            Buscadados()
            ' When the bank name contains CAIXA and no name came from the bank row, the default
            ' name gets a prefix, so sequence 8 gives Seq8_ followed by the dated name. A name
            ' from the row is used as is.
            If insBanco.Contains("CAIXA") Then
                txtSequencial.Text = Trim(Str(lngSequencial))
                txtDir.Text = strPath & IIf(strNomeArquivo = "", "Seq" & lngSequencial & "_" & strNomeArquivoSecundario, strNomeArquivo)
            Else
                txtSequencial.Text = Trim(Str(lngSequencial))
                txtDir.Text = strPath & IIf(strNomeArquivo = "", strNomeArquivoSecundario, strNomeArquivo)

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbxBanco_SelectedIndexChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the chosen bank's row into shared fields that the rest of the form reads:
    ''' lngSequencial, strConvenio, strNrBco, strNmBco, strExtensaoArq and strNomeArquivo, with its
    ''' tokens replaced. Errors are shown in a message box instead of being thrown.
    ''' </summary>
    Private Function Buscadados()
        Dim entidade As New entidadeAtualizaBancoDados
        Dim repositorio As New repositorioAtualizaBancoDados
        Dim dtDados As DataTable
        Dim strQuery As String

        Try
            strQuery = ""
            strQuery = strQuery & "SELECT ban_id, nrbco, nmbco, sequencial, nmarquivo, nmarqextesao, convenio, sequencialboleto "
            strQuery = strQuery & " FROM bancos "
            ' CLng makes the id numeric before it is joined into the SQL text. Only rows with
            ' movement type D match.
            strQuery = strQuery & " WHERE tpmovto = 'D' AND ban_id = " & CLng(iintBanID)

            entidade.QUERY_NAME = strQuery
            dtDados = repositorio.Consultar(entidade)

            If dtDados.Rows.Count <> 0 Then
                ' Each row overwrites the same fields, so with several rows the last one wins.
                For Each dtRow As DataRow In dtDados.Rows
                    ' Debit type takes sequencial as stored. Boleto takes sequencialboleto plus
                    ' one, so a stored 7 gives 8 and a null gives 2, while a null debit sequence
                    ' gives 1.
                    If cmbTipo.SelectedIndex = 0 Then
                        lngSequencial = IIf(IsDBNull(dtRow.Item("sequencial")), 1, dtRow.Item("sequencial"))
                    Else
                        lngSequencial = IIf(IsDBNull(dtRow.Item("sequencialboleto")), 1, dtRow.Item("sequencialboleto"))
                        lngSequencial = lngSequencial + 1
                    End If

                    strConvenio = IIf(IsDBNull(dtRow.Item("convenio")), "", dtRow.Item("convenio"))
                    strNrBco = IIf(IsDBNull(dtRow.Item("nrbco")), "000", dtRow.Item("nrbco"))
                    strNmBco = IIf(IsDBNull(dtRow.Item("nmbco")), "indefinido", dtRow.Item("nmbco"))
                    strNomeArquivo = IIf(IsDBNull(dtRow.Item("nmarquivo")), "????????", dtRow.Item("nmarquivo"))
                    strExtensaoArq = IIf(IsDBNull(dtRow.Item("nmarqextesao")), "???", dtRow.Item("nmarqextesao"))

                    ' SICREDI fills %cv here with three digits, so the later %cv step finds no
                    ' token and appends no extension.
                    If strNmBco = "SICREDI" Then
                        strNomeArquivo = Replace(strNomeArquivo, "%cv", VB6.Format((strConvenio), "000"))
                    End If

                    If InStr(strNomeArquivo, "%dd%mm%aaaa") > 0 Then
                        ' Today becomes text in the current culture. With dd/MM/yyyy, characters
                        ' 1-2, 4-5 and 7-10 are day, month and year, and 9-10 are the two-digit
                        ' year.
                        strNomeArquivo = Replace(strNomeArquivo, "%dd%mm%aaaa", Mid(Today, 1, 2) & Mid(Today, 4, 2) & Mid(Today, 7, 4))
                        If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                            strNomeArquivo = strNomeArquivo
                        End If
                    Else
                        If InStr(strNomeArquivo, "%dd") > 0 Then
                            strNomeArquivo = Replace(strNomeArquivo, "%dd", Mid(Today, 1, 2))
                        End If

                        If InStr(strNomeArquivo, "%mm") > 0 Then
                            strNomeArquivo = Replace(strNomeArquivo, "%mm", Mid(Today, 4, 2))

                            If strNmBco <> "SICREDI" Then
                                ' For the three listed company codes, a 0 follows the month token
                                ' unless the bank is SICREDI, and another 0follows the year token.
                                ' Both zeros are appended at the end of the name, not beside the
                                ' tokens.
                                If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                                    strNomeArquivo = strNomeArquivo & "0"
                                End If
                            End If
                        End If

                        If InStr(strNomeArquivo, "%aa") > 0 Then
                            strNomeArquivo = Replace(strNomeArquivo, "%aa", Mid(Today, 9, 2))

                            If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                                strNomeArquivo = strNomeArquivo & "0"
                            End If

                        End If
                    End If

                    If InStr(strNomeArquivo, "%cv") > 0 Then
                        ' The convenio is padded to six digits, so 123 becomes 000123.
                        strNomeArquivo = Replace(strNomeArquivo, "%cv", VB6.Format((strConvenio), "000000"))
                        ' The extension is appended only when the pattern carried %cv. Other
                        ' patterns must hold it themselves, apart from the NORSAVEL suffix.
                        strNomeArquivo = strNomeArquivo & "." & strExtensaoArq
                    End If

                    If gstrEmpresa_Sigla = "NORSAVEL" Then
                        Dim strbanco As String = ""
                        If strNrBco = "001" Then
                            strbanco = "BB"
                        ElseIf strNrBco = "104" Then
                            strbanco = "CEF"
                        ElseIf strNrBco = "756" Then
                            strbanco = "SICOOB"
                        End If
                        ' The NORSAVEL suffix is sequence, "_", short bank code and extension.
                        ' Sequence 42 on bank 001 adds "42_BB." plus the extension. Unlisted bank
                        ' numbers give an empty code.
                        strNomeArquivo = strNomeArquivo & Str(lngSequencial).Trim & "_" & strbanco & "." & strExtensaoArq
                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Buscadados" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
End Class
