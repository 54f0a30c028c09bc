''' <summary>
''' A row of `cnae`: an economic-activity code (CODIGO, DESCRICAO) and its place in the tree (SECAO, DIVISAO, GRUPO, CLASSE, SUBCLASSE).
''' </summary>
Public Class entidadeCnae
    Public Property ID As Integer?
    Public Property CODIGO As String
    Public Property DESCRICAO As String
    Public Property CONTROLE As String
    Public Property SECAO As String
    Public Property DIVISAO As String
    Public Property GRUPO As String
    Public Property CLASSE As String
    Public Property SUBCLASSE As String
End Class
