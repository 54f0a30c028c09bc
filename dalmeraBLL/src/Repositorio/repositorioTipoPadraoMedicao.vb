Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tipo_padrao_medicao`: metering standards of the meters' register.
    ''' </summary>
    Public Class repositorioTipoPadraoMedicao
        Inherits repositorioCadastroBasico(Of entidadeTipoPadraoMedicao)

        Public Sub New()
            MyBase.New("tipo_padrao_medicao")
        End Sub

        ''' <summary>The active rows, by description, for a list (the placeholder that the caller passes is no filter).</summary>
        Public Function SelectOthersTables(obj As entidadeTipoPadraoMedicao) As List(Of entidadeTipoPadraoMedicao)
            Return Selecionar(Of entidadeTipoPadraoMedicao)("tipo_padrao_medicao", New With {.SITUACAO = "Ativo"}, "ORDER BY `descricao`")
        End Function
    End Class
End Namespace
