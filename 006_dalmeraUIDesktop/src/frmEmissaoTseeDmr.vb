' Handles two events on the TSEE emission form: ticking June, which picks a period date, and the
' file button, which builds an output path. Ticking June clears the March, September and December
' boxes and moves dtpMesAno to June of its year; unticking moves it to December; both then call
' NomeArquivo. Any exception shows an error box naming the routine.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmEmissaoTseeDmr
    Inherits System.Windows.Forms.Form

    Private Sub chkJun_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkJun.CheckStateChanged
        Try
            If chkJun.CheckState = CheckState.Checked Then
                chkMar.CheckState = CheckState.Unchecked
                chkSet.CheckState = CheckState.Unchecked
                chkDez.CheckState = CheckState.Unchecked

                idteBase = "01/06/" & VB6.Format(dtpMesAno.Value, "YYYY")
            Else
                idteBase = "01/12/" & VB6.Format(dtpMesAno.Value, "YYYY")
            End If

            ' The day becomes the value UltimoDiaMes returns for that month and year, while month
            ' and year stay unchanged.
            idteBase = UltimoDiaMes(Month(idteBase), Year(idteBase)) & "/" & VB6.Format(idteBase, "MM/yyyy")
            dtpMesAno.Value = idteBase

            NomeArquivo()

        Catch excpErro As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: chkJun_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        Try

            ' NomeArquivo runs before the dialog, and istrNmArq is read afterwards to name the
            ' file.
            NomeArquivo()

            ' Mostra o controle de selecao de diretorios
            If fbdTsee.ShowDialog() <> DialogResult.OK Then Exit Sub

            ' Trata o nome selecionado
            ' The selected path is ended with a single backslash, so
            ' "C:\Dados\Tsee" gives "C:\Dados\Tsee\" and "C:\" stays "C:\".
            txtArquivo.Text = fbdTsee.SelectedPath.TrimEnd("\"c) & "\" _
                & istrNmArq _
                & "." _
                & IIf(opbXml.Checked = True, "XML", "CSV")

        Catch excpErro As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

End Class
