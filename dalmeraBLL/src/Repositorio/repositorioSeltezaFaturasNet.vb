Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The invoices published on the company site (`selteza_faturasnet`).
    ''' </summary>
    Public Class repositorioSeltezaFaturasNet
        Inherits repositorioBase

        ''' <summary>The published invoices that match the set fields.</summary>
        Public Sub Delete(obj As entidadeSeltezaFaturasNet)
            Excluir("selteza_faturasnet", obj)
        End Sub
    End Class
End Namespace
