Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The public lighting charges (table `cip`) as the lighting register and the single invoice read them.
    ''' </summary>
    Public Class repositorioIluminacaoPublica
        Inherits repositorioBase

        ''' <summary>The charges of the city CIDADE from the date DATA, by class and band; city 0 and the date 01/01/0001 choose all.</summary>
        Public Function [Select](obj As entidadeIluminacaoPublica) As List(Of entidadeIluminacaoPublica)
            Return Consultar(Of entidadeIluminacaoPublica)("SELECT * FROM `cip` WHERE (IFNULL(@CIDADE, 0) = 0 OR `cidade` = @CIDADE) AND (@DATA IS NULL OR YEAR(@DATA) <= 1 OR `data` = DATE(@DATA)) " &
                                                           "ORDER BY `cidade`, `data`, `classe`, `faixa_ini`",
                                                           New Dictionary(Of String, Object) From {{"CIDADE", obj.CIDADE}, {"DATA", obj.DATA}})
        End Function

        ''' <summary>The dates the charges of the city CIDADE start, latest first, one a row in DATA.</summary>
        Public Function SelectOthersTables(obj As entidadeIluminacaoPublica) As List(Of entidadeIluminacaoPublica)
            Return Consultar(Of entidadeIluminacaoPublica)("SELECT DISTINCT `data` AS `DATA` FROM `cip` WHERE `cidade` = @CIDADE ORDER BY `data` DESC", New With {obj.CIDADE})
        End Function

        ''' <summary>
        ''' The charges of the city and class; with a consumption in FAIXA_INI/FAIXA_FIM only the band that holds
        ''' it, and with DATA only those in force then; oldest first, so that a caller's loop ends on the one in force.
        ''' </summary>
        Public Function Select_1(obj As entidadeIluminacaoPublica) As List(Of entidadeIluminacaoPublica)
            Dim texto = "SELECT * FROM `cip` WHERE `cidade` = @CIDADE AND `classe` = @CLASSE"
            If obj.FAIXA_INI.HasValue Then texto &= " AND `faixa_ini` <= @FAIXA_INI"
            If obj.FAIXA_FIM.HasValue Then texto &= " AND `faixa_fim` >= @FAIXA_FIM"
            If obj.DATA.HasValue Then texto &= " AND `data` <= DATE(@DATA)"
            Return Consultar(Of entidadeIluminacaoPublica)(texto & " ORDER BY `data`, `faixa_ini`", obj)
        End Function

        Public Sub Insert(obj As entidadeIluminacaoPublica)
            Inserir("cip", obj)
        End Sub

        Public Sub Update(obj As entidadeIluminacaoPublica)
            Atualizar("cip", obj, "ID")
        End Sub

        Public Sub Delete(obj As entidadeIluminacaoPublica)
            Excluir("cip", New With {obj.ID})
        End Sub
    End Class
End Namespace
