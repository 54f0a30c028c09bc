' Builds and shows a log report for the date range picked on the form. The emit button sets the
' print mode and calls lPrint. lPrint queries the repository with both dates as yyyy-MM-dd
' strings, wraps the resulting table in a DataSet and opens the report in the shared viewer form
' as a modal dialog. The button handlers turn any error into a generic message box.
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Public Class frmRelLeituristaRota
    Inherits System.Windows.Forms.Form

    Dim vstrNmArq As String
    ''' <summary>
    ''' Selects the output path in lPrint. Only "CRYSTAL" produces a report, and only
    ''' cmdEmitir_Click sets it.
    ''' </summary>
    Dim vstrNmArqPrint As String


    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdEmitir_Click(sender As Object, e As EventArgs) Handles cmdEmitir.Click
        Try
            ' Must be set before lPrint is called, or lPrint does nothing.
            vstrNmArqPrint = "CRYSTAL"
            lPrint()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lPrint()

        '--> Declarações
        Dim dt_Faturamento As DataTable
        Dim dt As DataSet
        Dim rpt As New ReportDocument
        Dim objClasse As New entidadeLog_LeituristaRota
        Dim objRepositorio As New repositorioLog_LeituristaRota

        Try

            If vstrNmArqPrint = "CRYSTAL" Then
                objClasse.DATAINICIAL = Format(dtpDataInicial.Value, "yyyy-MM-dd")
                objClasse.DATAFINAL = Format(dtpDataFinal.Value, "yyyy-MM-dd")

                dt_Faturamento = New DataTable
                dt_Faturamento = objRepositorio.SelectRelLog(objClasse)
                dt = New DataSet
                dt.Tables.Add(dt_Faturamento)
                ' The table gets this name before binding, so the report finds its data under it.
                dt.Tables(0).TableName = "REL_LOG_LEITURISTA_X_ROTA"


                ' With no rows, the user is told and the method returns before any report is
                ' created or shown.
                If dt.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                rpt = New rptLogLeituristaRota

                rpt.SetDataSource(dt)
                ' The parameters receive the full picker values, while the query used only the
                ' formatted date part.
                rpt.SetParameterValue("DATAINICIAL", dtpDataInicial.Value)
                rpt.SetParameterValue("DATAFINAL", dtpDataFinal.Value)

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Leiturista por Rota"
                frmViewRelatorios.ShowDialog()

            End If

        Catch ex As Exception
            ' Rethrows to cmdEmitir_Click, which shows the generic error.
            Throw

        End Try


    End Sub

End Class
