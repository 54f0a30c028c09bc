Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tipo_medidor`: meter types of the meters' register.
    ''' </summary>
    Public Class repositorioTipoMedidor
        Inherits repositorioCadastroBasico(Of entidadeTipoMedidor)

        Public Sub New()
            MyBase.New("tipo_medidor")
        End Sub

        ''' <summary>The active rows, by description, for a list (the placeholder that the caller passes is no filter).</summary>
        Public Function SelectOthersTables(obj As entidadeTipoMedidor) As List(Of entidadeTipoMedidor)
            Return Selecionar(Of entidadeTipoMedidor)("tipo_medidor", New With {.SITUACAO = "Ativo"}, "ORDER BY `descricao`")
        End Function
    End Class
End Namespace
