' Wires txtConta's TextChanged event to a handler that currently performs no action.
Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

#Region "Metodos de Eventos"

    Private Sub txtConta_TextChanged(sender As Object, e As EventArgs) Handles txtConta.TextChanged

    End Sub

#End Region

End Class
