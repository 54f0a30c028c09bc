Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The items work table of the billing statistics reports (its name in TABLE, see repositorioTabelaTrabalho).
    ''' </summary>
    Public Class repositorioTempEstatisItens
        Inherits repositorioTabelaTrabalho(Of entidadeTempEstatisItens)

        Private Shared ReadOnly ColunasTexto As String() = {"CODIGO", "NOME", "ZONA", "GRUPO", "LIVRO", "CONTA", "CLASSE", "MESANO", "MATRICULA", "TIPO", "DATAPGTO"}

        ''' <summary>Creates the table named in TABLE with the items of the statistics (CODIGO, NOME, VALOR by account).</summary>
        Public Sub Execute(obj As entidadeTempEstatisItens)
            Criar(obj, {"CODIGO", "NOME", "VALOR", "ZONA", "GRUPO", "LIVRO", "CONTA", "CLASSE", "MESANO", "MATRICULA"}, ColunasTexto)
        End Sub

        ''' <summary>Creates the table named in TABLE with the items of the collection report (also TIPO, DATAPGTO, ID_BANCO).</summary>
        Public Sub Execute_3(obj As entidadeTempEstatisItens)
            Criar(obj, {"TIPO", "DATAPGTO", "CODIGO", "VALOR", "ID_BANCO", "GRUPO", "ZONA", "LIVRO", "CONTA", "CLASSE", "NOME", "MESANO", "MATRICULA"}, ColunasTexto)
        End Sub
    End Class
End Namespace
