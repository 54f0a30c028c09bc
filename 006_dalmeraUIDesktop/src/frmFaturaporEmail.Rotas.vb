' Fills and manages a checkable list of route groups on the fatura-by-email form and pre-fills its
' zone, book and account boxes. CarregaRotas queries billing rows through the shared objABD/repABD
' objects into the shared dt table and lists one item per route group. chktodasrotas then ticks or
' clears every listed group at once. Any exception is reported in an error message box instead of
' being raised.
Option Explicit On

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports
Imports BarcodeLib
Imports Newtonsoft.Json
Imports dalmera.Domain
Imports ZXing
Imports ZXing.Common
Imports System.Configuration.Assemblies
Imports System.Data.Common
Imports CrystalDecisions.ReportSource
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmFaturaporEmail
    Inherits System.Windows.Forms.Form

    Private Sub chktodasrotas_CheckedChanged(sender As Object, e As EventArgs) Handles chktodasrotas.CheckedChanged
        Try
            Dim intcont As Int16
            ' Each item's Checked is set to the checkbox's new state, so earlier individual ticks
            ' are overwritten.
            If chktodasrotas.Checked = True Then
                For intcont = 0 To lsvRotas.Items.Count - 1
                    lsvRotas.Items.Item(intcont).Checked = True
                Next
            ElseIf chktodasrotas.Checked = False Then
                For intcont = 0 To lsvRotas.Items.Count - 1
                    lsvRotas.Items.Item(intcont).Checked = False
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodos_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CarregaRotas()
        Try
            Dim strSql As String
            Dim vrota As String

            With lsvRotas
                .Items.Clear()
                ' With the columns just cleared, Count is 0 and the single "Rota" column is always
                ' re-added; 1800 twips is 1.25 inch, about 120 pixels at 96 DPI.
                .Columns.Clear()

                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Rota", CInt(VB6.TwipsToPixelsX(1800)))
                End If
            End With


            strSql = ""
            ' The first four characters of rota are cast to a number, so a rota such as "0012…"
            ' gives group 12; DISTINCT leaves one row per group, and only rows with situacao "L"
            ' count.
            strSql += "Select DISTINCT CAST(MID(`u`.`rota`,1,4) As Decimal) As `rotagrupo`"
            strSql += "  FROM `uc_faturamento` AS `u` USE INDEX(idx_rota) "
            strSql += " WHERE `u`.situacao = ""L"" "
            strSql += " ORDER BY `rotagrupo` ASC"

            objABD.QUERY_NAME = strSql
            dt = repABD.Consultar(objABD)

            If dt.Rows.Count <> 0 Then
                For Each dr As DataRow In dt.Rows

                    ' A NULL group is listed as "0".
                    vrota = IIf(IsDBNull(dr("rotagrupo")), "0", dr("rotagrupo"))
                    With lsvRotas
                        .Items.Add(vrota)
                    End With

                Next
            End If
            ' Lets the form repaint after the list has been filled.
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaRotas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub SetaCodigo(alngUnidId As Integer, astrZona As String, astrLivro As String, astrConta As String, astrGrupo As String, Optional alngConsId As Integer = 0)

        Try
            txtZona.Text = astrZona
            txtLivro.Text = astrLivro
            txtConta.Text = astrConta

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
