' Each public method fills one of the form's list views: it prepares the view, queries a
' repository with the caller's filter entity, and hands each returned record to an add routine
' with the shared mItem.
Imports dalmera.Facade
Imports dalmera.ENTIDADE
Imports dalmera.UTIL
Partial Friend Class frmCalcNivelTensao
    Inherits System.Windows.Forms.Form

    Public Sub CarregarGridFaturasEnergia(ByRef objNf As entidadeNf)
        ' Errors while preparing or loading are shown to the user; the grid keeps only rows added
        ' before the failure.
        Try
            PrepararListViewFaturasEnergia()
            For Each itens As entidadeNf In New BLL.Repositorio.repositorioNf().Select_5(objNf)
                AddListItemFaturasEnergia(mItem, itens)
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub CarregarGridNivelTensao(ByRef objOs As entidadeOs)
        Try
            ' As in CarregarGridFaturasEnergia, any failure while preparing, querying or adding is
            ' caught below and shown in an error box titled with the form's caption.
            PrepararListViewNivelTensao()
            For Each itens As entidadeOs In New BLL.Repositorio.repositorioOs().Select(objOs)
                AddListItemNivelTensao(mItem, itens)
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

End Class
