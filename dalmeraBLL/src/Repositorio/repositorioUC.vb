Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `uc` of the database that the setting table_lc names (the screens set it just before).
    ''' </summary>
    Public Class repositorioUC
        Inherits repositorioBase

        ''' <summary>Writes REGIAO and GRUPO over the unit of the billing unit UNID_ID_FATWIN.</summary>
        Public Sub Update(obj As entidadeUC)
            Executar("UPDATE " & NomeTabela("lc", "uc") & " SET `regiao` = @REGIAO, `grupo` = @GRUPO WHERE `unid_id_fatwin` = @UNID_ID_FATWIN", New With {obj.REGIAO, obj.GRUPO, obj.UNID_ID_FATWIN})
        End Sub
    End Class
End Namespace
