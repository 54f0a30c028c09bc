Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The continuity targets table `ic_dicficdmic`.
    ''' </summary>
    Public Class repositorioICDicficdmic
        Inherits repositorioBase

        ''' <summary>The row of the table ID for the set's target ID_CODIGO.</summary>
        Public Function [Select](obj As entidadeICDicficdmic) As List(Of entidadeICDicficdmic)
            Return Selecionar(Of entidadeICDicficdmic)("ic_dicficdmic", New With {obj.ID, obj.ID_CODIGO})
        End Function

        ''' <summary>The largest monthly DMIC of the table ID, in DMIC_MENSAL.</summary>
        Public Function SelectMax(obj As entidadeICDicficdmic) As List(Of entidadeICDicficdmic)
            Return MaiorDoPeriodo(Of entidadeICDicficdmic)("ic_dicficdmic", "`dmic_mensal`", "DMIC_MENSAL", obj.ID)
        End Function

        ''' <summary>The largest DIC of the table ID in the period flagged 1 (DIC_ANUAL, DIC_TRIMESTRAL or DIC_MENSAL), in DIC_MENSAL.</summary>
        Public Function SelectMax_1(obj As entidadeICDicficdmic) As List(Of entidadeICDicficdmic)
            Return MaiorDoPeriodo(Of entidadeICDicficdmic)("ic_dicficdmic", Periodo("dic", obj.DIC_ANUAL, obj.DIC_TRIMESTRAL), "DIC_MENSAL", obj.ID)
        End Function

        ''' <summary>The largest FIC of the table ID in the period flagged 1 (FIC_ANUAL, FIC_TRIMESTRAL or FIC_MENSAL), in FIC_MENSAL.</summary>
        Public Function SelectMax_2(obj As entidadeICDicficdmic) As List(Of entidadeICDicficdmic)
            Return MaiorDoPeriodo(Of entidadeICDicficdmic)("ic_dicficdmic", Periodo("fic", obj.FIC_ANUAL, obj.FIC_TRIMESTRAL), "FIC_MENSAL", obj.ID)
        End Function

        ''' <summary>The column of the indicator (dic, fic) for the period whose flag is 1: annual, quarterly, else monthly.</summary>
        Friend Shared Function Periodo(indicador As String, anual As Object, trimestral As Object) As String
            If Val(anual) = 1 Then Return "`" & indicador & "_anual`"
            If Val(trimestral) = 1 Then Return "`" & indicador & "_trimestral`"
            Return "`" & indicador & "_mensal`"
        End Function

        ''' <summary>One row: the largest value of coluna among the rows of the table ID, as the property campo of T.</summary>
        Friend Shared Function MaiorDoPeriodo(Of T As New)(tabela As String, coluna As String, campo As String, id As Integer?) As List(Of T)
            Return Consultar(Of T)("SELECT MAX(" & coluna & ") AS `" & campo & "` FROM `" & tabela & "` WHERE `id` = @ID", New With {.ID = id})
        End Function
    End Class
End Namespace
