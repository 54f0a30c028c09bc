Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `microgeracao_distribuida`: the units a generating unit shares its energy with.
    ''' </summary>
    Public Class repositorioMicrogeracaoDistribuida
        Inherits repositorioBase

        ''' <summary>The receiving units of the generating unit CONS_ID/UNID_ID, in their order.</summary>
        Public Function [Select](obj As entidadeMicrogeracaoDistribuida) As List(Of entidadeMicrogeracaoDistribuida)
            Return Selecionar(Of entidadeMicrogeracaoDistribuida)("microgeracao_distribuida", New With {obj.CONS_ID, obj.UNID_ID}, "ORDER BY `sequencia_d`")
        End Function

        ''' <summary>The rows of the set fields (a generator, or a unit that receives: CONS_ID_D/UNID_ID_D); VALOR set: only shares above it.</summary>
        Public Function Select_1(obj As entidadeMicrogeracaoDistribuida) As List(Of entidadeMicrogeracaoDistribuida)
            Dim campos = CamposDefinidos(New With {obj.CONS_ID, obj.UNID_ID, obj.CONS_ID_D, obj.UNID_ID_D, obj.GRUPO})
            Dim onde = campos.Select(Function(c) "`" & c.Key & "` = @" & c.Key).ToList()
            If obj.VALOR IsNot Nothing Then
                onde.Add("`valor` > @VALOR")
                campos.Add(New KeyValuePair(Of String, Object)("VALOR", obj.VALOR))
            End If
            Return Consultar(Of entidadeMicrogeracaoDistribuida)("SELECT * FROM `microgeracao_distribuida` WHERE 1 = 1" & String.Concat(onde.Select(Function(o) " AND " & o)), campos)
        End Function

        Public Sub Insert(obj As entidadeMicrogeracaoDistribuida)
            Inserir("microgeracao_distribuida", obj)
        End Sub

        ''' <summary>Removes the generating unit's receivers (CONS_ID/UNID_ID).</summary>
        Public Sub Delete(obj As entidadeMicrogeracaoDistribuida)
            Excluir("microgeracao_distribuida", New With {obj.CONS_ID, obj.UNID_ID})
        End Sub
    End Class
End Namespace
