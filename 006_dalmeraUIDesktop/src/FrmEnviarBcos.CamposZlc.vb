' Supports a bank-dispatch form with check-digit, lookup and field-entry helpers. CalculaDVCons
' computes a weighted modulo-11 check digit for a numeric field. pegaDatasVencimento and
' sCarregaBanco fill the due-day and bank combo boxes from the database through
' repositorioAtualizaBancoDados. The zone, account and book text boxes each accept only digits,
' select their whole text on entry and zero-pad it on exit. Every routine reports errors in a
' message box, except sCarregaBanco, which ignores them.
Imports dalmera.BLL
Imports dalmera.Util
Imports ENT = dalmera.ENTIDADE
Imports REP = dalmera.BLL.Repositorio
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Drawing.Printing
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio


Partial Friend Class FrmEnviarBcos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a single check digit from 0 to 9. If the conversion or formatting fails, it shows
    ''' the error and returns the Short default of 0.
    ''' </summary>
    Private Function CalculaDVCons(ByRef pstrCampo As String) As Short
        'rotina que calcula o digito verificador do codigo de barra do banco

        '/// Verifica consistncia
        Dim strCampo As String
        Dim dv1 As Short
        Dim dv2 As Short
        Dim dv3 As Short
        Dim dv4 As Short
        Dim dv5 As Short
        Dim dv6 As Short
        Dim dv7 As Short
        Dim dv8 As Short
        Dim dv9 As Short
        Dim dv10 As Short
        Dim dv11 As Short
        Dim dv12 As Short
        Dim intSoma As Short
        Dim intResto As Short
        Dim intDV As Short

        Try

            '/// Verifica consistncia
            strCampo = VB6.Format(VB.Left(LTrim(Str(CDbl(pstrCampo))), 12), "000000000000")
            ' Weights run 5,4,3,2 and then 9 down to 2 from left to right. For "000000000123",
            ' only positions 10 to 12 count: 1*4 + 2*3 + 3*2 = 16.
            dv1 = Val(Mid(strCampo, 1, 1)) * 5
            dv2 = Val(Mid(strCampo, 2, 1)) * 4
            dv3 = Val(Mid(strCampo, 3, 1)) * 3
            dv4 = Val(Mid(strCampo, 4, 1)) * 2
            dv5 = Val(Mid(strCampo, 5, 1)) * 9
            dv6 = Val(Mid(strCampo, 6, 1)) * 8
            dv7 = Val(Mid(strCampo, 7, 1)) * 7
            dv8 = Val(Mid(strCampo, 8, 1)) * 6
            dv9 = Val(Mid(strCampo, 9, 1)) * 5
            dv10 = Val(Mid(strCampo, 10, 1)) * 4
            dv11 = Val(Mid(strCampo, 11, 1)) * 3
            dv12 = Val(Mid(strCampo, 12, 1)) * 2

            ' The largest possible sum is 9 times the weight total of 58, which is 522, so it fits
            ' in a Short.
            intSoma = dv1 + dv2 + dv3 + dv4 + dv5 + dv6 + dv7 + dv8 + dv9 + dv10 + dv11 + dv12
            ' Integer division followed by subtraction gives the remainder modulo 11. For a sum of
            ' 16, 16\11 = 1 and 16 - 11 = 5, so the digit is 5.
            intResto = intSoma \ 11
            intDV = intSoma - (intResto * 11)

            ' A remainder of 10 cannot be a single digit, so it becomes 0, as does a remainder of
            ' 0.
            If intDV <= 0 Or intDV >= 10 Then intDV = 0
            CalculaDVCons = intDV

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CalculaDVCons" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Each call rebuilds the list, so it reflects the current txtMesAno and chkTrans values.
    ''' </summary>
    Private Sub pegaDatasVencimento()
        '/// rotina que carrega o combo cmbDiaVenc com os dias de vencimento das parcelas

        Dim strQuery As String
        Dim strTemp As String
        Dim dtTable As DataTable
        Dim entBd As New entidadeAtualizaBancoDados
        Dim repBd As New repositorioAtualizaBancoDados

        Try

            strTemp = ""

            cmbDiaVenc.Items.Clear()
            ' The leading blank entry keeps an empty choice available above the days.
            cmbDiaVenc.Items.Add("")

            strQuery = ""
            strQuery += "SELECT DISTINCT DAY(datavenc) as diavcto "
            ' The same query runs against nftransicao when chkTrans is ticked and against nf
            ' otherwise. The USE INDEX hint is MySQL syntax.
            If chkTrans.CheckState = CheckState.Checked Then
                strQuery += "  FROM nftransicao USE INDEX(keyvenc, keymesano) "
            Else
                strQuery += "  FROM nf USE INDEX(keyvenc, keymesano) "
            End If
            ' The month/year text goes inside a double-quoted literal. Backslashes are doubled
            ' first, so the backslashes added when quotes are escaped next are not doubled again.
            strQuery += " WHERE mesano = """ & Replace(Replace(txtMesAno.Text, "\", "\\"), """", "\""") & """ "
            strQuery += " ORDER BY day(datavenc) ASC "

            entBd.QUERY_NAME = strQuery

            dtTable = repBd.Consultar(entBd)
            If dtTable.Rows.Count > 0 Then
                For Each row As DataRow In dtTable.Rows
                    ' Days are padded to two digits, so 5 becomes "05". A null day becomes "00".
                    strTemp = VB6.Format(IIf(IsDBNull(row("diavcto")), "0", row("diavcto")), "00")
                    cmbDiaVenc.Items.Add(strTemp)
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: pegaDatasVencimento" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets new typing replace the old value.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        'seleciona o q eh digitado neste campo
        Try

            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only backspace (8) and the digits '0' to '9' (48 to 57) get through. Any other key is turned
    ''' into 0 and marked handled, so the box never receives it.
    ''' </summary>
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        'verifica se eh numerico
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            ' Rejected keys are also replaced with Chr(0) before Handled is set.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        'atualiza o inteiro no formato desejavel
        Try

            With txtZona
                ' Pads the zone to three digits on exit, so "7" becomes "007".
                .Text = VB6.Format(.Text, "000")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        'seleciona o q eh digitado neste campo
        Try

            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same digits-and-backspace filter as txtZona_KeyPress.
    ''' </summary>
    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        'verifica se eh numerico
        Try

            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        'atualiza o inteiro no formato desejavel
        Try

            With txtConta
                ' Pads the account to six digits on exit, so "42" becomes "000042".
                .Text = VB6.Format(.Text, "000000")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        'seleciona o q eh digitado neste campo
        Try

            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
        'verifica se eh numerico
        Try

            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        'atualiza o inteiro no formato desejavel

        Try

            With txtLivro
                ' Pads the book number to two digits on exit, so "3" becomes "03".
                .Text = VB6.Format(.Text, "00")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets every lvRota item's Checked state to match chktodas, whether it was just ticked or
    ''' cleared.
    ''' </summary>
    Private Sub chktodas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktodas.CheckedChanged
        'flaga todas as zonas para imprimir
        Try

            Dim i As Short

            If chktodas.Checked = True Then
                For i = 0 To lvRota.Items.Count - 1
                    lvRota.Items.Item(i).Checked = True
                Next
            ElseIf chktodas.Checked = False Then
                For i = 0 To lvRota.Items.Count - 1
                    lvRota.Items.Item(i).Checked = False
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodas_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lists banks whose tpmovto is 'D' in cbxBanco. Each item's ItemData holds its ban_id, so a
    ''' selected index can be mapped back to the bank id. Items are appended to whatever cbxBanco
    ''' already holds.
    ''' </summary>
    Private Sub sCarregaBanco()

        Dim strQuery As String
        Dim dtTable As DataTable
        Dim nrbco As Object
        Dim nmbco As Object
        Dim ban_id As Object
        Dim entBd As New entidadeAtualizaBancoDados
        Dim repBd As New repositorioAtualizaBancoDados

        Try

            strQuery = ""
            strQuery += "SELECT * "
            strQuery += "  FROM `bancos` "
            strQuery += " WHERE `tpmovto` = 'D' "

            entBd.QUERY_NAME = strQuery

            dtTable = repBd.Consultar(entBd)
            If dtTable.Rows.Count > 0 Then
                For Each row As DataRow In dtTable.Rows
                    ' Null columns fall back to "000", "indefinido" and id 0, so a row with
                    ' missing fields still produces an item.
                    nrbco = Trim(IIf(IsDBNull(row("nrbco")), "000", row("nrbco")))
                    nmbco = Trim(IIf(IsDBNull(row("nmbco")), "indefinido", row("nmbco")))
                    ban_id = CShort(IIf(IsDBNull(row("ban_id")), 0, row("ban_id")))
                    ' Item text takes the form "number - name". SetItemData must target the last
                    ' index, the item just added, so the text and the id stay paired.
                    cbxBanco.Items.Add(nrbco & " - " & nmbco)
                    '2007jun18
                    Call VB6.SetItemData(cbxBanco, cbxBanco.Items.Count - 1, CInt(ban_id))

                Next
            Else
                ' When no bank matches, a single placeholder with id 0 is added, so the combo is
                ' never left empty.
                cbxBanco.Items.Add("000 - indefinido")
                '2007jun18
                Call VB6.SetItemData(cbxBanco, cbxBanco.Items.Count - 1, 0)

            End If

        Catch ex As Exception
            '/// rotina de erro comentada para n aparecer qdo n tiver m banco cadastrado
        End Try
    End Sub

End Class
