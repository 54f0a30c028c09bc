Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `cip`: the public-lighting contribution by city, class and consumption band.
    ''' </summary>
    Public Class repositorioCip
        Inherits repositorioBase

        ''' <summary>
        ''' The bands of CIDADE and CLASSE that hold the consumption FAIXA_INI, in force on DATA when it is set,
        ''' oldest first (the callers keep the last row: the one in force).
        ''' </summary>
        Public Function [Select](obj As entidadeCip) As List(Of entidadeCip)
            Return Consultar(Of entidadeCip)("SELECT * FROM `cip` WHERE `cidade` = @CIDADE AND `classe` = @CLASSE AND @FAIXA_INI BETWEEN `faixa_ini` AND `faixa_fim` " &
                                             "AND (@DATA IS NULL OR `data` <= @DATA) ORDER BY `data`",
                                             New Dictionary(Of String, Object) From {{"CIDADE", obj.CIDADE}, {"CLASSE", obj.CLASSE}, {"FAIXA_INI", obj.FAIXA_INI}, {"DATA", obj.DATA}})
        End Function
    End Class
End Namespace
