Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `bancos`: collecting banks.
    ''' </summary>
    Public Class repositorioBanco
        Inherits repositorioBase

        ''' <summary>Every bank (the register passes none), by number.</summary>
        Public Function [Select](obj As entidadeBanco) As List(Of entidadeBanco)
            Return Selecionar(Of entidadeBanco)("bancos", Nothing, "ORDER BY `nrbco`, `ban_id`")
        End Function

        ''' <summary>The bank of number NRBCO.</summary>
        Public Function Select_1(obj As entidadeBanco) As List(Of entidadeBanco)
            Return Selecionar(Of entidadeBanco)("bancos", New With {obj.NRBCO})
        End Function

        ''' <summary>The bank BAN_ID.</summary>
        Public Function Select_2(obj As entidadeBanco) As List(Of entidadeBanco)
            Return Selecionar(Of entidadeBanco)("bancos", New With {obj.BAN_ID})
        End Function

        ''' <summary>Every bank by name; the combo's placeholder (BAN_ID 0, " Selecione") is no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeBanco) As List(Of entidadeBanco)
            Return Selecionar(Of entidadeBanco)("bancos", Nothing, "ORDER BY `nmbco`")
        End Function

        ''' <summary>The same list for the combo that builds its own placeholder.</summary>
        Public Function SelectOthersTables_1(obj As entidadeBanco) As List(Of entidadeBanco)
            Return SelectOthersTables(obj)
        End Function

        ''' <summary>Inserts the bank; a BAN_ID of 0 takes the next number.</summary>
        Public Sub Insert(obj As entidadeBanco)
            Inserir("bancos", obj)
        End Sub

        Public Sub Update(obj As entidadeBanco)
            Atualizar("bancos", obj, "BAN_ID")
        End Sub

        Public Sub Delete(obj As entidadeBanco)
            Excluir("bancos", New With {obj.BAN_ID})
        End Sub
    End Class
End Namespace
