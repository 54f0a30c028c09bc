Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `nfpix`: the PIX charge or hybrid slip registered at the bank for an invoice (NUMNF, MESANO, GRUPO).
    ''' </summary>
    Public Class repositorioNfPix
        Inherits repositorioBase

        ''' <summary>The set fields of obj, an unset NUMNF (0) left out.</summary>
        Friend Shared Function Campos(obj As entidadeNfPix) As IDictionary(Of String, Object)
            Return CamposDefinidos(obj).Where(Function(c) Not (c.Key = "NUMNF" AndAlso obj.NUMNF = 0)).ToDictionary(Function(c) c.Key, Function(c) c.Value)
        End Function

        ''' <summary>The charges that match the set fields (callers set NUMNF, MESANO and GRUPO).</summary>
        Public Function [Select](obj As entidadeNfPix) As List(Of entidadeNfPix)
            Return Selecionar(Of entidadeNfPix)("nfpix", Campos(obj))
        End Function

        Public Sub Insert(obj As entidadeNfPix)
            Inserir("nfpix", Campos(obj))
        End Sub

        ''' <summary>The charge settled at the bank: the rows that match the set fields.</summary>
        Public Sub Delete(obj As entidadeNfPix)
            Excluir("nfpix", Campos(obj))
        End Sub
    End Class
End Namespace
