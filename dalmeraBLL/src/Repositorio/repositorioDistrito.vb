Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `distrito`: districts, coded UF (2) city (4) district (2).
    ''' </summary>
    Public Class repositorioDistrito
        Inherits repositorioBase

        ''' <summary>The districts of the city COD (UF and city code, or any leading part of a code), by name; the combo's placeholder fields are no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeDistrito) As List(Of entidadeDistrito)
            Return Consultar(Of entidadeDistrito)("SELECT * FROM `distrito` WHERE `cod` LIKE CONCAT(IFNULL(@COD, ''), '%') ORDER BY `nome`",
                                                  New Dictionary(Of String, Object) From {{"COD", obj.COD}})
        End Function

        ''' <summary>The districts of the city whose full code is CODCID (the address tree's city node), by code.</summary>
        Public Function SelectOthersTables_3(obj As entidadeDistrito) As List(Of entidadeDistrito)
            Return Consultar(Of entidadeDistrito)("SELECT * FROM `distrito` WHERE `cod` LIKE CONCAT(@CODCID, '%') ORDER BY `cod`", New With {obj.CODCID})
        End Function

        ''' <summary>One row, one column: how many districts the city COD holds.</summary>
        Public Function SelectCount(obj As entidadeDistrito) As DataTable
            Return ConsultarTabela("SELECT COUNT(*) AS `total` FROM `distrito` WHERE `cod` LIKE CONCAT(@COD, '%')", New With {obj.COD})
        End Function

        ''' <summary>Every district (the register passes none) with its city and state, by code.</summary>
        Public Function Select2(obj As entidadeDistrito) As List(Of entidadeDistrito)
            Dim tabela = ConsultarTabela("SELECT `d`.*, `u`.`codnum` AS `uf_codnum`, `u`.`uf` AS `uf_uf`, `m`.`codnum` AS `munic_codnum`, `m`.`nome` AS `munic_nome` " &
                                         "FROM `distrito` `d` LEFT JOIN `uf` `u` ON `u`.`codnum` = CAST(LEFT(`d`.`cod`, 2) AS UNSIGNED) " &
                                         "LEFT JOIN `munic` `m` ON `m`.`cod` = LEFT(`d`.`cod`, 6) ORDER BY `d`.`cod`")
            Dim lista = Mapear(Of entidadeDistrito)(tabela)
            Dim ufs = Aninhados(Of entidadeUf)(tabela, "uf")
            Dim cidades = Aninhados(Of entidadeMunic)(tabela, "munic")
            For i = 0 To lista.Count - 1
                lista(i).entidadeUF = ufs(i)
                lista(i).entidadeMUNIC = cidades(i)
            Next
            Return lista
        End Function

        ''' <summary>Inserts the district CODNUM of the city CODCID of the state entidadeMUNIC.CODUF, its code built from them.</summary>
        Public Sub Insert2(obj As entidadeDistrito)
            obj.COD = Format(CLng(obj.entidadeMUNIC.CODUF), "00") & Format(CLng(obj.CODCID), "0000") & Format(obj.CODNUM.Value, "00")
            Inserir("distrito", obj)
        End Sub

        Public Sub Delete(obj As entidadeDistrito)
            Excluir("distrito", New With {obj.COD})
        End Sub
    End Class
End Namespace
