Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `bobina_corrente`: current-coil types of the meters' register.
    ''' </summary>
    Public Class repositorioBobinaCorrente
        Inherits repositorioCadastroBasico(Of entidadeBobinaCorrente)

        Public Sub New()
            MyBase.New("bobina_corrente")
        End Sub
    End Class
End Namespace
