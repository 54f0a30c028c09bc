''' <summary>
''' Caixa's reply for one slip (JSON_BOLETO_CAIXA_* files written by the return service).
''' </summary>
Public Class entidadeArquivoRetornoCaixaEconomica
    Public Property dados_cadastrais As entidadeArquivoRetornoCaixaEconomicaDadosCadastrais
    Public Property dados_complementares As entidadeArquivoRetornoCaixaEconomicaDadosComplementares
End Class
