Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `bobina_tensao`: voltage-coil types of the meters' register.
    ''' </summary>
    Public Class repositorioBobinaTensao
        Inherits repositorioCadastroBasico(Of entidadeBobinaTensao)

        Public Sub New()
            MyBase.New("bobina_tensao")
        End Sub
    End Class
End Namespace
