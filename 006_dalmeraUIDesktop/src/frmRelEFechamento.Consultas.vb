' Turns the report form's checked reading dates into an SQL filter fragment and looks up a
' consumer's display name. MontaFiltroDataLeitura reads only the lsvDtLeit list view and returns
' text for the caller to append to a query. BuscaNome tries the billing-unit repository first and
' falls back to the consumer repository. Both routines show errors in a message box instead of
' rethrowing them.
Imports System.Data.SqlClient

Imports GemBox.Spreadsheet
Imports dalmera.ENTIDADE
Imports dalmera.BLL

Partial Public Class frmRelEFechamento
    Inherits System.Windows.Forms.Form

    Private Function MontaFiltroDataLeitura(ByVal astrTabela As String) As String
        Try
            Dim lstrDatas As String = ""
            Dim lstrFiltro As String = ""
            Dim llngCont As Integer

            With lsvDtLeit.Items
                If .Count > 0 Then
                    If lsvDtLeit.CheckedItems.Count > 0 Then
                        For llngCont = 0 To .Count - 1
                            If .Item(llngCont).Checked Then
                                ' Each checked item's text goes through CDate and is reformatted
                                ' as a double-quoted date plus ", ". Text that CDate cannot parse
                                ' throws and reaches the error message.
                                lstrDatas = lstrDatas & """" & Format(CDate(.Item(llngCont).Text), "yyyy-MM-dd") & """, "
                            End If
                        Next

                        If Len(Trim(lstrDatas)) > 0 Then
                            ' Removes the trailing ", ", so two dates become "d1", "d2" with no
                            ' dangling separator.
                            lstrDatas = Microsoft.VisualBasic.Left(lstrDatas, Len(lstrDatas) - 2)

                            ' The leading AND assumes the caller's query already has a WHERE
                            ' clause. astrTabela qualifies the DATALEIT column.
                            lstrFiltro = "    AND " & astrTabela & ".DATALEIT IN(" & lstrDatas & ") "
                        End If
                    End If
                End If
            End With

            ' Stays empty when the list has no items or none are checked, so no date restriction
            ' is added.
            MontaFiltroDataLeitura = lstrFiltro

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaFiltroDataLeitura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    Private Function BuscaNome(ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal astrGrupo As String) As String
        Dim lent As New entidadeUCFaturamento
        Dim lrep As New dalmera.BLL.Repositorio.repositorioUCFaturamento
        Dim lDT As Object
        Dim lNOME As String
        Dim lent1 As New entidadeConsum
        Dim lrep1 As New dalmera.BLL.Repositorio.repositorioConsum

        Try
            lNOME = ""
            lent.GRUPO = LCase(astrGrupo)
            lent.UNID_ID = alngUnidId
            lent.CONS_ID = alngConsId
            ' The group is lowercased before the lookup.
            lDT = lrep.Select_13(lent)
            If lDT.Count > 0 Then
                For Each lLinha As entidadeUCFaturamento In lDT
                    ' Each row overwrites lNOME, so the last row wins. DBNull becomes "".
                    lNOME = Trim(IIf(IsDBNull(lLinha.NOME), "", lLinha.NOME))
                Next
            End If
            If lNOME = "" Then
                ' Used only when the first lookup gave no name; the consumer id is matched against
                ' CONSREG.
                lent1.CONSREG = alngConsId
                lDT = lrep1.Select(lent1)
                If lDT.Count > 0 Then
                    For Each lLinha As entidadeConsum In lDT
                        lNOME = Trim(IIf(IsDBNull(lLinha.NOME), "", lLinha.NOME))
                    Next
                End If
            End If
            ' Guarantees a non-empty name whenever no exception occurs.
            If lNOME = "" Then lNOME = "NOME INDEFINIDO"

            BuscaNome = lNOME
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNome", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

End Class
