''' <summary>
''' A month whose closing report was made official (`relatorio_oficializado`, ANOMES yyyyMM).
''' </summary>
Public Class entidadeRelatorioOficializado
    Public Property ANOMES As Integer?
End Class
