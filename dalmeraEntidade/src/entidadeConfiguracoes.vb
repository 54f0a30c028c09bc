''' <summary>
''' A row of the configuration table `configuracoes` (nome, tipo, valor, valor_padrao, descricao,
''' acesso). GetConfig reads VALOR by NOME and converts it by TIPO. A field left Nothing is no filter.
''' </summary>
Public Class entidadeConfiguracoes
    Public Property NOME As String
    Public Property TIPO As String
    Public Property VALOR As String
    Public Property VALOR_PADRAO As Object
    Public Property DESCRICAO As String
    Public Property ACESSO As Integer?
End Class
