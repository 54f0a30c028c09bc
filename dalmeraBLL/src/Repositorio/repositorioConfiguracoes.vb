Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The configuration table `configuracoes` of the database in use: GetConfig reads a row by NOME,
    ''' SetConfig writes it, the configuration editor (frmConfig) lists and saves rows.
    ''' </summary>
    Public Class repositorioConfiguracoes
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (GetConfig sets NOME).</summary>
        Public Function [Select](entidade As entidadeConfiguracoes) As List(Of entidadeConfiguracoes)
            Return Selecionar(Of entidadeConfiguracoes)("configuracoes", entidade)
        End Function

        ''' <summary>The editor's list: rows whose name contains NOME (all rows for an empty NOME), by name.</summary>
        Public Function Select_1(entidade As entidadeConfiguracoes) As List(Of entidadeConfiguracoes)
            Return Consultar(Of entidadeConfiguracoes)("SELECT * FROM `configuracoes` WHERE `nome` LIKE CONCAT('%', @NOME, '%') ORDER BY `nome`",
                                                      New With {.NOME = If(entidade.NOME, "")})
        End Function

        ''' <summary>GetConfig_2 reads through here; the same rows as Select.</summary>
        Public Function Select_2(entidade As entidadeConfiguracoes) As List(Of entidadeConfiguracoes)
            Return [Select](entidade)
        End Function

        ''' <summary>One row, one column: the count of rows that match the set fields (SetConfig sets NOME).</summary>
        Public Function SelectCount(entidade As entidadeConfiguracoes) As DataTable
            Return Contar("configuracoes", entidade)
        End Function

        Public Sub Insert(entidade As entidadeConfiguracoes)
            Inserir("configuracoes", entidade)
        End Sub

        ''' <summary>Sets the fields given (SetConfig: TIPO, VALOR, DESCRICAO) of the row named NOME.</summary>
        Public Sub Update(entidade As entidadeConfiguracoes)
            Atualizar("configuracoes", entidade, "NOME")
        End Sub

        ''' <summary>The editor's save: TIPO, VALOR, DESCRICAO and ACESSO of the row named NOME.</summary>
        Public Sub Update_1(entidade As entidadeConfiguracoes)
            Atualizar("configuracoes", entidade, "NOME")
        End Sub
    End Class
End Namespace
