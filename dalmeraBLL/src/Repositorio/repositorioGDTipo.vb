Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `gd_tipo`: a unit's distributed-generation type and profile.
    ''' </summary>
    Public Class repositorioGDTipo
        Inherits repositorioBase

        ''' <summary>The unit's type (zone, book, account, consumer and unit as set).</summary>
        Public Function [Select](obj As entidadeGDTipo) As List(Of entidadeGDTipo)
            Return Selecionar(Of entidadeGDTipo)("gd_tipo", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.CONS_ID, obj.UNID_ID})
        End Function

        ''' <summary>Writes the unit's type and profile: a new row, or over the unit's row (the key zone, book, account).</summary>
        Public Sub Insert_Update(obj As entidadeGDTipo)
            Dim campos = CamposDefinidos(obj)
            Executar("INSERT INTO `gd_tipo` SET " & String.Join(", ", campos.Select(Function(c) "`" & c.Key & "` = @" & c.Key)) &
                     " ON DUPLICATE KEY UPDATE " & String.Join(", ", campos.Select(Function(c) "`" & c.Key & "` = VALUES(`" & c.Key & "`)")), campos)
        End Sub
    End Class
End Namespace
