' Builds the ANEEL billing-history block of an NF3e from rows returned by BuscaDadosNF3e for the
' "aneel" query. Rows are grouped by their "grupo" column, and each group becomes one gHistFat
' entry. Each entry holds a list of gGrandFat values ordered by billing period. The caller gets
' Nothing when the query yields nothing.
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports dalmera.ENTIDADE
Imports dalmera.SuiteClient.XML.classes
Imports dalmera.SuiteClient.XML.NF3e
Imports System.Xml.Serialization
Imports dalmera.SuiteClient.Classes
Imports dalmera.SuiteClient.XML.classes.consReciDFe
Imports dalmera.SuiteClient.XML.classes.retConsReciDFe
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports GemBox.Spreadsheet
Imports NF3e.Schema


Imports System.Data.OleDb

Partial Public Class frmExportaNF3E
    Inherits System.Windows.Forms.Form

#Region " Methods "

    Private Function PreencherANEEL(ByVal numnf As String, ByVal anomes_fat As String, ByVal tabela As String) As TANEEL
        Dim pesquisaGlobal As String = "aneel"
        Dim paramnumnf As String = numnf
        Dim paramcofat As String = anomes_fat
        Dim paramtabela As String = tabela

        Dim sql As String = ""
        Dim dt As DataTable = BuscaDadosNF3e(pesquisaGlobal, paramnumnf, paramcofat, paramtabela, sql)
        ' With no rows the whole block is omitted (Nothing), rather than returning a TANEEL with
        ' an empty gHistFat list.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Return Nothing
        End If

        Dim aneel As New TANEEL
        aneel.gHistFat = New List(Of TANEELgHistFat)

        '' Agrupa por grupo
        Dim fatMap = dt.AsEnumerable() _
    .GroupBy(Function(row) Convert.ToInt32(row("grupo"))) _
    .OrderBy(Function(g) Convert.ToInt32(g.First()("ordem_grupo"))) _
    .Take(5)

        ' Groups are ordered by the ordem_grupo value of their first row, and only the first five
        ' are kept; with seven groups, the two with the highest ordem_grupo are dropped.
        For Each grupo As IGrouping(Of Integer, DataRow) In fatMap
            ' Only this first row's xGrandFat labels the whole group.
            Dim row As DataRow = grupo.First()


            Dim hist As New TANEELgHistFat
            hist.xGrandFat = row("xGrandFat").ToString()
            hist.gGrandFat = New List(Of TANEELgHistFatgGrandFat)

            ' CompetFat is sorted as an integer, so 202301 precedes 202312, and at most 13 periods
            ' per group are emitted.
            For Each row2 As DataRow In grupo.OrderBy(Function(r) Convert.ToInt32(r("CompetFat"))).Take(13)

                Dim grandfat As New TANEELgHistFatgGrandFat
                grandfat.CompetFat = row2("CompetFat").ToString()
                ' InvariantCulture forces a dot separator and four decimals, so 12.5 becomes
                ' "12.5000" regardless of machine locale.
                grandfat.vFat = Convert.ToDecimal(row2("vFat")).ToString("0.0000", Globalization.CultureInfo.InvariantCulture)

                ' The stored integer is cast directly onto the TUMed enumeration.
                grandfat.uMed = CType(Convert.ToInt32(row2("uMed")), TUMed)
                grandfat.qtdDias = row2("qtdDias").ToString()

                hist.gGrandFat.Add(grandfat)
            Next
            aneel.gHistFat.Add(hist)
        Next

        Return aneel
    End Function

#End Region

End Class
