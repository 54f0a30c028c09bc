' Builds the suggested Excel output path in txtArquivo from the application folder and a name made
' of the export or accounting mode, the company abbreviation, the start date's month and year, and
' the current timestamp.
Imports dalmera.Util
Imports System.ComponentModel
Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class FrmRecebimentos
    Inherits System.Windows.Forms.Form

    Private Sub NomeArquivo()

        Try
            ' Only the folder part of this value survives; the old name and extension are replaced
            ' below.
            txtArquivo.Text = My.Application.Info.DirectoryPath & "\" & istrNmArq & "." & dialArqOpen.DefaultExt

            Dim lstrRaiz As String
            Dim lstrExt As String

            lstrExt = "xlsx"

            If chk_exportacaoDiversos.Checked Then
                istrNmArq = "Exportação_" & "Arrecadação_" & gstrEmpresa_Sigla & "_" & VB6.Format(dtpIni.Value, "MMYYYY") & "_" & Format(Now, "ddMMyyyyHHmmss")
            Else
                istrNmArq = "Contabilização_" & "Arrecadação_" & gstrEmpresa_Sigla & "_" & VB6.Format(dtpIni.Value, "MMYYYY") & "_" & Format(Now, "ddMMyyyyHHmmss")
            End If


            ' Reversing lets InStr find the last backslash, so "C:\app\x.xlsx" keeps "C:\app\".
            lstrRaiz = StrReverse(txtArquivo.Text)
            txtArquivo.Text = StrReverse(Mid(lstrRaiz, (InStr(lstrRaiz, "\")))) & istrNmArq & "." & lstrExt

            ' Lets the form repaint the new path immediately.
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "NomeArquivo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
