Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `cargaunid`: the appliances installed at each consumer unit.
    ''' </summary>
    Public Class repositorioCargaUnidade
        Inherits repositorioBase

        ''' <summary>The appliances of the unit (UNID_ID, GRUPO).</summary>
        Public Function [Select](obj As entidadeCargaUnidade) As List(Of entidadeCargaUnidade)
            Return Selecionar(Of entidadeCargaUnidade)("cargaunid", obj, "ORDER BY `cod_equipamento`")
        End Function

        Public Sub Insert(obj As entidadeCargaUnidade)
            Inserir("cargaunid", obj)
        End Sub

        ''' <summary>Deletes the rows that match the set fields (saving a unit's load first deletes all of UNID_ID and GRUPO).</summary>
        Public Sub Delete(obj As entidadeCargaUnidade)
            Excluir("cargaunid", obj)
        End Sub
    End Class
End Namespace
