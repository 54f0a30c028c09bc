Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `bxrenda_faturamento`: low-income classes granted for the month being billed.
    ''' </summary>
    Public Class repositorioBxRendaFaturamento
        Inherits repositorioBase

        ''' <summary>The grants of the CPF, at any account: the invoice screen copies them onto the account it bills.</summary>
        Public Function [Select](obj As entidadeBxRendaFaturamento) As List(Of entidadeBxRendaFaturamento)
            Return Selecionar(Of entidadeBxRendaFaturamento)("bxrenda_faturamento", New With {obj.CPF})
        End Function

        Public Sub Insert(obj As entidadeBxRendaFaturamento)
            Inserir("bxrenda_faturamento", obj)
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the month close sets none: all).</summary>
        Public Sub Delete(obj As entidadeBxRendaFaturamento)
            Excluir("bxrenda_faturamento", obj)
        End Sub
    End Class
End Namespace
