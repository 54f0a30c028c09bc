Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `codigos`: billing item codes.
    ''' </summary>
    Public Class repositorioCodigo
        Inherits repositorioBase

        ''' <summary>The codes that start with NUM (all for none), by description when DESCRI is "S", else by code.</summary>
        Public Function [Select](obj As entidadeCodigo) As List(Of entidadeCodigo)
            Return Consultar(Of entidadeCodigo)("SELECT * FROM `codigos` WHERE `num` LIKE CONCAT(@NUM, '%') ORDER BY " & If(obj.DESCRI = "S", "`descri`, `num`", "`num`"),
                                                New With {.NUM = If(obj.NUM, "")})
        End Function

        ''' <summary>The code NUM.</summary>
        Public Function Select_1(obj As entidadeCodigo) As List(Of entidadeCodigo)
            Return Selecionar(Of entidadeCodigo)("codigos", New With {obj.NUM})
        End Function

        ''' <summary>The taxes (codes 40...), each by code and date.</summary>
        Public Function Select_2(obj As entidadeCodigo) As List(Of entidadeCodigo)
            Return Consultar(Of entidadeCodigo)("SELECT * FROM `codigos` WHERE `num` LIKE '40%' ORDER BY `num`, `datanova`")
        End Function

        ''' <summary>The code NUM (the invoice analysis reads occurrences through here).</summary>
        Public Function Select_3(obj As entidadeCodigo) As List(Of entidadeCodigo)
            Return Select_1(obj)
        End Function

        ''' <summary>One row whose NUM is the highest sequence number (the digits after the prefix NUM) among the codes of that prefix; Nothing when there are none.</summary>
        Public Function SelectMax(obj As entidadeCodigo) As List(Of entidadeCodigo)
            Return Consultar(Of entidadeCodigo)("SELECT MAX(CAST(SUBSTRING(`num`, CHAR_LENGTH(@NUM) + 1) AS UNSIGNED)) AS `num` FROM `codigos` WHERE `num` LIKE CONCAT(@NUM, '%')",
                                                New With {obj.NUM})
        End Function

        Public Sub Insert(obj As entidadeCodigo)
            Inserir("codigos", obj)
        End Sub

        ''' <summary>Adds the code NUM with its description, unless it is there already.</summary>
        Public Sub Insert_1(obj As entidadeCodigo)
            Executar("INSERT INTO `codigos` (`num`, `descri`) SELECT @NUM, @DESCRI FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM `codigos` WHERE `num` = @NUM)",
                     New With {obj.NUM, obj.DESCRI})
        End Sub

        ''' <summary>Adds a tax (NUM, DESCRI, UN, VALOR, DATANOVA).</summary>
        Public Sub Insert_2(obj As entidadeCodigo)
            Inserir("codigos", obj)
        End Sub

        ''' <summary>Writes the set fields over the code SITUACAO (the code before the edit; NUM may change).</summary>
        Public Sub Update(obj As entidadeCodigo)
            Renomear(obj, "`num` = @SITUACAO", obj.SITUACAO)
        End Sub

        ''' <summary>The same for an occurrence (NUM, DESCRI).</summary>
        Public Sub Update_1(obj As entidadeCodigo)
            Update(obj)
        End Sub

        ''' <summary>Writes a tax over the row of code NUM and date SITUACAO (the date before the edit, as text).</summary>
        Public Sub Update_2(obj As entidadeCodigo)
            Renomear(obj, "`num` = @NUM_CHAVE AND `datanova` = @SITUACAO", CDate(obj.SITUACAO), obj.NUM)
        End Sub

        ''' <summary>UPDATE codigos SET each set field but SITUACAO WHERE onde, with @SITUACAO (and @NUM_CHAVE) as given.</summary>
        Private Shared Sub Renomear(obj As entidadeCodigo, onde As String, situacao As Object, Optional numChave As String = Nothing)
            Dim campos = CamposDefinidos(obj).Where(Function(c) c.Key <> "SITUACAO").ToList()
            Dim parametros = campos.ToDictionary(Function(c) c.Key, Function(c) c.Value)
            parametros("SITUACAO") = situacao
            parametros("NUM_CHAVE") = numChave
            Executar("UPDATE `codigos` SET " & String.Join(", ", campos.Select(Function(c) "`" & c.Key & "` = @" & c.Key)) & " WHERE " & onde, parametros)
        End Sub

        ''' <summary>Deletes the code NUM (all its dates).</summary>
        Public Sub Delete(obj As entidadeCodigo)
            Excluir("codigos", New With {obj.NUM})
        End Sub

        ''' <summary>Deletes the tax of code NUM and date DATANOVA.</summary>
        Public Sub Delete_1(obj As entidadeCodigo)
            Excluir("codigos", New With {obj.NUM, obj.DATANOVA})
        End Sub
    End Class
End Namespace
