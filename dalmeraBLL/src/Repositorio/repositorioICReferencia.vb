Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `ic_referencia`: continuity targets a year, tension and region.
    ''' </summary>
    Public Class repositorioICReferencia
        Inherits repositorioBase

        ''' <summary>The targets of the year ANO for the tension ID_TENSAO and region ID_REGIAO.</summary>
        Public Function [Select](obj As entidadeICReferencia) As List(Of entidadeICReferencia)
            Return Selecionar(Of entidadeICReferencia)("ic_referencia", New With {obj.ANO, obj.ID_TENSAO, obj.ID_REGIAO})
        End Function

        ''' <summary>The targets of the year ANO.</summary>
        Public Function Select_1(obj As entidadeICReferencia) As List(Of entidadeICReferencia)
            Return Selecionar(Of entidadeICReferencia)("ic_referencia", New With {obj.ANO})
        End Function

        Public Sub Insert(obj As entidadeICReferencia)
            Inserir("ic_referencia", obj)
        End Sub

        ''' <summary>Writes the targets over the year ANO (its tension and region when set).</summary>
        Public Sub Update(obj As entidadeICReferencia)
            Dim chaves = {"ANO", "ID_TENSAO", "ID_REGIAO"}.Where(Function(c) CallByName(obj, c, CallType.Get) IsNot Nothing).ToArray()
            Atualizar("ic_referencia", obj, chaves)
        End Sub
    End Class
End Namespace
