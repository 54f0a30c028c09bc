' Looks up accounting data for a fee code and fills the bank list used by the receipts report.
' sRetornaContaTaxas and sRetornaDescricaoTaxa build a query on Codigo_Conta and run it through
' the form's shared objAtualizaBancoDados, repositorioAtualizaBancoDados and dt, so each call
' replaces dt. ImprimeResumoDiario calls sRetornaContaTaxas with either a class or a zone, never
' both. sCarregaBanco uses its own local repository and fills cmbbancos, whose item data lPrint
' reads.
Imports MetroFramework
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.BLL.Repositorio

Partial Friend Class FrmRecebimentos
    Inherits System.Windows.Forms.Form

    Private Function sRetornaContaTaxas(sTaxa As String, Optional classe As String = "", Optional Zona As String = "") As String
        Dim sClasse As String
        Dim sQuery As String

        ' Only the first character of the class chooses the prefix, and only the first one or two
        ' digits of that prefix reach the query. For example, "2310" gives "0000" and filters on
        ' cod_item starting with 0, and "9020" gives "9100" and filters on 9.
        If Microsoft.VisualBasic.Left(classe, 1) = "0" Or Microsoft.VisualBasic.Left(classe, 1) = "1" Or Microsoft.VisualBasic.Left(classe, 1) = "2" Or Microsoft.VisualBasic.Left(classe, 1) = "3" Then
            sClasse = "0000"
        ElseIf Microsoft.VisualBasic.Left(classe, 1) = "9" Then
            sClasse = "9100"
        ElseIf Microsoft.VisualBasic.Left(classe, 1) = "4" Then
            sClasse = "4000"
        ElseIf Microsoft.VisualBasic.Left(classe, 1) = "5" Then
            sClasse = "5000"
        ElseIf Microsoft.VisualBasic.Left(classe, 1) = "6" Then
            ' Class 6 alone is split by its second digit. "6412" keeps 64, and "6150" or "6900"
            ' becomes 61.
            If Microsoft.VisualBasic.Left(classe, 2) = "64" Then
                sClasse = "6400"
            Else
                sClasse = "6100"
            End If
        ElseIf Microsoft.VisualBasic.Left(classe, 1) = "7" Then
            sClasse = "7100"
        ElseIf Microsoft.VisualBasic.Left(classe, 1) = "8" Then
            sClasse = "8100"
        End If

        ' The zone filter applies only when no class is given. With a class, Zona is ignored.
        ' sTaxa goes into the SQL without quotes.
        If classe = "" Then
            If Zona <> "" Then
                sQuery = "SELECT conta FROM Codigo_Conta a INNER JOIN munic b ON(a.cod_item = b.cod) WHERE a.codigo = " & sTaxa & " AND b.zona = '" & Zona & "'"
            Else
                sQuery = "SELECT conta FROM Codigo_Conta WHERE codigo = " & sTaxa
            End If
        Else
            If Microsoft.VisualBasic.Left(sClasse, 1) = "6" Then
                sQuery = "SELECT conta FROM Codigo_Conta WHERE codigo = " & sTaxa & " AND left(cod_item,2) = " & Microsoft.VisualBasic.Left(sClasse, 2)
            Else
                sQuery = "SELECT conta FROM Codigo_Conta WHERE codigo = " & sTaxa & " AND left(cod_item,1) = " & Microsoft.VisualBasic.Left(sClasse, 1)
            End If
        End If

        objAtualizaBancoDados.QUERY_NAME = sQuery
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

        Dim c As String
        ' Each row overwrites c, so the last row's account wins. A null account or no rows gives
        ' "".
        If dt.Rows.Count > 0 Then
            For Each Reg As DataRow In dt.Rows
                c = IIf(IsDBNull(Reg!conta) = True, "", Reg!conta)
            Next
        Else
            c = ""
        End If

        Return c
    End Function

    Private Function sRetornaDescricaoTaxa(sTaxa As String) As String
        Dim sDescricao As String
        Dim sQuery As String
        sQuery = "SELECT descricao FROM Codigo_Conta WHERE codigo = " & sTaxa
        objAtualizaBancoDados.QUERY_NAME = sQuery
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


        ' Same pattern as above, so the last row's description wins, and an empty result gives "".
        If dt.Rows.Count > 0 Then
            For Each Reg As DataRow In dt.Rows
                sDescricao = IIf(IsDBNull(Reg!descricao) = True, "", Reg!descricao)
            Next
        Else
            sDescricao = ""
        End If


        Return sDescricao
    End Function

    Private Sub sCarregaBanco()
        ' Carregando os Bancos
        Dim objAtualizaBancoDados = New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados = New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dt As DataTable
        Dim nrbco As Object
        Dim cmbnmbco As Object
        Dim ban_id As Object

        Try
            Dim sQuery As String = ""

            sQuery = ""
            sQuery = sQuery + "SELECT * "
            sQuery = sQuery + "  FROM `bancos` "
            sQuery = sQuery + " WHERE `tpmovto` = 'D' "

            objAtualizaBancoDados.QUERY_NAME = sQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                cmbbancos.Items.Add("- Todos -")

                For Each Reg As DataRow In dt.Rows
                    nrbco = Trim(IIf(IsDBNull(Reg.Item("nrbco")) = True, "000", Reg.Item("nrbco")))
                    cmbnmbco = Trim(IIf(IsDBNull(Reg.Item("nmbco")) = True, "indefinido", Reg.Item("nmbco")))
                    ' A null id becomes 0. An id outside the Short range throws, and the Catch
                    ' shows the message and leaves the list partly filled.
                    ban_id = CShort(IIf(IsDBNull(Reg.Item("ban_id")) = True, 0, Reg.Item("ban_id")))
                    cmbbancos.Items.Add(nrbco & " - " & cmbnmbco)

                    SetItemData(cmbbancos, cmbbancos.Items.Count - 1, ban_id)
                Next
            Else
                ' With no banks, the placeholder is at index 0 with item data 0.
                cmbbancos.Items.Add("000 - indefinido")

                SetItemData(cmbbancos, cmbbancos.Items.Count - 1, 0)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub chk_exportacaoDiversos_CheckedChanged(sender As Object, e As EventArgs) Handles chk_exportacaoDiversos.CheckedChanged
        If chk_exportacaoDiversos.Checked = True Then
            NomeArquivo()
            cmdArquivo.Enabled = True
        Else
            ' Unchecked, the file button stays usable only for cmbOpcao index 1. When checked,
            ' lPrint's miscellaneous export takes precedence and saves to txtArquivo.
            cmdArquivo.Enabled = (cmbOpcao.SelectedIndex = 1)
        End If
    End Sub

End Class
