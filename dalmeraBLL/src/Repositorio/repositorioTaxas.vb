Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `taxas`: fees billed to the accounts over a period, kept as `convenios` keeps agreements (open states
    ''' "Novo" and "Alterado"). Where callers pass a quoted list of states in SIT, it goes into the SQL as given.
    ''' </summary>
    Public Class repositorioTaxas
        Inherits repositorioBase

        Private Const Conta As String = "`zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA"
        Private Const EmVigor As String = " AND @DT_INI BETWEEN `dt_ini` AND `dt_fim`"
        Private Const Abertos As String = " AND `sit` IN ('Novo', 'Alterado')"

        ''' <summary>The fees that match the set fields (the month close passes none: all).</summary>
        Public Function [Select](obj As entidadeTaxas) As List(Of entidadeTaxas)
            Return Selecionar(Of entidadeTaxas)("taxas", obj, "ORDER BY `id`")
        End Function

        ''' <summary>The open fees of the account in force on DT_INI.</summary>
        Public Function Select_1(obj As entidadeTaxas) As List(Of entidadeTaxas)
            Return Consultar(Of entidadeTaxas)("SELECT * FROM `taxas` WHERE " & Conta & EmVigor & Abertos & " ORDER BY `id`", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.DT_INI})
        End Function

        ''' <summary>The fees of the unit in force on DT_INI in no state listed in SIT: the fees to bill.</summary>
        Public Function Select_2(obj As entidadeTaxas) As List(Of entidadeTaxas)
            Return Consultar(Of entidadeTaxas)("SELECT * FROM `taxas` WHERE " & Conta & " AND `cons_id` = @CONS_ID AND `unid_id` = @UNID_ID AND `sit` NOT IN (" & obj.SIT & ")" & EmVigor &
                                               " ORDER BY `id`", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.CONS_ID, obj.UNID_ID, obj.DT_INI})
        End Function

        ''' <summary>The month close: the open fees of the unit move to the period DT_INI to DT_FIM (DT_ALTERACAO the closed month).</summary>
        Public Sub Update(obj As entidadeTaxas)
            Executar("UPDATE `taxas` SET `dt_ini` = @DT_INI, `dt_fim` = @DT_FIM, `dt_alteracao` = @DT_ALTERACAO WHERE " & Conta & " AND `cons_id` = @CONS_ID AND `unid_id` = @UNID_ID" & Abertos,
                     New With {obj.DT_INI, obj.DT_FIM, obj.DT_ALTERACAO, obj.ZONA, obj.LIVRO, obj.CONTA, obj.CONS_ID, obj.UNID_ID})
        End Sub

        ''' <summary>The sundry invoice billed the open fees of the account in force on DT_INI: their state becomes SIT (a quoted value).</summary>
        Public Sub Update_1(obj As entidadeTaxas)
            Executar("UPDATE `taxas` SET `sit` = " & obj.SIT & " WHERE " & Conta & EmVigor & Abertos, New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.DT_INI})
        End Sub

        ''' <summary>
        ''' After billing: the fee CODIGO of the unit (or the fee ID, when the caller holds the row) in force on DT_INI, in no
        ''' state listed in SIT, takes the state REF ("Pago").
        ''' </summary>
        Public Sub Update_2(obj As entidadeTaxas)
            If obj.ID.HasValue Then
                Executar("UPDATE `taxas` SET `sit` = @REF WHERE `id` = @ID AND `sit` NOT IN (" & obj.SIT & ")", New With {obj.REF, obj.ID})
            Else
                Executar("UPDATE `taxas` SET `sit` = @REF WHERE " & Conta & " AND `cons_id` = @CONS_ID AND `unid_id` = @UNID_ID AND `codigo` = @CODIGO AND `sit` NOT IN (" & obj.SIT & ")" & EmVigor,
                         New With {obj.REF, obj.ZONA, obj.LIVRO, obj.CONTA, obj.CONS_ID, obj.UNID_ID, obj.CODIGO, obj.DT_INI})
            End If
        End Sub
    End Class
End Namespace
