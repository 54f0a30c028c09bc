Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `munic`: cities, coded UF (2) city (4).
    ''' </summary>
    Public Class repositorioMunic
        Inherits repositorioBase

        ''' <summary>Every city (the register passes none) with its state, by code.</summary>
        Public Function [Select](obj As entidadeMunic) As List(Of entidadeMunic)
            Dim tabela = ConsultarTabela("SELECT `m`.*, `u`.`codnum` AS `uf_codnum`, `u`.`uf` AS `uf_uf` FROM `munic` `m` " &
                                         "LEFT JOIN `uf` `u` ON `u`.`codnum` = `m`.`coduf` ORDER BY `m`.`cod`")
            Dim lista = Mapear(Of entidadeMunic)(tabela)
            Dim ufs = Aninhados(Of entidadeUf)(tabela, "uf")
            For i = 0 To lista.Count - 1
                lista(i).entidadeUF = ufs(i)
            Next
            Return lista
        End Function

        ''' <summary>The cities of the state COD (or any leading part of a code), by name; the combo's placeholder fields are no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeMunic) As List(Of entidadeMunic)
            Return Consultar(Of entidadeMunic)("SELECT * FROM `munic` WHERE `cod` LIKE CONCAT(IFNULL(@COD, ''), '%') ORDER BY `nome`",
                                               New Dictionary(Of String, Object) From {{"COD", obj.COD}})
        End Function

        ''' <summary>Every city by name (the combo's placeholder is no filter).</summary>
        Public Function SelectOthersTables_2(obj As entidadeMunic) As List(Of entidadeMunic)
            Return Selecionar(Of entidadeMunic)("munic", Nothing, "ORDER BY `nome`")
        End Function

        ''' <summary>The cities of the state whose description is in NOME (the address tree's state node), by name.</summary>
        Public Function SelectOthersTables_5(obj As entidadeMunic) As List(Of entidadeMunic)
            Return Consultar(Of entidadeMunic)("SELECT `m`.* FROM `munic` `m` JOIN `uf` `u` ON `u`.`codnum` = `m`.`coduf` WHERE `u`.`descr` = @NOME ORDER BY `m`.`nome`",
                                               New With {obj.NOME})
        End Function

        ''' <summary>The cities of the zone ZONA.</summary>
        Public Function Select_1(obj As entidadeMunic) As List(Of entidadeMunic)
            Return Selecionar(Of entidadeMunic)("munic", New With {obj.ZONA})
        End Function

        ''' <summary>Every city with its zone, by name (the closing reports' city list).</summary>
        Public Function Select_2(obj As entidadeMunic) As List(Of entidadeMunic)
            Return Selecionar(Of entidadeMunic)("munic", Nothing, "ORDER BY `nome`")
        End Function

        ''' <summary>The cities named NOME.</summary>
        Public Function Select_3(obj As entidadeMunic) As List(Of entidadeMunic)
            Return Selecionar(Of entidadeMunic)("munic", New With {obj.NOME})
        End Function

        ''' <summary>Inserts the city CODNUM of the state CODUF, its code built from them.</summary>
        Public Sub Insert2(obj As entidadeMunic)
            obj.COD = Format(CLng(obj.CODUF), "00") & Format(obj.CODNUM.Value, "0000")
            Inserir("munic", obj)
        End Sub

        Public Sub Delete(obj As entidadeMunic)
            Excluir("munic", New With {obj.COD})
        End Sub

        ''' <summary>Writes the billing account of the city COD.</summary>
        Public Sub Update_Conta(obj As entidadeMunic)
            Executar("UPDATE `munic` SET `conta_faturamento` = @CONTA_FATURAMENTO WHERE `cod` = @COD", New With {obj.CONTA_FATURAMENTO, obj.COD})
        End Sub
    End Class
End Namespace
