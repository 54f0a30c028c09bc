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

        ''' <summary>Every row by description; the caller's placeholder (ID 0, " Selecione") is no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeTipoMedidor) As List(Of entidadeTipoMedidor)
            Return Selecionar(Of entidadeTipoMedidor)("tipo_medidor", Nothing, "ORDER BY `descricao`")
        End Function
    End Class
End Namespace
