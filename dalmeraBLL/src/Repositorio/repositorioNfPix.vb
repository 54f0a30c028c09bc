Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `nfpix`: the PIX charge or hybrid slip registered at the bank for an invoice (NUMNF, MESANO, GRUPO).
    ''' </summary>
    Public Class repositorioNfPix
        Inherits repositorioBase

        ''' <summary>The charges that match the set fields (callers set NUMNF, MESANO and GRUPO).</summary>
        Public Function [Select](obj As entidadeNfPix) As List(Of entidadeNfPix)
            Return Selecionar(Of entidadeNfPix)("nfpix", obj)
        End Function

        Public Sub Insert(obj As entidadeNfPix)
            Inserir("nfpix", obj)
        End Sub

        ''' <summary>The charge settled at the bank: the rows that match the set fields.</summary>
        Public Sub Delete(obj As entidadeNfPix)
            Excluir("nfpix", obj)
        End Sub
    End Class
End Namespace
