''' <summary>
''' A row of `consfat_ilum_publica`: the consumption billed to a public-lighting account (ZONA, LIVRO, CONTA) for months of 28, 29, 30 and 31 days.
''' </summary>
Public Class entidadeConsfatIlumPublica
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property VINTE_OITO_DIAS As String
    Public Property VINTE_NOVE_DIAS As String
    Public Property TRINTA_DIAS As String
    Public Property TRINTA_UM_DIAS As String
End Class
