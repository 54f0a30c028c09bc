' Collects the bank record's form fields into an entidadeBanco and hands it to repositorioBanco
' for update or deletion. Any exception is reported in a message box and the method returns False
' instead of raising. The key handlers for the debit and credit code boxes turn Enter into a Tab
' so focus moves on, and pass other keys to SomenteInteger.
Imports System.Windows.Forms
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Friend Class frmCadastroBancos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a complete entity from the controls in one pass. Any conversion error, such as
    ''' non-numeric text in a numeric box, lands in the Catch, so nothing is written and False is
    ''' returned.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objBanco As New dalmera.ENTIDADE.entidadeBanco
        Dim objrepositorioBanco As New dalmera.BLL.Repositorio.repositorioBanco


        Dim vMascaraConta As String = ""

        Try

            ' The mask is the upper-cased concatenation of every txtB04 box from index 0 through
            ' UBound, so "9" and "x" give "9X".
            For i As Int16 = 0 To txtB04.UBound
                vMascaraConta += UCase(txtB04(i).Text)

            Next


            ' Empty numeric boxes become "0", and empty text boxes become " ", which Trim reduces
            ' to an empty string.
            objBanco.BAN_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtBanId.Text), "0", txtBanId.Text)))
            ' The bank number is zero-padded to three digits, so "1" becomes "001". Values longer
            ' than three digits are kept whole.
            objBanco.NRBCO = Format(Convert.ToInt64(Trim(IIf(String.IsNullOrEmpty(txtNrBco.Text), "0", txtNrBco.Text))), "000")
            objBanco.NRAG = Trim(IIf(String.IsNullOrEmpty(txtAgencia.Text), " ", txtAgencia.Text))
            objBanco.NMBCO = Trim(IIf(String.IsNullOrEmpty(txtNmBco.Text), " ", txtNmBco.Text))
            objBanco.ENDER = Trim(IIf(String.IsNullOrEmpty(txtEndereco.Text), " ", txtEndereco.Text))
            objBanco.BAIRRO = Trim(IIf(String.IsNullOrEmpty(txtBairro.Text), " ", txtBairro.Text))
            objBanco.CIDADE = Trim(IIf(String.IsNullOrEmpty(txtCidade.Text), " ", txtCidade.Text))
            objBanco.UF = Trim(IIf(String.IsNullOrEmpty(txtUf.Text), " ", txtUf.Text))
            ' CEP is not trimmed, so an empty box stores " ", while a filled value loses its dots
            ' and dashes.
            objBanco.CEP = Replace(Replace(IIf(String.IsNullOrEmpty(mskcep.Text), " ", mskcep.Text), ".", ""), "-", "")
            objBanco.DDDTEL = Format(Convert.ToInt64(Trim(IIf(String.IsNullOrEmpty(txtDddTel.Text), "0", txtDddTel.Text))), "00")
            ' The " - " separator is removed before padding to eight digits, so "3456 - 789" gives
            ' 3456789 and then "03456789".
            objBanco.TEL = Format(Convert.ToInt64(Replace(Trim(IIf(String.IsNullOrEmpty(txtTelefone.Text), "0", txtTelefone.Text)), " - ", "")), "00000000")
            objBanco.CONVENIO = Trim(IIf(String.IsNullOrEmpty(txtConvenio.Text), " ", txtConvenio.Text))
            objBanco.SEQUENCIAL = Convert.ToInt64(Trim(IIf(String.IsNullOrEmpty(txtSequencial.Text), "0", txtSequencial.Text)))
            objBanco.NMARQUIVO = Trim(IIf(String.IsNullOrEmpty(txtNmArquivo.Text), " ", txtNmArquivo.Text))
            objBanco.NMARQEXTESAO = Trim(IIf(String.IsNullOrEmpty(txtNmArqExtensao.Text), " ", txtNmArqExtensao.Text))
            ' Both the movement type and the group follow chkDebito: checked gives "D" and "C",
            ' and unchecked gives "N" and "G".
            objBanco.TPMOVTO = IIf(chkDebito.CheckState = CheckState.Checked, "D", "N")
            objBanco.GRUPO = IIf(chkDebito.CheckState = CheckState.Checked, "C", "G")
            objBanco.MASC_CONTA = vMascaraConta
            ' Commas in the debit and credit account text are stored as dots.
            objBanco.CONTA_DEBITO = Trim(IIf(String.IsNullOrEmpty(mskContaDebito.Text), " ", Replace(mskContaDebito.Text, ",", ".")))
            objBanco.CONTA_CREDITO = Trim(IIf(String.IsNullOrEmpty(mskContaCredito.Text), " ", Replace(mskContaCredito.Text, ",", ".")))
            objBanco.ATIVO = IIf(chkAtivo.CheckState = CheckState.Checked, "S", "N")
            objBanco.COMERCIO = IIf(chkComercio.CheckState = CheckState.Checked, "S", "N")
            objBanco.CONTABILIZA = IIf(chkContabiliza.CheckState = CheckState.Checked, "S", "N")
            objBanco.ID_CONTA_DEBITO = Convert.ToInt64(Trim(IIf(String.IsNullOrEmpty(txtcoddeb.Text), "0", txtcoddeb.Text)))
            objBanco.ID_CONTA_CREDITO = Convert.ToInt64(Trim(IIf(String.IsNullOrEmpty(txtcodcred.Text), "0", txtcodcred.Text)))

            objrepositorioBanco.Update(objBanco)
            Return True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the repository Delete completes without an exception.
    ''' </summary>
    Private Function lDelete(ByRef objBanco As dalmera.ENTIDADE.entidadeBanco) As Boolean
        Dim objBancoBLL As New dalmera.BLL.Repositorio.repositorioBanco
        Dim vReturn As Boolean = False

        Try

            objBancoBLL.Delete(objBanco)

            vReturn = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            vReturn = False
        End Try

        Return vReturn

    End Function

    Private Sub txtcoddeb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcoddeb.KeyPress
        Try

            ' Enter is swallowed by setting the key to Chr(0), and a Tab is sent so focus moves to
            ' the next control.
            If e.KeyChar = Chr(13) Then
                e.KeyChar = Chr(0)
                System.Windows.Forms.SendKeys.Send("{TAB}")
            Else
                Call SomenteInteger(e.KeyChar, txtcoddeb, False)
            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtcoddeb_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtcodcred_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcodcred.KeyPress
        Try

            ' Applies the same Enter-to-Tab handling to the credit code box as to the debit code
            ' box.
            If e.KeyChar = Chr(13) Then
                e.KeyChar = Chr(0)
                System.Windows.Forms.SendKeys.Send("{TAB}")
            Else
                Call SomenteInteger(e.KeyChar, txtcodcred, False)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtcodcred_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
