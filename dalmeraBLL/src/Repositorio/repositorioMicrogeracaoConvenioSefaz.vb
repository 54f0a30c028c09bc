Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `micro_geracao_convenio_sefaz`: units' micro-generation agreements with the state tax office.
    ''' </summary>
    Public Class repositorioMicrogeracaoConvenioSefaz
        Inherits repositorioBase

        ''' <summary>The agreement ID when set, else every one.</summary>
        Public Function [Select](obj As entidadeMicrogeracaoConvenioSefaz) As List(Of entidadeMicrogeracaoConvenioSefaz)
            Return Selecionar(Of entidadeMicrogeracaoConvenioSefaz)("micro_geracao_convenio_sefaz", New With {obj.ID}, "ORDER BY `id`")
        End Function

        ''' <summary>One row: the highest ID (the agreement just written), in ID.</summary>
        Public Function SelectMax(obj As entidadeMicrogeracaoConvenioSefaz) As List(Of entidadeMicrogeracaoConvenioSefaz)
            Return Consultar(Of entidadeMicrogeracaoConvenioSefaz)("SELECT MAX(`id`) AS `ID` FROM `micro_geracao_convenio_sefaz`")
        End Function

        Public Sub Insert(obj As entidadeMicrogeracaoConvenioSefaz)
            Inserir("micro_geracao_convenio_sefaz", obj)
        End Sub

        Public Sub Update(obj As entidadeMicrogeracaoConvenioSefaz)
            Atualizar("micro_geracao_convenio_sefaz", obj, "ID")
        End Sub

        ''' <summary>Writes the set fields (the active flag) over the agreement ID.</summary>
        Public Sub Update_1(obj As entidadeMicrogeracaoConvenioSefaz)
            Atualizar("micro_geracao_convenio_sefaz", obj, "ID")
        End Sub

        Public Sub Delete(obj As entidadeMicrogeracaoConvenioSefaz)
            Excluir("micro_geracao_convenio_sefaz", New With {obj.ID})
        End Sub
    End Class
End Namespace
