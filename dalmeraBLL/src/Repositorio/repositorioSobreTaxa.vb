Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The surcharges of the accounts (`sobretaxa`): the continuity indicators write them pending (FLAG "P") for a
    ''' REFERENCIA; billing adds them to the invoice of the month MESANO and marks them billed (FLAG "F").
    ''' </summary>
    Public Class repositorioSobreTaxa
        Inherits repositorioBase

        ''' <summary>The surcharges of the indicators' month REFERENCIA.</summary>
        Public Function [Select](obj As entidadeSobreTaxa) As List(Of entidadeSobreTaxa)
            Return Selecionar(Of entidadeSobreTaxa)("sobretaxa", New With {obj.REFERENCIA}, "ORDER BY `zona`, `livro`, `conta`")
        End Function

        ''' <summary>The account's pending surcharges (the extra invoice of the month).</summary>
        Public Function Select_2(obj As entidadeSobreTaxa) As List(Of entidadeSobreTaxa)
            Return Consultar(Of entidadeSobreTaxa)("SELECT * FROM `sobretaxa` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `flag` = 'P' ORDER BY `referencia`",
                                                   New With {obj.ZONA, obj.LIVRO, obj.CONTA})
        End Function

        ''' <summary>The unit's surcharges with FLAG (billing sets "P": pending).</summary>
        Public Function Select_3(obj As entidadeSobreTaxa) As List(Of entidadeSobreTaxa)
            Return Selecionar(Of entidadeSobreTaxa)("sobretaxa", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.CONS_ID, obj.UNID_ID, obj.FLAG}, "ORDER BY `referencia`")
        End Function

        Public Sub Insert(obj As entidadeSobreTaxa)
            Inserir("sobretaxa", obj)
        End Sub

        ''' <summary>The account's surcharges in FLAG (SQL text: "'P'") billed in the month MESANO.</summary>
        Public Sub Update(obj As entidadeSobreTaxa)
            Executar("UPDATE `sobretaxa` SET `flag` = 'F', `mesano` = @MESANO WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `flag` IN (" & obj.FLAG & ")",
                     New With {obj.MESANO, obj.ZONA, obj.LIVRO, obj.CONTA})
        End Sub

        ''' <summary>The unit's surcharge CODIGO of REFERENCIA, still FLAG, billed in the month MESANO.</summary>
        Public Sub Update_1(obj As entidadeSobreTaxa)
            Executar("UPDATE `sobretaxa` SET `flag` = 'F', `mesano` = @MESANO WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `cons_id` = @CONS_ID" &
                     " AND `unid_id` = @UNID_ID AND `codigo` = @CODIGO AND IFNULL(`referencia`, '') = @REFERENCIA AND `flag` = @FLAG", obj)
        End Sub

        ''' <summary>The account's surcharge CODIGO of REFERENCIA (before the indicators write it again).</summary>
        Public Sub Delete(obj As entidadeSobreTaxa)
            Excluir("sobretaxa", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.CODIGO, obj.REFERENCIA})
        End Sub
    End Class
End Namespace
