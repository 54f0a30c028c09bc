Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `mensagens`: the message invoices of a month (MES, MM/yyyy) carry.
    ''' </summary>
    Public Class repositorioMensagem
        Inherits repositorioBase

        ''' <summary>Every month's message (the register passes none).</summary>
        Public Function [Select](obj As entidadeMensagem) As List(Of entidadeMensagem)
            Return Selecionar(Of entidadeMensagem)("mensagens", Nothing, "ORDER BY `id`")
        End Function

        ''' <summary>The message of the month MES.</summary>
        Public Function Select_1(obj As entidadeMensagem) As List(Of entidadeMensagem)
            Return Selecionar(Of entidadeMensagem)("mensagens", New With {obj.MES})
        End Function

        Public Sub Insert(obj As entidadeMensagem)
            Inserir("mensagens", obj)
        End Sub

        Public Sub Update(obj As entidadeMensagem)
            Atualizar("mensagens", obj, "ID")
        End Sub

        Public Sub Delete(obj As entidadeMensagem)
            Excluir("mensagens", New With {obj.ID})
        End Sub
    End Class
End Namespace
