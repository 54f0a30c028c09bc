' Lookup helpers for the accounting export form. They resolve a consumer name with fallbacks,
' total an invoice's items from a temporary table, find the month's 'FATF' batch, and write a
' status into a list row. The two query helpers share the form-level objects objAtualizaBancoDados
' and dtinterno, so calls must not overlap. On an exception each function shows an error box and
' returns its type's default value.
Imports System.Threading.Thread

Imports mlLib
Imports fatd_tridimensional.Cls

Partial Public Class frmExportaContabilidade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a trimmed name, or "NOME INDEFINIDO" if none is found; returns Nothing if an
    ''' exception occurs.
    ''' </summary>
    Private Function BuscaNome(ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal astrGrupo As String) As String

        Dim objUCFaturamento As New ENTIDADE.entidadeUCFaturamento
        Dim rsUCFaturamento As New BLL.Repositorio.repositorioUCFaturamento

        Dim objConsum As New ENTIDADE.entidadeConsum
        Dim rsConsum As New BLL.Repositorio.repositorioConsum

        Dim collLocal
        Dim strNome As String

        Try
            strNome = ""

            ' The group is lowercased before the Select_13 lookup.
            objUCFaturamento.GRUPO = LCase(astrGrupo)
            objUCFaturamento.UNID_ID = alngUnidId
            objUCFaturamento.CONS_ID = alngConsId

            collLocal = rsUCFaturamento.Select_13(objUCFaturamento)

            If collLocal.Count > 0 Then
                ' If several rows match, the last row's name wins.
                For Each objUCFaturamento In collLocal
                    strNome = Trim(IIf(IsDBNull(objUCFaturamento.NOME), "", objUCFaturamento.NOME))
                Next
            End If

            ' The consumer table, searched by CONSREG with the same id, is used only when the
            ' first lookup gave no name or a blank one.
            If strNome = "" Then
                objConsum.CONSREG = alngConsId
                collLocal = rsConsum.Select(objConsum)
                If collLocal.Count > 0 Then
                    For Each objConsum In collLocal
                        strNome = Trim(IIf(IsDBNull(objConsum.NOME), "", objConsum.NOME))
                    Next
                End If
            End If

            If strNome = "" Then strNome = "NOME INDEFINIDO"

            BuscaNome = strNome

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNome" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

    Private Function fRetornaValorItemFatura(ByVal numnf As Long, ByVal anomes As String) As Double
        Try
            Dim valorItens As Double = 0
            Dim query As String = ""
            ' SUM yields a single row, which is NULL when no items match; apostrophes in anomes
            ' are doubled so the literal stays quoted.
            query = "select sum(valor_item) as valor from temp_item_fatura where numnf = " & numnf & " and anomes_fat = '" & Replace(anomes, "'", "''") & "' "
            objAtualizaBancoDados.QUERY_NAME = query
            dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dtinterno.Rows.Count > 0 Then
                For Each dr As DataRow In dtinterno.Rows
                    ' A NULL sum becomes 0, so an invoice with no items totals 0.
                    valorItens = Trim(IIf(IsDBNull(dr("valor")), 0, dr("valor")))
                Next
            End If
            fRetornaValorItemFatura = valorItens
            dtinterno = Nothing
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fRetornaValorItemFatura" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns the id of the first 'FATF' batch for the month and fills pIdString and pDescricao
    ''' from that row; returns 0 if no batch exists or an error occurs.
    ''' </summary>
    Public Function getLote(ByVal pAnoMes As Integer, ByRef pIdString As String, ByRef pDescricao As String) As Integer
        Dim sqlCommand As String = ""
        Try
            sqlCommand = "SELECT `id`, `id_string`, `descricao` "
            ' The database name comes from the "integracao.bd.contab" setting.
            sqlCommand &= "FROM `" & GetConfig("integracao.bd.contab", Nothing, Nothing, "") & "`.`lote` "
            sqlCommand += "WHERE `anomes` = " & CStr(pAnoMes) & " "
            sqlCommand += "AND `id_string` = 'FATF' "

            objAtualizaBancoDados.QUERY_NAME = sqlCommand
            dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dtinterno.Rows.Count > 0 Then
                For Each drLote As DataRow In dtinterno.Rows
                    pIdString = Trim(IIf(IsDBNull(drLote("id_string")), "", drLote("id_string")))
                    pDescricao = Trim(IIf(IsDBNull(drLote("descricao")), "", drLote("descricao")))
                    ' Returns on the first row, so any later matching rows are ignored.
                    Return drLote("id")
                Next
            Else
                Return 0
            End If
            dtinterno = Nothing

            Return 0
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: getLote" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

    Private Sub sConcluiSituacao(ByVal ilinha As Integer, ByVal sSituacao As String)

        ' Column 7 of the row holds the status; ilinha must be an existing row index.
        ltNaoExportado.Items(ilinha).SubItems(7).Text = sSituacao

    End Sub
End Class
