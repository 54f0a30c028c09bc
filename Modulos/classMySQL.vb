Imports System.Configuration

''' <summary>
''' The one MySQL connection of the program (connection string "MySQL" of the program's .config), opened on first
''' use, and the two ways the screens run SQL: Consultar for rows, Executar for statements.
''' </summary>
Public Class classMySQL

    Private Shared cnn As New ADODB.Connection

    Public Shared ReadOnly Property dbConnection As ADODB.Connection
        Get
            If cnn.State = ADODB.ObjectStateEnum.adStateClosed Then
                cnn.Open(ConfigurationManager.ConnectionStrings("MySQL").ConnectionString)
            End If
            Return cnn
        End Get
    End Property

    ''' <summary>
    ''' Opens rs on the rows of pSql (an rs still open is closed first). False when the query fails; the error is
    ''' shown when pMensagemErro, with the statement when pMostrarSql.
    ''' </summary>
    Public Shared Function Consultar(ByVal pSql As String, ByRef rs As ADODB.Recordset, Optional ByVal pMensagemErro As Boolean = True, Optional ByVal pMostrarSql As Boolean = True) As Boolean
        Try
            If rs Is Nothing Then rs = New ADODB.Recordset
            If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
            rs.Open(pSql, dbConnection)
            Return True
        Catch ex As Exception
            MostrarErro(ex, pSql, pMensagemErro, pMostrarSql)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs pSql; pAfetados receives the number of rows it changed. False when it fails (error shown as in
    ''' Consultar).
    ''' </summary>
    Public Shared Function Executar(ByVal pSql As String, Optional ByVal pMensagemErro As Boolean = True, Optional ByVal pMostrarSql As Boolean = True, Optional ByRef pAfetados As Object = Nothing) As Boolean
        Try
            dbConnection.Execute(pSql, pAfetados)
            Return True
        Catch ex As Exception
            MostrarErro(ex, pSql, pMensagemErro, pMostrarSql)
            Return False
        End Try
    End Function

    Private Shared Sub MostrarErro(ByVal ex As Exception, ByVal pSql As String, ByVal pMensagemErro As Boolean, ByVal pMostrarSql As Boolean)
        If pMensagemErro Then
            MessageBox.Show("Erro: " & ex.Message & IIf(pMostrarSql, vbNewLine & vbNewLine & pSql, ""), classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
