' Looks up the invoice behind the double-clicked grid row and shows its consumer unit, invoice
' number and reference in a message box. The row's invoice number, reference and value are read
' first. Those values filter a query on the table named by istrTabNf. If that query yields no
' message text, a second query lists open invoices with the same value instead. A waiting frame is
' shown while the queries run and hidden before any message appears, and both queries reuse
' objAtualizaBancoDados, with results landing in dt and dt2.
Option Strict Off
Option Explicit On

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    Private Sub mfgDados_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgDados.DblClick
        Dim strRoteiro, strLivro, strConta, StrReferencia As String
        Dim strNumNf As String
        Dim dblVlrNF As Double
        Dim stringMensagem2 As String
        Dim stringMensagem As String

        Try

            ' Acts only when the grid has at least one row beyond its first.
            If mfgDados.Rows > 1 Then

                With fmeAguarde
                    .Top = VB6.TwipsToPixelsY(2595)
                    .Visible = True
                End With
                lblAviso.Text = " Aguarde buscando fatura do consumidor...."
                lblAviso.Refresh()
                ' Lets the form repaint so the waiting frame and notice are visible before the
                ' blocking queries start.
                Application.DoEvents()

                With mfgDados

                    ' For these service types, column 1 packs the invoice number in its first nine
                    ' characters and the reference in its last seven, and the value is in column
                    ' 4; other types keep the value in column 5.
                    If strTipoServ = "Debitos" Or strTipoServ = "Boleto" Then
                        ' Passing through CDbl drops leading zeros, so "000012345" becomes "12345"
                        ' in the SQL.
                        strNumNf = CDbl(Microsoft.VisualBasic.Left(.get_TextMatrix(.RowSel, 1), (9)))
                        StrReferencia = ""
                        StrReferencia = Microsoft.VisualBasic.Right(.get_TextMatrix(.RowSel, 1), (7))
                        dblVlrNF = CDbl(.get_TextMatrix(.RowSel, 4))
                    Else
                        ' Text before the hyphen, with spaces removed, is the invoice number and
                        ' text after it is the reference. Without a hyphen the number is 0 and the
                        ' reference comes from txtMesAno.
                        If InStr(1, .get_TextMatrix(.RowSel, 1), "-") > 0 Then
                            strNumNf = CDbl(Replace(Mid(.get_TextMatrix(.RowSel, 1), 1, InStr(.get_TextMatrix(.RowSel, 1), "-") - 1), " ", ""))
                            StrReferencia = Trim(Mid(.get_TextMatrix(.RowSel, 1), InStr(.get_TextMatrix(.RowSel, 1), "-") + 1))
                        Else
                            strNumNf = CStr(0)
                            StrReferencia = txtMesAno.Text
                        End If
                        dblVlrNF = CDbl(.get_TextMatrix(.RowSel, 5))
                    End If

                End With

                stringMensagem2 = ""
                stringMensagem = ""

                stringMensagem = stringMensagem & "SELECT zona, "
                stringMensagem = stringMensagem & "       livro, "
                stringMensagem = stringMensagem & "       conta, "
                stringMensagem = stringMensagem & "       numnf, "
                stringMensagem = stringMensagem & "       mesano_ref, "
                stringMensagem = stringMensagem & "       valortot, "
                stringMensagem = stringMensagem & "       valorliq "
                stringMensagem = stringMensagem & "  FROM " & istrTabNf & " "
                ' The reference is expected as a two-digit month first and a four-digit year last.
                ' The year digits followed by the month digits form the six-digit number compared
                ' with mesano_ref. Non-numeric text makes CInt throw, which lands in the Catch.
                stringMensagem = stringMensagem & " WHERE mesano_ref = " & CInt(Microsoft.VisualBasic.Right(StrReferencia, 4) & Microsoft.VisualBasic.Left(StrReferencia, 2)) & " "
                stringMensagem = stringMensagem & "   AND numnf  = " & strNumNf & " "
                objAtualizaBancoDados.QUERY_NAME = stringMensagem
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' The message is rebuilt on every pass, so when several rows match only the last
                ' one is shown.
                If dt.Rows.Count > 0 Then

                    For Each dr As DataRow In dt.Rows
                        strRoteiro = Trim(IIf(IsDBNull(dr.Item("zona")), "", dr.Item("zona")))
                        strLivro = Trim(IIf(IsDBNull(dr.Item("livro")), "", dr.Item("livro")))
                        strConta = Trim(IIf(IsDBNull(dr.Item("conta")), "", dr.Item("conta")))
                        strNumNf = CDbl(IIf(IsDBNull(dr.Item("numnf")), 0, dr.Item("numnf")))
                        ' The net value is preferred, falling back to the total when the net is
                        ' null or zero.
                        dblVlrNF = IIf(IsDBNull(dr.Item("valorliq")), 0, dr.Item("valorliq"))
                        If dblVlrNF = 0 Then
                            dblVlrNF = IIf(IsDBNull(dr.Item("valortot")), 0, dr.Item("valortot"))
                        End If
                        stringMensagem2 = "U.C.: " & strRoteiro & "." & strLivro & "." & strConta & vbCrLf
                        stringMensagem2 = stringMensagem2 & "Fatura: " & strNumNf & " Mes/Ano: " & StrReferencia
                    Next

                End If

                Application.DoEvents()

                ' The value-based search runs only when the exact lookup produced no message.
                If stringMensagem2 = "" Then

                    stringMensagem = ""
                    stringMensagem = stringMensagem & "SELECT zona, "
                    stringMensagem = stringMensagem & "       livro, "
                    stringMensagem = stringMensagem & "       conta, "
                    stringMensagem = stringMensagem & "       numnf, "
                    stringMensagem = stringMensagem & "       mesano_ref, "
                    stringMensagem = stringMensagem & "       valortot, "
                    stringMensagem = stringMensagem & "       valorliq "
                    stringMensagem = stringMensagem & "  FROM " & istrTabNf & " "
                    stringMensagem = stringMensagem & " WHERE flgst = '' "
                    ' A comma decimal separator is swapped for a dot so the literal is valid SQL,
                    ' e.g. 123,45 becomes 123.45.
                    stringMensagem = stringMensagem & "   AND (valortot = " & Replace(CStr(dblVlrNF), ",", ".") & " OR "
                    stringMensagem = stringMensagem & "        valorliq = " & Replace(CStr(dblVlrNF), ",", ".") & ") "
                    objAtualizaBancoDados.QUERY_NAME = stringMensagem
                    dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    If dt2.Rows.Count > 0 Then
                        stringMensagem2 = "Possíveis faturas em aberto com o valor " & VB6.Format(dblVlrNF, "Standard") & vbCrLf

                        For Each dr As DataRow In dt2.Rows
                            strRoteiro = Trim(IIf(IsDBNull(dr.Item("zona")), "", dr.Item("zona")))
                            strLivro = Trim(IIf(IsDBNull(dr.Item("livro")), "", dr.Item("livro")))
                            strConta = Trim(IIf(IsDBNull(dr.Item("conta")), "", dr.Item("conta")))
                            strNumNf = CDbl(IIf(IsDBNull(dr.Item("numnf")), 0, dr.Item("numnf")))
                            StrReferencia = Trim(IIf(IsDBNull(dr.Item("mesano_ref")), "", dr.Item("mesano_ref")))
                            ' mesano_ref is stored year first, so the last two characters (month)
                            ' go before the first four (year) for display.
                            StrReferencia = Microsoft.VisualBasic.Right(StrReferencia, 2) & "/" & Microsoft.VisualBasic.Left(StrReferencia, 4)
                            stringMensagem2 = stringMensagem2 & "U.C.: " & strRoteiro & "." & strLivro & "." & strConta _
                                                        & " Fat.: " & strNumNf & " - " & StrReferencia & vbCrLf
                        Next

                    End If

                End If

                Application.DoEvents()

                With fmeAguarde
                    .Top = VB6.TwipsToPixelsY(2595)
                    .Visible = False
                End With

                Application.DoEvents()

                ' When neither query matched, the not-found text uses the number and reference
                ' read from the grid row.
                If stringMensagem2 <> "" Then
                    MsgBox(stringMensagem2, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")

                Else
                    MsgBox("NF não encontrada: " & Str(CDbl(strNumNf)) & " - " & StrReferencia)

                End If

            End If

        Catch ex As Exception

            ' Any failure is reported through Err.Description and the waiting frame is hidden so
            ' the form is not left blocked visually.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mfgDados_DblClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            fmeAguarde.Visible = False

        End Try

    End Sub

End Class
