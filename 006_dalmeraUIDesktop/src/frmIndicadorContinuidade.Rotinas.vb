' Exports one month's surcharge records either to a semicolon-separated file or to a report shown
' in the report viewer, and holds thin wrappers that pass indicator, surcharge, unit and billing
' entities to their repositories. lPrint reads the export mode from vstrNmArqPrint and the
' reference from txtMesAnoInd. Once it has disabled the form's controls with LigDes(False), every
' path out of it, the error handler included, turns them back on with LigDes(True). Each wrapper
' turns a repository exception into an error message box and a False return, so callers test the
' Boolean instead of catching. lDeleteSobreTaxas builds on lDelete to clear several codes for one
' account in a single call.
Imports dalmera.Util
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

#Region "Rotinas"

    ''' <summary>
    ''' Wraps Me.Close so that an exception raised while closing, such as one from a closing event
    ''' handler, is shown in a message box instead of propagating to the caller.
    ''' </summary>
    Private Sub lClose()
        Try
            Me.Close()
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the surcharges of the reference typed in txtMesAnoInd. The string in vstrNmArqPrint
    ''' chooses CSV ("EXCEL") or report ("CRYSTAL"), and any other value makes the routine do
    ''' nothing.
    ''' </summary>
    Private Sub lPrint()
        Dim vstrLinha As String
        ' Stays 0 until FreeFile hands out a file number, which is always at least 1, so the error
        ' handler can tell whether a file was opened.
        Dim vintArq As Short
        Dim objDataTable As DataTable
        Dim objDataSet As DataSet
        Dim vbytLogotipoEmpresa() As Byte
        Dim objCrystal As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim objResult As Object
        Dim objInfo As New entidadeSobreTaxa
        Dim objImpResult As New repositorioSobreTaxa
        Dim objEmp As New entidadeEmpresa
        Dim objImpResultEmp As New repositorioEmpresa

        Try
            ' Without a target path no controls are disabled and nothing is read. The message only
            ' suggests a file name stamped with the current time as yyyyMMddHHmmss.
            If vstrNmArqPrint = "EXCEL" Then
                If Trim(txtArqCsv.Text) = "" Then
                    MessageBox.Show("Você deve selecionar um local para gravar o arquivo!" & vbCrLf & "Ex: C:\ResIndCon_" & Date.Now.ToString("yyyyMMddHHmmss", System.Globalization.CultureInfo.InvariantCulture) & ".CSV", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    LigDes(False)
                    objInfo.REFERENCIA = txtMesAnoInd.Text
                    objResult = objImpResult.Select(objInfo)

                    ' When the reference has no records, nothing is written and no message is
                    ' shown; the controls are simply re-enabled below.
                    If objResult.Count > 0 Then
                        If Trim(Me.txtArqCsv.Text) <> String.Empty Then
                            '////////////////////////////
                            'CRIANDO CABEÇALHO
                            '////////////////////////////
                            'OBTENDO O NÚMERO DE ARQUIVO
                            vintArq = FreeFile()
                            'NOME DO ARQUIVO A SER GRAVADO
                            FileOpen(vintArq, txtArqCsv.Text, OpenMode.Output)
                            'CABEÇALHO 1
                            PrintLine(vintArq, "Identificador;Nome;Descrição;Valor")
                            ' Each line is zona.livro.conta, name, code description and value,
                            ' separated by semicolons and ending in one. DBNull parts become empty
                            ' text, and missing ids become 0 for BuscaNomeUC. Values get two
                            ' decimals and digit grouping, so 1234.5 becomes 1,234.50 under a
                            ' culture that groups with commas.
                            For Each objSOB As entidadeSobreTaxa In objResult
                                vstrLinha = String.Empty
                                vstrLinha = vstrLinha & Trim(IIf(IsDBNull(objSOB.ZONA), "", objSOB.ZONA)) & "." & Trim(IIf(IsDBNull(objSOB.LIVRO), "", objSOB.LIVRO)) & "." & Trim(IIf(IsDBNull(objSOB.CONTA), "", objSOB.CONTA)) & ";" & BuscaNomeUC(Convert.ToInt32(IIf(IsDBNull(objSOB.CONS_ID), "0", objSOB.CONS_ID)), Convert.ToInt32(IIf(IsDBNull(objSOB.UNID_ID), "0", objSOB.UNID_ID)), Trim(IIf(IsDBNull(objSOB.ZONA), "", objSOB.ZONA)), Trim(IIf(IsDBNull(objSOB.LIVRO), "", objSOB.LIVRO)), Trim(IIf(IsDBNull(objSOB.CONTA), "", objSOB.CONTA))) & ";" & BuscaDescricaoCodido(Trim(IIf(IsDBNull(objSOB.CODIGO), "", objSOB.CODIGO))) & ";" & Format(Convert.ToDouble(IIf(IsDBNull(objSOB.VALOR), 0, objSOB.VALOR)), "#,##0.00") & ";"
                                PrintLine(vintArq, vstrLinha)
                            Next
                            ' The file is closed only after the last line is written. If a line
                            ' throws first, the catch block closes the file through vintArq.
                            FileClose(vintArq)
                            MessageBox.Show("Arquivo gerado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If

                    LigDes(True)
                End If

            ElseIf vstrNmArqPrint = "CRYSTAL" Then
                LigDes(False)

                ' Every company record is read, but the loop keeps only the last one's logo. With
                ' no company the logo stays Nothing and the rows carry no image.
                objResult = objImpResultEmp.Select(objEmp)

                If objResult.Count <> 0 Then
                    For Each objEmpresa As entidadeEmpresa In objResult
                        vbytLogotipoEmpresa = objEmpresa.LOGOTIPO
                    Next
                End If

                objInfo.REFERENCIA = txtMesAnoInd.Text
                objResult = objImpResult.Select(objInfo)

                If objResult.Count > 0 Then

                    ' Every row carries the same month-year text and the same logo bytes, so the
                    ' report can take them from any row.
                    objDataTable = New DataTable
                    With objDataTable
                        .Columns.Add("ZONA_LIVRO_CONTA", GetType(String))
                        .Columns.Add("DESCRICAO", GetType(String))
                        .Columns.Add("VALOR", GetType(String))
                        .Columns.Add("MES_ANO", GetType(String))
                        .Columns.Add("IMAGE", GetType(Byte()))
                    End With
                    For Each objSOB As entidadeSobreTaxa In objResult
                        objDataTable.Rows.Add(Trim(IIf(IsDBNull(objSOB.ZONA), "", objSOB.ZONA)) & "." & Trim(IIf(IsDBNull(objSOB.LIVRO), "", objSOB.LIVRO)) & "." & Trim(IIf(IsDBNull(objSOB.CONTA), "", objSOB.CONTA)), BuscaDescricaoCodido(Trim(IIf(IsDBNull(objSOB.CODIGO), "", objSOB.CODIGO))), Format(Convert.ToDouble(IIf(IsDBNull(objSOB.VALOR), 0, objSOB.VALOR)), "#,##0.00"), Me.txtMesAnoInd.Text, vbytLogotipoEmpresa)
                    Next
                End If

                ' When the reference has no records the table was never created. An empty one is
                ' made here so the dataset can still be built and the row check below can report
                ' the empty result.
                If objDataTable Is Nothing Then objDataTable = New DataTable

                objDataSet = New DataSet
                objDataSet.Tables.Add(objDataTable)
                ' The report receives its data through this single table under this name.
                objDataSet.Tables(0).TableName = "REL_INDICADOR_CONTINUIDADE"

                If objDataSet.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    LigDes(True)
                    Exit Sub
                End If


                ' ShowDialog blocks until the viewer closes, so the controls stay disabled while
                ' the report is viewed and are re-enabled only afterwards.
                objCrystal = New rptIndicadorContinuidade
                objCrystal.SetDataSource(objDataSet)
                frmViewRelatorios.rpt = objCrystal
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Indicador de Continuidade"
                frmViewRelatorios.ShowDialog()

                LigDes(True)
            End If
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Closes the CSV only when a file number was taken, so a partly written file is
            ' released before the controls come back.
            If vintArq <> 0 Then FileClose(vintArq)
            LigDes(True)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the billing entity ByRef to the repository's Update_2. Like every wrapper below, it
    ''' turns any exception into an error box naming the routine and returns False, so callers never
    ''' need their own Try.
    ''' </summary>
    Private Function lUpdate(ByRef objUCFaturamento As entidadeUCFaturamento) As Boolean
        Dim objResult As New repositorioUCFaturamento
        Try
            objResult.Update_2(objUCFaturamento)
            Return True
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for the unit entity through repositorioUC. All lUpdate overloads put the same
    ''' routine name in the message, so the box does not show which overload failed.
    ''' </summary>
    Private Function lUpdate(ByRef objUC As entidadeUC) As Boolean
        Dim objResult As New repositorioUC
        Try
            objResult.Update(objUC)
            Return True
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#Region "Indicador"
    ''' <summary>
    ''' In the indicator wrappers, lInsert/lInsert_1 and lDelete/lDelete_1 each call the repository
    ''' method of the same name, so the suffix picks which repository operation runs.
    ''' </summary>
    Private Function lInsert(ByRef objIndicador As entidadeIndicador) As Boolean
        Dim objResult As New repositorioIndicador
        Try
            objResult.Insert(objIndicador)
            Return True
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lInsert_1(ByRef objIndicador As entidadeIndicador) As Boolean
        Dim objResult As New repositorioIndicador
        Try
            objResult.Insert_1(objIndicador)
            Return True
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert_1" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lUpdate(ByRef objIndicador As entidadeIndicador) As Boolean
        Dim objResult As New repositorioIndicador
        Try
            objResult.Update(objIndicador)
            Return True
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lDelete(ByRef objIndicador As entidadeIndicador) As Boolean
        Dim objResult As New repositorioIndicador
        Try
            objResult.Delete(objIndicador)
            Return True
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lDelete_1(ByRef objIndicador As entidadeIndicador) As Boolean
        Dim objResult As New repositorioIndicador
        Try
            objResult.Delete_1(objIndicador)
            Return True
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete_1" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Surcharge overloads of lInsert and lDelete. The compiler picks them over the indicator ones
    ''' by the entity type of the argument.
    ''' </summary>
    Private Function lInsert(ByRef objSobreTaxa As entidadeSobreTaxa) As Boolean
        Dim objResult As New repositorioSobreTaxa
        Try
            objResult.Insert(objSobreTaxa)
            Return True
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lDelete(ByRef objSobreTaxa As entidadeSobreTaxa) As Boolean
        Dim objResult As New repositorioSobreTaxa
        Try
            objResult.Delete(objSobreTaxa)
            Return True
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes the account's surcharge of each code for the reference, so a rerun leaves none an
    ''' earlier run wrote under either code. Stops at the first delete that fails, tells the user
    ''' and returns False.
    ''' </summary>
    Private Function lDeleteSobreTaxas(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrReferencia As String, ByVal ParamArray astrCodigos() As String) As Boolean
        ' One entity is reused for every code and only CODIGO changes between deletes, so the
        ' account and reference stay fixed for the whole call.
        Dim objSobreTaxa As New entidadeSobreTaxa With {.ZONA = astrZona, .LIVRO = astrLivro, .CONTA = astrConta, .REFERENCIA = astrReferencia}
        ' An empty code list deletes nothing and returns True.
        For Each strCodigo As String In astrCodigos
            objSobreTaxa.CODIGO = strCodigo
            ' When a delete fails, lDelete has already shown its error, so the user sees that box
            ' and then this one. Deletes already done for earlier codes in the list are not
            ' undone.
            If Not lDelete(objSobreTaxa) Then
                MessageBox.Show("Sobre Taxa não pode ser excluido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Next
        Return True
    End Function
#End Region

End Class
