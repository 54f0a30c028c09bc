Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The work table of the group B reading check (its name in TABLE, see repositorioTabelaTrabalho): one row a unit
    ''' with its readings, consumption and average.
    ''' </summary>
    Public Class repositorioTempFatB33
        Inherits repositorioTabelaTrabalho(Of entidadeTempFatB33)

        Private Shared ReadOnly Colunas As String() = {"ZLC", "NOME", "ENDERECO", "ROTA", "MEDIDOR", "SITUACAO", "OCORRENC", "LEITANT", "LEITATU",
                                                       "KVARHANT", "KVARHATU", "CONST", "CONSUMO", "MEDIA", "ACIMAM", "ABAIXOM"}

        ''' <summary>Creates the table named in TABLE.</summary>
        Public Sub Execute(obj As entidadeTempFatB33)
            Criar(obj, Colunas, {"ZLC", "NOME", "ENDERECO", "ROTA", "MEDIDOR", "SITUACAO", "OCORRENC"})
        End Sub

        ''' <summary>Adds a unit to the table named in TABLE.</summary>
        Public Sub Insert(obj As entidadeTempFatB33)
            Inserir("`" & obj.TABLE & "`", CamposDefinidos(obj).Where(Function(c) Not c.Key.Equals("TABLE", StringComparison.OrdinalIgnoreCase)).ToDictionary(Function(c) c.Key, Function(c) c.Value))
        End Sub

        ''' <summary>Adds a unit without reading (its values 0) to the table named in TABLE.</summary>
        Public Sub Insert_1(obj As entidadeTempFatB33)
            Insert(obj)
        End Sub
    End Class
End Namespace
