Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>The clearing of the group A NF3e history (its table and Execute are in repositorioTempHistFaturaNF3EA.vb).</summary>
    Partial Public Class repositorioTempHistFaturaNF3EA

        ''' <summary>
        ''' Deletes the history rows of the invoices listed in LISTENVIADONF3E (numbers, "1,2,3", as the export builds
        ''' them; it goes into the statement as given), of the user MESANO6 when set; an empty list deletes nothing.
        ''' </summary>
        Public Sub Delete(obj As entidadeTempHistFaturaNF3EA)
            If String.IsNullOrWhiteSpace(obj.LISTENVIADONF3E) Then Exit Sub
            Executar("DELETE FROM `temp_hist_fatura_nf3e_a` WHERE `numnf` IN (" & obj.LISTENVIADONF3E & ")" &
                     If(String.IsNullOrEmpty(obj.MESANO6), "", " AND `nomemaquina` = @usuario"), New With {.usuario = obj.MESANO6})
        End Sub

    End Class
End Namespace
