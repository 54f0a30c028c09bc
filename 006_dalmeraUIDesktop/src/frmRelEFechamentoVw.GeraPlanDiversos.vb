' Fills the Excel worksheet held in ExcelPlanilha with a header row and then one row per record
' from the temporary items table whose name is in istrTabTempItens. The form's progress bar and
' labels are updated as rows are written. ExcelPlanilha must already refer to a worksheet, and the
' table name must be set, before this runs.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.Util
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports dalmera.BLL.Repositorio
Imports System.Math
Imports GemBox.Spreadsheet
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Security.Cryptography.X509Certificates

Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form

    Private Sub sGeraPlanDiversos()

        Dim dtDados As New DataTable
        Dim dtDados1 As New DataTable
        Dim dtDadosItens As New DataTable
        Dim istrSQL As String

        Dim dtDadosTemp As New DataTable

        Dim intMes As Integer

        Dim objENTTempReceb As New entidadeTempRecbtos
        Dim objBLLTempReceb As New repositorioTempRecbtos

        Dim objENTTempItensCont As New entidadeTempRecbtosItensContabilidade
        Dim objBLLTempItensCont As New repositorioTempRecbtosItensContabilidade

        Dim ldblTotal As Double
        Dim ldblTotal2 As Double
        Dim linha As Integer

        Try

            ' intMes is used as the worksheet row index here, so the headers go on row 1.
            intMes = 1

            With ExcelPlanilha

                .Cells(intMes, 1).value = "CODIGO"
                .Cells(intMes, 2).value = "NOME"
                .Cells(intMes, 3).value = "VALOR"
                .Cells(intMes, 4).value = "GRUPO"
                .Cells(intMes, 5).value = "ZONA"
                .Cells(intMes, 6).value = "LIVRO"
                .Cells(intMes, 7).value = "CONTA"
                .Cells(intMes, 8).value = "CLASSE"
                .Cells(intMes, 9).value = "MESANO"
                .Cells(intMes, 10).value = "MATRICULA"

            End With

            ldblTotal = 0
            ldblTotal2 = 0
            linha = 0

            ' Every column is selected, but the loop reads ten columns by name, so the table must
            ' contain all of them.
            istrSQL = "SELECT *  FROM " & istrTabTempItens & " "

            objENTTempItensCont.TABLE = istrSQL

            dtDadosItens = objBLLTempItensCont.Execute_2(objENTTempItensCont)

            ' With no rows, the sheet keeps only the header row and the progress bar is left
            ' untouched.
            If dtDadosItens.Rows.Count > 0 Then

                Me.lblInfo.Text = "Populando a planilha com os dados...Aguarde !"
                ' The bar's maximum is set to the row count so that the one-step advance per row
                ' at the end of the loop reaches exactly 100%.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dtDadosItens.Rows.Count, "")

                For Each dtRow As DataRow In dtDadosItens.Rows

                    ' The row index is incremented before writing, so the first record lands on
                    ' row 2, just under the headers.
                    intMes = intMes + 1

                    With ExcelPlanilha

                        ' A null is written as 0 for most columns, even NOME, but as an empty
                        ' string for GRUPO and ZONA.
                        .Cells(intMes, 1).value = IIf(IsDBNull(dtRow("CODIGO")) = True, 0, dtRow("CODIGO"))
                        .Cells(intMes, 2).value = IIf(IsDBNull(dtRow("NOME")) = True, 0, dtRow("NOME"))
                        .Cells(intMes, 3).value = IIf(IsDBNull(dtRow("VALOR")) = True, 0, dtRow("VALOR"))
                        .Cells(intMes, 4).value = IIf(IsDBNull(dtRow("GRUPO")) = True, "", dtRow("GRUPO"))
                        .Cells(intMes, 5).value = IIf(IsDBNull(dtRow("ZONA")) = True, "", dtRow("ZONA"))
                        .Cells(intMes, 6).value = IIf(IsDBNull(dtRow("LIVRO")) = True, 0, dtRow("LIVRO"))
                        .Cells(intMes, 7).value = IIf(IsDBNull(dtRow("CONTA")) = True, 0, dtRow("CONTA"))
                        .Cells(intMes, 8).value = IIf(IsDBNull(dtRow("CLASSE")) = True, 0, dtRow("CLASSE"))
                        ' MESANO is written as text, so a null becomes the string "0".
                        .Cells(intMes, 9).value = CStr(IIf(IsDBNull(dtRow("MESANO")) = True, 0, dtRow("MESANO")))
                        .Cells(intMes, 10).value = IIf(IsDBNull(dtRow("MATRICULA")) = True, 0, dtRow("MATRICULA"))

                    End With

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next dtRow
            End If

        Catch exception As Exception
            ' Any failure, such as a missing column, stops the loop, and rows already written stay
            ' in the sheet.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sGeraPlanDiversos" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
