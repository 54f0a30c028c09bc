Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `logra`: streets, coded UF (2) city (4) district (2) neighbourhood (3) street (4): 15 digits, as the unit register keeps an address code (frmCadastroConsumidor.GravaUnidade.vb).
    ''' </summary>
    Public Class repositorioLogradouro
        Inherits repositorioBase

        ''' <summary>Every street (the register passes none) with its neighbourhood, district, city and state, by code.</summary>
        Public Function [Select](obj As entidadeLogradouro) As List(Of entidadeLogradouro)
            Dim tabela = ConsultarTabela("SELECT `l`.*, `u`.`codnum` AS `uf_codnum`, `u`.`uf` AS `uf_uf`, `m`.`codnum` AS `munic_codnum`, `m`.`nome` AS `munic_nome`, " &
                                         "`d`.`codnum` AS `distrito_codnum`, `d`.`nome` AS `distrito_nome`, `b`.`codnum` AS `bairro_codnum`, `b`.`nome` AS `bairro_nome` " &
                                         "FROM `logra` `l` LEFT JOIN `uf` `u` ON `u`.`codnum` = CAST(LEFT(`l`.`cod`, 2) AS UNSIGNED) " &
                                         "LEFT JOIN `munic` `m` ON `m`.`cod` = LEFT(`l`.`cod`, 6) LEFT JOIN `distrito` `d` ON `d`.`cod` = LEFT(`l`.`cod`, 8) " &
                                         "LEFT JOIN `bairro` `b` ON `b`.`cod` = LEFT(`l`.`cod`, 11) ORDER BY `l`.`cod`")
            Dim lista = Mapear(Of entidadeLogradouro)(tabela)
            Dim ufs = Aninhados(Of entidadeUf)(tabela, "uf")
            Dim cidades = Aninhados(Of entidadeMunic)(tabela, "munic")
            Dim distritos = Aninhados(Of entidadeDistrito)(tabela, "distrito")
            Dim bairros = Aninhados(Of entidadeBairro)(tabela, "bairro")
            For i = 0 To lista.Count - 1
                lista(i).entidadeUF = ufs(i)
                lista(i).entidadeMUNIC = cidades(i)
                lista(i).entidadeDISTRITO = distritos(i)
                lista(i).entidadeBAIRRO = bairros(i)
            Next
            Return lista
        End Function

        ''' <summary>The streets of the neighbourhood whose full code is CODBAI (the address tree's neighbourhood node), by code.</summary>
        Public Function SelectOthersTables_3(obj As entidadeLogradouro) As List(Of entidadeLogradouro)
            Return Consultar(Of entidadeLogradouro)("SELECT * FROM `logra` WHERE `cod` LIKE CONCAT(@CODBAI, '%') ORDER BY `cod`", New With {obj.CODBAI})
        End Function

        ''' <summary>One row, one column: how many streets the neighbourhood COD holds.</summary>
        Public Function SelectCount(obj As entidadeLogradouro) As DataTable
            Return ConsultarTabela("SELECT COUNT(*) AS `total` FROM `logra` WHERE `cod` LIKE CONCAT(@COD, '%')", New With {obj.COD})
        End Function

        ''' <summary>Inserts the street CODNUM of the neighbourhood CODBAI, district entidadeDISTRITO.CODNUM, city CODCID and state entidadeMUNIC.CODUF, its code built from them.</summary>
        Public Sub Insert2(obj As entidadeLogradouro)
            obj.CODDIST = Convert.ToString(obj.entidadeDISTRITO.CODNUM)
            obj.COD = Format(CLng(obj.entidadeMUNIC.CODUF), "00") & Format(CLng(obj.CODCID), "0000") & Format(CLng(obj.CODDIST), "00") &
                      Format(CLng(obj.CODBAI), "000") & Format(obj.CODNUM.Value, "0000")
            Inserir("logra", obj)
        End Sub

        Public Sub Delete(obj As entidadeLogradouro)
            Excluir("logra", New With {obj.COD})
        End Sub
    End Class
End Namespace
