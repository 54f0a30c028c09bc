Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL

Partial Public Module moduleGlobal

    ''' <summary>
    ''' Fills Items directly instead of binding, so the list must not have a DataSource set, because
    ''' a bound ComboBox rejects changes to Items. pTipoCamp is read only when the query returns no
    ''' rows.
    ''' </summary>
    Public Sub PreencherRotasNF(ByRef vLista As System.Windows.Forms.ComboBox, ByRef pTipoCamp As String)
        Dim cNf As New entidadeNf()
        Dim repNf As New repositorioNf()
        Dim cDS
        Try

            cDS = repNf.SelectOthersTables_4(cNf)

            ' The list is cleared only when routes come back. The fallback branch appends to
            ' whatever the list already holds.
            If cDS.Count > 0 Then
                vLista.Items.Clear()
                For Each vRst As entidadeNf In cDS
                    ' Each item is the bare CADERNO value, so SelectedItem is the route itself and
                    ' there is no separate value member.
                    vLista.Items.Add(vRst.CADERNO)
                Next

            Else
                ' "Ini" gets "0001" and any other value gets "9999".
                If pTipoCamp = "Ini" Then
                    vLista.Items.Add("0001")
                Else
                    vLista.Items.Add("9999")
                End If

            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub PreencherRotasUCFaturamento(ByRef vLista As System.Windows.Forms.ComboBox)
        Try

            Dim cDaoUCFaturamento As New repositorioUCFaturamento()
            Dim vUCFaturamento As New List(Of entidadeUCFaturamento)()
            Dim eUCFaturamento As New entidadeUCFaturamento()
            eUCFaturamento.AGRUPA = 0
            eUCFaturamento.ROTA = " Selecione"
            ' The same object is passed to the query and then inserted as the placeholder, so its
            ' AGRUPA and ROTA are set before the call.
            vUCFaturamento = cDaoUCFaturamento.SelectOthersTables_11(eUCFaturamento)
            ' The placeholder row is added after the query and before binding, so its value 0
            ' stands for no selection.
            vUCFaturamento.Insert(0, eUCFaturamento)
            vLista.DataSource = vUCFaturamento
            vLista.DisplayMember = "ROTA"
            vLista.ValueMember = "AGRUPA"
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub


    Public Sub PreencherOcorrencia(ByRef vLista As System.Windows.Forms.ComboBox)
        Try

            Dim cDaoOcorrencia As New repositorioOcorrencia()
            Dim vOcorrencia As New List(Of entidadeOcorrencia)()
            Dim eOcorrencia As New entidadeOcorrencia()
            eOcorrencia.COD = 0
            eOcorrencia.DESCRICAO = " Selecione"
            vOcorrencia = cDaoOcorrencia.Select(eOcorrencia)
            vOcorrencia.Insert(0, eOcorrencia)
            vLista.DataSource = vOcorrencia
            vLista.DisplayMember = "DESCRICAO"
            vLista.ValueMember = "COD"
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub PreencherOcorrencia_1(ByRef vLista As System.Windows.Forms.ComboBox)
        ' The empty Catch means a failed query leaves the list as it was, with no message, unlike
        ' PreencherOcorrencia.
        Try

            Dim cDaoOcorrencia As New repositorioOcorrencia()
            Dim vOcorrencia As New List(Of entidadeOcorrencia)()
            Dim eOcorrencia As New entidadeOcorrencia()
            vOcorrencia = cDaoOcorrencia.Select(eOcorrencia)
            ' No placeholder row is added here, and the list shows MEDIA instead of DESCRICAO.
            vLista.DataSource = vOcorrencia
            vLista.DisplayMember = "MEDIA"
            vLista.ValueMember = "COD"
        Catch ex As Exception

        End Try
    End Sub


    Public Sub PreencherPerfilMenu(ByRef vLista As System.Windows.Forms.ComboBox)
        Try

            Dim cDaoPerfilMenu As New repositorioPermissaoMenu()
            Dim vPerfilMenu As New List(Of entidadePermissaoMenu)()
            Dim ePerfilMenu As New entidadePermissaoMenu()
            ePerfilMenu.ID_PERMISSAO = 0
            ePerfilMenu.DESCRICAO = " Selecione"
            vPerfilMenu = cDaoPerfilMenu.Select(ePerfilMenu)
            vPerfilMenu.Insert(0, ePerfilMenu)
            vLista.DataSource = vPerfilMenu
            vLista.DisplayMember = "DESCRICAO"
            vLista.ValueMember = "ID_PERMISSAO"
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The same vMesAno text goes to MESANO for group A and to ANOMES_FAT for group B. Both the
    ''' display and the value member are NUMNF, so SelectedValue equals the shown number.
    ''' </summary>
    Public Sub PreencherNF3E(ByRef vLista As System.Windows.Forms.ComboBox, ByRef vGrupo As String, ByRef vMesAno As String)
        Try
            ' Groups other than "A" and "B" leave the list untouched. Only invoices with
            ' ENVIADONF3E = 1 for the given month are listed.
            If vGrupo = "A" Then
                Dim cDaoNF3EA As New repositorioTempFaturaNF3EA()
                Dim vNF3EA As New List(Of entidadeTempFaturaNF3EA)()
                Dim eNF3EA As New entidadeTempFaturaNF3EA()
                eNF3EA.ENVIADONF3E = 1
                eNF3EA.MESANO = vMesAno

                vNF3EA = cDaoNF3EA.Select_2(eNF3EA)

                vLista.DataSource = vNF3EA
                vLista.DisplayMember = "NUMNF"
                vLista.ValueMember = "NUMNF"

            ElseIf vGrupo = "B" Then
                Dim cDaoNF3EB As New repositorioTempFaturaNF3EB()
                Dim vNF3EB As New List(Of entidadeTempFaturaNF3EB)()
                Dim eNF3EB As New entidadeTempFaturaNF3EB()
                eNF3EB.ENVIADONF3E = 1
                eNF3EB.ANOMES_FAT = vMesAno

                vNF3EB = cDaoNF3EB.Select_2(eNF3EB)

                vLista.DataSource = vNF3EB
                vLista.DisplayMember = "NUMNF"
                vLista.ValueMember = "NUMNF"
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub


    Public Sub PreencherLeituristas(ByRef vLista As System.Windows.Forms.ComboBox)
        Try
            Dim cDaoLeiturista As New repositorioLeiturista()
            Dim vLeiturista As New List(Of entidadeLeiturista)()
            Dim eLeiturista As New entidadeLeiturista()
            eLeiturista.IdLeiturista = 0
            eLeiturista.NomeLeiturista = " Selecione"
            vLeiturista = cDaoLeiturista.Select_2(eLeiturista)
            vLeiturista.Insert(0, eLeiturista)
            vLista.DataSource = vLeiturista
            vLista.DisplayMember = "NomeLeiturista"
            vLista.ValueMember = "IdLeiturista"
        Catch ex As Exception

        End Try
    End Sub

    Public Sub BuscaCodItem_Recebimentos(ByRef I As Integer, itemNF As String)
        Try

            Dim x As Integer, vIndiceVlr As Long, vIndicePorc As Long, vTamCodServ As Long, vTamVlrServ As Long, vTamPorc As Long
            Dim Z = Split(itemNF, ";")
            ' If no "?" follows position I, x is 0, and InStr rejects a start below 1. The
            ' resulting exception reaches the caller through the rethrow.
            x = InStr(I, itemNF, "?")
            vIndiceVlr = InStr(x, itemNF, ";")
            vIndicePorc = InStr(x, itemNF, "$")
            vTamCodServ = x - I
            vTamVlrServ = vIndiceVlr - x - 1
            vTamPorc = vIndicePorc - x - 1

            ' With no "$" after the "?", InStr returns 0 and this length goes negative, so the
            ' value falls back to ending at ";".
            If Not vTamPorc > 0 Then
                vTamPorc = vTamVlrServ
            End If

            ' Example: itemNF "123?45,6$7;" with I 1 gives x 4, vIndiceVlr 11 and vIndicePorc 9.
            ' The lengths are 3, 6 and 4, so CodServ is "123", VlrCodServ is "45,6" and then
            ' "45.6", and IndCodServ is 11.
            CodServ = Mid(itemNF, I, vTamCodServ)
            ' The shorter length wins. When the first "$" lies beyond this entry's ";", vTamPorc
            ' exceeds vTamVlrServ, so the value still ends at ";".
            VlrCodServ = Mid(itemNF, x + 1, IIf(vTamVlrServ <= vTamPorc, vTamVlrServ, vTamPorc))
            VlrCodServ = VlrCodServ.Replace(",", ".")
            ' This is the position of the ";" that ends this entry, so the next entry starts right
            ' after it.
            IndCodServ = vIndiceVlr
        Catch ex As Exception
            ' Rethrows unchanged, so the caller decides how a malformed entry is handled.
            Throw
        End Try
    End Sub


End Module
