Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `bairro`: neighbourhoods, coded UF (2) city (4) district (2) neighbourhood (3).
    ''' </summary>
    Public Class repositorioBairro
        Inherits repositorioBase

        Private Const ComLugares As String = "(SELECT `b`.*, `u`.`codnum` AS `uf_codnum`, `u`.`uf` AS `uf_uf`, `m`.`codnum` AS `munic_codnum`, `m`.`nome` AS `munic_nome`, " &
            "`d`.`codnum` AS `distrito_codnum`, `d`.`nome` AS `distrito_nome` FROM `bairro` `b` " &
            "LEFT JOIN `uf` `u` ON `u`.`codnum` = CAST(LEFT(`b`.`cod`, 2) AS UNSIGNED) " &
            "LEFT JOIN `munic` `m` ON `m`.`cod` = LEFT(`b`.`cod`, 6) " &
            "LEFT JOIN `distrito` `d` ON `d`.`cod` = LEFT(`b`.`cod`, 8)) `t`"

        ''' <summary>Every neighbourhood (the register passes none) with its state, city and district, by code.</summary>
        Public Function [Select](obj As entidadeBairro) As List(Of entidadeBairro)
            Dim tabela = ConsultarTabela("SELECT * FROM " & ComLugares & " ORDER BY `cod`")
            Dim lista = Mapear(Of entidadeBairro)(tabela)
            For i = 0 To lista.Count - 1
                Dim linha = tabela.Rows(i)
                lista(i).entidadeUF = New entidadeUf With {.CODNUM = Valor(linha("uf_codnum")), .UF = Valor(linha("uf_uf"))}
                lista(i).entidadeMUNIC = New entidadeMunic With {.CODNUM = Valor(linha("munic_codnum")), .NOME = Valor(linha("munic_nome"))}
                lista(i).entidadeDISTRITO = New entidadeDistrito With {.CODNUM = Valor(linha("distrito_codnum")), .NOME = Valor(linha("distrito_nome"))}
            Next
            Return lista
        End Function

        Private Shared Function Valor(campo As Object) As Object
            Return If(IsDBNull(campo), Nothing, campo)
        End Function

        ''' <summary>The neighbourhoods of the district COD (UF, city and district code, or any leading part of a code), by name; the combo's placeholder fields are no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeBairro) As List(Of entidadeBairro)
            Return Consultar(Of entidadeBairro)("SELECT * FROM `bairro` WHERE `cod` LIKE CONCAT(IFNULL(@COD, ''), '%') ORDER BY `nome`",
                                                New Dictionary(Of String, Object) From {{"COD", obj.COD}})
        End Function

        ''' <summary>The neighbourhoods of the district CODDIST (the address picker passes the district's full code), by code.</summary>
        Public Function SelectOthersTables_3(obj As entidadeBairro) As List(Of entidadeBairro)
            Return Consultar(Of entidadeBairro)("SELECT * FROM `bairro` WHERE `cod` LIKE CONCAT(@CODDIST, '%') ORDER BY `cod`", New With {obj.CODDIST})
        End Function

        ''' <summary>One row, one column: how many neighbourhoods the district COD holds.</summary>
        Public Function SelectCount(obj As entidadeBairro) As DataTable
            Return ConsultarTabela("SELECT COUNT(*) AS `total` FROM `bairro` WHERE `cod` LIKE CONCAT(@COD, '%')", New With {obj.COD})
        End Function

        ''' <summary>Inserts the neighbourhood CODNUM of the district CODDIST of the city entidadeDISTRITO.CODCID of the state entidadeMUNIC.CODUF, its code built from them.</summary>
        Public Sub Insert2(obj As entidadeBairro)
            obj.COD = Format(CLng(obj.entidadeMUNIC.CODUF), "00") & Format(CLng(obj.entidadeDISTRITO.CODCID), "0000") & Format(CLng(obj.CODDIST), "00") & Format(obj.CODNUM.Value, "000")
            Inserir("bairro", obj)
        End Sub

        Public Sub Delete(obj As entidadeBairro)
            Excluir("bairro", New With {obj.COD})
        End Sub
    End Class
End Namespace
