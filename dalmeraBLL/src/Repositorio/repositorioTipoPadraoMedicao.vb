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

        ''' <summary>Every row by description; the caller's placeholder (ID 0, " Selecione") is no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeTipoPadraoMedicao) As List(Of entidadeTipoPadraoMedicao)
            Return Selecionar(Of entidadeTipoPadraoMedicao)("tipo_padrao_medicao", Nothing, "ORDER BY `descricao`")
        End Function
    End Class
End Namespace
