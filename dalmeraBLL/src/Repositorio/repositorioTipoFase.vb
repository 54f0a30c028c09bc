Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tipo_fases`: phase types of the meters' register.
    ''' </summary>
    Public Class repositorioTipoFase
        Inherits repositorioCadastroBasico(Of entidadeTipoFase)

        Public Sub New()
            MyBase.New("tipo_fases")
        End Sub

    End Class
End Namespace
