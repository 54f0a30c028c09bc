Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `feriados`: holidays, federal (F), state (E) or municipal (M, of a city).
    ''' </summary>
    Public Class repositorioFeriado
        Inherits repositorioBase

        Private Const DoTipo As String = " (IFNULL(@TIPO, '') = '' OR `tipo` = @TIPO) AND (@MUNICIPIO IS NULL OR `municipio` = @MUNICIPIO)"

        Private Shared Function Parametros(obj As entidadeFeriado) As Dictionary(Of String, Object)
            Return New Dictionary(Of String, Object) From {{"TIPO", obj.TIPO}, {"MUNICIPIO", obj.MUNICIPIO}, {"DATA", obj.DATA}, {"DESCRICAO", obj.DESCRICAO}, {"COD", obj.COD}}
        End Function

        ''' <summary>The holidays of the type TIPO (and city MUNICIPIO) chosen, by date; no type chosen: all.</summary>
        Public Function [Select](obj As entidadeFeriado) As List(Of entidadeFeriado)
            Return Consultar(Of entidadeFeriado)("SELECT * FROM `feriados` WHERE" & DoTipo & " ORDER BY `data`", Parametros(obj))
        End Function

        ''' <summary>One row, one column: how many holidays of the type (and city) fall on the day DATA.</summary>
        Public Function SelectCount(obj As entidadeFeriado) As DataTable
            Return ConsultarTabela("SELECT COUNT(*) AS `total` FROM `feriados` WHERE" & DoTipo & " AND DATE(`data`) = DATE(@DATA)", Parametros(obj))
        End Function

        ''' <summary>One row, one column: how many holidays of the type (and city) the year of DATA has.</summary>
        Public Function SelectCount_1(obj As entidadeFeriado) As DataTable
            Return ConsultarTabela("SELECT COUNT(*) AS `total` FROM `feriados` WHERE" & DoTipo & " AND YEAR(`data`) = YEAR(@DATA)", Parametros(obj))
        End Function

        Public Sub Insert(obj As entidadeFeriado)
            Inserir("feriados", obj)
        End Sub

        ''' <summary>Copies the holidays of the type (and city) of the year of DATA into the year of the date written in DESCRICAO.</summary>
        Public Sub Insert_1(obj As entidadeFeriado)
            Dim p = Parametros(obj)
            p("ANO") = CDate(obj.DESCRICAO).Year
            Executar("INSERT INTO `feriados` (`tipo`, `data`, `descricao`, `municipio`) SELECT `tipo`, DATE_ADD(`data`, INTERVAL (@ANO - YEAR(`data`)) YEAR), `descricao`, `municipio` " &
                     "FROM `feriados` WHERE" & DoTipo & " AND YEAR(`data`) = YEAR(@DATA)", p)
        End Sub

        ''' <summary>Writes the description of the holiday of the type (and city) on the day DATA.</summary>
        Public Sub Update(obj As entidadeFeriado)
            Executar("UPDATE `feriados` SET `descricao` = @DESCRICAO WHERE" & DoTipo & " AND DATE(`data`) = DATE(@DATA)", Parametros(obj))
        End Sub

        ''' <summary>Removes the holiday COD.</summary>
        Public Sub Delete2(obj As entidadeFeriado)
            Excluir("feriados", New With {obj.COD})
        End Sub
    End Class
End Namespace
