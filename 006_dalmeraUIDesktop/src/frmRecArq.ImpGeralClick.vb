' Prints the general report for the chosen file date, bank and selected file sequence number, or
' asks the user to pick a sequence first.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.Util
Imports Microsoft.Graph
Imports Microsoft.Identity.Client
Imports dalmera.BLL
Imports dalmera.SuiteClient
Imports dalmera.Domain
Imports dalmera.Facade
Imports dalmera.Util.Excel
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports Newtonsoft.Json
Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    Private Sub cmdImpGeral_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImpGeral.Click

        ' Trim makes an entry of only spaces count as no selection.
        If Trim(VB6.GetItemString(cmbSeqArq, cmbSeqArq.SelectedIndex)) <> "" Then
            ' CInt raises an error if the sequence text is not numeric.
            ImprimeGeral(dtpArquivo.Value, iintBanID, CInt(VB6.GetItemString(cmbSeqArq, cmbSeqArq.SelectedIndex)))
        Else
            MsgBox("Você deve selecionar um sequencial de arquivo para poder imprimir!", MsgBoxStyle.Information, "Mensagem do Sistema")
            Exit Sub
        End If

    End Sub

End Class
