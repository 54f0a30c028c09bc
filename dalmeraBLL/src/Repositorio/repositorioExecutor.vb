Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `executor`: who carries out services.
    ''' </summary>
    Public Class repositorioExecutor
        Inherits repositorioBase

        ''' <summary>Every executor (the register passes none), by code.</summary>
        Public Function [Select](obj As entidadeExecutor) As List(Of entidadeExecutor)
            Return Selecionar(Of entidadeExecutor)("executor", Nothing, "ORDER BY `cod`")
        End Function

        Public Sub Insert(obj As entidadeExecutor)
            Inserir("executor", obj)
        End Sub

        Public Sub Update(obj As entidadeExecutor)
            Atualizar("executor", obj, "COD")
        End Sub

        Public Sub Delete(obj As entidadeExecutor)
            Excluir("executor", New With {obj.COD})
        End Sub
    End Class
End Namespace
