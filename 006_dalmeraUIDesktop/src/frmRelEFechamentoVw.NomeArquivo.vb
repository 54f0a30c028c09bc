Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form
    ' -------------------------------------------------------------------------------------------------------------------------------------
    ' Arquivo............: frmRelEFechamentoVw.frm
    ' Objetivo...........: Relatório de Fechamento Diário
    ' Data...............: 27.09.2013
    ' -------------------------------------------------------------------------------------------------------------------------------------

    '-----------------------------------------------
    ' Rotina de Avaliação para Nome do Arquivo
    ' 27/09/2013
    '-----------------------------------------------
    Private Sub NomeArquivo()
        Try
            ' Atribuição Nome e extensão do arquivo
            ' Definir Nome arquivo da Tela
            txtArq.Text = My.Application.Info.DirectoryPath & "\" & istrNmArq & "." & dialArqOpen.DefaultExt

            Dim strArquivoRenomeado As String
            ' This fixed extension replaces the dialog's DefaultExt used above.
            Dim strExtensao As String = "xlsx"

            ' Rotina de criação dos Nomes dos Arquivos dinamicamente
            istrNmArq = "Fechamento_" & gstrEmpresa_Sigla & "_" & Format(Now, "ddMMyyyyHHmmss")
            istrNmArqExportacao = "Exportação_" & gstrEmpresa_Sigla & "_" & Format(Now, "ddMMyyyyHHmmss")

            'faz a rotina para verificação de nome ja existente e renomeia
            strArquivoRenomeado = StrReverse(txtArq.Text)
            txtArq.Text = StrReverse(Mid(strArquivoRenomeado, InStr(strArquivoRenomeado, "\"))) & IIf(chk_exportacaoDiversos.Checked, istrNmArqExportacao, istrNmArq) & "." & strExtensao
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: NomeArquivo" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
