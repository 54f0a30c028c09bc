Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_ocorrencias`: the reading occurrences report of each user (NM_USUARIO).
    ''' </summary>
    Public Class repositorioTempOcorrencias
        Inherits repositorioBase

        ''' <summary>Clears the rows of the user NM_USUARIO from an earlier run.</summary>
        Public Sub Execute(obj As entidadeTempOcorrencias)
            Excluir("temp_ocorrencias", New With {obj.NM_USUARIO})
        End Sub

        Public Function [Select](obj As entidadeTempOcorrencias) As List(Of entidadeTempOcorrencias)
            Return Selecionar(Of entidadeTempOcorrencias)("temp_ocorrencias", obj, "ORDER BY `mesano_ref`, `rota`, `zona`, `livro`, `conta`")
        End Function

        ''' <summary>The report of the user NM_USUARIO, as its table.</summary>
        Public Function Select_2(obj As entidadeTempOcorrencias) As DataTable
            Return ConsultarTabela("SELECT * FROM `temp_ocorrencias` WHERE `nm_usuario` = @NM_USUARIO ORDER BY `mesano_ref`, `rota`, `zona`, `livro`, `conta`", New With {obj.NM_USUARIO})
        End Function

        ''' <summary>
        ''' The reading occurrences of the days CODOCOR to DESOCOR ("dd/MM/yyyy") read from the table NOME: a readings table
        ''' (leitmensal...: the code in `ocorrenc`, the day in `dt_leit`) or an invoice table (the code after the item
        ''' 90410000 of `itensserv`, the day in `dataleit`); NM_USUARIO carries the screen's route and occurrence
        ''' conditions over that table's name. Each comes with the unit's name and the occurrence's description.
        ''' </summary>
        Public Function Select_4(obj As entidadeTempOcorrencias) As List(Of entidadeTempOcorrencias)
            Dim tabela As String = "`" & obj.NOME.Replace("`", "") & "`"
            Dim leituras As Boolean = obj.NOME.StartsWith("leitmensal", StringComparison.OrdinalIgnoreCase)
            Dim codigo As String = If(leituras, "LPAD(" & tabela & ".`ocorrenc`, 2, '0')", "MID(" & tabela & ".`itensserv`, INSTR(" & tabela & ".`itensserv`, '90410000') + 8, 2)")
            Dim dia As String = tabela & If(leituras, ".`dt_leit`", ".`dataleit`")
            Dim mes As String = If(leituras, "DATE_FORMAT(" & dia & ", '%Y%m')", tabela & ".`mesano_ref`")
            Return Consultar(Of entidadeTempOcorrencias)(
                "SELECT " & mes & " AS `mesano_ref`, " & tabela & ".`zona`, " & tabela & ".`livro`, " & tabela & ".`conta`, " & tabela & ".`rota`, u.`nome`, " &
                codigo & " AS `codocor`, o.`descricao` AS `desocor` FROM " & tabela &
                " LEFT JOIN `uc_faturamento` u ON u.`zona` = " & tabela & ".`zona` AND u.`livro` = " & tabela & ".`livro` AND u.`conta` = " & tabela & ".`conta`" &
                " LEFT JOIN `ocorrencia` o ON LPAD(o.`cod`, 2, '0') = " & codigo &
                " WHERE DATE(" & dia & ") BETWEEN STR_TO_DATE(@CODOCOR, '%d/%m/%Y') AND STR_TO_DATE(@DESOCOR, '%d/%m/%Y') " & obj.NM_USUARIO &
                " ORDER BY 1, " & tabela & ".`rota`, " & tabela & ".`zona`, " & tabela & ".`livro`, " & tabela & ".`conta`", New With {obj.CODOCOR, obj.DESOCOR})
        End Function

        Public Sub Insert(obj As entidadeTempOcorrencias)
            Inserir("temp_ocorrencias", obj)
        End Sub

        Public Sub Delete(obj As entidadeTempOcorrencias)
            Excluir("temp_ocorrencias", obj)
        End Sub
    End Class
End Namespace
