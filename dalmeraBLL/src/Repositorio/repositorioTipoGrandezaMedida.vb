Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tipo_grandeza_medida`: measured quantities of the meters' register.
    ''' </summary>
    Public Class repositorioTipoGrandezaMedida
        Inherits repositorioCadastroBasico(Of entidadeTipoGrandezaMedida)

        Public Sub New()
            MyBase.New("tipo_grandeza_medida")
        End Sub

    End Class
End Namespace
