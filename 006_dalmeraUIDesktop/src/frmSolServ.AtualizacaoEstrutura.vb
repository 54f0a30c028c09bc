' Builds the auxiliary tables used for reports in a MySQL-style database, using backtick-quoted
' names and IF EXISTS / IF NOT EXISTS clauses. Each SQL statement is written into the QUERY_NAME
' property of the shared objExecAtualizaBancoDados object, which is then passed to
' repositorioExecAtualizaBancoDados.Execute. The same object is reused for every statement, so
' each text must be assigned right before its own Execute call. AUX_REL_OS_ARREC is dropped and
' rebuilt on every call. The other five tables are created only if they are missing, so existing
' ones keep their old columns and rows.
Partial Friend Class frmSolServ
    Inherits System.Windows.Forms.Form

#Region "Atualização da Estrutura do Banco de Dados"
    ''' <summary>
    ''' Runs six CREATE TABLE statements, preceded by one DROP, in a fixed order inside a single Try
    ''' block. If any statement throws, the remaining statements are skipped and only a message box
    ''' reports it, so the caller cannot tell that the schema is incomplete. Any table created
    ''' before the failure stays in the database.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliares()
        Try
            Dim strSql As String = ""
            ' Only AUX_REL_OS_ARREC is dropped, so every call empties it and rebuilds it with the
            ' column list below. Because of IF EXISTS, the very first run, when the table is not
            ' there yet, does not fail on this statement.
            strSql = "DROP TABLE IF EXISTS `AUX_REL_OS_ARREC`"

            ' QUERY_NAME carries the full SQL text, not a name. It is overwritten before each
            ' Execute, so moving an Execute call without its matching assignment would run the
            ' previous statement again.
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""
            ' The table was dropped just above, so IF NOT EXISTS always creates it fresh here.
            ' Every column is a nullable varchar, so values such as DATA_SOLI and HORA_SOLI are
            ' stored as text of at most 10 characters and are not checked as dates or times by the
            ' database.
            strSql = strSql & "CREATE TABLE IF NOT EXISTS `AUX_REL_OS_ARREC` (" & vbNewLine
            strSql = strSql & "  `NM_USUARIO`      varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `PROTOCOLO`       varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ZONA`            varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `LIVRO`           varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `CONTA`           varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ROTA`            varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `UNID_ID`         varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `NOME`            varchar(100) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ENDERECO`        varchar(100) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `BAIRRO`          varchar(50) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `CIDADE`          varchar(50) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `TELEFONE`        varchar(30) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `CPF`             varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `IE`              varchar(30) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `PONTO_REFER`     varchar(100) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `MEDIDOR`         varchar(20) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `CLASSE`          varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `TA`              varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `FASE`            varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `FASELIG`         varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ATIVIDADE`       varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `SERVSOL`         varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `DESCR_SERV`      varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `PRIORIDADE`      varchar(30) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ZONA_SERV`       varchar(30) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ATENDENTE`       varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `DATA_SOLI`       varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `HORA_SOLI`       varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `NOME_SOLI`       varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `RG_SOLI`         varchar(20) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `SITUACAO`        varchar(30) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `NOMEANT`         varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `MEDANT`          varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `NOMEPOS`         varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `MEDPOS`          varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `PADRAO`          varchar(30) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `TP_LIGACAO`      varchar(20) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `TELEFONE_DDD`    varchar(15) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `CELULAR`         varchar(15) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `CELULAR_DDD`     varchar(15) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `SEQ`             varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `TIPO_MEDIDOR`    varchar(30) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `INSTAL`          varchar(30) DEFAULT NULL, " & vbNewLine
            ' The last column ends with the closing parenthesis instead of a trailing comma. To
            ' add a column, put a comma on the previous line, or the CREATE statement becomes
            ' invalid and the Catch block stops everything that follows.
            strSql = strSql & "  `IDMEDIDOR`       varchar(10) DEFAULT NULL) "

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' ************************************************************************************
            strSql = ""
            ' This table is not dropped first. If it already exists, even with different columns,
            ' this statement does nothing and its rows remain, so editing this column list only
            ' affects databases where the table does not exist yet.
            strSql = strSql & "CREATE TABLE IF NOT EXISTS `AUX_REL_OS_CARGA` (" & vbNewLine
            strSql = strSql & "  `CODEQUIPAMENTO`      varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `EQUIPAMENTO`         varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `CARGA`               varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `UNID_ID`             varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `GRUPO`               varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `QTD`                 varchar(10) DEFAULT NULL) "

            ' The same shared object and repository run this statement, following the same
            ' assign-then-execute pattern used for every statement in this method.
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' ************************************************************************************
            strSql = ""
            ' As with AUX_REL_OS_CARGA, this table is created only when missing. Existing copies
            ' are neither altered nor cleared, so a changed width such as the varchar(10) on
            ' PONTO_REFER only applies to a newly created table.
            strSql = strSql & "CREATE TABLE IF NOT EXISTS `AUX_REL_SOLSERV` (" & vbNewLine
            strSql = strSql & "  `COD`            varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `PROTOCOLO`      varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `DATA_SOLI`      varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `HORA_SOLI`      varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `ZLC`            varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `NOMESOL`        varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `DOCSOL`         varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `DDDTELSOL`      varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `TELSOL`         varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `DDDCELSOL`      varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `CELSOL`         varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ITENSSERV`      varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `DATASOLU`       varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `HORASOLU`       varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `PARCELAS`       varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `PONTO_REFER`    varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ATENDENTE`      varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `EXECUTADO`      varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `DESCR_SERV`     varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `PRIORIDADE`     varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `SOLICIT_MEIO`   varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ZONA_SOLIC`     varchar(50) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `UNID_ID`        varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `UNID`           varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `SIT`            varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `CPF`            varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `COD_EXECUTOR`   varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `PADRAO`         varchar(10) DEFAULT NULL) "

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' ************************************************************************************
            strSql = ""
            ' This table and the next two share the same two-column ID/DESCRICAO shape. All three
            ' are created only if absent, and none is filled with data here.
            strSql = strSql & "CREATE TABLE IF NOT EXISTS `AUX_REL_TIPO_FASES` (" & vbNewLine
            strSql = strSql & "  `ID`                        varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `DESCRICAO`                 varchar(50) DEFAULT NULL) "

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            strSql = ""
            strSql = strSql & "CREATE TABLE IF NOT EXISTS `AUX_REL_TIPO_MEDIDOR` (" & vbNewLine
            strSql = strSql & "  `ID`                        varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `DESCRICAO`                 varchar(50) DEFAULT NULL) "

            ' Each of the three lookup tables gets its own assign-then-execute pair. Combining
            ' them into one string would depend on the repository accepting several statements at
            ' once, which this method never does.
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            strSql = ""
            strSql = strSql & "CREATE TABLE IF NOT EXISTS `AUX_REL_TIPO_GRANDEZA_MEDIDA` (" & vbNewLine
            strSql = strSql & "  `ID`                        varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `DESCRICAO`                 varchar(50) DEFAULT NULL) "

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


        Catch Except As Exception
            ' The message text comes from Err.Description, not from the caught Except variable,
            ' and names this routine so the user can report where it failed. After the box is
            ' closed the method returns normally, so callers continue as if the structure update
            ' had succeeded.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliares" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
