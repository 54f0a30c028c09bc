' Sets up the MySQL tables used for the declaration data and tells the form whether an account or
' invoice row is already shown in one of its ListViews. sCriaTabelaAuxiliar sends each DDL
' statement through the shared objAtualizaBancoDados by setting QUERY_NAME and then calling
' repositorioAtualizaBancoDados.Execute. The two AUX_REL_ tables are rebuilt empty on every call,
' while declaracao_debito, declaracao_debito_faturas and temp_declaracao_debito are only created
' when absent and keep their rows. JaExisteGrade_Quitacao returns nothing; its answer is left in
' the form field bQuitacao, which the caller must read right after the call. Both methods show
' errors in a message box instead of throwing.
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Class frmDeclaracaoQuitacao
    Inherits System.Windows.Forms.Form

#Region " Source Code "

#Region " Nova Rotina "

    ''' <summary>
    ''' Runs seven DDL statements in a fixed order: drop and create AUX_REL_DECLARACAO_DEBITO, drop
    ''' and create AUX_REL_DECLARACAO_DEBITO_FATURAS, then create the three permanent tables if
    ''' missing.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try
            Dim strSql As String = ""
            ' Dropping first means the CREATE below always builds a fresh, empty table, so rows
            ' left by any earlier run or any user are discarded and column changes in this method
            ' take effect.
            strSql = "DROP TABLE IF EXISTS `AUX_REL_DECLARACAO_DEBITO`"
            objAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            strSql = ""
            ' Every column here is varchar, including numeric-looking ones such as CONS_ID and
            ' ANO, so values are stored as text, and NM_USUARIO lets rows be tagged per user.
            strSql &= "CREATE TABLE IF NOT EXISTS `AUX_REL_DECLARACAO_DEBITO` (" & vbNewLine
            strSql &= "  `NM_USUARIO`        varchar(20) DEFAULT NULL,  " & vbNewLine
            strSql &= "  `CONS_ID`           varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `ZONA`              varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `LIVRO`             varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `CONTA`             varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql &= "  `ANO`               varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql &= "  `ROTA`              varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `NOME`              varchar(100) DEFAULT NULL, " & vbNewLine
            strSql &= "  `UF`                varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `CEP`               varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql &= "  `CIDADE`            varchar(100) DEFAULT NULL, " & vbNewLine
            strSql &= "  `DISTRITO`          varchar(100) DEFAULT NULL, " & vbNewLine
            strSql &= "  `BAIRRO`            varchar(100) DEFAULT NULL, " & vbNewLine
            strSql &= "  `END`               varchar(100) DEFAULT NULL, " & vbNewLine
            strSql &= "  `NUMERO`            varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `COMPLE`            varchar(50) DEFAULT NULL, " & vbNewLine
            strSql &= "  `QUADRA`            varchar(30) DEFAULT NULL, " & vbNewLine
            strSql &= "  `LOTE`              varchar(20) DEFAULT NULL, " & vbNewLine
            strSql &= "  `CPF`               varchar(20) DEFAULT NULL, " & vbNewLine
            strSql &= "  `RG`                varchar(20) DEFAULT NULL, " & vbNewLine
            strSql &= "  `INSCR`              varchar(20) DEFAULT NULL, " & vbNewLine
            strSql &= "  `FASE`              varchar(20) DEFAULT NULL, " & vbNewLine
            strSql &= "  `TENSAO`            varchar(20) DEFAULT NULL, " & vbNewLine
            strSql &= "  `MEDIDOR`           varchar(20) DEFAULT NULL, " & vbNewLine
            strSql &= "  `AGRUPA`            varchar(20) DEFAULT NULL) "
            ' QUERY_NAME must be assigned before each Execute because the same object is reused;
            ' Execute runs whatever text was last assigned.
            objAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            strSql = ""
            ' Same drop-then-create pattern as the first table, so invoice rows in the AUX_ table
            ' never survive between calls.
            strSql = "DROP TABLE IF EXISTS `AUX_REL_DECLARACAO_DEBITO_FATURAS`"
            objAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            strSql = ""
            ' Like the first AUX_ table, all fields are text, dates and valor included; conta is
            ' varchar(12) here but VARCHAR(6) in declaracao_debito_faturas.
            strSql &= "CREATE TABLE IF NOT EXISTS `AUX_REL_DECLARACAO_DEBITO_FATURAS` (" & vbNewLine
            strSql &= "  `nm_usuario`        varchar(20) DEFAULT NULL,  " & vbNewLine
            strSql &= "  `numnf`             varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql &= "  `mesano`            varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `ano`               varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `datavenc`          varchar(100) DEFAULT NULL, " & vbNewLine
            strSql &= "  `datapag`           varchar(100) DEFAULT NULL,  " & vbNewLine
            strSql &= "  `valor`             varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `cons_id`           varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `zona`              varchar(10) DEFAULT NULL, " & vbNewLine
            strSql &= "  `livro`             varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql &= "  `conta`             varchar(12) DEFAULT NULL) "
            objAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            strSql = ""
            ' No DROP precedes this one, so existing data is kept; the five-column primary key
            ' allows one row per ano plus account, and a second insert with the same five values
            ' is rejected.
            strSql &= "CREATE TABLE IF NOT EXISTS `declaracao_debito` ( " & vbNewLine
            strSql &= " `ano`           INTEGER(4)   DEFAULT '0',  " & vbNewLine
            strSql &= " `cons_id`       INTEGER      DEFAULT '0',  " & vbNewLine
            strSql &= " `zona`          CHAR(3)      DEFAULT NULL, " & vbNewLine
            strSql &= " `livro`         CHAR(2)      DEFAULT NULL, " & vbNewLine
            strSql &= " `conta`         VARCHAR(6)   DEFAULT NULL, " & vbNewLine
            strSql &= " `rota`          VARCHAR(9)   DEFAULT NULL, " & vbNewLine
            strSql &= " `nome`          VARCHAR(70)  DEFAULT NULL, " & vbNewLine
            strSql &= " `uf`            CHAR(2)      DEFAULT NULL, " & vbNewLine
            strSql &= " `cep`           VARCHAR(15)  DEFAULT NULL, " & vbNewLine
            strSql &= " `cidade`        VARCHAR(60)  DEFAULT NULL, " & vbNewLine
            strSql &= " `distrito`      VARCHAR(60)  DEFAULT NULL, " & vbNewLine
            strSql &= " `bairro`        VARCHAR(60)  DEFAULT NULL, " & vbNewLine
            strSql &= " `end`           VARCHAR(70)  DEFAULT NULL, " & vbNewLine
            strSql &= " `numero`        VARCHAR(10)  DEFAULT NULL, " & vbNewLine
            strSql &= " `comple`        VARCHAR(100) DEFAULT NULL, " & vbNewLine
            strSql &= " `quadra`        VARCHAR(10)  DEFAULT NULL, " & vbNewLine
            strSql &= " `lote`          VARCHAR(10)  DEFAULT NULL, " & vbNewLine
            strSql &= " `uf_entrega`    CHAR(2)      DEFAULT NULL, " & vbNewLine
            strSql &= " `cep_entrega`   VARCHAR(15)  DEFAULT NULL, " & vbNewLine
            strSql &= " `cid_entrega`   VARCHAR(60)  DEFAULT NULL, " & vbNewLine
            strSql &= " `dis_entrega`   VARCHAR(60)  DEFAULT NULL, " & vbNewLine
            strSql &= " `bai_entrega`   VARCHAR(60)  DEFAULT NULL, " & vbNewLine
            strSql &= " `end_entrega`   VARCHAR(70)  DEFAULT NULL, " & vbNewLine
            strSql &= " `num_entrega`   VARCHAR(10)  DEFAULT NULL, " & vbNewLine
            strSql &= " `compl_entrega` VARCHAR(100) DEFAULT NULL, " & vbNewLine
            strSql &= " `qua_entrega`   VARCHAR(10)  DEFAULT NULL, " & vbNewLine
            strSql &= " `lot_entrega`   VARCHAR(10)  DEFAULT NULL, " & vbNewLine
            strSql &= " `cpf`           VARCHAR(20)  DEFAULT NULL, " & vbNewLine
            strSql &= " `rg`            VARCHAR(25)  DEFAULT NULL, " & vbNewLine
            strSql &= " `insc`          VARCHAR(25)  DEFAULT NULL, " & vbNewLine
            strSql &= " `fase`          CHAR(1)      DEFAULT NULL, " & vbNewLine
            strSql &= " `tensao`        VARCHAR(10)  DEFAULT NULL, " & vbNewLine
            strSql &= " `medidor`       VARCHAR(18)  DEFAULT NULL, " & vbNewLine
            strSql &= " `agrupa`        VARCHAR(5)  DEFAULT NULL,  " & vbNewLine
            strSql &= "  PRIMARY KEY  (`ano`,`cons_id`,`zona`,`livro`,`conta`) " & vbNewLine
            strSql &= ") ENGINE=InnoDB DEFAULT CHARSET=latin1; "
            objAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            strSql = ""
            ' Invoices are keyed by numnf, mesano and ano together, so the same numnf may appear
            ' for different periods; datavenc and datapag default to '1900-01-01' rather than NULL
            ' when not supplied.
            strSql &= "CREATE TABLE IF NOT EXISTS `declaracao_debito_faturas` ( " & vbNewLine
            strSql &= " `numnf`         DOUBLE        NOT NULL DEFAULT '0'," & vbNewLine
            strSql &= " `mesano`        INTEGER(6)    NOT NULL DEFAULT '0', " & vbNewLine
            strSql &= " `ano`           INTEGER(4)    NOT NULL DEFAULT '0', " & vbNewLine
            strSql &= " `datavenc`      DATE          DEFAULT '1900-01-01'," & vbNewLine
            strSql &= " `datapag`       DATE          DEFAULT '1900-01-01'," & vbNewLine
            strSql &= " `valor`         DECIMAL(14,2) DEFAULT NULL,        " & vbNewLine
            strSql &= " `cons_id`       INTEGER       DEFAULT '0',         " & vbNewLine
            strSql &= " `zona`          CHAR(3)       DEFAULT NULL,        " & vbNewLine
            strSql &= " `livro`         CHAR(2)       DEFAULT NULL,        " & vbNewLine
            strSql &= " `conta`         VARCHAR(6)    DEFAULT NULL,        " & vbNewLine
            strSql &= "  PRIMARY KEY  (`numnf`,`mesano`, `ano`), " & vbNewLine
            ' These KEY lines add no vbNewLine, so the secondary indexes end up on one line of
            ' SQL; the commas between them are what keep the statement valid.
            strSql &= "          KEY `keyano`   (`ano`),"
            strSql &= "          KEY `keycons`  (`cons_id`),"
            strSql &= "          KEY `keyzona`  (`zona`),"
            strSql &= "          KEY `keylivro` (`livro`),"
            strSql &= "          KEY `keyconta` (`conta`)"
            strSql &= ") ENGINE=InnoDB DEFAULT CHARSET=latin1; "
            objAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
            strSql = ""
            ' nm_usuario is part of the primary key, so the same ano and account can be held once
            ' for each user at the same time.
            strSql &= "CREATE TABLE IF NOT EXISTS `temp_declaracao_debito` ( " & vbNewLine
            strSql &= " `nm_usuario`    VARCHAR(100) DEFAULT NULL, " & vbNewLine
            strSql &= " `ano`           INTEGER(4)   DEFAULT '0',  " & vbNewLine
            strSql &= " `cons_id`       INTEGER      DEFAULT '0',  " & vbNewLine
            strSql &= " `zona`          CHAR(3)      DEFAULT NULL, " & vbNewLine
            strSql &= " `livro`         CHAR(2)      DEFAULT NULL, " & vbNewLine
            strSql &= " `conta`         VARCHAR(6)   DEFAULT NULL, " & vbNewLine
            strSql &= "  PRIMARY KEY  (`nm_usuario`,`ano`,`cons_id`,`zona`,`livro`,`conta`) " & vbNewLine
            strSql &= ") ENGINE=InnoDB DEFAULT CHARSET=latin1; "
            objAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

        Catch ex As Exception
            ' Any failure skips the remaining statements; those already executed are not undone
            ' here, and the message text comes from Err.Description.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: " & "sCriaTabelaAuxiliar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '------------------------------------------------------------------------------------
    '
    '------------------------------------------------------------------------------------

    Private Sub JaExisteGrade_Quitacao _
                (ByVal iGrid As Integer,
                  ByVal alngIdC As Integer,
                       ByVal astrZon As String,
                              ByVal astrLiv As String,
                                     ByVal astrCon As String,
                                        Optional ByVal adblNNf As Double = 0,
                                               Optional ByVal astrMAn As String = "")

        ' uf and uaa are declared here alongside the per-row values read from the grid.
        Dim idc As Integer
        Dim zon As String
        Dim liv As String
        Dim con As String
        Dim nnf As Double
        Dim man As String
        Dim uf As Integer
        Dim uaa As String

        Try

            ' Reset first so a True left by an earlier call is never read as the result of this
            ' one.
            bQuitacao = False

            Dim iItem As Integer
            Dim lsv As ListView
            ' iGrid 0 selects lsvPendentes and 1 selects lsvDia; any other value, negative ones
            ' included, falls through to lsvFaturas.
            If iGrid = 0 Then
                lsv = lsvPendentes
            ElseIf iGrid = 1 Then
                lsv = lsvDia
            Else
                lsv = lsvFaturas
            End If
            With lsv
                For iItem = 0 To .Items.Count - 1
                    ' Columns 1 to 4 of each row are read as cons_id, zona, livro and conta; a
                    ' non-numeric column 1 makes CInt throw, which ends the search through the
                    ' Catch with bQuitacao still False.
                    idc = CInt(.Items(iItem).SubItems(1).Text)
                    zon = .Items(iItem).SubItems(2).Text
                    liv = .Items(iItem).SubItems(3).Text
                    con = .Items(iItem).SubItems(4).Text
                    ' The trimmed length of astrMAn picks the match rule: empty matches on the
                    ' account only, length 7 also needs the item Text and invoice number, and
                    ' length 4 also needs column 34. Any other non-empty length, for example 6,
                    ' compares nothing, so bQuitacao stays False.
                    If Len(Trim(astrMAn)) > 0 Then
                        If Len(Trim(astrMAn)) = 7 Then
                            man = .Items(iItem).Text
                            ' Column 5 is parsed as the invoice number; for example, with adblNNf
                            ' 1234 only a row whose column 5 reads 1234 and whose Text equals
                            ' astrMAn can match.
                            nnf = CDbl(.Items(iItem).SubItems(5).Text)
                            If idc = alngIdC And _
                                          zon = astrZon And _
                                                    liv = astrLiv And _
                                                              con = astrCon And _
                                                                       man = astrMAn And _
                                                                              nnf = adblNNf Then
                                'ja esta na lista
                                bQuitacao = True
                                ' Moving the counter to the last index makes Next step past the
                                ' end and stops the loop; with 10 items and a match at index 3,
                                ' iItem becomes 9, then 10, and the loop exits.
                                iItem = .Items.Count - 1
                            End If
                        ElseIf Len(Trim(astrMAn)) = 4 Then
                            'AP6747 - mudar para coluna correta do mes ano
                            man = .Items(iItem).SubItems(34).Text
                            ' In four-character mode the invoice number is not compared, so any
                            ' invoice of the account with that column-34 value counts as already
                            ' listed.
                            If idc = alngIdC And _
                                          zon = astrZon And _
                                                    liv = astrLiv And _
                                                              con = astrCon And _
                                                                       man = astrMAn Then
                                'ja esta na lista
                                bQuitacao = True
                                ' Same early exit as above, once one matching row is found.
                                iItem = .Items.Count - 1
                            End If
                        End If
                    Else
                        ' With no astrMAn the account alone decides, and adblNNf is ignored even
                        ' if it was passed.
                        If idc = alngIdC And _
                                      zon = astrZon And _
                                                liv = astrLiv And _
                                                          con = astrCon Then
                            'ja esta na lista
                            bQuitacao = True
                            ' Same early exit; the remaining rows are not checked.
                            iItem = .Items.Count - 1
                        End If
                    End If
                Next
            End With

        Catch ex As Exception
            ' An exception can only occur before a match, since the loop stops on the first match,
            ' so bQuitacao is always False when this message is shown.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: " & "JaExisteGrade_Quitacao" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#End Region
End Class
