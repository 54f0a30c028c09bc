' Checks that transaction statements sent as plain text work across separate
' repositorioAtualizaBancoDados instances. One instance carries START TRANSACTION, COMMIT and
' ROLLBACK, and the other carries the data statements. The asserts hold only if both instances run
' in one database session, because an insert on another session would commit at once. Each test
' instance gets its own row name, which Dispose deletes afterwards.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports MySql.Data.MySqlClient
Imports Xunit

' Transactions as the screens send them: START TRANSACTION, the statements and COMMIT as text through
' separate repositorioAtualizaBancoDados instances, and ROLLBACK when Err.Source is the connector's.
Public Class TransacaoTests
    Implements IDisposable

    ''' <summary>
    ''' A new GUID per test instance, so rows from parallel or earlier runs never match the count.
    ''' </summary>
    Private ReadOnly nome As String = "teste.transacao." & Guid.NewGuid().ToString("N")
    Private ReadOnly objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private ReadOnly repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Private ReadOnly objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private ReadOnly repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after each test, once its COMMIT or ROLLBACK has been sent, through the control
        ' statements' instance.
        objExecAtualizaBancoDados.QUERY_NAME = "DELETE FROM `configuracoes` WHERE `nome` = '" & nome & "'"
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
    End Sub

    Private Sub Enviar(repositorio As repositorioAtualizaBancoDados, entidade As entidadeAtualizaBancoDados, texto As String)
        entidade.QUERY_NAME = texto
        repositorio.Execute(entidade)
    End Sub

    ' Counted over a connection of its own, so only committed rows are seen.
    Private Function LinhasGravadas() As Long
        Using conexao As New MySqlConnection(repositorioGlobal.StringConexao())
            conexao.Open()
            Using comando As New MySqlCommand("SELECT COUNT(*) FROM `configuracoes` WHERE `nome` = @nome", conexao)
                comando.Parameters.AddWithValue("@nome", nome)
                Return CLng(comando.ExecuteScalar())
            End Using
        End Using
    End Function

    <Fact>
    Public Sub TransacaoEnviadaComoTextoGravaNoCommit()
        Enviar(repositorioExecAtualizaBancoDados, objExecAtualizaBancoDados, "START TRANSACTION")
        Enviar(repositorioAtualizaBancoDados, objAtualizaBancoDados, "INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('" & nome & "', 'String', 'S')")
        ' Zero from the other connection shows the insert sits in the open transaction and was not
        ' committed on its own.
        Assert.Equal(0L, LinhasGravadas())
        Enviar(repositorioExecAtualizaBancoDados, objExecAtualizaBancoDados, "COMMIT")

        Assert.Equal(1L, LinhasGravadas())
    End Sub

    <Fact>
    Public Sub ErroDoMySqlDesfazATransacaoNoRollback()
        Dim desfeita As Boolean = False
        Try
            Enviar(repositorioExecAtualizaBancoDados, objExecAtualizaBancoDados, "START TRANSACTION")
            Enviar(repositorioAtualizaBancoDados, objAtualizaBancoDados, "INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('" & nome & "', 'String', 'S')")
            ' The column does not exist, so the server raises an error and the COMMIT below is
            ' never reached.
            Enviar(repositorioAtualizaBancoDados, objAtualizaBancoDados, "UPDATE `configuracoes` SET `coluna_inexistente` = 1 WHERE `nome` = '" & nome & "'")
            Enviar(repositorioExecAtualizaBancoDados, objExecAtualizaBancoDados, "COMMIT")
        Catch ex As Exception
            ' Err is filled from the caught exception, with the connector's Source. Any other
            ' source skips the rollback, leaves desfeita False and fails the assert.
            If UCase(Err.Source) = "MYSQL.DATA" Then
                Enviar(repositorioExecAtualizaBancoDados, objExecAtualizaBancoDados, "ROLLBACK")
                desfeita = True
            End If
        End Try

        Assert.True(desfeita)
        objAtualizaBancoDados.QUERY_NAME = "SELECT * FROM `configuracoes` WHERE `nome` = '" & nome & "'"
        ' Queried on the same session after ROLLBACK: the insert is gone there too, not only
        ' hidden from other connections.
        Assert.Equal(0, repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados).Rows.Count)
        ' Commits nothing, since the rollback already ended the transaction; the outside count
        ' then confirms no row was kept.
        Enviar(repositorioExecAtualizaBancoDados, objExecAtualizaBancoDados, "COMMIT")
        Assert.Equal(0L, LinhasGravadas())
    End Sub
End Class
