Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The voltage-level refunds (`ressarcimento_nivel_tensao`) that frmCalcNivelTensao computes.
    ''' </summary>
    Public Class repositorioRessarcimentoNivelTensao
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeRessarcimentoNivelTensao)
            Inserir("ressarcimento_nivel_tensao", obj)
        End Sub
    End Class
End Namespace
