' Builds the print shop's text file for the selected billing month. InsereDados reads the invoices
' from MontaSqlFaturas, sizes each text column, and writes one record per invoice. For each record
' it first calls MaiorMenorMediaConsumos, which refills the shared istrHis array with that unit's
' history. That call must come before istrHis is read.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Imports System.Text
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmEnvioGrafica

    ''' <summary>
    ''' Writes the print shop's file (txtArquivo): one fixed-width line an invoice of MontaSqlFaturas, its
    ''' fields in the query's order (numbers zero-padded to 15 digits, texts padded to the longest of the
    ''' batch), then the highest, lowest and average consumption and the 12 months of history that
    ''' MaiorMenorMediaConsumos prepares.
    ''' </summary>
    Private Sub InsereDados()
        Dim entCmd As New entidadeAtualizaBancoDados With {.QUERY_NAME = MontaSqlFaturas()}
        Dim dtFaturas As DataTable = New repositorioAtualizaBancoDados().Consultar2(entCmd)
        Dim larguras As New Dictionary(Of DataColumn, Integer)
        Dim ldblMaior, ldblMenor, ldblMedia As Double

        For Each coluna As DataColumn In dtFaturas.Columns
            ' Each width is the longest trimmed value in that column, with a minimum of 1, so an
            ' empty table still gives 1. Values "AB" and "ABCD" give a width of 4.
            larguras(coluna) = Math.Max(1, dtFaturas.AsEnumerable().Select(Function(r) Trim(Convert.ToString(r(coluna))).Length).DefaultIfEmpty(0).Max())
        Next

        ' False overwrites any existing file. ISO-8859-1 writes accented letters as single bytes.
        Using arquivo As New StreamWriter(txtArquivo.Text, False, Encoding.GetEncoding("ISO-8859-1"))
            For Each linha As DataRow In dtFaturas.Rows
                Dim registro As New StringBuilder

                For Each coluna As DataColumn In dtFaturas.Columns
                    ' A string column holding digits, such as "0123", goes to the text branch and
                    ' keeps its characters as they are.
                    If IsNumeric(linha(coluna)) AndAlso coluna.DataType IsNot GetType(String) Then
                        registro.Append(PreparaCampoGrafica(VB6.Format(linha(coluna), "0.00"), 0, 15, "0"))
                    Else
                        registro.Append(PreparaCampoGrafica(Convert.ToString(linha(coluna)), 1, larguras(coluna), " "))
                    End If
                Next

                ' Val turns a null id, read as an empty string, into 0. This call overwrites
                ' istrHis and the three totals for this invoice.
                MaiorMenorMediaConsumos(Val(Convert.ToString(linha("ft_cons_id"))), Val(Convert.ToString(linha("ft_unid_id"))), ldblMaior, ldblMenor, ldblMedia)
                registro.Append(PreparaCampoGrafica(VB6.Format(ldblMaior, "0"), 0, 9, "0"))
                registro.Append(PreparaCampoGrafica(VB6.Format(ldblMenor, "0"), 0, 9, "0"))
                registro.Append(PreparaCampoGrafica(VB6.Format(ldblMedia, "0"), 0, 9, "0"))
                ' Column 1 of istrHis holds the most recent month.
                For lintMes As Integer = 1 To 12
                    registro.Append(PreparaCampoGrafica(istrHis(1, lintMes), 1, 6, " "))
                    registro.Append(PreparaCampoGrafica(istrHis(2, lintMes), 1, 2, " "))
                    registro.Append(PreparaCampoGrafica(istrHis(3, lintMes), 1, 5, " "))
                    registro.Append(PreparaCampoGrafica(istrHis(4, lintMes), 1, 6, " ", "E"))
                    registro.Append(PreparaCampoGrafica(istrHis(5, lintMes), 1, 6, " ", "E"))
                    registro.Append(PreparaCampoGrafica(istrHis(6, lintMes), 1, 10, " ", "E"))
                    registro.Append(PreparaCampoGrafica(istrHis(7, lintMes), 1, 8, " "))
                Next

                arquivo.WriteLine(registro.ToString())
            Next
        End Using

        ' In VB6 format codes, "nn" means minutes.
        Avisos.Items.Add("Fim geração gráfica: " & VB6.Format(Now, "hh:nn:ss") & " (" & dtFaturas.Rows.Count & " faturas)")
        Avisos.Refresh()
    End Sub

End Class
