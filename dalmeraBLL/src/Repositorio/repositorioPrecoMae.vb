Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The reference prices (`preco_mae`).
    ''' </summary>
    Public Class repositorioPrecoMae
        Inherits repositorioBase

        ''' <summary>The reference prices that match the set fields, newest first.</summary>
        Public Function [Select](obj As entidadePrecoMae) As List(Of entidadePrecoMae)
            Return Selecionar(Of entidadePrecoMae)("preco_mae", New With {obj.REFERENCIA}, "ORDER BY `referencia` DESC")
        End Function

        Public Sub Insert(obj As entidadePrecoMae)
            Inserir("preco_mae", New With {obj.REFERENCIA, obj.VALORMENOR, obj.VALORMAIOR})
        End Sub

        ''' <summary>The row of the date REFERENCIA_OLD takes REFERENCIA and the values.</summary>
        Public Sub Update(obj As entidadePrecoMae)
            Executar("UPDATE `preco_mae` SET `referencia` = @REFERENCIA, `valormenor` = @VALORMENOR, `valormaior` = @VALORMAIOR WHERE `referencia` = @REFERENCIA_OLD", obj)
        End Sub

        Public Sub Delete(obj As entidadePrecoMae)
            Excluir("preco_mae", New With {obj.REFERENCIA})
        End Sub
    End Class
End Namespace
