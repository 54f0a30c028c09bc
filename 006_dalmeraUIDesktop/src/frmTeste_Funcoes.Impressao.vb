Partial Public Class frmTeste_Funcoes

    ''' <summary>Prints the overdue notices of the user's batch as frmReaviso prints them.</summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Using reaviso As New frmReaviso
            reaviso.lPrint(vNomeRPT)
        End Using
    End Sub

End Class
