' Turns one grid row's invoice into a PDF and emails it. With an address, it filters
' classeImpressao to that invoice and month, has ImprimeFaturaPadrao write the file into the
' configured folder, then hands that path to EnviarEmail; with none, it only records the row
' through InsereRegistroEmail.
Imports System.Data.SqlClient
Imports System.IO
Imports dalmera.BLL
Imports dalmera.ENTIDADE

Partial Public Class frmEnvioFaturaEmail_v2

    Private Sub EnviaEmail(ByVal linhaGrid As DataGridViewRow, ByVal email_envio As String,
                           Optional apenas_pendentes As DialogResult = DialogResult.No)

        Dim numnf As Object = linhaGrid.Cells("Fatura").Value
        Dim anomes As Object = linhaGrid.Cells("Mês/Ano").Value
        Dim grupo As Object = linhaGrid.Cells("Grupo").Value
        Dim caminho_pdf As Object = Convert.ToString(GetConfig("caminho.pdf.fatura.individual", Nothing, Nothing, ""))
        Dim identificador As Object = linhaGrid.Cells("Identificador").Value.ToString.Replace("  ", ".")
        Dim imprime_barras_debito As Boolean = True
        ' Folder and name are joined directly, e.g. invoice 1234 gives
        ' "<folder>fatura_digital_1234.pdf", matching what caminho_arquivo and nome_arquivo make
        ' the printer write.
        Dim arquivo_pdf As Object = caminho_pdf & String.Format("fatura_digital_{0}.pdf", numnf)
        Dim where_clause As Object = ""

        ' The folder must exist before the printer writes the file.
        If Not Directory.Exists(CStr(caminho_pdf)) Then
            Directory.CreateDirectory(CStr(caminho_pdf))
        End If

        If email_envio = "" Then
            InsereRegistroEmail(linhaGrid, email_envio, False)
        Else

            where_clause = " WHERE 1 = 1 "
            ' Backslashes and single quotes are doubled before the invoice number is embedded in
            ' the backtick-quoted query text.
            where_clause = where_clause & " And `nf`.`numnf` = '" & Convert.ToString(numnf).Replace("\", "\\").Replace("'", "''") & "' "
            ' Mês/Ano must be "MM/yyyy", e.g. "03/2024" becomes "202403"; any other shape makes
            ' ParseExact throw.
            where_clause = where_clause & " AND `nf`.`anomes_fat` = '" & DateTime.ParseExact(CStr(anomes), "MM/yyyy", Nothing).ToString("yyyyMM") & "' "

            classeImpressao.tabela_consulta = "nf"
            classeImpressao.where_clause = CStr(where_clause)
            classeImpressao.imprime_codigo_barras_debito = False
            classeImpressao.imprime_logo = True
            classeImpressao.anomes_fat = DateTime.ParseExact(CStr(anomes), "MM/yyyy", Nothing).ToString("yyyyMM")
            classeImpressao.gerar_arquivo = True
            classeImpressao.caminho_arquivo = CStr(caminho_pdf)
            classeImpressao.nome_arquivo = String.Format("fatura_digital_{0}.pdf", numnf)
            classeImpressao.ImprimeFaturaPadrao()
            EnviarEmail(linhaGrid, email_envio, CStr(arquivo_pdf), apenas_pendentes)

        End If

    End Sub

End Class
