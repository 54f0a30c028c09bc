' Handles the events of a report form. Each of nine category checkboxes turns a matching limit
' text box on or off, and the print button builds and prints a landscape report. The print path
' reads the status checkboxes into a letter code and computes one limit per category. It then
' empties two fixed auxiliary tables, plus the table named by the form field istrTabela and its
' "_itens" companion. Finally it calls the report routines in a fixed order: layout, table fill,
' detail, then grand total. The form fields istrTabela, istrNmCabec, bValida and the istr* layout
' fields are shared with the rest of the class, as are the database executor objects.
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.ENTIDADE


Imports dalmera.BLL.Repositorio

Imports dalmera.BLL
Imports CrystalDecisions.CrystalReports.Engine

Partial Friend Class frmRelNovoPDD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The limit box is editable only when this checkbox is itself enabled and checked, because
    ''' CheckState 1 is Checked and an indeterminate state leaves the box disabled. Its background
    ''' switches between the system Window and Control colors through an OLE color round trip, so a
    ''' disabled box looks greyed. The eight handlers below repeat this rule for their own checkbox
    ''' and limit box.
    ''' </summary>
    Private Sub chkComercial_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkComercial.CheckStateChanged
        Try
            With txtLimiteComercial
                .Enabled = (chkComercial.Enabled = True) And (chkComercial.CheckState = 1)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                ' Focus moves only when the box becomes editable, so unchecking leaves focus where
                ' it was.
                If .Enabled Then .Focus()
            End With
            Exit Sub
        Catch ex As Exception
            ' Err.Description is filled from the caught exception, so the message shows that error
            ' plus the routine name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: chkComercial_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same enable, color and focus rule, applied to the own-consumption limit box.
    ''' </summary>
    Private Sub chkConsumoProprio_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkConsumoProprio.CheckStateChanged
        Try
            With txtLimiteConsumoProprio
                .Enabled = (chkConsumoProprio.Enabled = True) And (chkConsumoProprio.CheckState = 1)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: chkConsumoProprio_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule for the public lighting limit box.
    ''' </summary>
    Private Sub chkIluminacaoPublica_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIluminacaoPublica.CheckStateChanged
        Try
            With txtLimiteIluminacaoPublica
                .Enabled = (chkIluminacaoPublica.Enabled = True) And (chkIluminacaoPublica.CheckState = 1)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: chkIluminacaoPublica_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule for the industrial limit box.
    ''' </summary>
    Private Sub chkIndustrial_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIndustrial.CheckStateChanged
        Try
            With txtLimiteIndustrial
                .Enabled = (chkIndustrial.Enabled = True) And (chkIndustrial.CheckState = 1)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: chkIndustrial_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same rule for the public authority limit box.
    ''' </summary>
    Private Sub chkPoderPublico_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPoderPublico.CheckStateChanged
        Try
            With txtLimitePoderPublico
                .Enabled = (chkPoderPublico.Enabled = True) And (chkPoderPublico.CheckState = 1)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: chkPoderPublico_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same rule for the residential limit box.
    ''' </summary>
    Private Sub chkResidencial_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkResidencial.CheckStateChanged
        Try
            With txtLimiteResidencial
                .Enabled = (chkResidencial.Enabled = True) And (chkResidencial.CheckState = 1)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: chkResidencial_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same rule for the low-income residential limit box.
    ''' </summary>
    Private Sub chkResidencialBxRenda_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkResidencialBxRenda.CheckStateChanged
        Try
            With txtLimiteResidencialBxRenda
                .Enabled = (chkResidencialBxRenda.Enabled = True) And (chkResidencialBxRenda.CheckState = 1)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: chkResidencialBxRenda_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same rule for the rural limit box.
    ''' </summary>
    Private Sub chkRural_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRural.CheckStateChanged
        Try
            With txtLimiteRural
                .Enabled = (chkRural.Enabled = True) And (chkRural.CheckState = 1)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: chkRural_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same rule for the public service limit box.
    ''' </summary>
    Private Sub chkServicoPublico_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkServicoPublico.CheckStateChanged
        Try
            With txtLimiteServicoPublico
                .Enabled = (chkServicoPublico.Enabled = True) And (chkServicoPublico.CheckState = 1)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: chkServicoPublico_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Builds the report parameters from the form, clears the work tables, then drives the report
    ''' routines in sequence. The routines run while the wait cursor shows and the controls are
    ''' switched off by LigDes(False).
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try

            Dim nLimiteResidencial As Double
            Dim nLimiteResidencialBxRenda As Double
            Dim nLimiteRural As Double
            Dim nLimiteIndustrial As Double
            Dim nLimiteComercial As Double
            Dim nLimitePoderPublico As Double
            Dim nLimiteIluminacaoPublica As Double
            Dim nLimiteServicoPublico As Double
            Dim nLimiteConsumoProprio As Double
            Dim dDataInicial As Date
            Dim dDataFinal As Date

            Dim istrStatus As String
            Dim strsql As String

            ' Builds a status code with one letter per checked status box, in the fixed order L,
            ' D, C, I. For example, checking Ligados and Cortados gives "LC", and checking none
            ' passes an empty string on.
            istrStatus = ""
            If chkLigados.CheckState = 1 Then istrStatus = istrStatus & "L"
            If chkDesligados.CheckState = 1 Then istrStatus = istrStatus & "D"
            If chkCortados.CheckState = 1 Then istrStatus = istrStatus & "C"
            If chkDesativados.CheckState = 1 Then istrStatus = istrStatus & "I"
            ' Non-numeric tolerance text counts as 0. IIf evaluates both branches, but the raw
            ' text is only converted to Double on assignment, after the IsNumeric test has picked
            ' a branch.
            Dim nLimiteTol As Double = IIf(IsNumeric(txtResTol.Text), txtResTol.Text, 0)
            ' Each category limit is its typed value plus the tolerance when checked, and -1 when
            ' unchecked. For example, "150" with tolerance "10" gives 160. A checked but blank box
            ' gives 0 + 10 = 10. Unchecked gives -1 whatever the text holds.
            nLimiteResidencial = IIf(chkResidencial.CheckState = 1, IIf(IsNumeric(txtLimiteResidencial.Text), txtLimiteResidencial.Text, 0) + nLimiteTol, -1)
            nLimiteResidencialBxRenda = IIf(chkResidencialBxRenda.CheckState = 1, IIf(IsNumeric(txtLimiteResidencialBxRenda.Text), txtLimiteResidencialBxRenda.Text, 0) + nLimiteTol, -1)
            nLimiteRural = IIf(chkRural.CheckState = 1, IIf(IsNumeric(txtLimiteRural.Text), txtLimiteRural.Text, 0) + nLimiteTol, -1)
            nLimiteIndustrial = IIf(chkIndustrial.CheckState = 1, IIf(IsNumeric(txtLimiteIndustrial.Text), txtLimiteIndustrial.Text, 0) + nLimiteTol, -1)
            nLimiteComercial = IIf(chkComercial.CheckState = 1, IIf(IsNumeric(txtLimiteComercial.Text), txtLimiteComercial.Text, 0) + nLimiteTol, -1)
            nLimitePoderPublico = IIf(chkPoderPublico.CheckState = 1, IIf(IsNumeric(txtLimitePoderPublico.Text), txtLimitePoderPublico.Text, 0) + nLimiteTol, -1)
            nLimiteIluminacaoPublica = IIf(chkIluminacaoPublica.CheckState = 1, IIf(IsNumeric(txtLimiteIluminacaoPublica.Text), txtLimiteIluminacaoPublica.Text, 0) + nLimiteTol, -1)
            nLimiteServicoPublico = IIf(chkServicoPublico.CheckState = 1, IIf(IsNumeric(txtLimiteServicoPublico.Text), txtLimiteServicoPublico.Text, 0) + nLimiteTol, -1)
            nLimiteConsumoProprio = IIf(chkConsumoProprio.CheckState = 1, IIf(IsNumeric(txtLimiteConsumoProprio.Text), txtLimiteConsumoProprio.Text, 0) + nLimiteTol, -1)


            strsql = ""
            ' The same objExecAtualizaBancoDados object is reused for every statement: QUERY_NAME
            ' is overwritten, then Execute runs it.
            strsql = "DELETE FROM AUX_PDD_SINTETICO"
            objExecAtualizaBancoDados.QUERY_NAME = strsql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strsql = ""
            strsql = "DELETE FROM AUX_PDD_SINTETICO_ITENS"
            objExecAtualizaBancoDados.QUERY_NAME = strsql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strsql = ""
            ' The table name comes from the form field istrTabela and is concatenated straight
            ' into the statement. Its rows and those of the "_itens" companion are deleted before
            ' the report routines receive that same name.
            strsql = "DELETE FROM " & istrTabela
            objExecAtualizaBancoDados.QUERY_NAME = strsql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strsql = ""
            strsql = "DELETE FROM " & istrTabela & "_itens"
            objExecAtualizaBancoDados.QUERY_NAME = strsql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)




            ' Builds the first day of the base month as the text "01/MM/yyyy" and parses it with
            ' CDate. Reading it as day first depends on the current culture, so a base in March
            ' gives "01/03/<year>".
            dDataInicial = CDate("01/" & Format(dtpBase.Value, "MM/yyyy"))
            ' The last day comes from UltimoDiaMes for the base month and year, joined to
            ' "/MM/yyyy". The string is converted to Date implicitly on assignment.
            dDataFinal = UltimoDiaMes(Month(dtpBase.Value), Year(dtpBase.Value)) & "/" & Format(dtpBase.Value, "MM/yyyy")



            ' Header text for the grand total, set in the form field before the report routines
            ' run.
            istrNmCabec = "Total Geral"

            ' The wait cursor and LigDes(False) cover the long database work. The cursor is reset
            ' on both the success path and the Catch path.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Call LigDes(False)
            'CONFIGURACAO DO RELATORIO PADRAO
            Call RelatorioPaisagemPadraoColunas(istrTamCol, istrCabec, istrTemp, istrBranco, istrNomClass, istrCondicao, 0, Nothing, Nothing, Nothing)

            'VAI MONTAR O RESULTADO
            lblInfo.Text = " Localizando as faturas do período informado..."
            ' Refresh repaints the label at once, since the work below runs on the UI thread
            ' without yielding.
            lblInfo.Refresh()

            ' dtpBase.Value is passed as both the start and the end argument, together with the
            ' nine limits (-1 for unchecked categories) and the status code.
            Call RelatorioPaisagemMontaTabela(0, istrTabela, ProgressBar, lblInfo, lblPerc, dtpBase.Value, dtpBase.Value, True, nLimiteResidencial, nLimiteResidencialBxRenda, nLimiteRural, nLimiteIndustrial, nLimiteComercial, nLimitePoderPublico, nLimiteIluminacaoPublica, nLimiteServicoPublico, nLimiteConsumoProprio, istrStatus, 0)

            ' Prints the detail section from the "_itens" companion table emptied above.
            Call ImprimeDetalhamentosPaisagem2(istrTabela & "_itens", 0, 3, 0, "", "", 0, "", 0, 999999999, "", "")   'detalhamento

            ' The grand total and the call to LigDes(True) run only when bValida is True. bValida
            ' is a form field that is not set in this method. When an exception is caught,
            ' the Catch block restores the cursor and calls LigDes(True).
            If bValida Then
                'MONTA O RELATORIO 
                lblInfo.Text = " Montando Relatório..."
                lblInfo.Refresh()
                'MONTAR OS TOTAIS
                lblInfo.Text = " Imprimindo total geral "
                lblInfo.Refresh()
                ' The grand total is printed only after the detail section, as the last report
                ' step.
                Call ImprimeTotalGeral()
                'FIM
                lblInfo.Text = " Pronto!"
                lblInfo.Refresh()
                Call LigDes(True)

            End If


            ' On the success path the cursor is reset whether or not bValida was True.
            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            ' Any exception from the deletes or the report routines lands here. The controls are
            ' switched back on before the message appears, so the form stays usable.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Call LigDes(True)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
