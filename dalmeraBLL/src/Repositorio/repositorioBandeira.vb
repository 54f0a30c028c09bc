Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `bandeiras`: tariff flags and the dates they came into force.
    ''' </summary>
    Public Class repositorioBandeira
        Inherits repositorioBase

        ''' <summary>
        ''' The flags in force by VIGENCIA, oldest first, so that the last row is the one in force (on one date the higher
        ''' type last); class 9102 leaves out type 5, as the billing's own flag query does.
        ''' </summary>
        Public Function [Select](obj As entidadeBandeira) As List(Of entidadeBandeira)
            Return Consultar(Of entidadeBandeira)("SELECT * FROM `bandeiras` WHERE `vigencia` <= @VIGENCIA AND (IFNULL(@CLASSE, 0) <> 9102 OR `idtipo_bandeira` <> 5) " &
                                                  "ORDER BY `vigencia`, `idtipo_bandeira`", New Dictionary(Of String, Object) From {{"VIGENCIA", obj.VIGENCIA}, {"CLASSE", obj.CLASSE}})
        End Function

        ''' <summary>The flag ID.</summary>
        Public Function Select_1(obj As entidadeBandeira) As List(Of entidadeBandeira)
            Return Selecionar(Of entidadeBandeira)("bandeiras", New With {obj.ID})
        End Function

        ''' <summary>The approved flags (APROVACAO) of the latest date not after VIGENCIA: the flags this program bills with.</summary>
        Public Function Select_3(obj As entidadeBandeira) As List(Of entidadeBandeira)
            Return EmVigor("`bandeiras`", obj)
        End Function

        ''' <summary>The same from the central (online) flag table of the login database, whose rows carry the low-income flag too.</summary>
        Public Function Select_4(obj As entidadeBandeira) As List(Of entidadeBandeira)
            Return EmVigor(NomeTabela("selteza", "bandeiras"), obj)
        End Function

        Private Shared Function EmVigor(tabela As String, obj As entidadeBandeira) As List(Of entidadeBandeira)
            Return Consultar(Of entidadeBandeira)("SELECT * FROM " & tabela & " WHERE `aprovacao` = @APROVACAO AND `vigencia` = " &
                                                  "(SELECT MAX(`vigencia`) FROM " & tabela & " WHERE `aprovacao` = @APROVACAO AND `vigencia` <= @VIGENCIA) ORDER BY `idtipo_bandeira`",
                                                  New With {obj.APROVACAO, obj.VIGENCIA})
        End Function

        ''' <summary>The row of the highest ID: the one just saved.</summary>
        Public Function SelectMax(obj As entidadeBandeira) As List(Of entidadeBandeira)
            Return Selecionar(Of entidadeBandeira)("bandeiras", Nothing, "ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeBandeira)
            Inserir("bandeiras", obj)
        End Sub

        Public Sub Update(obj As entidadeBandeira)
            Atualizar("bandeiras", obj, "ID")
        End Sub

        ''' <summary>Deactivates the flag ID (SITUACAO "Inativo"): the register's way out when Delete fails.</summary>
        Public Sub Update_1(obj As entidadeBandeira)
            Atualizar("bandeiras", New With {.SITUACAO = "Inativo", obj.ID}, "ID")
        End Sub

        Public Sub Delete(obj As entidadeBandeira)
            Excluir("bandeiras", New With {obj.ID})
        End Sub
    End Class
End Namespace
