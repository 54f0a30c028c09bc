' Fills the consumer form's CNAE fields from a repository lookup and checks whether a meter number
' is already registered on a consumer unit. SetaCnae searches by ID or by code and writes the ID,
' code and description of the result into three text boxes. VerificaMedidor builds a billing
' filter from the group option button and the meter type, queries the repository, and reports each
' match in a message box. Both routines catch any exception and show its description with the
' routine name instead of raising it.
Imports System.Data.SqlClient
Imports System.Drawing.Text
Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    Public Sub SetaCnae(ByVal alngId As Integer, ByVal astrCd As String)

        Dim lentdCnae As New dalmera.ENTIDADE.entidadeCnae
        Dim lrepCnae As New dalmera.BLL.Repositorio.repositorioCnae
        Dim lcloCnae As Object
        Dim lrdrCnae As dalmera.ENTIDADE.entidadeCnae

        Dim lstrDescricao As String
        Dim lstrCodigo As String

        Try
            ' The lookup runs when either key is given; with neither, only the description box is
            ' cleared and the ID and code boxes keep their text.
            If alngId > 0 Or astrCd <> String.Empty Then

                ' Both keys are reset so only one filter is set, and ID wins when both are
                ' supplied: (5, "A") queries by ID 5 only.
                lentdCnae.ID = 0
                lentdCnae.CODIGO = ""

                If alngId > 0 Then
                    lentdCnae.ID = alngId
                Else
                    lentdCnae.CODIGO = astrCd
                End If

                lcloCnae = lrepCnae.Select_1(lentdCnae)

                If lcloCnae.Count > 0 Then

                    ' Each returned row overwrites the same three boxes, so with several rows the
                    ' last one is what stays on screen.
                    For Each lrdrCnae In lcloCnae

                        ' When the search was by code, the ID comes from a row; once it is
                        ' positive, later rows keep that first ID.
                        If alngId <= 0 Then
                            alngId = IIf(IsDBNull(lrdrCnae.ID), "0", lrdrCnae.ID)
                        End If

                        lstrDescricao = Trim(IIf(IsDBNull(lrdrCnae.DESCRICAO), "", lrdrCnae.DESCRICAO))
                        lstrCodigo = Trim(IIf(IsDBNull(lrdrCnae.CODIGO), "", lrdrCnae.CODIGO))

                        txtIdCnae.Text = alngId
                        txtCdCnae.Text = lstrCodigo
                        txtNmCnae.Text = lstrDescricao

                    Next

                End If
            Else
                txtNmCnae.Text = String.Empty
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCnae" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function VerificaMedidor(ByVal astrMedidor As String, ByVal astrTipo As String) As Boolean

        Dim lsttZona(3) As String
        Dim lentdUCFaturamento As New dalmera.ENTIDADE.entidadeUCFaturamento
        Dim lrepUCFaturamento As New dalmera.BLL.Repositorio.repositorioUCFaturamento
        Dim lcloUCFaturamento As Object
        Dim lrdrUCFaturamento As dalmera.ENTIDADE.entidadeUCFaturamento
        Dim lblnMedidorInformado As Boolean
        Dim lstrZonaZ As String
        Dim lstrLivro As String
        Dim lstrConta As String
        Dim lstrNome As String

        Try

            ' Only one meter field receives the value, chosen by group and type: group B maps C,
            ' D, R to NUM, MEDKW, MEDKVARH; group A maps them to ELETR, MEDKW, MEDKVARK. Any other
            ' type leaves every meter field empty.
            lblnMedidorInformado = False

            lentdUCFaturamento.ELETR = String.Empty
            lentdUCFaturamento.NUM = String.Empty
            lentdUCFaturamento.MEDKW = 0
            lentdUCFaturamento.MEDKVARK = 0
            lentdUCFaturamento.MEDKVARH = 0
            ' A non-numeric unit ID box is sent as 0.
            lentdUCFaturamento.ID = CInt(IIf(IsNumeric(txtUnidIDU.Text), txtUnidIDU.Text, 0))
            If opbGrupoB.Checked = True Then
                lentdUCFaturamento.GRUPO = "B"
                If astrTipo = "C" Then
                    lentdUCFaturamento.NUM = Trim(astrMedidor)
                ElseIf astrTipo = "D" Then
                    lentdUCFaturamento.MEDKW = Trim(astrMedidor)
                ElseIf astrTipo = "R" Then
                    lentdUCFaturamento.MEDKVARH = Trim(astrMedidor)
                End If
            Else
                lentdUCFaturamento.GRUPO = "A"
                If astrTipo = "C" Then
                    lentdUCFaturamento.ELETR = Trim(astrMedidor)
                ElseIf astrTipo = "D" Then
                    lentdUCFaturamento.MEDKW = Trim(astrMedidor)
                ElseIf astrTipo = "R" Then
                    lentdUCFaturamento.MEDKVARK = Trim(astrMedidor)
                End If
            End If

            ' No query is made for a blank value, one starting with that four-character prefix, or
            ' exactly "0"; the "0" test uses the untrimmed text, so " 0" is still queried. These
            ' cases return False.
            If Len(Trim(astrMedidor)) > 0 And Microsoft.VisualBasic.Left(Trim(astrMedidor), 4) <> "F***" And astrMedidor <> "0" Then

                lcloUCFaturamento = lrepUCFaturamento.SelectOthersTables_5(lentdUCFaturamento)

                If lcloUCFaturamento.Count > 0 Then
                    ' One message is shown per matching unit, formatted as zone.book.account -
                    ' name.
                    For Each lrdrUCFaturamento In lcloUCFaturamento
                        lstrZonaZ = IIf(IsDBNull(lrdrUCFaturamento.ZONA), "", lrdrUCFaturamento.ZONA)
                        lstrLivro = IIf(IsDBNull(lrdrUCFaturamento.LIVRO), "", lrdrUCFaturamento.LIVRO)
                        lstrConta = IIf(IsDBNull(lrdrUCFaturamento.CONTA), "", lrdrUCFaturamento.CONTA)
                        lstrNome = IIf(IsDBNull(lrdrUCFaturamento.NOME), "", lrdrUCFaturamento.NOME)
                        MessageBox.Show("Medidor (" & astrMedidor & ") já esta informado na U.C. " & lstrZonaZ & "." & lstrLivro & "." & lstrConta & " - " & lstrNome, "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lblnMedidorInformado = True
                    Next
                Else
                    lblnMedidorInformado = False
                End If

            End If

            ' On an exception the error box is shown and the function returns False, the Boolean
            ' default.
            Return lblnMedidorInformado

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaMedidor" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
