' Exports the chosen month's invoices to a fixed-width text file, one 373-character line per
' invoice. It reads invoices from nf where ta is '01AL00' and flgst is not 'C', joined to
' uc_faturamento and consum through the repository. The destination path is the folder from
' fbdDadosSEF plus a name built from the company CNPJ and the period. That name is rebuilt
' whenever the period or the folder changes. During the export, LigDes locks the controls and
' BarraProgresso reports progress.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmEnviarDadosLivreSef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds only the file name, without the folder. MontaNomeArquivo and the Load handler build
    ''' it, and it is joined to fbdDadosSEF.SelectedPath to fill txtArquivo.
    ''' </summary>
    Dim istrNmArq As String
    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        ' The dialog result is not inspected. MontaNomeArquivo rebuilds the whole path from
        ' SelectedPath, so this also replaces any name typed by hand in txtArquivo.
        fbdDadosSEF.ShowDialog()
        Call MontaNomeArquivo()
    End Sub

    ''' <summary>
    ''' Generates the export file. The only check on the destination is that txtArquivo is not
    ''' blank. The file is opened with OpenMode.Output, so an existing file with the same path is
    ''' overwritten.
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        Dim lstrAux As String
        Dim lstrCNPJ As String
        Dim lstrInsc As String
        Dim lstrCPF As String
        Dim lstrNome As String
        Dim lstrEndereco As String
        Dim lstrBairro As String
        Dim lstrCidade As String
        Dim lstrCep As String
        Dim lstrUf As String
        Dim lstrNumero As String
        Dim lstrComplement As String

        Dim lstrEndereco_comp As String
        Dim lstrZona As String
        Dim lstrLivro As String
        Dim lstrConta As String

        Dim llngIdCCEE As Integer
        Dim lstrNum_Med As String
        Dim lstrItensServ As String
        Dim lsngVlr_energia As Double
        Dim nFileNum As Short = 0


        Dim objFTR As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim BLLFTR As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Try
            If Trim(txtArquivo.Text) = "" Then
                ' The example name in the message uses gstrEmpresa_CNPJ without zero padding and
                ' the extension from dialArqOpen, so it can differ from the name MontaNomeArquivo
                ' builds.
                MsgBox("Você deve selecionar um local e o nome do arquivo que deseja gravar!" & vbCrLf & "Ex: C:\" & gstrEmpresa_CNPJ & "_" & VB6.Format(dtpPeriodo.Value, "YYMM") & dialArqOpen.DefaultExt, MsgBoxStyle.Critical, "Mensagem do Sistema")
                Exit Sub
            Else
                ' The controls are locked before querying so the period and path cannot change
                ' mid-export. They are unlocked after both the found and not-found branches, and
                ' again in the Catch.
                Call LigDes(False)
                lblInfo.Text = " Selecionando as faturas do mês informado! Aguarde..."
                lblInfo.Refresh()

                Dim lstrQuery_complemento As String
                lstrQuery_complemento = ""
                lstrQuery_complemento = lstrQuery_complemento & "    SELECT "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`numnf`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`mesano`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`mesano_ref`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`cons_id`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`unid_id`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`grupo`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`codclas`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`ta`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`datavenc`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`datapag`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`datast`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`rota`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`zona`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`livro`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`conta`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`flgst`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`cpf_cnpj`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`num_med`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `nf`.`itensserv`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `consum`.`nome`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `consum`.`cgc`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `consum`.`insc`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `uc_faturamento`.`uf`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `uc_faturamento`.`cep`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `uc_faturamento`.`cidade`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `uc_faturamento`.`bairro`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `uc_faturamento`.`end`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `uc_faturamento`.`numero`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `uc_faturamento`.`complement`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `uc_faturamento`.`eletr`, "
                lstrQuery_complemento = lstrQuery_complemento & "           `uc_faturamento`.`idccee` "
                lstrQuery_complemento = lstrQuery_complemento & "      FROM ((`nf` "
                lstrQuery_complemento = lstrQuery_complemento & " LEFT JOIN `uc_faturamento` ON((`uc_faturamento`.`id` = `nf`.`unid_id` AND `uc_faturamento`.`cons_id` = `nf`.`cons_id`))) "
                lstrQuery_complemento = lstrQuery_complemento & " LEFT JOIN `consum` ON((`consum`.`consreg` = `nf`.`cons_id`))) "
                ' mesano_ref is compared as an integer: the four-digit year followed by the
                ' two-digit month of dtpPeriodo. The value comes from CInt of a formatted date, so
                ' only digits reach the SQL text.
                lstrQuery_complemento = lstrQuery_complemento & "     WHERE `nf`.`mesano_ref` = " & CInt(VB6.Format(Me.dtpPeriodo.Value, "YYYYMM")) & " "
                lstrQuery_complemento = lstrQuery_complemento & "       AND `nf`.`ta` = '01AL00' "
                lstrQuery_complemento = lstrQuery_complemento & "       AND `nf`.`flgst` <> 'C' "

                Dim dtbConsulta As DataTable
                objFTR.QUERY_NAME = lstrQuery_complemento
                dtbConsulta = BLLFTR.Consultar(objFTR)

                ' When no invoice matches, no file is opened, so nothing is created or overwritten
                ' on disk.
                If dtbConsulta.Rows.Count > 0 Then

                    ' nFileNum is 0 until a file number is taken here. The Catch relies on that to
                    ' decide whether there is a file to close.
                    nFileNum = FreeFile()

                    'Inicia arquivo texto de exportação
                    FileOpen(nFileNum, Me.txtArquivo.Text, OpenMode.Output)

                    ' BarraProgresso is first called with the total row count and then once per
                    ' written row with a step of 1.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dtbConsulta.Rows.Count, "")

                    For Each dtlConsulta As DataRow In dtbConsulta.Rows

                        ' Each nullable text column becomes "" when DBNull and is then trimmed.
                        ' That keeps the padding below working on plain strings.
                        lstrCNPJ = Trim(IIf(IsDBNull(dtlConsulta.Item("cgc")), "", dtlConsulta.Item("cgc")))
                        lstrCPF = Trim(IIf(IsDBNull(dtlConsulta.Item("cpf_cnpj")), "", dtlConsulta.Item("cpf_cnpj")))
                        lstrInsc = Trim(IIf(IsDBNull(dtlConsulta.Item("insc")), "", dtlConsulta.Item("insc")))
                        lstrNome = Trim(IIf(IsDBNull(dtlConsulta.Item("nome")), "", dtlConsulta.Item("nome")))
                        lstrEndereco = Trim(IIf(IsDBNull(dtlConsulta.Item("end")), "", dtlConsulta.Item("end")))
                        lstrBairro = Trim(IIf(IsDBNull(dtlConsulta.Item("bairro")), "", dtlConsulta.Item("bairro")))
                        lstrCidade = Trim(IIf(IsDBNull(dtlConsulta.Item("cidade")), "", dtlConsulta.Item("cidade")))
                        lstrCep = Trim(IIf(IsDBNull(dtlConsulta.Item("cep")), "", dtlConsulta.Item("cep")))
                        lstrUf = Trim(IIf(IsDBNull(dtlConsulta.Item("uf")), "", dtlConsulta.Item("uf")))
                        lstrNumero = Trim(IIf(IsDBNull(dtlConsulta.Item("numero")), "", dtlConsulta.Item("numero")))
                        lstrComplement = Trim(IIf(IsDBNull(dtlConsulta.Item("complement")), "", dtlConsulta.Item("complement")))

                        'Monta o endereço..
                        lstrEndereco_comp = lstrEndereco
                        ' The full address joins only the non-empty parts with ", ". For example,
                        ' end "Rua A", numero "10" and bairro "Centro" with the others empty gives
                        ' "Rua A, 10, Centro".
                        If lstrNumero <> "" Then lstrEndereco_comp = lstrEndereco_comp & ", " & lstrNumero
                        If lstrComplement <> "" Then lstrEndereco_comp = lstrEndereco_comp & ", " & lstrComplement
                        If lstrBairro <> "" Then lstrEndereco_comp = lstrEndereco_comp & ", " & lstrBairro
                        If lstrCidade <> "" Then lstrEndereco_comp = lstrEndereco_comp & ", " & lstrCidade
                        If lstrCep <> "" Then lstrEndereco_comp = lstrEndereco_comp & ", " & lstrCep
                        If lstrUf <> "" Then lstrEndereco_comp = lstrEndereco_comp & ", " & lstrUf

                        ' The address is cut to 250 characters because that is the width of its
                        ' slot in the record.
                        lstrEndereco_comp = Microsoft.VisualBasic.Left(lstrEndereco_comp, 250)


                        If lstrCPF = "" Then
                            lstrCPF = lstrCNPJ
                        End If

                        ' Zona, livro and conta default to "0" and are not trimmed before being
                        ' joined. For example, zona "1", livro "23" and conta "456" fill the
                        ' 14-character field as "123456" plus 8 spaces.
                        lstrZona = IIf(IsDBNull(dtlConsulta.Item("zona")), "0", dtlConsulta.Item("zona"))
                        lstrLivro = IIf(IsDBNull(dtlConsulta.Item("livro")), "0", dtlConsulta.Item("livro"))
                        lstrConta = IIf(IsDBNull(dtlConsulta.Item("conta")), "0", dtlConsulta.Item("conta"))
                        ' A missing idccee becomes 0, which the record writes as twelve zeros.
                        llngIdCCEE = IIf(IsDBNull(dtlConsulta.Item("idccee")), 0, dtlConsulta.Item("idccee"))
                        lstrNum_Med = Trim(IIf(IsDBNull(dtlConsulta.Item("num_med")), "0", dtlConsulta.Item("num_med")))
                        ' The meter number falls back to the eletr column when num_med is null,
                        ' empty or "0".
                        If lstrNum_Med = "0" Or lstrNum_Med = "" Then
                            lstrNum_Med = Trim(IIf(IsDBNull(dtlConsulta.Item("eletr")), "0", dtlConsulta.Item("eletr")))
                        End If
                        lstrItensServ = Trim(IIf(IsDBNull(dtlConsulta.Item("itensserv")), "", dtlConsulta.Item("itensserv")))

                        ' The energy value is the sum of BuscaVlrItem for two item codes taken
                        ' from itensserv.
                        lsngVlr_energia = BuscaVlrItem(lstrItensServ, "0302010010")
                        lsngVlr_energia = lsngVlr_energia + BuscaVlrItem(lstrItensServ, "0302010011")

                        ' After this division, the value is written with three decimals and no
                        ' separators. The net effect is the summed amount rounded to a whole
                        ' number and zero-padded.
                        lsngVlr_energia = lsngVlr_energia / 1000

                        lstrAux = ""
                        ' Each piece is padded or cut to a fixed width, so field positions stay
                        ' constant: 14 + 9 + 50 + 250 + 14 + 12 + 12 + 12 = 373 characters.
                        lstrAux = lstrAux & VB6.Format(lstrCNPJ, New String("0", 14)) 'Posição 01 a 14
                        lstrAux = lstrAux & VB6.Format(lstrInsc, New String("0", 9)) 'Posição 15 a 23
                        ' Text fields are right-padded with spaces and truncated by appending
                        ' filler and taking the leftmost characters.
                        lstrAux = lstrAux & Microsoft.VisualBasic.Left(lstrNome & New String(" ", 50), 50) 'Posição 24 a 73
                        lstrAux = lstrAux & Microsoft.VisualBasic.Left(lstrEndereco_comp & New String(" ", 250), 250) 'Posição 74 a 323
                        lstrAux = lstrAux & Microsoft.VisualBasic.Left(lstrZona & lstrLivro & lstrConta & New String(" ", 14), 14) 'Posição 324 a 337
                        lstrAux = lstrAux & VB6.Format(llngIdCCEE, New String("0", 12)) 'Posição 338 a 349
                        lstrAux = lstrAux & Microsoft.VisualBasic.Left(lstrNum_Med & New String(" ", 12), 12) 'Posição 350 a 361
                        ' Formatting with three decimals and then removing both "," and "." yields
                        ' digits only, whatever separators the culture uses. For example, a sum of
                        ' 1234500 becomes 1234.5, formats as "1,234.500", strips to "1234500" and
                        ' is padded to "000001234500".
                        lstrAux = lstrAux & VB6.Format(Replace(Replace(VB6.Format(lsngVlr_energia, "#,###0.000"), ",", ""), ".", ""), New String("0", 12)) 'Posição 362 a 373

                        ' PrintLine writes the record followed by a line break, so each invoice
                        ' occupies one line.
                        PrintLine(nFileNum, lstrAux)

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                    ' Resetting nFileNum after closing keeps the Catch from closing the file a
                    ' second time.
                    FileClose(nFileNum)
                    nFileNum = 0

                    MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
                Else
                    MsgBox("Nenhuma fatura encontrada para o período informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                End If

                Call LigDes(True)
            End If

        Catch ex As Exception
            ' The file is closed on error so the partially written export is released.
            ' Err.Description still carries the exception message inside the Catch.
            If nFileNum <> 0 Then FileClose(nFileNum)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdExporta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call LigDes(True)
        End Try
    End Sub


    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub


    Private Sub frmEnviarDadosLivreSef_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' The first name uses the picker's initial value. Setting dtpPeriodo to the current
            ' date below raises ValueChanged when the value differs, and the explicit call then
            ' rebuilds the name and path for the current month either way.
            istrNmArq = VB6.Format(gstrEmpresa_CNPJ, New String("0", 14)) & "_" & VB6.Format(dtpPeriodo.Value, "YYMM") & ".TXT"
            ' The folder dialog opens as soon as the form loads, so a destination folder is chosen
            ' before the user sees the form.
            fbdDadosSEF.ShowDialog()
            txtArquivo.Text = fbdDadosSEF.SelectedPath & "\" & istrNmArq
            dtpPeriodo.Value = Date.Now
            Call MontaNomeArquivo()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmEnviarDadosLivreSef_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MontaNomeArquivo()
        'Nome e Extensão do arquivo destino..
        Dim strInv As String
        Try
            ' The name is the company CNPJ zero-padded to 14 characters, "_", the period as
            ' two-digit year and two-digit month, and ".TXT".
            istrNmArq = VB6.Format(gstrEmpresa_CNPJ, New String("0", 14)) & "_" & VB6.Format(dtpPeriodo.Value, "YYMM") & ".TXT"
            strInv = StrReverse(strInv) & istrNmArq
            ' If no folder has been chosen, SelectedPath is empty and the text becomes a backslash
            ' followed by the name.
            txtArquivo.Text = fbdDadosSEF.SelectedPath & "\" & istrNmArq
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "MontaNomeArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Passing False disables the period picker and all three buttons, and passing True re-enables
    ''' them. cmdExporta_Click uses this to bracket the export.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            Me.dtpPeriodo.Enabled = ablnModo
            Me.cmdArquivo.Enabled = ablnModo
            Me.cmdExporta.Enabled = ablnModo
            Me.cmdFechar.Enabled = ablnModo
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the file name in step with the selected period, because the period is part of the
    ''' name.
    ''' </summary>
    Private Sub dtpPeriodo_ValueChanged(sender As Object, e As EventArgs) Handles dtpPeriodo.ValueChanged
        Call MontaNomeArquivo()
    End Sub
End Class
