Imports System.Configuration
Imports MySql.Data.MySqlClient
Imports dalmera.ENTIDADE.Global

Namespace Repositorio
    ''' <summary>
    ''' The one MySQL connection that every repository instance uses, so that START TRANSACTION,
    ''' COMMIT and ROLLBACK sent as text from separate instances, session variables and temporary
    ''' tables all meet in one session. It is built from the `cnndalmera` connection string of the
    ''' .config; the settings of the database in use override its server, port, user, password and
    ''' database: the `*_fat` group (written on choosing a company) or else the `*_selteza` group
    ''' (written at login), as AppSettingsWrapper reads them. When those settings change, the next
    ''' call reconnects with the new ones.
    ''' </summary>
    Public Class repositorioGlobal
        Private Shared _conexao As MySqlConnection
        Private Shared _stringConexao As String
        Private Shared ReadOnly _trava As New Object

        ''' <summary>
        ''' Opens (or keeps) the shared connection; True when it is open. Connection errors reach the
        ''' caller as the connector raises them.
        ''' </summary>
        Public Function ConnectionGlobal() As Boolean
            Return Conexao().State = ConnectionState.Open
        End Function

        ''' <summary>
        ''' The shared connection, open. Callers that run commands on it hold SyncLock Trava.
        ''' </summary>
        Public Shared Function Conexao() As MySqlConnection
            SyncLock _trava
                Dim texto As String = StringConexao()
                If _conexao Is Nothing OrElse _stringConexao <> texto OrElse _conexao.State <> ConnectionState.Open Then
                    If _conexao IsNot Nothing Then _conexao.Dispose()
                    _conexao = Nothing
                    Dim nova As New MySqlConnection(texto)
                    nova.Open()
                    _conexao = nova
                    _stringConexao = texto
                End If
                Return _conexao
            End SyncLock
        End Function

        Public Shared ReadOnly Property Trava As Object
            Get
                Return _trava
            End Get
        End Property

        Public Shared Function StringConexao() As String
            Dim cnn As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("cnndalmera")
            Dim construtor As New MySqlConnectionStringBuilder(If(cnn Is Nothing, "", cnn.ConnectionString))
            Dim grupo As String = If(Not String.IsNullOrEmpty(AppSettingsWrapper.GetValue("table_fat")), "fat",
                                  If(Not String.IsNullOrEmpty(AppSettingsWrapper.GetValue("table_selteza")), "selteza", Nothing))
            If grupo IsNot Nothing Then
                Dim valor As String
                valor = AppSettingsWrapper.GetValue("server_" & grupo)
                If Not String.IsNullOrEmpty(valor) Then construtor.Server = valor
                valor = AppSettingsWrapper.GetValue("port_" & grupo)
                If Not String.IsNullOrEmpty(valor) Then construtor.Port = CUInt(valor)
                valor = AppSettingsWrapper.GetValue("u_" & grupo)
                If Not String.IsNullOrEmpty(valor) Then construtor.UserID = valor
                valor = AppSettingsWrapper.GetValue("p_" & grupo)
                If Not String.IsNullOrEmpty(valor) Then construtor.Password = valor
                construtor.Database = AppSettingsWrapper.GetValue("table_" & grupo)
            End If
            Return construtor.ConnectionString
        End Function
    End Class
End Namespace
