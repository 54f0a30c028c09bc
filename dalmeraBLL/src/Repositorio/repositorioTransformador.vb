Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `transformador`: transformers of the meters' register.
    ''' </summary>
    Public Class repositorioTransformador
        Inherits repositorioCadastroBasico(Of entidadeTransformador)

        Public Sub New()
            MyBase.New("transformador")
        End Sub

    End Class
End Namespace
