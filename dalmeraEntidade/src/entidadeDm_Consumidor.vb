''' <summary>
''' A row of the reading app's `dm_consumidor`: the unit, consumer and address of a route item, with the consumption average the app checks readings against.
''' </summary>
Public Class entidadeDm_Consumidor
    Public Property Id As Integer?
    Public Property RotaItemId As Integer?
    Public Property Consumidor As Integer?
    Public Property UC As Integer?
    Public Property Nome As String
    Public Property Sequencia As String
    Public Property Zona As String
    Public Property Livro As String
    Public Property Conta As String
    Public Property Grupo As String
    Public Property Situacao As String
    Public Property Classe As String
    Public Property SubClasse As Integer?
    Public Property FotoObrigatoria As Integer?
    Public Property EnderecoRua As String
    Public Property EnderecoNumero As String
    Public Property EnderecoComplemento As String
    Public Property EnderecoCEP As String
    Public Property EnderecoBairro As String
    Public Property EnderecoCidade As String
    Public Property EnderecoUF As String
    Public Property MediaConsumoPercentual As Integer?
    Public Property MediaConsumoMenor As Double?
    Public Property MediaConsumoMaior As Double?
    Public Property MediaConsumoMensal As Integer?
    Public Property Numero_Caixa As String
End Class
