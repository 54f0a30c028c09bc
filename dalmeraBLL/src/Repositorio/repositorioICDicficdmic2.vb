Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The second continuity targets table `ic_dicficdmic2` (with DICRI), read as `ic_dicficdmic` is.
    ''' </summary>
    Public Class repositorioICDicficdmic2
        Inherits repositorioBase

        ''' <summary>The row of the table ID for the set's target ID_CODIGO.</summary>
        Public Function [Select](obj As entidadeICDicficdmic2) As List(Of entidadeICDicficdmic2)
            Return Selecionar(Of entidadeICDicficdmic2)("ic_dicficdmic2", New With {obj.ID, obj.ID_CODIGO})
        End Function

        ''' <summary>The largest monthly DICRI of the table ID, in DICRI_MENSAL.</summary>
        Public Function Select_1(obj As entidadeICDicficdmic2) As List(Of entidadeICDicficdmic2)
            Return repositorioICDicficdmic.MaiorDoPeriodo(Of entidadeICDicficdmic2)("ic_dicficdmic2", "`dicri_mensal`", "DICRI_MENSAL", obj.ID)
        End Function

        ''' <summary>The largest DIC of the table ID in the period flagged 1, in DIC_MENSAL.</summary>
        Public Function Select_2(obj As entidadeICDicficdmic2) As List(Of entidadeICDicficdmic2)
            Return repositorioICDicficdmic.MaiorDoPeriodo(Of entidadeICDicficdmic2)("ic_dicficdmic2", repositorioICDicficdmic.Periodo("dic", obj.DIC_ANUAL, obj.DIC_TRIMESTRAL), "DIC_MENSAL", obj.ID)
        End Function

        ''' <summary>The largest FIC of the table ID in the period flagged 1, in FIC_MENSAL.</summary>
        Public Function Select_3(obj As entidadeICDicficdmic2) As List(Of entidadeICDicficdmic2)
            Return repositorioICDicficdmic.MaiorDoPeriodo(Of entidadeICDicficdmic2)("ic_dicficdmic2", repositorioICDicficdmic.Periodo("fic", obj.FIC_ANUAL, obj.FIC_TRIMESTRAL), "FIC_MENSAL", obj.ID)
        End Function

        ''' <summary>The largest monthly DMIC of the table ID, in DMIC_MENSAL.</summary>
        Public Function Select_4(obj As entidadeICDicficdmic2) As List(Of entidadeICDicficdmic2)
            Return repositorioICDicficdmic.MaiorDoPeriodo(Of entidadeICDicficdmic2)("ic_dicficdmic2", "`dmic_mensal`", "DMIC_MENSAL", obj.ID)
        End Function
    End Class
End Namespace
