Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `atend_com_cla_det`: service types of each classification group.
    ''' </summary>
    Public Class repositorioAtendComClaDet
        Inherits repositorioCadastroBasico(Of entidadeAtendComClaDet)

        Public Sub New()
            MyBase.New("atend_com_cla_det")
        End Sub
    End Class
End Namespace
