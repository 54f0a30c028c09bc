' Exports one month of data as semicolon-separated text files into the folder typed in txtDir.
' Rows from samp_exportacao are spread over eight files, a regular and a re-billed file for each
' of four groups chosen by the row's grpGD value. Rows from samp_exportacao_be go to one balance
' file. Both loops format values by the decimal checkbox and separator combo, can add descriptive
' columns through the GetExp lookups, and step one shared progress bar through BarraProgresso.
' LigDes(False) runs at the start, and LigDes(True) runs before the handler returns on the
' validation, success and error paths.
Imports AutoUpdateBatch
Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_Energ_Inj_Evvanix As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Runs these steps in order: check the folder, query both tables, require rows in both, write
    ''' the eight compensation files and close them, then write the balance file. Any exception goes
    ''' to the Catch block, which closes every handle.
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click

        Dim iRefaturado, iClasse, iModalidade, iSubGrupo, iDetalhe, iPosto As Int16
        Dim dbl_Valor As Double
        Dim str_Valor As String
        Dim Diretorio As String = txtDir.Text
        Dim sDesc As String


        Dim iFluxo, iModalidadeBE, iCaracteristica, iDetalheBE As Int16

        ' File-number grid. The first index is the refaturado flag (0 regular, 1 re-billed) and
        ' the second is grpGD (0 to 3). Each exported row is routed by looking up one cell.
        Dim arq(0 To 1, 0 To 3) As Int16

        ' FreeFile returns the lowest unused number. Nothing is open yet, so this is the same
        ' number arq(0,0) receives later. The balance file can reuse it only because all eight
        ' files are closed first.
        Dim arqGD_I As Int16 = FreeFile()

        Dim row As DataRow

        Try
            Me.Cursor = Cursors.WaitCursor
            LigDes(False)
            lblInfoArq.Text = " Buscando os dados para exportação do samp referente ao mês/ano " & VB6.Format(dtpMesAno.Value, "MM/yyyy") & ", aguarde... "
            lblInfoArq.Refresh()
            'diretório SAMP
            If Not System.IO.Directory.Exists(txtDir.Text) Then
                Me.Cursor = Cursors.Default
                LigDes(True)
                MsgBox("O caminho informado para exportação dos arquivos não existe, favor verifique sua tabela configuraçõe", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Aviso")
                Exit Sub
            End If
            Dim StrQuery As String = ""
            'Monta a string sql com o nome dos campos da tabela samp_exportacao
            StrQuery = "SELECT * FROM `samp_exportacao` WHERE `ano_mes` = " & VB6.Format(dtpMesAno.Value, "yyyyMM") &
                " ORDER BY `sequencia` ASC "
            objAtualizaBancoDados.QUERY_NAME = StrQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            StrQuery = ""
            'Monta a string sql com o nome dos campos da tabela samp_exportacao_be
            Dim strQuery1 As String = "SELECT * FROM `samp_exportacao_be` WHERE `ano_mes` = " & VB6.Format(dtpMesAno.Value, "yyyyMM") &
                " ORDER BY `sequencia` ASC "
            objAtualizaBancoDados.QUERY_NAME = strQuery1
            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' Both result sets must have rows before any file is created. An empty balance set
            ' therefore cancels the compensation export too.
            If Not dt.Rows.Count > 0 Then
                Me.Cursor = Cursors.Default
                LigDes(True)
                MsgBox("Não foram encotrados dados para serem exportados para o Arquivo de Sistema de Compensação!", MsgBoxStyle.Information, "Mensagem do Sistema")
                Exit Sub
            End If

            If Not dt1.Rows.Count > 0 Then
                Me.Cursor = Cursors.Default
                LigDes(True)
                MsgBox("Não foram encontrados dados para serem exportados para o Arquivo de Balanço Energetico!", MsgBoxStyle.Information, "Mensagem do Sistema")
                Exit Sub
            End If

            If dt.Rows.Count > 0 Then

                BarraProgresso(Me.ProgressBarArq, Me.lblPercArq, Me.lblInfoArq, 0, dt.Rows.Count, " Exportando Sistema Compensação ")

                Dim arqGD_I1 As Int16 = FreeFile()
                arq(0, 0) = arqGD_I1
                ' arq(0,0) and arq(1,0) use the two typed names unchanged. The other six names
                ' come from Replace on the fixed fragments, so "X_Faturamento_Regular.txt" becomes
                ' "X_Sistema_Compensação_GD_I.txt". If the fragment is absent, the name is left as
                ' typed.
                FileOpen(arqGD_I1, Diretorio & "\" & txtArquivoRegular.Text, OpenMode.Output)

                Dim arqGD_I_Refaturado1 As Int16 = FreeFile()
                arq(1, 0) = arqGD_I_Refaturado1
                FileOpen(arqGD_I_Refaturado1, Diretorio & "\" & txtArquivoRefaturado.Text, OpenMode.Output)

                Dim arqGD_II1 As Int16 = FreeFile()
                arq(0, 1) = arqGD_II1
                FileOpen(arqGD_II1, Diretorio & "\" & Replace(txtArquivoRegular.Text, "Faturamento_Regular", "Sistema_Compensação_GD_I"), OpenMode.Output)

                Dim arqGD_II_Refaturado1 As Int16 = FreeFile()
                arq(1, 1) = arqGD_II_Refaturado1
                FileOpen(arqGD_II_Refaturado1, Diretorio & "\" & Replace(txtArquivoRefaturado.Text, "Faturamento_Refaturamento", "Sistema_Compensação_GD_I_Refaturado"), OpenMode.Output)

                Dim arqGD_III1 As Int16 = FreeFile()
                arq(0, 2) = arqGD_III1
                FileOpen(arqGD_III1, Diretorio & "\" & Replace(txtArquivoRegular.Text, "Faturamento_Regular", "Sistema_Compensação_GD_II"), OpenMode.Output)

                Dim arqGD_III_Refaturado1 As Int16 = FreeFile()
                arq(1, 2) = arqGD_III_Refaturado1
                FileOpen(arqGD_III_Refaturado1, Diretorio & "\" & Replace(txtArquivoRefaturado.Text, "Faturamento_Refaturamento", "Sistema_Compensação_GD_II_Refaturado"), OpenMode.Output)

                Dim arqGD_IV1 As Int16 = FreeFile()
                arq(0, 3) = arqGD_IV1
                FileOpen(arqGD_IV1, Diretorio & "\" & Replace(txtArquivoRegular.Text, "Faturamento_Regular", "Sistema_Compensação_GD_III"), OpenMode.Output)


                Dim arqGD_IV_Refaturado1 As Int16 = FreeFile()
                arq(1, 3) = arqGD_IV_Refaturado1
                FileOpen(arqGD_IV_Refaturado1, Diretorio & "\" & Replace(txtArquivoRefaturado.Text, "Faturamento_Refaturamento", "Sistema_Compensação_GD_III_Refaturado"), OpenMode.Output)

                For Each row In dt.Rows
                    ' IIf maps a database null to 0 for every column. The results are narrowed
                    ' implicitly into Int16 and Double variables.
                    iRefaturado = Convert.ToInt32(IIf(IsDBNull(row("refaturado")), 0, row("refaturado")))
                    iClasse = IIf(IsDBNull(row("classe")), 0, row("classe"))
                    iModalidade = IIf(IsDBNull(row("modalidade")), 0, row("modalidade"))
                    iSubGrupo = IIf(IsDBNull(row("sub_grupo")), 0, row("sub_grupo"))
                    iDetalhe = IIf(IsDBNull(row("detalhe")), 0, row("detalhe"))
                    iPosto = IIf(IsDBNull(row("posto")), 0, row("posto"))
                    dbl_Valor = IIf(IsDBNull(row("valor")), 0, row("valor"))
                    Dim grpGD As Integer = IIf(IsDBNull(row("grpGD")), 0, row("grpGD"))

                    ' These detalhe codes are exported as whole numbers. The "#,##0" format rounds
                    ' the value, and the dot is stripped. With a dot as thousands mark, 1234.6
                    ' gives "1.235", which becomes "1235".
                    If iDetalhe = 1 Or iDetalhe = 2 Or iDetalhe = 3 Or iDetalhe = 4 Or iDetalhe = 7 Or iDetalhe = 10 Or iDetalhe = 15 Or iDetalhe = 21 Or iDetalhe = 22 Or iDetalhe = 23 Or iDetalhe = 24 Or iDetalhe = 26 Or iDetalhe = 28 Then
                        str_Valor = Replace(Replace(VB6.Format(dbl_Valor, "#,##0"), ".", ""), ",", VB6.GetItemString(cmbCaracter, cmbCaracter.SelectedIndex))
                    Else
                        If chkCasaDecimal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            If iDetalhe = 5 Or iDetalhe = 6 Or iDetalhe = 8 Or iDetalhe = 9 Or iDetalhe = 11 Or iDetalhe = 12 Or iDetalhe = 13 Or iDetalhe = 14 Or iDetalhe = 16 Or iDetalhe = 17 Or iDetalhe = 18 Or iDetalhe = 19 Or iDetalhe = 25 Or iDetalhe = 27 Then
                                ' Keeps two decimals and strips only the dot. With dot thousands
                                ' and comma decimals, 1234.5 gives "1.234,50", which becomes
                                ' "1234,50".
                                str_Valor = Replace(VB6.Format(dbl_Valor, "#,##0.00"), ".", "")
                            Else
                                ' Scales by 100 and drops every separator, so the decimals are
                                ' implied. For example, 12.345 becomes 1234.5, then "1.235", then
                                ' "1235".
                                str_Valor = Replace(Replace(VB6.Format(dbl_Valor * 100, "###,###0"), ".", ""), ",", "")
                            End If
                        Else
                            ' When decimals are requested, every code uses two decimals. The
                            ' decimal comma is replaced by the character selected in cmbCaracter.
                            str_Valor = Replace(Replace(VB6.Format(dbl_Valor, "#,##0.00"), ".", ""), ",", VB6.GetItemString(cmbCaracter, cmbCaracter.SelectedIndex))
                        End If
                    End If
                    ' Plain mode writes six fields: five codes and the value. Descriptive mode
                    ' puts each code's lookup text right after the code, giving eleven fields.
                    If chkExportaDescritivo.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        sDesc = iClasse & ";" & iModalidade & ";" & iSubGrupo & ";" & iDetalhe & ";" & iPosto & ";" & str_Valor
                    Else
                        sDesc = ""
                        sDesc = sDesc & iClasse & ";" & GetExpSampClasses(iClasse) & ";"
                        sDesc = sDesc & iModalidade & ";" & GetExpModalidade(iModalidade) & ";"
                        sDesc = sDesc & iSubGrupo & ";" & GetExpSubGrupo(iSubGrupo) & ";"
                        sDesc = sDesc & iDetalhe & ";" & GetExpDetalheFornecimento(iDetalhe) & ";"
                        sDesc = sDesc & iPosto & ";" & GetExpPostoTarifario(iPosto) & ";" & str_Valor
                    End If

                    ' A refaturado value other than 0 or 1 writes nothing for that row. A grpGD
                    ' outside 0 to 3 makes the array index throw, which lands in the Catch block.
                    If iRefaturado = 0 Then
                        PrintLine(arq(0, grpGD), sDesc)
                    ElseIf iRefaturado = 1 Then
                        PrintLine(arq(1, grpGD), sDesc)
                    End If

                    ' The first call passes 0 and the row count. Each row then passes 1 and 0,
                    ' once per record written.
                    BarraProgresso(Me.ProgressBarArq, Me.lblPercArq, Me.lblInfoArq, 1, 0, " Exportando Sistema Compensação ")
                Next

                ' Closes all eight compensation files before the balance file reuses the number
                ' held in arqGD_I.
                Dim nf As Integer = arq.GetLength(0)     '2D
                Dim ok As Integer = arq.GetLength(1)
                For i As Integer = 0 To nf - 1
                    For Z As Integer = 0 To ok - 1
                        FileClose(arq(i, Z))
                    Next
                Next

                Me.Cursor = Cursors.Default

                LigDes(True)
                lblInfoArq.Text = lblInfoArq.Text & " *** Finalizado Sistema de Compensação **** "
            Else
                Me.Cursor = Cursors.Default
                MsgBox("Não foram encontrados dados para serem exportados!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

            'Exportação do arquivo de balanço energético
            If dt1.Rows.Count > 0 Then

                BarraProgresso(Me.ProgressBarArq, Me.lblPercArq, Me.lblInfoArq, 0, dt1.Rows.Count, " Exportando Balanço Energetico ")

                ' The balance file name is also derived from the regular name, with the fragment
                ' replaced by "Balanço_Energetico".
                FileOpen(arqGD_I, Diretorio & "\" & Replace(txtArquivoRegular.Text, "Faturamento_Regular", "Balanço_Energetico"), OpenMode.Output)

                For Each rowBE As DataRow In dt1.Rows
                    iFluxo = Convert.ToInt32(IIf(IsDBNull(rowBE("fluxo")), 0, rowBE("fluxo")))
                    iModalidadeBE = IIf(IsDBNull(rowBE("modalidade")), 0, rowBE("modalidade"))
                    iCaracteristica = IIf(IsDBNull(rowBE("caracteristica")), 0, rowBE("caracteristica"))
                    iDetalheBE = IIf(IsDBNull(rowBE("detalhe")), 0, rowBE("detalhe"))
                    dbl_Valor = IIf(IsDBNull(rowBE("valor")), 0, rowBE("valor"))

                    If chkCasaDecimal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        ' Math.Round with no mode rounds halves to even, so 2.5 gives "2" and 3.5
                        ' gives "4". The Format calls used for the compensation files round halves
                        ' away from zero instead.
                        str_Valor = Math.Round(dbl_Valor, 0)
                    Else
                        str_Valor = Replace(Replace(VB6.Format(dbl_Valor, "#,##0.00"), ".", ""), ",", VB6.GetItemString(cmbCaracter, cmbCaracter.SelectedIndex))
                    End If
                    If chkExportaDescritivo.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        sDesc = iFluxo & ";" & iModalidadeBE & ";" & iCaracteristica & ";" & iDetalheBE & ";" & str_Valor
                    Else
                        sDesc = ""
                        ' Descriptive mode pairs each of the four balance codes with its lookup
                        ' text, giving nine fields.
                        sDesc = sDesc & iFluxo & ";" & GetExpFluxosBalancoEnergetico(iFluxo) & ";"
                        sDesc = sDesc & iModalidadeBE & ";" & GetExpModalidadesBalancoEnergetico(iModalidadeBE) & ";"
                        sDesc = sDesc & iCaracteristica & ";" & GetExpCaracteristicasBalancoEnergetico(iCaracteristica) & ";"
                        sDesc = sDesc & iDetalheBE & ";" & GetExpDetalheBalancoEnergetico(iDetalheBE) & ";" & str_Valor
                    End If
                    PrintLine(arqGD_I, sDesc)
                    BarraProgresso(Me.ProgressBarArq, Me.lblPercArq, Me.lblInfoArq, 1, 0, " Exportando Balanço Energetico ")
                Next
                FileClose(arqGD_I)
                Me.Cursor = Cursors.Default

                LigDes(True)
                lblInfoArq.Text = lblInfoArq.Text & " *** Finalizado **** "
                MsgBox("Arquivos gerados com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
            Else
                Me.Cursor = Cursors.Default
                MsgBox("Não foram encontrados dados para serem exportados!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

            ' Drops the form-level tables so the next export re-queries them.
            dt = Nothing
            dt1 = Nothing

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            LigDes(True)
            ' Closes the whole grid and the balance handle whatever step failed, so no output file
            ' stays held open. Err.Description carries the exception's message.
            Dim nf As Integer = arq.GetLength(0)     '2D
            Dim ok As Integer = arq.GetLength(1)
            For i As Integer = 0 To nf - 1
                For Z As Integer = 0 To ok - 1
                    FileClose(arq(i, Z))
                Next
            Next
            FileClose(arqGD_I)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Only closes the form. Export state lives in the form's controls and fields.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub
End Class
