' Checks the rows of the mfgDados grid, filled from a bank return file, for repeated payments,
' cancelled invoices and value differences, and runs that analysis from the Analyse button. Each
' routine walks the grid from row 1, with row 0 as the header, and reads the same columns: column
' 0 holds a code cut by position, column 1 a number and suffix split by a dash, and column 12 a
' difference value. The routines share the grid, the summary text boxes and the progress bar, so
' the grid must be filled before any of them runs. AnalizaGradeDiferenca sums the column 12 values
' that the cancelled-invoice routine writes.
Option Strict Off
Option Explicit On
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports BarcodeLib
Imports System.DirectoryServices
Imports System.Net.Mail
Imports GemBox.Spreadsheet
Imports System.Data.OleDb


Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flags each later copy of an earlier row as a repeated payment and leaves the first
    ''' occurrence untouched. Each copy's count, value (column 5) and fee (column 6) move from the
    ''' received totals to the duplicate totals.
    ''' </summary>
    Private Sub AnalizaGradeDuplicidade()

        Try
            Dim linhaAtual As Integer
            Dim linhaDup As Integer
            Dim assAtual As Double
            Dim assDupl As Double
            Dim mesDupl As String
            Dim anoDupl As String
            Dim parDupl As String
            Dim adDupl As String

            Dim mesAtual As String
            Dim anoAtual As String
            Dim parAtual As String
            Dim adAtual As String

            Dim aux As Boolean
            ' One flag per grid row. A row already marked as a copy is never used as the base of a
            ' new comparison, so three equal rows give one base and two copies, and the third is
            ' not counted twice.
            Dim copias() As Boolean

            With mfgDados
                ReDim copias(.Rows - 1)
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, " (Análise de Duplicidade)")
                For linhaAtual = 1 To .Rows - 1
                    aux = True

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Análise de Duplicidade)")

                    ' When the header of column 4 reads "Debitado", only rows whose column 8
                    ' starts with "00" or "31" take part; otherwise every row does.
                    If .TextMatrix(0, 4) = "Debitado" Then
                        aux = ((VB.Left(.TextMatrix(linhaAtual, 8), 2) = "00") Or (VB.Left(.TextMatrix(linhaAtual, 8), 2) = "31"))
                    End If
                    If aux AndAlso Not copias(linhaAtual) Then
                        ' The key parts are characters 1-3, 5-6 and 8-14 of column 0. A code
                        ' shorter than 14 characters just yields shorter or empty parts.
                        anoAtual = Mid(.TextMatrix(linhaAtual, 0), 1, 3)
                        mesAtual = Mid(.TextMatrix(linhaAtual, 0), 5, 2)
                        parAtual = Mid(.TextMatrix(linhaAtual, 0), 8, 7)
                        ' For "57 - AB", the number 57 goes to assAtual and "AB" to adAtual;
                        ' without a dash, the number is 0 and the suffix falls back to txtMesAno.
                        ' With Option Strict Off, the text before the dash is converted to Double
                        ' implicitly, and a non-numeric prefix raises an error that ends the whole
                        ' analysis in the Catch.
                        If InStr(1, .TextMatrix(linhaAtual, 1), "-") > 0 Then
                            assAtual = Trim(VB.Left(.TextMatrix(linhaAtual, 1), InStr(1, .TextMatrix(linhaAtual, 1), "-") - 1))
                            adAtual = Trim(Mid(.TextMatrix(linhaAtual, 1), InStr(1, .TextMatrix(linhaAtual, 1), "-") + 1))
                        Else
                            adAtual = txtMesAno.Text
                            assAtual = 0
                        End If


                        If linhaAtual < .Rows - 1 Then
                            For linhaDup = linhaAtual + 1 To .Rows - 1
                                aux = True
                                If .TextMatrix(0, 4) = "Debitado" Then
                                    aux = ((VB.Left(.TextMatrix(linhaDup, 8), 2) = "00") Or (VB.Left(.TextMatrix(linhaDup, 8), 2) = "31"))
                                End If

                                If aux Then
                                    anoDupl = Mid(.TextMatrix(linhaDup, 0), 1, 3)
                                    mesDupl = Mid(.TextMatrix(linhaDup, 0), 5, 2)
                                    parDupl = Mid(.TextMatrix(linhaDup, 0), 8, 7)
                                    If InStr(1, .TextMatrix(linhaDup, 1), "-") > 0 Then
                                        assDupl = Trim(VB.Left(.TextMatrix(linhaDup, 1), InStr(1, .TextMatrix(linhaDup, 1), "-") - 1))
                                        adDupl = Trim(Mid(.TextMatrix(linhaDup, 1), InStr(1, .TextMatrix(linhaDup, 1), "-") + 1))
                                    Else
                                        adDupl = txtMesAno.Text
                                        assDupl = 0
                                    End If

                                    ' A base row whose number is 0 or negative, which includes
                                    ' every row without a dash, is never compared, so nothing is
                                    ' flagged against it.
                                    If assAtual > 0 Then
                                        ' All five parts must agree, so rows with the same number
                                        ' and suffix but a different column 0 code are not copies.
                                        If assAtual = assDupl And adAtual = adDupl And anoAtual = anoDupl And mesAtual = mesDupl And parAtual = parDupl Then
                                            ' Repeat fill colours the selected cells from column 0
                                            ' to the last column. Switching back to single fill
                                            ' afterwards keeps later CellForeColor settings
                                            ' limited to one cell.
                                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                            .Row = linhaDup ' linha
                                            .Col = 0
                                            .ColSel = .Cols - 1
                                            .CellForeColor = System.Drawing.Color.Red
                                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                            .TextMatrix(linhaDup, 10) = "Paga"
                                            copias(linhaDup) = True

                                            ' Each copy adds 1 to the returned and duplicate
                                            ' counts and subtracts 1 from the received counts, so
                                            ' the totals shift rather than grow. For example, a
                                            ' copy worth 100.00 raises txtDpVlr by 100.00 and
                                            ' lowers txtReVlr by the same amount. These boxes must
                                            ' already hold numbers, or CInt/CDbl fail midway and
                                            ' leave partial totals.
                                            txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                            txtDpReg.Text = CInt(txtDpReg.Text) + 1

                                            txtDpVlr.Text = VB6.Format(CDbl(txtDpVlr.Text) + CDbl(.TextMatrix(linhaDup, 5)), "Standard")
                                            txtDpTax.Text = VB6.Format(CDbl(txtDpTax.Text) + CDbl(.TextMatrix(linhaDup, 6)), "Standard")

                                            txtEsReceb.Text = CInt(txtEsReceb.Text) - 1
                                            txtReReg.Text = CInt(txtReReg.Text) - 1

                                            txtReVlr.Text = VB6.Format(CDbl(txtReVlr.Text) - CDbl(.TextMatrix(linhaDup, 5)), "Standard")
                                            txtReTax.Text = VB6.Format(CDbl(txtReTax.Text) - CDbl(.TextMatrix(linhaDup, 6)), "Standard")
                                        End If


                                    End If

                                End If

                            Next
                        End If


                    End If
                Next

            End With
        Catch ex As Exception
            ' Rows and totals changed before an error stay changed after the message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AnalizaGradeDuplicidade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Err.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' When a later row has the same number before the dash in column 1, an open invoice with a
    ''' fiscal note gets its column 4 value, negated, written to its own column 12. For example, "57
    ''' - X" worth 120.00 with a status starting "em Aberta - com NF", followed later by "57 - Y",
    ''' gets -120.00.
    ''' </summary>
    Private Sub AnalizaGradeDuplicidadeFaturaCancelada()

        Dim i As Integer
        Dim j As Integer
        Dim numAttempts As Double

        Dim igual As Boolean
        Dim numAttempts2 As Double
        Dim numerobinf As String
        Dim vlrNovo As Double
        Try


            Dim linhaAtual As Integer
            Dim linhaDup As Integer


            Dim aux As Boolean

            Dim numAtual As Double
            Dim Brnatu As Boolean
            Dim situatu As String
            Dim numastr As String
            Dim vlratual As Double

            With mfgDados
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, " (Análise de Duplicidade Fatura Cancelada)")
                For linhaAtual = 1 To .Rows - 1

                    Brnatu = False
                    numerobinf = Trim(.TextMatrix(linhaAtual, 1))
                    If InStr(1, numerobinf, "-") > 0 Then
                        'Aqui for feito uma comparação para saber se o valor cancela outro valor
                        numAtual = Trim(VB.Left(.TextMatrix(linhaAtual, 1), InStr(1, .TextMatrix(linhaAtual, 1), "-") - 1))
                        situatu = Trim(.TextMatrix(linhaAtual, 10))
                        vlratual = CDbl(.TextMatrix(linhaAtual, 4))

                        ' Only the first 18 characters of the column 10 status are compared, so
                        ' anything after that prefix is ignored.
                        If Mid(.TextMatrix(linhaAtual, 10), 1, 18) = "em Aberta - com NF" Then
                            Brnatu = True
                        End If

                        ' Rows whose column 4 value is zero or negative are skipped.
                        If Brnatu And vlratual > 0 Then

                            For j = linhaAtual + 1 To .Rows - 1
                                numerobinf = Trim(.TextMatrix(j, 1))
                                If InStr(1, numerobinf, "-") > 0 Then
                                    numAttempts2 = Trim(VB.Left(.TextMatrix(j, 1), InStr(1, .TextMatrix(j, 1), "-") - 1))
                                    ' Only the number is compared, not the suffix, and several
                                    ' later matches all write the same negated value.
                                    If numAtual = numAttempts2 Then
                                        vlrNovo = vlratual * -1
                                        .TextMatrix(linhaAtual, 12) = VB6.Format(vlrNovo, "Standard")
                                    End If

                                End If

                            Next

                        End If

                    End If
                Next

            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AnalizaGradeDuplicidadeFaturaCancelada" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Err.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Counts the rows with a non-zero number in column 12: for each one it adds 1 to txtEsDif and
    ''' the value to txtPrDif, and it returns True if at least one was found. Non-numeric text in
    ''' column 12 or in either box counts as 0. After an error, the function ends with the default
    ''' False.
    ''' </summary>
    Private Function AnalizaGradeDiferenca() As Boolean

        Dim linhaAtual As Integer
        Dim assAtual As Double
        Dim aux As Boolean, retorno As Boolean = False

        Try
            With mfgDados
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, " (Análise de Diferença)")
                For linhaAtual = 1 To .Rows - 1
                    aux = True
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Análise de Diferença)")
                    assAtual = CDbl(IIf(IsNumeric(.TextMatrix(linhaAtual, 12)), .TextMatrix(linhaAtual, 12), 0))

                    If .TextMatrix(0, 4) = "Debitado" Then
                        aux = ((VB.Left(.TextMatrix(linhaAtual, 8), 2) = "00") Or (VB.Left(.TextMatrix(linhaAtual, 8), 2) = "31"))
                    End If
                    If aux Then
                        If assAtual <> 0 Then
                            txtEsDif.Text = CInt(IIf(IsNumeric(txtEsDif.Text), txtEsDif.Text, 0)) + 1
                            txtPrDif.Text = CDbl(IIf(IsNumeric(txtPrDif.Text), txtPrDif.Text, 0)) + assAtual
                            retorno = True
                        End If
                    End If

                Next
            End With
            Return retorno
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AnalizaGradeDiferenca" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Err.Clear()
        End Try
    End Function


    ''' <summary>
    ''' Validates the chosen file, then runs the fill and analysis routines that match the service
    ''' type and bank code, warning about dirty lines, missing invoices and value differences.
    ''' </summary>
    Private Sub cmdAnalis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnalis.Click
        Dim Ret As String, Msgerro As String, TotalReg As Integer, TemSujeira As Boolean, AnalGrade As Boolean, AnalGradeDif As Boolean

        Dim ArrecadaoSicoob As String = GetConfig("arrecadacao.automatico.sicoob", Nothing, Nothing, "")
        ' The bank code is the first three characters of the selected combo item. For code 756
        ' with the automatic setting "S", the button only shows the notice, and this check runs
        ' outside the Try.
        If Mid(VB6.GetItemString(cmbBanco, cmbBanco.SelectedIndex), 1, 3) = "756" Then
            If ArrecadaoSicoob = "S" Then
                MsgBox("Arrecadação Banco SICOOB esta no modo Automático.", MsgBoxStyle.Information, "Mensagem do Sistema")
                Exit Sub
            End If
        End If

        Try
            Msgerro = ""
            TemSujeira = False

            If Len(Trim(txtArq.Text)) = 0 Then
                MsgBox("Informe o nome do arquivo.", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtArq.Focus()

            ElseIf chkAjustaDuplicidade.Checked Then
                TotalReg = ValidaArquivo(Ret, Msgerro)
                TemSujeira = EncheGradeBoleto(TotalReg)
                AnalizaGradeDuplicidade_ComDevolucao()

            Else
                If Len(Trim(txtMesAno.Text)) = 0 Then
                    MsgBox("Informe o mês e ano do faturamento para baixar o arquivo.", MsgBoxStyle.Information, "Mensagem do Sistema")
                    txtMesAno.Focus()

                Else
                    TotalReg = ValidaArquivo(Ret, Msgerro)
                    ' A non-empty Ret stops the run, whereas Msgerro is only shown and the
                    ' analysis continues.
                    If Len(Ret) > 0 Then
                        MsgBox(Ret, MsgBoxStyle.Information, "Mensagem do Sistema")
                    Else
                        If Len(Msgerro) > 0 Then
                            MsgBox(Msgerro, MsgBoxStyle.Information, "Mensagem do Sistema")
                        End If

                        ' LigDes(False) and LigDes(True) bracket the fill and analysis steps.
                        LigDes(False)

                        If strTipoServ = "Boleto" Then
                            ' Codes 104 and 341 use their own fill and analysis pair; 756 and any
                            ' other code use EncheGradeBoleto with AnalizaGrade.
                            If Mid(VB6.GetItemString(cmbBanco, cmbBanco.SelectedIndex), 1, 3) = "104" Then

                                TemSujeira = EncheGradeBoletoCaixa(TotalReg)
                                AnalGrade = AnalizaGradeCaixa()

                            ElseIf Mid(VB6.GetItemString(cmbBanco, cmbBanco.SelectedIndex), 1, 3) = "756" Then

                                TemSujeira = EncheGradeBoleto(TotalReg)
                                AnalGrade = AnalizaGrade()

                            ElseIf Mid(VB6.GetItemString(cmbBanco, cmbBanco.SelectedIndex), 1, 3) = "341" Then

                                TemSujeira = EncheGradeBoletoITAU(TotalReg)
                                AnalGrade = AnalizaGradeITAU()

                            Else
                                TemSujeira = EncheGradeBoleto(TotalReg)
                                AnalGrade = AnalizaGrade()
                                'Na movimentação do ( Baixar ) , quando o banco for diferente de ( CAIXA e SICOOB )
                            End If
                        Else
                            TemSujeira = EncheGrade(TotalReg)
                            AnalGrade = AnalizaGrade()
                        End If

                        If TemSujeira = True Then
                            MsgBox("Existe sujeiras no arquivo, favor verificar antes de registrar!", MsgBoxStyle.Critical, "Mensagem do Sistema")
                        End If
                        If AnalGrade = True Then
                            MsgBox("Algumas faturas não foram localizadas, favor verificar antes de registrar!", MsgBoxStyle.Critical, "Mensagem do Sistema")
                        End If

                        ' The difference check runs on every path once the grid is filled.
                        AnalGradeDif = AnalizaGradeDiferenca()
                        If AnalGradeDif = True Then
                            MsgBox("Algumas faturas estão com diferença no valor, favor verificar antes de registrar!", MsgBoxStyle.Critical, "Mensagem do Sistema")
                        End If

                        LigDes(True)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdAnalis_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Err.Clear()
        End Try

    End Sub
End Class
