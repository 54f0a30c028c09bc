' Prints a contract report for the loaded consumer unit and wraps repository calls that insert,
' update or delete consumer, billing-unit, GD-type, monthly-reading and unit entities. Each
' wrapper returns True when the repository call returns without throwing; otherwise it shows the
' error and returns False, so callers can branch on the result. The billing-unit lUpdate does more
' than the other wrappers: after the repository update it works out a class ID and description,
' then writes them and the bank fields into the uc table of the database named by gstrBDCMelreLia.
' A key filter on txtConst limits typing to digits, comma and backspace.
Imports dalmera
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when txtUnidIDU holds a number greater than zero; non-numeric text is treated as
    ''' 0, so nothing happens and no message is shown.
    ''' </summary>
    Private Sub lPrint()
        Dim objReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing

        Dim objDataSet As DataSet
        Dim bytEmpresa As Byte()
        Dim objEmpresa As New entidadeEmpresa
        Dim objrepositorioEmpresa As New repositorioEmpresa
        Dim objUC As New entidadeUCFaturamento
        Dim objrepositorioUC As New repositorioUCFaturamento
        Dim dtbUFatur As DataTable
        Dim drCol As DataColumn
        Dim objEmpresaConfig As Object

        Try
            If CInt(IIf(IsNumeric(txtUnidIDU.Text) = True, txtUnidIDU.Text, 0)) > 0 Then

                objDataSet = New DataSet
                objEmpresaConfig = objrepositorioEmpresa.Select(objEmpresa)
                If objEmpresaConfig.Count <> 0 Then
                    ' When several company records come back, each pass overwrites bytEmpresa, so
                    ' the last record's logo is the one used.
                    For Each obj As entidadeEmpresa In objEmpresaConfig
                        bytEmpresa = obj.LOGOTIPO
                    Next
                End If
                objUC.ID = CInt(IIf(IsNumeric(txtUnidIDU.Text) = True, txtUnidIDU.Text, 0))
                dtbUFatur = objrepositorioUC.Select_15(objUC)
                ' The IMAGE column is added only when rows exist; because DefaultValue is set
                ' before Columns.Add, the rows already in the table take the logo bytes as that
                ' column's value.
                If dtbUFatur.Rows.Count > 0 Then
                    drCol = New DataColumn("IMAGE", GetType(Byte()))
                    drCol.DefaultValue = bytEmpresa
                    dtbUFatur.Columns.Add(drCol)
                End If
                objDataSet.Tables.Add(dtbUFatur)
                ' The report receives a single table, renamed here after it was added to the
                ' DataSet.
                objDataSet.Tables(0).TableName = "REL_CONTRATO_LIGACAO"
                ' An empty result shows a message and leaves before any report object is created,
                ' so there is nothing to close or dispose on that path.
                If objDataSet.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If


                objReportDocument = New rptContratoLigacaoPRITAVEX
                objReportDocument.SetDataSource(objDataSet)
                frmViewRelatorios.rpt = objReportDocument
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Termo de Fornecimento de Energia Elétrica"
                ' ShowDialog blocks until the viewer closes, so the report is closed and disposed
                ' only after the user is done with it.
                frmViewRelatorios.ShowDialog()
                objReportDocument.Close()
                objReportDocument.Dispose()

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' lInsert and lUpdate are overloaded by entity type, and the compiler picks the repository
    ''' from the argument's declared type. All these wrappers show Err.Description in the message.
    ''' </summary>
    Private Function lDelete(ByRef objUCFaturamento As entidadeUCFaturamento) As Boolean

        Dim objRepositorioUCFaturamento As New repositorioUCFaturamento
        Try
            objRepositorioUCFaturamento.Delete_1(objUCFaturamento)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Private Function lUpdate_1(ByRef objUCFaturamento As entidadeUCFaturamento) As Boolean

        Dim objRepositorioUCFaturamento As New repositorioUCFaturamento
        Try
            objRepositorioUCFaturamento.Update_4(objUCFaturamento)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate_1" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Private Function lInsert(ByRef objConsum As entidadeConsum) As Boolean

        Dim objRepositorioConsum As New repositorioConsum
        Try
            objRepositorioConsum.Insert(objConsum)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Private Function lUpdate(ByRef objConsum As entidadeConsum) As Boolean

        Dim objRepositorioConsum As New repositorioConsum
        Try
            objRepositorioConsum.Update_1(objConsum)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Private Function lInsert(ByRef objUCFaturamento As entidadeUCFaturamento) As Boolean

        Dim objRepositorioUCFaturamento As New repositorioUCFaturamento
        Try
            objRepositorioUCFaturamento.Insert(objUCFaturamento)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs two writes in sequence: Update_5 through the repository, then a direct SQL update on
    ''' the uc table matched by unid_id_fatwin. If the second write throws, the first one is not
    ''' undone and the function returns False.
    ''' </summary>
    Private Function lUpdate(ByRef objUCFaturamento As entidadeUCFaturamento) As Boolean

        Dim objEntidadeAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim objRepositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
        Dim strSQL As Object = ""
        Dim IDClasse As Object
        Dim strDescClasse As Object
        Dim objBL_UC As New repositorioUCFaturamento
        Try

            objBL_UC.Update_5(objUCFaturamento)

            ' Group B maps the first character of CLAS, read as a number. For example, CLAS "412"
            ' gives 4, so ID 7 (commercial), and "0xx" through "3xx" fall into Case Is < 4, giving
            ' ID 6. A first character of 9 falls to Case Else, giving ID 1 (residential). A
            ' non-numeric first character makes CLng throw, which goes to the Catch.
            If objUCFaturamento.GRUPO = "B" Then
                Select Case CLng(Strings.Left(objUCFaturamento.CLAS, 1))
                    Case Is < 4
                        IDClasse = 6
                        strDescClasse = "B3 - INDUSTRIAL / B3 - Industrial"

                    Case 4
                        IDClasse = 7
                        strDescClasse = "B3 - COMERCIAL / B3 - Comercial"

                    Case 5
                        IDClasse = 16
                        strDescClasse = "B2 - Rural"

                    Case 6

                        ' Inside Case 6 the two-character prefix is compared with 61 to 64, so
                        ' "6401" gives ID 26. A prefix such as 65 matches none of the branches and
                        ' leaves IDClasse and strDescClasse unassigned.
                        If Strings.Left(objUCFaturamento.CLAS, 2) = 61 Then

                            IDClasse = 25
                            strDescClasse = "B3 - PODER PÚBLICO / B3 - Poder público municipal"

                        ElseIf Strings.Left(objUCFaturamento.CLAS, 2) = 62 Then
                            IDClasse = 24
                            strDescClasse = "B3 - PODER PÚBLICO / B3 - Poder público estadual ou distrital"

                        ElseIf Strings.Left(objUCFaturamento.CLAS, 2) = 63 Then
                            IDClasse = 23
                            strDescClasse = "B3 - PODER PÚBLICO / B3 - Poder público federal"

                        ElseIf Strings.Left(objUCFaturamento.CLAS, 2) = 64 Then
                            IDClasse = 26
                            strDescClasse = "B4 - ILUMINAÇÃO PÚBLICA / B4 - Iluminação publica"

                        End If

                    Case 7
                        IDClasse = 28
                        strDescClasse = "B3 - SERVIÇO PÚBLICO / B4 - Água, esgoto e saneamento"

                    Case 8
                        IDClasse = 29
                        strDescClasse = "B3 - CONSUMO PRÓPRIO / B4 - Consumo próprio"

                    Case Else
                        IDClasse = 1
                        strDescClasse = "B1 - RESIDENCIAL / B1a - Residencial"

                End Select
            Else
                ' Group A is chosen by the full tariff code in TA rather than by the class; a code
                ' not listed here leaves IDClasse and strDescClasse unassigned.
                Select Case objUCFaturamento.TA

                    Case "01A400"
                        IDClasse = 30
                        strDescClasse = "A4 - CONVENCIONAL / A4 - Convencional"
                    Case "01AS00"
                        IDClasse = 31
                        strDescClasse = "A4 - CONVENCIONAL / AS - Suprimento"
                    Case "01AA00"
                        IDClasse = 32
                        strDescClasse = "A4 - HORO SAZONAL / AA - Azul"
                    Case "01AV00"
                        IDClasse = 33
                        strDescClasse = "A4 - HORO SAZONAL / AV - Verde"
                    Case "01AL00"
                        IDClasse = 34
                        strDescClasse = "A4 - HORO SAZONAL / AL - Livre"
                    Case "01AP00"
                        IDClasse = 35
                        strDescClasse = "A4 - HORO SAZONAL / AL - Auto produtor"
                    Case "01AX00"
                        IDClasse = 36
                        strDescClasse = "A4 - HORO SAZONAL / AX - Suprimento"

                End Select

            End If

            ' String values pass through SetStringMySql before quoting. alta_tensao is written as
            ' 0 only for "N" and as 1 for any other value. isento_taxa_correio and the unit ID are
            ' inserted without quotes.
            strSQL = ""
            strSQL = strSQL & "UPDATE `" & gstrBDCMelreLia & "`.`uc` "
            strSQL = strSQL & "   SET `rota` = '" & SetStringMySql(objUCFaturamento.ROTA) & "', "
            strSQL = strSQL & "       `sequencia` = '" & SetStringMySql(objUCFaturamento.SEQUENCIA) & "', "
            strSQL = strSQL & "       `alta_tensao` = '" & IIf(objUCFaturamento.ALTA_TENSAO = "N", 0, 1) & "', "
            strSQL = strSQL & "       `id_classe` = '" & SetStringMySql(IDClasse) & "', "
            strSQL = strSQL & "       `descricao_classe` = '" & SetStringMySql(strDescClasse) & "', "
            ' id_banco and descricao_banco come from subqueries that match the banco table's
            ' id_fatwin against the unit's BANCO value.
            strSQL = strSQL & "       `id_banco` = (SELECT `id` FROM `" & gstrBDCMelreLia & "`.`banco` WHERE `id_fatwin` = '" & SetStringMySql(objUCFaturamento.BANCO) & "'), "
            strSQL = strSQL & "       `descricao_banco` = (SELECT `descricao` FROM `" & gstrBDCMelreLia & "`.`banco` WHERE `id_fatwin` = '" & SetStringMySql(objUCFaturamento.BANCO) & "'), "
            strSQL = strSQL & "       `isento_taxa_correio` = " & objUCFaturamento.ISENTO_TAXA_CORREIO & " "
            strSQL = strSQL & " WHERE `unid_id_fatwin` = " & objUCFaturamento.ID & " "

            objEntidadeAtualizaBancoDados.QUERY_NAME = strSQL
            objRepositorioAtualizaBancoDados.Execute(objEntidadeAtualizaBancoDados)

            Return True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Insert_Update lets one call handle both a new and an existing GD-type record. The error
    ''' message names the routine as lUpdate.
    ''' </summary>
    Private Function lUpdateGDTipo(ByRef objentidadeGDTipo As entidadeGDTipo) As Boolean

        Dim objRepositorioGDTipo As New repositorioGDTipo
        Try
            objRepositorioGDTipo.Insert_Update(objentidadeGDTipo)
            Return True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Private Function lUpdate(ByRef objLeitmensal As entidadeLeitmensal) As Boolean
        Dim objReposLeitmensal As New repositorioLeitmensal

        Try
            objReposLeitmensal.Update(objLeitmensal)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lUpdate(ByRef objUC As entidadeUC) As Boolean
        Dim objBL_UCNoBilling As New repositorioUC
        Try
            objBL_UCNoBilling.Update(objUC)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Accepts only comma (44), backspace (8) and the digits 0–9 (48–57). For example, a period
    ''' (46) fails both tests, is set to 0 and is marked Handled, so it never reaches the text box.
    ''' </summary>
    Private Sub txtConst_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConst.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii <> 44 And KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            ' The possibly zeroed character is written back to KeyChar before Handled is set.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtConst_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConst.TextChanged

    End Sub


End Class
