Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tarifa`: tariff values by code (num) and date in force (referencia; datanova the same date as
    ''' "dd/MM/yyyy" text). The value in force at a date is the row of the latest referencia not after it.
    ''' </summary>
    Public Class repositorioTarifa
        Inherits repositorioBase

        Private Const EmVigor As String = " AND `referencia` = (SELECT MAX(t2.`referencia`) FROM `tarifa` t2 WHERE t2.`num` = `tarifa`.`num` AND t2.`referencia` <= @REFERENCIA)"

        ''' <summary>The fields to write: the text "NULL" that the register screens send stands for no value.</summary>
        Private Shared Function Valores(obj As entidadeTarifa) As IDictionary(Of String, Object)
            Return CamposDefinidos(obj).ToDictionary(Function(c) c.Key, Function(c) If(TypeOf c.Value Is String AndAlso CStr(c.Value) = "NULL", DBNull.Value, c.Value))
        End Function

        ''' <summary>The rows of the code NUM in force at REFERENCIA; with no REFERENCIA, all its rows, the latest last (its description and band).</summary>
        Public Function [Select](obj As entidadeTarifa) As List(Of entidadeTarifa)
            Return Consultar(Of entidadeTarifa)("SELECT * FROM `tarifa` WHERE `num` = @NUM" & If(obj.REFERENCIA Is Nothing, "", EmVigor) & " ORDER BY `num`, `referencia`, `limitkwh`", New With {obj.NUM, obj.REFERENCIA})
        End Function

        ''' <summary>The register's grid: the tariffs of the date REFERENCIA (all when it is the least date), of the code prefix LIMITKWH whose length NUM_OITO gives.</summary>
        Public Function Select_2(obj As entidadeTarifa) As List(Of entidadeTarifa)
            Dim condicoes As New List(Of String)
            If IsDate(obj.REFERENCIA) AndAlso CDate(obj.REFERENCIA) > Date.MinValue Then condicoes.Add("`referencia` = @REFERENCIA")
            If Val(obj.NUM_OITO) > 0 Then condicoes.Add("LEFT(`num`, @TAMANHO) = @PREFIXO")
            Return Consultar(Of entidadeTarifa)("SELECT * FROM `tarifa`" & If(condicoes.Count = 0, "", " WHERE " & String.Join(" AND ", condicoes)) & " ORDER BY `num`, `limitkwh`",
                                                New With {obj.REFERENCIA, .TAMANHO = CInt(Val(obj.NUM_OITO)), .PREFIXO = obj.LIMITKWH})
        End Function

        ''' <summary>Every tariff of the date REFERENCIA.</summary>
        Public Function Select_3(obj As entidadeTarifa) As List(Of entidadeTarifa)
            Return Selecionar(Of entidadeTarifa)("tarifa", New With {obj.REFERENCIA}, "ORDER BY `num`, `limitkwh`")
        End Function

        ''' <summary>The rows of the code NUM in force at REFERENCIA.</summary>
        Public Function Select_4(obj As entidadeTarifa) As List(Of entidadeTarifa)
            Return [Select](obj)
        End Function

        ''' <summary>The bands (codes beginning with NUM) in force at REFERENCIA.</summary>
        Public Function Select_5(obj As entidadeTarifa) As List(Of entidadeTarifa)
            Return Consultar(Of entidadeTarifa)("SELECT * FROM `tarifa` WHERE `num` LIKE CONCAT(@NUM, '%')" & EmVigor & " ORDER BY `num`, `limitkwh`", New With {obj.NUM, obj.REFERENCIA})
        End Function

        ''' <summary>The bands that the condition in DESCRI ("LEFT(num,8) = '01B10111' ") selects, in force at the date DATANOVA, first the first code.</summary>
        Public Function Select_6(obj As entidadeTarifa) As List(Of entidadeTarifa)
            Return Consultar(Of entidadeTarifa)("SELECT * FROM `tarifa` WHERE " & obj.DESCRI & EmVigor & " ORDER BY `num`, `limitkwh`", New With {.REFERENCIA = obj.DATANOVA})
        End Function

        ''' <summary>The tariffs that the condition in NUM ("AND (num BETWEEN ...)") selects, in force at REFERENCIA, first the first code.</summary>
        Public Function Select_7(obj As entidadeTarifa) As List(Of entidadeTarifa)
            Return Consultar(Of entidadeTarifa)("SELECT * FROM `tarifa` WHERE 1 = 1 " & obj.NUM & EmVigor & " ORDER BY `num`, `limitkwh`", New With {obj.REFERENCIA})
        End Function

        ''' <summary>One row, one column: how many rows the code NUM has at the date REFERENCIA (with an empty NUM, the date's rows).</summary>
        Public Function SelectCount(obj As entidadeTarifa) As DataTable
            Return Contar("tarifa", New With {.NUM = If(obj.NUM = "", Nothing, obj.NUM), obj.REFERENCIA})
        End Function

        ''' <summary>The dates of the tariffs (REFERENCIA), latest first, for a list.</summary>
        Public Function SelectOthersTables_1(obj As entidadeTarifa) As List(Of entidadeTarifa)
            Return Consultar(Of entidadeTarifa)("SELECT DISTINCT `referencia` FROM `tarifa` ORDER BY `referencia` DESC")
        End Function

        Public Function SelectOthersTables_2(obj As entidadeTarifa) As List(Of entidadeTarifa)
            Return SelectOthersTables_1(obj)
        End Function

        ''' <summary>The tariff groups, for a list: NUM the group's code prefix (4 characters for 01A, 6 for 01AP and the rest, as the
        ''' register cuts it), DESCRI that prefix followed by the description (the register reads the group from the text's start).</summary>
        Public Function SelectOthersTables_3(obj As entidadeTarifa) As List(Of entidadeTarifa)
            Return Consultar(Of entidadeTarifa)("SELECT `num`, CONCAT(`num`, ' - ', MAX(`descri`)) AS `descri` FROM (SELECT LEFT(`num`, IF(`num` LIKE '01A%' AND `num` NOT LIKE '01AP%', 4, 6)) AS `num`, `descri` FROM `tarifa`) AS `grupos` GROUP BY `num` ORDER BY `num`")
        End Function

        Public Sub Insert(obj As entidadeTarifa)
            Inserir("tarifa", Valores(obj))
        End Sub

        Public Sub Insert_1(obj As entidadeTarifa)
            Inserir("tarifa", Valores(obj))
        End Sub

        ''' <summary>Writes the row of the code NUM at the date REFERENCIA.</summary>
        Public Sub Update(obj As entidadeTarifa)
            Atualizar("tarifa", Valores(obj), "NUM", "REFERENCIA")
        End Sub

        Public Sub Update_1(obj As entidadeTarifa)
            Atualizar("tarifa", Valores(obj), "NUM", "REFERENCIA")
        End Sub
    End Class
End Namespace
