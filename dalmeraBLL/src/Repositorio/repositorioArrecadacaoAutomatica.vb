Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `arrecadacao_automatica`: payments and cancellations recorded by the bank jobs.
    ''' </summary>
    Public Class repositorioArrecadacaoAutomatica
        Inherits repositorioBase

        ''' <summary>The records of the invoice (NUMNF, MESANO) of the kind TIPO: whether this event was already recorded.</summary>
        Public Function [Select](obj As entidadeArrecadacaoAutomatica) As List(Of entidadeArrecadacaoAutomatica)
            Return Selecionar(Of entidadeArrecadacaoAutomatica)("arrecadacao_automatica", New With {obj.NUMNF, obj.MESANO, obj.TIPO})
        End Function

        ''' <summary>The records of the invoice (NUMNF, MESANO) at the bank BANARREC, of any kind: whether the slip was already processed.</summary>
        Public Function SelectArrecadacaoAutomaticaNf(obj As entidadeArrecadacaoAutomatica) As List(Of entidadeArrecadacaoAutomatica)
            Return Selecionar(Of entidadeArrecadacaoAutomatica)("arrecadacao_automatica", New With {obj.NUMNF, obj.MESANO, obj.BANARREC})
        End Function

        ''' <summary>Records the event (classGlobalArrecadacaoAutomatica), with the service run and the reference text.</summary>
        Public Sub Insert(obj As entidadeArrecadacaoAutomatica)
            Inserir("arrecadacao_automatica", obj)
        End Sub

        ''' <summary>Writes the other set fields over the record of the invoice (NUMNF, MESANO) of the kind TIPO at the bank BANARREC.</summary>
        Public Sub Update(obj As entidadeArrecadacaoAutomatica)
            Atualizar("arrecadacao_automatica", obj, "NUMNF", "MESANO", "TIPO", "BANARREC")
        End Sub
    End Class
End Namespace
