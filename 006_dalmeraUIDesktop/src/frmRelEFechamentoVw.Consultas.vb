' Two private helpers for the report form. One builds an SQL filter from the reading dates checked
' in lsvDtLeit. The other finds a consumer's name, first from billing-unit records and then from
' consumer records. On an exception, each helper shows an error message box and returns Nothing,
' because its result is never assigned.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms.ListView
Imports System.Windows.Forms.ScrollBar

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an empty string when nothing is checked, so callers can append the result to a query
    ''' unconditionally. astrTabela is the table name or alias placed before DATALEIT.
    ''' </summary>
    Private Function MontaFiltroDataLeitura(ByVal astrTabela As String) As String

        Dim lintInd As Integer

        Dim lstrStrSQL As String
        Dim lstrDtsLeit As String

        Try

            lstrDtsLeit = ""
            lstrStrSQL = ""

            With lsvDtLeit.Items

                If .Count > 0 Then

                    For lintInd = 0 To .Count - 1
                        If .Item(lintInd).Checked = True Then
                            ' Each checked item's text goes through CDate and is rewritten as
                            ' yyyy-MM-dd in double quotes. For example, two checked items give two
                            ' quoted values, each followed by ", ".
                            lstrDtsLeit = lstrDtsLeit & Chr(34) & VB6.Format(CDate(.Item(lintInd).Text), "yyyy-MM-dd") & Chr(34) & ", "
                        End If
                    Next lintInd

                    If Len(Trim(lstrDtsLeit)) > 0 Then
                        ' Cuts the final two characters, the trailing ", " left by the loop.
                        lstrDtsLeit = VB.Left(lstrDtsLeit, Len(lstrDtsLeit) - 2)
                        lstrStrSQL = "    AND " & astrTabela & ".DATALEIT IN(" & lstrDtsLeit & ") "
                    End If

                End If

            End With

            MontaFiltroDataLeitura = lstrStrSQL

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaFiltroDataLeitura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Looks up by group, unit and consumer id. It falls back to a lookup by consumer id alone, and
    ''' returns the literal "NOME INDEFINIDO" when both lookups give a blank name.
    ''' </summary>
    Private Function BuscaNome(ByVal alngConsId As Integer,
                               ByVal alngUnidId As Integer,
                               ByVal astrGrupo As String) As String

        Dim lstrNome As String, lValue As Object
        Dim lentEntidadeUCFaturamento As New ENTIDADE.entidadeUCFaturamento
        Dim lrepUCFaturamento As New BLL.Repositorio.repositorioUCFaturamento
        Dim lentConsum As New ENTIDADE.entidadeConsum
        Dim lrepConsum As New BLL.Repositorio.repositorioConsum

        Try

            lstrNome = ""

            ' The group is lowercased before the query.
            lentEntidadeUCFaturamento.GRUPO = LCase(astrGrupo)
            lentEntidadeUCFaturamento.UNID_ID = alngUnidId
            lentEntidadeUCFaturamento.CONS_ID = alngConsId

            lValue = lrepUCFaturamento.Select_13(lentEntidadeUCFaturamento)
            ' lValue is a late-bound Object under Option Strict Off, so Count is resolved at run
            ' time. When several rows match, the last row's name overwrites the earlier ones.
            If lValue.Count > 0 Then
                For Each lentItemUC As ENTIDADE.entidadeUCFaturamento In lValue
                    lstrNome = Trim(IIf(IsDBNull(lentItemUC.NOME), "", lentItemUC.NOME))
                Next
            End If

            If lstrNome = "" Then
                ' The fallback matches the consumer id against CONSREG.
                lentConsum.CONSREG = alngConsId
                lValue = lrepConsum.Select(lentConsum)
                If lValue.Count > 0 Then
                    For Each lentItemConsum As ENTIDADE.entidadeConsum In lValue
                        lstrNome = Trim(IIf(IsDBNull(lentItemConsum.NOME), "", lentItemConsum.NOME))
                    Next
                End If
            End If

            If lstrNome = "" Then lstrNome = "NOME INDEFINIDO"

            BuscaNome = lstrNome

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNome", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function
End Class
