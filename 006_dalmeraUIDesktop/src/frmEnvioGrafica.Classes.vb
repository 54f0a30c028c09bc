Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports FncVB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class frmEnvioGrafica
  Inherits System.Windows.Forms.Form

#Region "Combobox"

  Private Sub CarregaClasses(ByRef alsvAuxiliar As ListView)

    Try
      With lsvClasses

        .Items.Clear()
        ' Columns are added only once, so reloading does not duplicate them. The zero-width column
        ' keeps the SQL condition hidden from the user.
        If .Columns.Count <= 1 Then
          .Columns.Add("", "Descrição", CInt(FncVB6.TwipsToPixelsX(3100)))
          .Columns.Add("", "Condição1", CInt(FncVB6.TwipsToPixelsX(0)))
        End If

        .Items.Add("Marcar Todas")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '0000' AND '9999'")

        .Items.Add("Residencial")
        .Items(.Items.Count - 1).SubItems.Add(" = '9101'")

        .Items.Add("Baixa Renda")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '9102' AND '9106'")

        .Items.Add("Industrial")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '0000' AND '3999'")

        .Items.Add("Comercial")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '4000' AND '4999'")

        .Items.Add("Rural")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '5000' AND '5999'")

        .Items.Add("Poder Público Municipal")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '6100' AND '6199'")

        .Items.Add("Poder Público Estadual")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '6200' AND '6299'")

        .Items.Add("Poder Público Federal")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '6300' AND '6399'")

        .Items.Add("Iluminação Pública")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '6400' AND '6499'")

        .Items.Add("Serviço Púplico")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '7000' AND '7999'")

        .Items.Add("Consumo Próprio")
        .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '8000' AND '8999'")


        .Items(0).Font = FncVB6.FontChangeBold(.Items(1).Font, True)

      End With
      Application.DoEvents()
    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "CarregaClasses" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

#End Region

#Region "Botão Fechar"

  'Precisamos deletar as tabelas temporarias.
  Private Sub cmdFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim objQuery As New entidadeAtualizaBancoDados
    Dim objBusiness As New repositorioAtualizaBancoDados
    Try

      Dim mstrSql As String

      mstrSql = ""
      mstrSql = "DROP TABLE IF EXISTS `Aux_fatabe_grafica`"

      objQuery.QUERY_NAME = mstrSql
      ' IF EXISTS lets closing work even when the temporary tables were never created.
      objBusiness.Execute(objQuery)

      mstrSql = ""
      mstrSql = "DROP TABLE IF EXISTS `Aux_reaviso_grafica`"

      objQuery.QUERY_NAME = mstrSql
      objBusiness.Execute(objQuery)

      ' The form closes only after both drops succeed. On an error it stays open.
      Me.Close()

    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdFechar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

#End Region

#Region "Monta SQL com Filtro de Classe"

  Private Function MontaFiltroClasse(ByVal astrTabela As String) As String

    Try
      'Função que irá retornar o filtro para ser feito na tabela de consumos de acordo com a classe.
      Dim Sql As String
      Dim X As Int16

      Sql = ""

      With lsvClasses


        ' The class filter is built only when at least one item of lvsRota is checked; otherwise
        ' an empty string is returned.
        If (From item As ListViewItem In lvsRota.Items
            Where item.Checked = True).Any Then 'MARCADOS

          For X = 0 To .Items.Count - 1
            'Se estiver marcado.
            If .Items(X).Checked = True Then
              ' Conditions are joined with OR. With Residencial and Rural checked this gives " AND
              ' ( t.`codclas`  = '9101' OR  t.`codclas`  BETWEEN '5000' AND '5999') ", where t
              ' stands for astrTabela.
              Sql = Sql & IIf(Len(Trim(Sql)) > 0, " OR ", "") & " " & astrTabela & ".`codclas` " & .Items(X).SubItems.Item(1).Text
            End If
          Next 'Proxima classe adicionada
          If Len(Trim(Sql)) > 0 Then Sql = " AND (" & Sql & ") "
        End If

      End With

      ' If an error occurs before this line, the function returns Nothing.
      MontaFiltroClasse = Sql

    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "MontaFiltroClasse" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Function

#End Region

  Private Sub chkNfTrans_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNfTrans.CheckedChanged
    ' This table name is what the class filter uses as the qualifier for `codclas`.
    istrTabela = IIf(chkNfTrans.CheckState = CheckState.Checked, "nftransicao", "nf")
  End Sub

#Region "ListView"

#Region "Evento de mudança de marcação"

  ' Evento acionado quando a marcação dos itens de um Listview é alterada
  Private Sub lvs_ItemChecked(
      ByVal sender As System.Object,
      ByVal e As System.Windows.Forms.ItemCheckedEventArgs) _
          Handles lvsRota.ItemChecked, lsvClasses.ItemChecked, lvsVenc.ItemChecked

    ' Setting Checked in code raises ItemChecked again, so this flag keeps the cascade from
    ' re-entering.
    If blnAtualizandoListView = True Then Exit Sub

    'Verificar se o item clicado é a opção MARCAR TODOS
    If e.Item.Text = "Marcar Todos" Or e.Item.Text = "Marcar Todas" Then
      Dim itemCorrente As ListViewItem

      ' Se for, acionar a variável de controle da execução do evento
      blnAtualizandoListView = True

      ' e marcar/desmarcar todos os itens do controle
      For Each itemCorrente In sender.Items
        ' The check-all item is included in the loop, but it is set to its own value, so nothing
        ' changes for it.
        itemCorrente.Checked = e.Item.Checked
      Next

      ' Ao final, desacionar a variável de controle
      blnAtualizandoListView = False
    Else
      ' Se não for, acionar a variável de controle da execução do evento
      blnAtualizandoListView = True

      ' e marcar/desmarcar o item MARCAR TODOS do controle
      ' marcar TODOS somente se todos os demais estiverem marcados
      sender.Items(0).Checked =
          (From item As ListViewItem In CType(sender, ListView).Items Where item.Text <> "Marcar Todos" And item.Text <> "Marcar Todas" Select item).All(Function(item) item.Checked = True)

      ' Ao final, desacionar a variável de controle
      blnAtualizandoListView = False
    End If

  End Sub

#End Region

#Region "Evento de alteração de seleção do combo"

  Private Sub dtpMesAno_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpMesAno.ValueChanged
    ' Month 3 gives ARQ_GRAFICA_FAT_03_ followed by the four-digit year and .TXT.
    txtArquivo.Text = istrCaminho & "ARQ_GRAFICA_FAT_" & dtpMesAno.Value.ToString("MM_yyyy") & ".TXT"
  End Sub

#End Region

#End Region

End Class
