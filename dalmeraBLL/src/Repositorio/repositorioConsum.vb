Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `consum`: consumers.
    ''' </summary>
    Public Class repositorioConsum
        Inherits repositorioBase

        ''' <summary>The consumer CONSREG.</summary>
        Public Function [Select](obj As entidadeConsum) As List(Of entidadeConsum)
            Return Selecionar(Of entidadeConsum)("consum", New With {obj.CONSREG})
        End Function

        ''' <summary>The consumers at the address code CODEND (the address transfer moves them).</summary>
        Public Function SelectOthersTables(obj As entidadeConsum) As List(Of entidadeConsum)
            Return Selecionar(Of entidadeConsum)("consum", New With {obj.CODEND}, "ORDER BY `consreg`")
        End Function

        ''' <summary>
        ''' The unit search by consumer: the search screen clears every field (0, "", 01/01/0001) and fills one; each field
        ''' left with a value filters, text fields by part, the others by value. By name.
        ''' </summary>
        Public Function SelectOthersTables_1(obj As entidadeConsum) As List(Of entidadeConsum)
            Dim filtros = CamposDefinidos(obj).Where(Function(c) Not (c.Value.Equals("") OrElse c.Value.Equals(0) OrElse c.Value.Equals(Date.MinValue))).ToList()
            Dim onde = filtros.Select(Function(c) "`" & c.Key & "`" & If(TypeOf c.Value Is String, " LIKE CONCAT('%', @" & c.Key & ", '%')", " = @" & c.Key))
            Return Consultar(Of entidadeConsum)("SELECT * FROM `consum`" & If(filtros.Count > 0, " WHERE " & String.Join(" AND ", onde), "") & " ORDER BY `nome`", filtros)
        End Function

        ''' <summary>The consumer of the highest CONSREG: the one just inserted.</summary>
        Public Function SelectMax(obj As entidadeConsum) As List(Of entidadeConsum)
            Return Selecionar(Of entidadeConsum)("consum", Nothing, "ORDER BY `consreg` DESC LIMIT 1")
        End Function

        ''' <summary>Inserts the consumer; CONSREG takes the next number when not set.</summary>
        Public Sub Insert(obj As entidadeConsum)
            Inserir("consum", obj)
        End Sub

        ''' <summary>Writes the set fields (the new address of a transfer) over the consumer CONSREG.</summary>
        Public Sub Update(obj As entidadeConsum)
            Atualizar("consum", obj, "CONSREG")
        End Sub

        ''' <summary>Writes the register screen's fields over the consumer CONSREG.</summary>
        Public Sub Update_1(obj As entidadeConsum)
            Atualizar("consum", obj, "CONSREG")
        End Sub
    End Class
End Namespace
