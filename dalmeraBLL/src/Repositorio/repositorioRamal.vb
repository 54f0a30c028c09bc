Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The service lines (`ramal`) of the line register.
    ''' </summary>
    Public Class repositorioRamal
        Inherits repositorioBase

        ''' <summary>The service lines that match the set fields (the register sets ID).</summary>
        Public Function [Select](obj As entidadeRamal) As List(Of entidadeRamal)
            Return Selecionar(Of entidadeRamal)("ramal", obj, "ORDER BY `id`")
        End Function

        ''' <summary>The service line ID with its owner, formation, insulation, material, insulation voltage and situation.</summary>
        Public Function SelectOthersTables(obj As entidadeRamal) As List(Of entidadeRamal)
            Return repositorioNf.SelecionarJuncao(Of entidadeRamal)("SELECT R.*, P.*, F.*, I.*, M.*, T.*, S.* FROM `ramal` R" &
                " LEFT JOIN `proprietario` P ON P.`id` = R.`idproprietario` LEFT JOIN `ramal_formacao` F ON F.`id` = R.`idramal_formacao`" &
                " LEFT JOIN `ramal_isolacao` I ON I.`id` = R.`idramal_isolacao` LEFT JOIN `ramal_material` M ON M.`id` = R.`idramal_material`" &
                " LEFT JOIN `ramal_tensao_isolacao` T ON T.`id` = R.`idramal_tensao_isolacao` LEFT JOIN `situacao` S ON S.`id` = R.`idsituacao`" &
                " WHERE R.`id` = @ID", New With {obj.ID})
        End Function

        ''' <summary>The service line with the highest id (the one just saved).</summary>
        Public Function SelectMax(obj As entidadeRamal) As List(Of entidadeRamal)
            Return Consultar(Of entidadeRamal)("SELECT * FROM `ramal` ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeRamal)
            Inserir("ramal", obj)
        End Sub

        Public Sub Update(obj As entidadeRamal)
            Atualizar("ramal", obj, "ID")
        End Sub

        ''' <summary>The service line ID deactivated (when it cannot be deleted).</summary>
        Public Sub Update_1(obj As entidadeRamal)
            Executar("UPDATE `ramal` SET `situacao` = 'Inativo' WHERE `id` = @ID", New With {obj.ID})
        End Sub

        Public Sub Delete(obj As entidadeRamal)
            Excluir("ramal", New With {obj.ID})
        End Sub
    End Class
End Namespace
