Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `nftransicaopix`: the PIX charge or hybrid slip registered at the bank for an invoice (NUMNF, MESANO, GRUPO).
    ''' </summary>
    Public Class repositorioNfTransicaoPix
        Inherits repositorioBase

        ''' <summary>The charges that match the set fields (callers set NUMNF, MESANO and GRUPO).</summary>
        Public Function [Select](obj As entidadeNfTransicaoPix) As List(Of entidadeNfTransicaoPix)
            Return Selecionar(Of entidadeNfTransicaoPix)("nftransicaopix", repositorioNfPix.Campos(obj))
        End Function

        Public Sub Insert(obj As entidadeNfTransicaoPix)
            Inserir("nftransicaopix", repositorioNfPix.Campos(obj))
        End Sub

        ''' <summary>The charge settled at the bank: the rows that match the set fields.</summary>
        Public Sub Delete(obj As entidadeNfTransicaoPix)
            Excluir("nftransicaopix", repositorioNfPix.Campos(obj))
        End Sub
    End Class
End Namespace
