Partial Public Class frmRelEFechamentoVw

    ''' <summary>The public lighting and extra invoice details of the group, as frmRelEFechamento adds them to dt_Relatorio_2.</summary>
    Private Sub ImprimeDetalhes(ByVal astrGrupo As String, Optional ByVal astrZona As String = "", Optional ByVal astrCabecTitulo As String = "", Optional ByVal astrCabecGrupo As String = "")
        Using fechamento As New frmRelEFechamento
            fechamento.istrTabTemp = istrTabTemp
            fechamento.dt_Relatorio_2 = dt_Relatorio_2
            fechamento.ImprimeDetalhes(astrGrupo, astrZona, astrCabecTitulo, astrCabecGrupo)
        End Using
    End Sub

End Class
