' Builds report SQL and wraps small database, configuration-file and process tasks for the desktop
' client. The invoice-items builder turns each invoice's semicolon-separated service list into one
' categorized, signed row per item. Most database work puts raw SQL in a fresh
' entidadeAtualizaBancoDados.QUERY_NAME and reads the DataTable returned by
' repositorioAtualizaBancoDados.Consultar2. The SetXxxMySql helpers turn .NET values into MySQL
' literal text for such strings. StringConexaoAtualizada, EditaConnectionString and
' ReiniciaSistema can check the cnndalmera connection string for "Allow User Variables=True;", add
' it to the config file, and relaunch so a fresh process loads it; the items query assigns the
' @cancelada user variable.
Partial Public Module moduleGlobal

    Public Function RetornaSQLFaturamentoItens(tabela As String, where As String, Optional dropcreate As String = "", Optional canceladas As Boolean = False, Optional iniciaVariaveis As Boolean = True, Optional arrecadacao As Boolean = False) As String
        Dim uf As DataTable

        Dim sql As String = ""

        If iniciaVariaveis Then sql &= " SET @cancelada = ''; " & vbCrLf & vbCrLf
        sql &= dropcreate

        sql &= " SELECT `itensFaturados`.*, " & vbCrLf
        ' WHEN branches are tried in order, so exact codes win over prefixes: 9070000076 matches
        ' the line below and becomes '01 - Diversos', not '02 - Devoluções' from 9070%, and
        ' 9070000087 becomes '06 - Outros'.
        sql &= "        CASE WHEN SUBSTRING(`itensFaturados`.`item_linha`, 1, 10)   IN ('0302020032', '9070000087', '9070000091', '9080000098') THEN '06 - Outros' " & vbCrLf
        sql &= "             WHEN SUBSTRING(`itensFaturados`.`item_linha`, 1, 10)   IN ('9070000076')                                           THEN '01 - Diversos' " & vbCrLf
        sql &= "             WHEN SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9030%'                                                  THEN '04 - Convênios' " & vbCrLf
        sql &= "             WHEN SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9040%'                                                  THEN '03 - Taxados' " & vbCrLf
        sql &= "             WHEN SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9070%'                                                  THEN '02 - Devoluções' " & vbCrLf
        sql &= "             WHEN SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9080%'                                                  THEN '01 - Diversos' " & vbCrLf
        sql &= "             WHEN SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9090%'                                                  THEN '05 - Retenções' " & vbCrLf
        sql &= "             ELSE '' " & vbCrLf
        sql &= "		 END AS `item_grupo`, " & vbCrLf
        ' The item code is always the first 10 characters of the item text; the description,
        ' group, join and final filter all use this same slice.
        sql &= "        SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) AS `item_codigo`, " & vbCrLf
        ' A phase suffix is added only when another codigos row shares the same descri, and it is
        ' chosen by the 10th character of the code (1 to 4). With no codigos match, CONCAT yields
        ' NULL and the IFNULL fallback text is used.
        sql &= "        IFNULL(CONCAT(`codigos`.`descri`, IF((SELECT COUNT(`num`) FROM `codigos` `cod` WHERE `cod`.`descri` = `codigos`.`descri`) <= 1, '', CASE WHEN SUBSTRING(`itensFaturados`.`item_linha`, 10, 1) = 1 THEN ' MONOFASICO' WHEN SUBSTRING(`itensFaturados`.`item_linha`, 10, 1) = 2 THEN ' BIFASICO'  WHEN SUBSTRING(`itensFaturados`.`item_linha`, 10, 1) = 3 THEN ' TRIFASICO'  WHEN SUBSTRING(`itensFaturados`.`item_linha`, 10, 1) = 4 THEN ' GA'  ELSE '' END)), 'SEM DESCRIÇÃO CADASTRADA') AS `item_descricao`, " & vbCrLf
        ' The amount is the text from character 12 up to the first '$', negated for 9070/9090
        ' codes and negated again for cancelled runs. For "9070000076 1234.5$..." the amount is
        ' -1234.5; FORMAT gives "-1,234.50"; stripping commas gives -1234.50. A cancelled run
        ' turns this into 1234.50.
        sql &= "        CONVERT(REPLACE(FORMAT((SUBSTRING_INDEX(SUBSTRING(`itensFaturados`.`item_linha`, 12), '$', 1) * IF(SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9070%' OR SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9090%', -1, 1)), 2), ',', ''), DECIMAL(20, 2)) * IF(`cancelada` = 'S', -1, 1) AS `item_valor` " & vbCrLf
        sql &= " FROM (  " & vbCrLf
        sql &= "        SELECT `faturas`.`zona`, " & vbCrLf
        sql &= "               `faturas`.`livro`, " & vbCrLf
        sql &= "               `faturas`.`conta`, " & vbCrLf
        ' Assigns the session variable inside the select list so the anomes_fat expression below
        ' can read it in the same row; `cancelada` is 'S' or 'N' on every row of one query.
        sql &= "               @cancelada := '" & If(canceladas, "S", "N") & "' AS `cancelada`, " & vbCrLf
        sql &= "               `faturas`.`numnf`,  " & vbCrLf
        If arrecadacao Then
            ' Arrecadação runs put every row in the fixed period 99999 and, below, in grupo 'A+B'.
            sql &= "               CONVERT('99999', DECIMAL(15,0)) AS `anomes_fat`, " & vbCrLf
        Else
            ' Cancelled runs report the cancellation year-month in the anomes_fat column, so the
            ' outer query reads one period column either way.
            sql &= "               CONVERT(IF(@cancelada = 'S', `anomes_cancelamento`, `anomes_fat`), DECIMAL(15,0)) AS `anomes_fat`, " & vbCrLf
        End If
        ' 'S' only when matricula is neither NULL nor 0.
        sql &= "               IF(IFNULL(`faturas`.`matricula`, 0) = 0, 'N', 'S') AS `associado`, " & vbCrLf
        ' ta characters 3-4 equal to 'AL' or 'A3' override grupo, classe and subclasse, which are
        ' all tested for this first.
        sql &= String.Format("               CASE WHEN MID(`ta`, 3, 2) = 'AL' OR MID(`ta`, 3, 2) = 'A3' THEN 'Livre' ELSE {0} END AS `grupo`, ", If(arrecadacao, "'A+B'", "`grupo`")) & vbCrLf

        ' Order matters: '6401' is tested before the generic '6' prefix, so it becomes Iluminação
        ' Pública. The first-character test is a string comparison: '0' to '3' give Industrial. A
        ' NULL codclas fails every test and gets '10 - Indefinido'.
        sql &= "               CASE WHEN MID(`ta`, 3, 2) = 'AL' OR MID(`ta`, 3, 2) = 'A3' THEN '02 - Consumidor Livre' " & vbCrLf
        sql &= "                    ELSE CONCAT(CASE WHEN LEFT(`codclas`, 1) < '4' THEN '03 - Industrial' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 1) = '4' THEN '04 - Comercial' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 1) = '5' THEN '05 - Rural' " & vbCrLf
        sql &= "                                     WHEN `codclas` = '6401'       THEN '07 - Iluminação Pública' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 1) = '6' THEN '06 - Poder Público' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 1) = '7' THEN '08 - Serviço Público' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 1) = '8' THEN '09 - Consumo Próprio' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 1) = '9' THEN '01 - Residencial e Baixa Renda' " & vbCrLf
        sql &= "                                     ELSE '10 - Indefinido' " & vbCrLf
        sql &= "                                END) " & vbCrLf
        sql &= "               END AS `classe`, " & vbCrLf & vbCrLf

        ' This is a finer split than classe. Rural is split by irrigacao_aquicultura = 1, and
        ' public power by 61/62/63. Only 9101 and 9105 are residential, so 9102 here falls to '14
        ' - Indefinido' while classe still calls it Residencial. A '6' code outside 61-63 and 6401
        ' is also Indefinido.
        sql &= "               CASE WHEN MID(`ta`, 3, 2) = 'AL' OR MID(`ta`, 3, 2) = 'A3' THEN '03 - Consumidor Livre' " & vbCrLf
        sql &= "                    ELSE CONCAT(CASE WHEN LEFT(`codclas`, 1) < '4' THEN '04 - Industrial' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 1) = '4' THEN '05 - Comercial' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 1) = '5' THEN CASE WHEN `irrigacao_aquicultura` = 1 THEN '06 - Rural Irrigacao/Aquicultura' " & vbCrLf
        sql &= "                                                                             ELSE '07 - Rural' " & vbCrLf
        sql &= "                                                                        END " & vbCrLf
        sql &= "                                     WHEN `codclas` = '6401' THEN '11 - Iluminação Pública' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 2) = '61' THEN '08 - Poder Público Municipal' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 2) = '62' THEN '09 - Poder Público Estadual' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 2) = '63' THEN '10 - Poder Público Federal' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 1) = '7' THEN '12 - Água, Esgoto e Saneamento' " & vbCrLf
        sql &= "                                     WHEN LEFT(`codclas`, 1) = '8' THEN '13 - Consumo Próprio' " & vbCrLf
        sql &= "                                     WHEN `codclas` = '9101' THEN '02 - Residencial Normal' " & vbCrLf
        sql &= "                                     WHEN `codclas` = '9105' THEN '01 - Residencial Bx. Renda' " & vbCrLf
        sql &= "                                     ELSE '14 - Indefinido' " & vbCrLf
        sql &= "                                END) " & vbCrLf
        sql &= "               END AS `subclasse`, " & vbCrLf & vbCrLf
        ' Picks the n-th piece of itensServ: the inner SUBSTRING_INDEX keeps the first n pieces
        ' and the outer one keeps the last of those.
        sql &= "               SUBSTRING_INDEX(SUBSTRING_INDEX(`faturas`.`itensServ`, ';', `n`), ';', -1) AS `item_linha` " & vbCrLf
        ' tabela is placed between backticks as given.
        sql &= "        FROM `" & tabela & "` AS `faturas`" & vbCrLf
        ' Keeps one numbers_aux row per piece: for 'a;b;c' there are 2 semicolons, so rows with n
        ' up to 3 survive, yielding a, b and c. A trailing ';' yields an empty last piece, which
        ' the final filter drops.
        sql &= "        LEFT JOIN `numbers_aux` ON CHAR_LENGTH(`itensServ`) - CHAR_LENGTH(REPLACE(`itensServ`, ';', '')) >= n - 1  " & vbCrLf

        ' Placed after the join and before the derived table closes, so the caller's filter runs
        ' on invoice rows before items are categorized.
        sql &= where
        sql &= "       ) AS `itensFaturados` " & vbCrLf

        ' LEFT JOIN keeps items with no registered code; they get the fallback description.
        sql &= " LEFT JOIN `codigos` ON `codigos`.`num` = SUBSTRING(`itensFaturados`.`item_linha`, 1, 10)  " & vbCrLf

        ' Filtro principal

        sql &= " WHERE SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) IN ('0302020032') " & vbCrLf
        ' Together with the line above, only 0302020032 and the five prefixes survive. Every code
        ' named in item_grupo falls in this set, so the ELSE '' branch there is never reached by
        ' returned rows.
        sql &= "    OR SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9030%' " & vbCrLf
        sql &= "    OR SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9040%' " & vbCrLf
        sql &= "    OR SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9070%' " & vbCrLf
        sql &= "    OR SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9080%' " & vbCrLf
        sql &= "    OR SUBSTRING(`itensFaturados`.`item_linha`, 1, 10) LIKE '9090%' " & vbCrLf

        ' The caller runs the returned text and may prefix or wrap it through dropcreate.
        Return sql
    End Function

    ''' <summary>
    ''' Reads one setting by `nome` from a configuration table with `nome`, `tipo` and `valor`
    ''' columns and converts `valor` according to `tipo`. Only pParametro is escaped, through
    ''' SetStringMySql.
    ''' </summary>
    Public Function GetConfigGeral(pTabelaConfiguracao As String, pParametro As String, Optional pRetornoPadrao As Object = Nothing, Optional pDatabase As String = "") As Object
        Dim retorno As Object
        Dim entidadeAtualiza As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualiza As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dt As DataTable

        ' Example: pDatabase "db", table "configuracoes", parameter "empresa.sigla" give SELECT *
        ' FROM `db`.configuracoes WHERE `nome` = 'empresa.sigla'; the table name itself gets no
        ' backticks.
        entidadeAtualiza.QUERY_NAME = String.Format("SELECT * FROM {0}{1} WHERE `nome` = '{2}'", If(pDatabase = "", "", String.Format("`{0}`.", pDatabase)), pTabelaConfiguracao, SetStringMySql(pParametro))

        dt = repositorioAtualiza.Consultar2(entidadeAtualiza)

        ' If several rows share the name, only the first returned row is used (Exit For below).
        If Not dt.Rows.Count = 0 Then
            For Each dr As DataRow In dt.Rows
                Dim tipo As String = dr("tipo").ToString.ToUpper

                ' Select Case True runs the first Case whose expression is True; tipo was
                ' upper-cased, so "string" and "String" both match.
                Select Case True
                    Case tipo = "STRING"
                        retorno = dr("valor")
                    Case tipo = "NÚMERO INTEIRO", tipo = "INTEGER"
                        retorno = Convert.ToInt32(dr("valor"))
                    Case tipo = "NÚMERO REAL"
                        retorno = Convert.ToDouble(dr("valor"))
                    Case tipo = "BOOLEAN"
                        ' Only the text "TRUE" in any case gives True; "1", "S" or an empty value
                        ' give False.
                        retorno = IIf(dr("valor").ToString.ToUpper = "TRUE", True, False)
                    Case Else
                        retorno = dr("valor")
                End Select
                Exit For
            Next
        Else
            ' A missing setting returns the caller's default. A default of Nothing cannot be
            ' returned and becomes an empty string.
            If Not pRetornoPadrao Is Nothing Then
                retorno = pRetornoPadrao
            Else
                retorno = String.Empty
            End If
        End If

        Return retorno
    End Function

    ''' <summary>
    ''' Reports whether the cnndalmera connection string in the running application's config file
    ''' already has the option. A missing entry falls through to the Boolean default False, and any
    ''' load or attribute error also gives False.
    ''' </summary>
    Public Function StringConexaoAtualizada() As Boolean
        Try
            Dim configFilePath As String = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.Load(configFilePath)

            Dim connectionStringsSection As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//connectionStrings/add[@name='cnndalmera']")
            If connectionStringsSection IsNot Nothing Then
                ' Exact, case-sensitive text match including the trailing semicolon, which is the
                ' form EditaConnectionString writes.
                Return connectionStringsSection.Attributes("connectionString").Value.Contains("Allow User Variables=True;")
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the application's config file on disk. The running process keeps the configuration
    ''' it already loaded, so the change takes effect after a restart such as ReiniciaSistema.
    ''' </summary>
    Public Sub EditaConnectionString()
        Try
            Dim configFilePath As String = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.Load(configFilePath)

            Dim connectionStringsSection As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//connectionStrings/add[@name='cnndalmera']")
            If connectionStringsSection IsNot Nothing Then
                Dim currentValue As String = connectionStringsSection.Attributes("connectionString").Value

                If Not currentValue.Contains("Allow User Variables=True;") Then
                    ' Trailing semicolons are trimmed before appending: "Server=x;Database=y;"
                    ' becomes "Server=x;Database=y; Allow User Variables=True;". The result
                    ' contains the exact text StringConexaoAtualizada looks for, so repeat calls
                    ' add nothing.
                    connectionStringsSection.Attributes("connectionString").Value = currentValue.TrimEnd(";"c) & "; Allow User Variables=True;"
                    xmlDoc.Save(configFilePath)
                End If
            End If
        Catch ex As Exception
            ' Failures are only written to the console; the file is left as it was unless Save
            ' itself failed midway.
            Console.WriteLine("Erro ao editar connectionString: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new copy of the same executable, with no command-line arguments, then ends this
    ''' process with exit code 0.
    ''' </summary>
    Public Sub ReiniciaSistema()
        Dim caminhoExecutavel As String = System.Diagnostics.Process.GetCurrentProcess().MainModule.FileName
        System.Diagnostics.Process.Start(caminhoExecutavel)
        Environment.Exit(0)
    End Sub

    Public Sub ApagaPasta(nomePasta As String)
        Try
            ' The folder is resolved under the application's start folder. If nomePasta is an
            ' absolute path, Path.Combine returns it unchanged. Deletion is recursive, and every
            ' failure is ignored.
            Dim caminhoPasta As String = System.IO.Path.Combine(Application.StartupPath, nomePasta)
            If IO.Directory.Exists(caminhoPasta) Then IO.Directory.Delete(caminhoPasta, True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Parses with the invariant culture and any number style, so "1.5" gives 1.5 while "1,5" reads
    ''' the comma as a thousands separator and gives 15. Nothing, blank or unparsable input returns
    ''' 0. A number (a DECIMAL column's value) is taken as it is, not through its text in the current culture.
    ''' </summary>
    Public Function SafeDecimal(value As Object) As Decimal
        ' DBNull converts to an empty string, so database NULLs also return 0.
        If value Is Nothing OrElse String.IsNullOrWhiteSpace(value.ToString()) Then
            Return 0
        End If
        ' Other numeric types go through ToString in the current culture first: on a comma-decimal
        ' machine the Double 1.5 becomes "1,5" and then parses as 15.
        If TypeOf value Is Decimal Then Return DirectCast(value, Decimal)

        Dim result As Decimal
        If Decimal.TryParse(value.ToString(), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, result) Then
            Return result
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Doubles single quotes and backslashes for use inside a quoted MySQL literal: O'Brien\x
    ''' becomes O''Brien\\x. Neither replacement creates the other character, so their order does
    ''' not matter. Nothing compares equal to String.Empty in VB and returns "". pTrim removes only
    ''' leading and trailing spaces.
    ''' </summary>
    Public Function SetStringMySql(pString As String, Optional pTrim As Boolean = False) As String
        If pString = String.Empty Then
            Return ""
        Else
            If pTrim Then
                Return Replace(Replace(Trim(pString), "'", "''"), "\", "\\")
            Else
                Return Replace(Replace(pString, "'", "''"), "\", "\\")
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns literal text without quotes: Nothing gives NULL and 1234.5 gives "1234.5", with no
    ''' grouping separators.
    ''' </summary>
    Public Function SetDecimalMySql(valor As System.Nullable(Of Decimal)) As String
        If Not valor.HasValue Then Return "NULL"

        ' Formatação culturalmente segura (ponto como separador decimal)
        Return valor.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Blank or whitespace-only input gives an unquoted NULL. Other input is escaped and quoted but
    ''' not trimmed: " a'b " gives "' a''b '".
    ''' </summary>
    Public Function SetNullMySql(valor As String) As String
        If String.IsNullOrWhiteSpace(valor) Then
            Return "NULL"
        Else
            Return String.Format("'{0}'", SetStringMySql(valor))
        End If
    End Function

    ''' <summary>
    ''' Finds invoices with flgst 'P' that still have a pix-scoped nfpix record and no
    ''' arrecadacao_automatica row of type 'L'. For each of their nfpix records it asks the bank to
    ''' settle the charge and deletes the local record when the bank reports success.
    ''' </summary>
    Public Sub CancelarPixFaturasMobilePagasBoleto()
        Dim entidadeAtualiza As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualiza As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dt As DataTable
        Dim sql As String

        ' Passed to the bank call as the requester of each baixa.
        Dim solicitante As String = "pix"
        Dim entidadeNF As dalmera.ENTIDADE.entidadeNf = Nothing
        Dim entidadeNfPix As dalmera.ENTIDADE.entidadeNfPix = Nothing
        Dim repositorioNfPix As dalmera.BLL.Repositorio.repositorioNfPix = Nothing
        Dim entidadePix As dalmera.ENTIDADE.entidadePix = Nothing
        Dim classBaixaBanco As New dalmera.Util.classGlobalBaixaBanco
        Dim retornoBaixa As String

        Try
            sql = ""
            sql &= " SELECT * " & vbCrLf
            sql &= " FROM `nf`" & vbCrLf
            sql &= " WHERE `mobile` = True " & vbCrLf
            sql &= "   AND `mobile_retorno` = True " & vbCrLf
            sql &= "   AND `flgst` = 'P' " & vbCrLf
            sql &= "   AND EXISTS (SELECT 1 FROM `nfpix` WHERE `nfpix`.`numnf` = `nf`.`numnf` AND `nfpix`.`mesano` = `nf`.`mesano` AND `typescope` = 'pix') " & vbCrLf
            ' NOT EXISTS skips invoices already recorded with tipo 'L' in arrecadacao_automatica.
            sql &= "   AND NOT EXISTS (SELECT 1 FROM `arrecadacao_automatica` WHERE `arrecadacao_automatica`.`numnf` = `nf`.`numnf` AND `arrecadacao_automatica`.`mesano` = `nf`.`mesano` AND `tipo` = 'L'); " & vbCrLf

            entidadeAtualiza.QUERY_NAME = sql
            dt = repositorioAtualiza.Consultar2(entidadeAtualiza)

            For Each dr As DataRow In dt.Rows
                entidadeNF = New dalmera.ENTIDADE.entidadeNf
                entidadeNfPix = New dalmera.ENTIDADE.entidadeNfPix
                repositorioNfPix = New dalmera.BLL.Repositorio.repositorioNfPix

                entidadeNF.NUMNF = dr("numnf")
                entidadeNF.MESANO = dr("mesano")
                entidadeNF.ZONA = dr("zona")
                entidadeNF.LIVRO = dr("livro")
                entidadeNF.CONTA = dr("conta")
                entidadeNF.VALORLIQ = dr("valorliq")
                entidadeNF.UF = dr("uf")
                entidadeNF.GRUPO = dr("grupo")


                ' The lookup key is numnf, mesano and grupo; the same entity is later passed to
                ' Delete.
                entidadeNfPix.NUMNF = entidadeNF.NUMNF
                entidadeNfPix.MESANO = entidadeNF.MESANO
                entidadeNfPix.GRUPO = entidadeNF.GRUPO
                Dim resultNfPix = repositorioNfPix.Select(entidadeNfPix)

                If Not resultNfPix.Count = 0 Then
                    For Each nfPix As dalmera.ENTIDADE.entidadeNfPix In resultNfPix
                        entidadePix = New dalmera.ENTIDADE.entidadePix

                        ' Only the bank identifier matched here gets a TXID, taken from
                        ' NOSSONUMERO. Other banks skip the bank call below, leave retornoBaixa
                        ' empty and keep their record.
                        Select Case nfPix.BANIDENT
                            Case "SICOOB"
                                entidadePix.TXID = nfPix.NOSSONUMERO
                            Case Else

                        End Select

                        retornoBaixa = String.Empty

                        Select Case nfPix.BANIDENT
                            Case "SICOOB"
                                retornoBaixa = classBaixaBanco.BaixaSicoob(entidadePix, entidadeNF, solicitante)
                        End Select

                        ' Deletion needs this exact success text from the bank call; any other
                        ' reply keeps the nfpix record for a later run.
                        If retornoBaixa = "OK - boleto baixado com sucesso" Then repositorioNfPix.Delete(entidadeNfPix)
                    Next
                End If
            Next

        Catch ex As Exception
            ' The first exception stops the whole loop. Records deleted for earlier invoices stay
            ' deleted.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the company data with the acronym from configuracoes. The LEFT JOIN uses a constant
    ''' condition, so each empresa row pairs with every 'empresa.sigla' row, and a missing setting
    ''' gives a NULL sigla. email is always empty.
    ''' </summary>
    Public Function BuscarDadosEmpresa() As DataTable
        Dim sql As String = ""
        Dim dt As DataTable
        Dim entidadeAtualiza As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualiza As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        sql = ""
        sql &= " SELECT `empresa`.`nome`, " & vbCrLf
        sql &= "        `configuracoes`.`valor` AS `sigla`, " & vbCrLf
        sql &= "        `empresa`.`endereco`, " & vbCrLf
        sql &= "        CONCAT(`bairro`, ' - ', `municipio`, ' - ', `uf`) AS `bairro_cidade_estado`, " & vbCrLf
        sql &= "        `cep`, " & vbCrLf
        sql &= "        `cnpj`, " & vbCrLf
        sql &= "        `insc` AS `ie`, " & vbCrLf
        sql &= "        `fone` AS `telefone`, " & vbCrLf
        sql &= "        `fone2` AS `telefone_0800`, " & vbCrLf
        sql &= "        `website` AS `site`, " & vbCrLf
        sql &= "        '' AS `email`, " & vbCrLf
        sql &= "        `logotipo` AS `logo` " & vbCrLf
        sql &= " FROM `empresa` "
        sql &= " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'empresa.sigla'"

        entidadeAtualiza.QUERY_NAME = sql
        dt = repositorioAtualiza.Consultar2(entidadeAtualiza)

        Return dt
    End Function

    Public Function Retorna_DataSet(dt As DataTable, nometabela As String) As DataSet
        Dim ds As New DataSet
        ' A DataTable can belong to only one DataSet, so a copy with schema and rows is added. The
        ' caller's table keeps its name and owner.
        Dim dtsetFalta As DataTable = dt.Copy
        ds.Tables.Add(dtsetFalta)
        ' The new DataSet holds only the copy, so index 0 is that table.
        ds.Tables(0).TableName = nometabela

        Return ds
    End Function

End Module
