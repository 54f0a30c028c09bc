Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `leiturista`: meter readers.
    ''' </summary>
    Public Class repositorioLeiturista
        Inherits repositorioBase

        ''' <summary>The reader of the code CodigoLeiturista (to learn the id of one just inserted).</summary>
        Public Function [Select](obj As entidadeLeiturista) As List(Of entidadeLeiturista)
            Return Selecionar(Of entidadeLeiturista)("leiturista", New With {obj.CodigoLeiturista})
        End Function

        ''' <summary>The reader IdLeiturista.</summary>
        Public Function Select_1(obj As entidadeLeiturista) As List(Of entidadeLeiturista)
            Return Selecionar(Of entidadeLeiturista)("leiturista", New With {obj.IdLeiturista})
        End Function

        ''' <summary>Every reader by name (the combo's placeholder is no filter).</summary>
        Public Function Select_2(obj As entidadeLeiturista) As List(Of entidadeLeiturista)
            Return Selecionar(Of entidadeLeiturista)("leiturista", Nothing, "ORDER BY `NomeLeiturista`")
        End Function

        Public Sub Insert(obj As entidadeLeiturista)
            Inserir("leiturista", obj)
        End Sub

        Public Sub Update(obj As entidadeLeiturista)
            Atualizar("leiturista", obj, "IdLeiturista")
        End Sub

        Public Sub Delete(obj As entidadeLeiturista)
            Excluir("leiturista", New With {obj.IdLeiturista})
        End Sub
    End Class
End Namespace
