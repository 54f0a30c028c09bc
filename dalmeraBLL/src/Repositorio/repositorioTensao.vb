' Lists, adds, changes and removes supply voltages through the base repository's helpers, picking
' a single row by ID or by VALOR.
Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tensao`: supply voltages.
    ''' </summary>
    Public Class repositorioTensao
        Inherits repositorioBase

        Public Function [Select](obj As entidadeTensao) As List(Of entidadeTensao)
            ' The voltages come back from the lowest value to the highest.
            Return Selecionar(Of entidadeTensao)("tensao", obj, "ORDER BY `valor`")
        End Function

        ''' <summary>The voltage ID, or else the one of VALOR: the callers leave the other at 0.</summary>
        Public Function Select_1(obj As entidadeTensao) As List(Of entidadeTensao)
            Return Selecionar(Of entidadeTensao)("tensao", New With {.ID = If(obj.ID = 0, Nothing, obj.ID), .VALOR = If(obj.VALOR = 0, Nothing, obj.VALOR)})
        End Function

        Public Function Select_2(obj As entidadeTensao) As List(Of entidadeTensao)
            ' Only VALOR is passed, so any ID set on the entity plays no part in the match.
            Return Selecionar(Of entidadeTensao)("tensao", New With {obj.VALOR})
        End Function

        Public Sub Insert(obj As entidadeTensao)
            Inserir("tensao", obj)
        End Sub

        Public Sub Update(obj As entidadeTensao)
            ' ID is the key column that picks the row this update writes over.
            Atualizar("tensao", obj, "ID")
        End Sub

        Public Sub Delete(obj As entidadeTensao)
            ' Only ID is passed, so the delete matches by ID whatever other fields are set.
            Excluir("tensao", New With {obj.ID})
        End Sub
    End Class
End Namespace
