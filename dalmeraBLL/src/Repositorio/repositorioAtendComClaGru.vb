Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `atend_com_cla_gru`: groups of the commercial service classification.
    ''' </summary>
    Public Class repositorioAtendComClaGru
        Inherits repositorioCadastroBasico(Of entidadeAtendComClaGru)

        Public Sub New()
            MyBase.New("atend_com_cla_gru")
        End Sub
    End Class
End Namespace
