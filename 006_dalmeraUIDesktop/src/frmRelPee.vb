''' <summary>
''' The P.E.E. report of one month (the menu's "P.E.E"): frmRelPeePeriodo with the end month kept equal to
''' the start month.
''' </summary>
Friend Class frmRelPee
    Inherits frmRelPeePeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Relatório do P.E.E."
    End Sub

    Private Sub frmRelPee_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtpFim.Value = dtpIni.Value
        dtpFim.Enabled = False
    End Sub

    Private Sub dtpIni_ValueChanged(sender As Object, e As EventArgs) Handles dtpIni.ValueChanged
        dtpFim.Value = dtpIni.Value
    End Sub

End Class
