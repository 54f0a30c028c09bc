' Lets the user pick a date range and shows a report of the invoices cancelled in it. The Emit
' button sets the print mode, then calls lPrint. lPrint reads the company logo, loads invoices
' flagged "C" between the two dates, and works out two item totals and a connection type for each
' one. It copies the results into a single DataTable and passes that to a report shown modally in
' frmViewRelatorios. Every event handler catches its own exceptions and shows a generic error box.
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.fact_sefaz
Imports CrystalDecisions.Shared
Imports System.Data
Imports dalmera.Util

Public Class frmRelFaturasCanceladas
    Private vstrNmArq As String
    ''' <summary>
    ''' Print mode read by lPrint, which does nothing unless this holds "CRYSTAL"; only
    ''' cmdEmitir_Click sets it.
    ''' </summary>
    Private vstrNmArqPrint As String

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Try
            ' Errors from closing the form are swallowed inside lClose, so this Catch is reached
            ' only by exceptions that lClose itself does not catch.
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdEmitir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmitir.Click
        Try
            ' Must be set before lPrint, which checks it first.
            vstrNmArqPrint = "CRYSTAL"
            lPrint()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClose()
        Try
            ' Any exception from Close is dropped silently.
            Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the cancelled-invoice table and shows it in the viewer. Any exception ends here with
    ''' a generic error message, so callers never see it.
    ''' </summary>
    Private Sub lPrint()
        Try
            Dim MyReport As New ReportDocument
            Dim clnEmpresa As Object
            Dim objEmpresaEnt As New entidadeEmpresa
            Dim objEmpresaRep As New BLL.Repositorio.repositorioEmpresa
            Dim vnomeCli As String = ""
            Dim vnumeroNf As Double
            Dim vvlrAuxAc2 As Double
            Dim vvlrAuxAc1 As Double
            Dim vvlrTotAc1 As Double
            Dim vvlrTotAc2 As Double
            Dim vstTipoLigacao As String
            Dim vlogotipo() As Byte
            Dim dt As DataTable

            If vstrNmArqPrint = "CRYSTAL" Then
                ' If several companies come back, the loop keeps the logo of the last one. With
                ' none, vlogotipo stays Nothing and the IMAGE column gets no image.
                clnEmpresa = objEmpresaRep.Select(objEmpresaEnt)
                If clnEmpresa.Count <> 0 Then
                    For Each objEmpresa As entidadeEmpresa In clnEmpresa
                        vlogotipo = objEmpresa.LOGOTIPO
                    Next
                End If

                Dim objnffat As New entidadeNf
                Dim repositorioNf As New BLL.Repositorio.repositorioNf
                ' The invoice query uses status "C" and both dates as yyyy-MM-dd strings. The
                ' report rows show the same dates as dd/MM/yyyy. The company collection variable
                ' is reused to hold the invoices.
                objnffat.FLGST = "C"
                objnffat.DATAINICIAL = Format(dtpDataInicial.Value, "yyyy-MM-dd")
                objnffat.DATAFINAL = Format(dtpDataFinal.Value, "yyyy-MM-dd")
                clnEmpresa = repositorioNf.SelectOthersTables(objnffat)

                If clnEmpresa.Count > 0 Then
                    ' dt is created only when invoices exist. The column order must match the
                    ' positional values passed to dt.Rows.Add below.
                    dt = New DataTable
                    dt.Columns.Add("NOME", GetType(System.String))
                    dt.Columns.Add("NUMERO_NF", GetType(System.String))
                    dt.Columns.Add("MES_ANO", GetType(System.String))
                    dt.Columns.Add("COD_CLAS", GetType(System.String))
                    dt.Columns.Add("DATA_ST", GetType(System.String))
                    dt.Columns.Add("MOTIVO_CANC", GetType(System.String))
                    dt.Columns.Add("CODIGO_TA", GetType(System.String))
                    dt.Columns.Add("ITENS_SERVICOS", GetType(System.String))
                    dt.Columns.Add("VALOR_TOTAL", GetType(System.String))
                    dt.Columns.Add("DATAINICIAL", GetType(System.String))
                    dt.Columns.Add("DATAFINAL", GetType(System.String))
                    dt.Columns.Add("ICMS", GetType(System.String))
                    dt.Columns.Add("KWH", GetType(System.String))
                    dt.Columns.Add("IMAGE", GetType(Byte()))
                    dt.Columns.Add("ZONA", GetType(System.String))
                    dt.Columns.Add("LIVRO", GetType(System.String))
                    dt.Columns.Add("CONTA", GetType(System.String))

                    For Each objnffat1 As entidadeNf In clnEmpresa
                        vvlrTotAc1 = 0
                        ' The first letter of TA picks which item codes are summed into the KWH
                        ' value. "A4" uses one code, other "A" groups add two codes, and "B" uses
                        ' one code. Any other letter leaves 0. An empty TA makes Substring throw,
                        ' which ends the whole report in the outer Catch.
                        If objnffat1.TA.Substring(0, 1) = "A" Then
                            If objnffat1.TA = "A4" Then
                                vvlrTotAc1 = BuscaVlrItem(objnffat1.ITENSSERV, "0302010009")
                            Else
                                vvlrTotAc1 = BuscaVlrItem(objnffat1.ITENSSERV, "0302010010") + BuscaVlrItem(objnffat1.ITENSSERV, "0302010011")
                            End If
                        ElseIf objnffat1.TA.Substring(0, 1) = "B" Then
                            vvlrTotAc1 = BuscaVlrItem(objnffat1.ITENSSERV, "030201009")
                        End If

                        ' Summed into the ICMS column for every invoice, whatever its TA.
                        vvlrTotAc2 = BuscaVlrItem(objnffat1.ITENSSERV, "0302030009") + BuscaVlrItem(objnffat1.ITENSSERV, "0302030010")

                        vnumeroNf = vnumeroNf + objnffat1.VALORTOT
                        vvlrAuxAc1 = vvlrAuxAc1 + vvlrTotAc1
                        vvlrAuxAc2 = vvlrAuxAc2 + vvlrTotAc2
                        ' The first character is turned into a number before any test, so "3" + 0
                        ' gives 3 (Industrial) and "6" + 0 gives 6. A non-digit first character
                        ' makes CInt throw, and the outer Catch ends the report with an error message.
                        If CInt(objnffat1.CODCLAS.Substring(0, 1).Trim + 0) < 4 Then
                            vstTipoLigacao = "Industrial"
                        ElseIf objnffat1.CODCLAS.Substring(0, 1).Trim = "4" Then
                            vstTipoLigacao = "Comercial"
                        ElseIf objnffat1.CODCLAS.Substring(0, 1).Trim = "5" Then
                            vstTipoLigacao = "Rural"
                        ElseIf objnffat1.CODCLAS.Substring(0, 2).Trim = "61" Then
                            vstTipoLigacao = "P.P.Municipal"
                        ElseIf objnffat1.CODCLAS.Substring(0, 2).Trim = "62" Then
                            vstTipoLigacao = "P.P.Estadual"
                        ElseIf objnffat1.CODCLAS.Substring(0, 2).Trim = "63" Then
                            vstTipoLigacao = "P.P.Federal"
                        ElseIf objnffat1.CODCLAS.Substring(0, 2).Trim = "64" Then
                            vstTipoLigacao = "Ilum.Pública"
                        ElseIf objnffat1.CODCLAS.Substring(0, 1).Trim = "7" Then
                            vstTipoLigacao = "Serv.Público"
                        ElseIf objnffat1.CODCLAS.Substring(0, 1).Trim = "8" Then
                            vstTipoLigacao = "Cons.Próprio"
                        ElseIf objnffat1.CODCLAS.Substring(0, 1).Trim = "9" Then
                            ' For class 9, only the last character decides. "912" gives
                            ' Res.Bx.Renda, and "911" gives Res. Normal.
                            If objnffat1.CODCLAS.Substring(objnffat1.CODCLAS.Length - 1, 1).Trim = "2" Or objnffat1.CODCLAS.Substring(objnffat1.CODCLAS.Length - 1, 1).Trim = "4" Or objnffat1.CODCLAS.Substring(objnffat1.CODCLAS.Length - 1, 1).Trim = "5" Or objnffat1.CODCLAS.Substring(objnffat1.CODCLAS.Length - 1, 1).Trim = "6" Then
                                vstTipoLigacao = "Res.Bx.Renda"
                            Else
                                vstTipoLigacao = "Res. Normal"
                            End If
                        Else
                            vstTipoLigacao = "Desconhecida"
                        End If
                        ' Values are positional, in column order. VALOR_TOTAL is formatted with
                        ' grouping and two decimals in the current culture, so 1234.5 becomes
                        ' "1.234,50" under a Brazilian setting. The numeric vvlrTotAc2 and
                        ' vvlrTotAc1 go into the string columns ICMS and KWH, so the table stores
                        ' them as text.
                        dt.Rows.Add(Trim(CStr(IIf(IsDBNull(objnffat1.NOME), "", objnffat1.NOME))), Trim(CStr(IIf(IsDBNull(objnffat1.NUMNF), "", objnffat1.NUMNF.ToString))), Trim(CStr(IIf(IsDBNull(objnffat1.MESANO), "", objnffat1.MESANO))), Trim(vstTipoLigacao), Trim(CStr(IIf(IsDBNull(objnffat1.DATAST), "", Format(objnffat1.DATAST, "dd/MM/yyyy")))), Trim(CStr(IIf(IsDBNull(objnffat1.MOTIVOCANC), "", objnffat1.MOTIVOCANC))), Trim(CStr(IIf(IsDBNull(objnffat1.TA), "", objnffat1.TA))), Trim(CStr(IIf(IsDBNull(objnffat1.ITENSSERV), "", objnffat1.ITENSSERV))), Format(Convert.ToDouble(IIf(IsDBNull(objnffat1.VALORTOT), 0, objnffat1.VALORTOT)), "#,##0.00"), Format(dtpDataInicial.Value, "dd/MM/yyyy"), Format(dtpDataFinal.Value, "dd/MM/yyyy"), vvlrTotAc2, vvlrTotAc1, vlogotipo, objnffat1.ZONA, objnffat1.LIVRO, objnffat1.CONTA)
                    Next
                End If

                ' With no invoices, dt would still be Nothing. An empty table lets the row count
                ' check below report "no records" instead of failing.
                If dt Is Nothing Then
                    dt = New DataTable
                End If

                Dim ds As DataSet
                ds = New DataSet
                ds.Tables.Add(dt)
                ' The table name is set before the report receives the DataSet.
                ds.Tables(0).TableName = "REL_FATURAS_CANCELADAS"

                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The report object is replaced by rptFaturasCanceladas and bound to the DataSet.
                ' It is then handed to the shared frmViewRelatorios instance, which is shown
                ' modally at 100% zoom.
                MyReport = New rptFaturasCanceladas
                MyReport.SetDataSource(ds)
                frmViewRelatorios.rpt = MyReport
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Faturas Canceladas"
                frmViewRelatorios.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
