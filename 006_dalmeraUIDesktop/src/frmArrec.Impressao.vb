' Builds and shows the account statement and rural receipt reports, moves between consumer units,
' and prints a single invoice. sCriaTabelasAuxiliares drops and recreates six empty
' AUX_REL_EXTRATO* tables, and lPrint later reads whatever rows those tables hold into in-memory
' DataTables. lPrint then names those tables for the statement report, sets section flags and
' shows it modally in frmViewRelatorios. The previous and next buttons ask Proximo_Anterior for
' the neighbouring unit id in route and sequence order, wrapping at either end, and reload the
' form with it. ImprimeFatura fills the shared classeImpressao object with filters and options,
' runs one query to choose the source table, then prints.
Imports System.Drawing.Bitmap
Imports CrystalDecisions.CrystalReports.Engine
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds and shows one of two reports by name. "rptExtratoArrec" prints the account statement
    ''' from the AUX_REL_EXTRATO* tables, which sCriaTabelasAuxiliares creates.
    ''' "rptComprovante_Rural_PritaVex" prints the rural receipt from the form's text boxes. Any other
    ''' name shows nothing.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        ' Only the Rs* tables below are filled in this routine. Each holds the result of one
        ' SELECT on an auxiliary table and is set to Nothing after the statement viewer closes.
        Dim RsVerso, RsSobra, RsCodBarra, Rs_Rel_Extrato, Rs_Rel_Consumo, RsAval, rsBtOpcional, rsIdent, rsCodBarras, rsQuadra, rsMedia, rs13sal, rs13parc, rsRural, rsMul As DataTable

        ' Each flag starts as "S" and becomes "N" only when its auxiliary table returns at least
        ' one row. The report receives the flags through its exibeSessao_* parameters, so an empty
        ' section keeps "S".
        Dim S_Exibe_Em_Aberto As String = "S"
        Dim S_Exibe_Reservas As String = "S"
        Dim S_Exibe_Faturados As String = "S"
        Dim S_Exibe_Faturados_A As String = "S"
        Dim S_Exibe_Pagas As String = "S"
        ' Built inside the Try, so a failure while reading the month combo or the average is
        ' caught by this routine's handler.
        Dim sMsgMedia As String
        Dim letras As String = "a"
        Dim sTextoRuraleflul As String
        Dim i As Integer

        Try

            sMsgMedia = "Media Apurada(" & VB6.GetItemString(cmbMeses, cmbMeses.SelectedIndex) & "): " & Format(txtMedia.Text, "#0.0") & " kWh"
            ' This instance is replaced by the concrete report class in whichever branch runs, so
            ' it only matters if neither name matches.
            Dim RelatorioConsumidor As New ReportDocument

            ' The comparison is exact and case-sensitive. "rptextratoarrec" would fall through
            ' both branches and show nothing.
            If vNomeRPT = "rptExtratoArrec" Then

                ' Rows are added by position, so the column order here must match the argument
                ' order in the Rows.Add call below. The report also binds these column names, so
                ' they must not be renamed on their own.
                Dim dt_Extrato As New DataTable
                dt_Extrato.Columns.Add("ZLC", GetType(String))
                dt_Extrato.Columns.Add("CONSUMIDOR", GetType(String))
                dt_Extrato.Columns.Add("CPFCNPJ", GetType(String))
                dt_Extrato.Columns.Add("ENDERECO", GetType(String))
                dt_Extrato.Columns.Add("COMPLEMENTO", GetType(String))
                dt_Extrato.Columns.Add("BAIRRO", GetType(String))
                dt_Extrato.Columns.Add("CIDADE", GetType(String))
                dt_Extrato.Columns.Add("DISTRITO", GetType(String))
                dt_Extrato.Columns.Add("CLASSE", GetType(String))
                dt_Extrato.Columns.Add("MEDIDOR", GetType(String))
                dt_Extrato.Columns.Add("CONSTANTE", GetType(String))
                dt_Extrato.Columns.Add("SETOR", GetType(String))
                dt_Extrato.Columns.Add("BANCO", GetType(String))
                dt_Extrato.Columns.Add("SITUACAO", GetType(String))
                dt_Extrato.Columns.Add("CEP", GetType(String))
                dt_Extrato.Columns.Add("UF", GetType(String))
                dt_Extrato.Columns.Add("FASE", GetType(String))
                ' IMAGEM has no counterpart in AUX_REL_EXTRATO. It is filled from Limagem rather
                ' than from the database.
                dt_Extrato.Columns.Add("IMAGEM", GetType(Byte()))

                ' These four schemas mirror the auxiliary tables created in
                ' sCriaTabelasAuxiliares. A column added there must also be added here and in the
                ' matching Rows.Add.
                Dim dt_Aberto As New DataTable
                dt_Aberto.Columns.Add("MESANO", GetType(String))
                dt_Aberto.Columns.Add("VENCIMENTO", GetType(String))
                dt_Aberto.Columns.Add("VALOR", GetType(String))
                Dim dt_Reserva As New DataTable
                dt_Reserva.Columns.Add("MESANO", GetType(String))
                dt_Reserva.Columns.Add("VENCIMENTO", GetType(String))
                dt_Reserva.Columns.Add("VALOR", GetType(String))
                Dim dt_Pago As New DataTable
                dt_Pago.Columns.Add("MESANO", GetType(String))
                dt_Pago.Columns.Add("PAGTO", GetType(String))
                dt_Pago.Columns.Add("VENCTO", GetType(String))
                dt_Pago.Columns.Add("VALOR", GetType(String))
                dt_Pago.Columns.Add("BANCO", GetType(String))
                Dim dt_Faturado As New DataTable
                dt_Faturado.Columns.Add("MESANO", GetType(String))
                dt_Faturado.Columns.Add("LEITURA", GetType(String))
                dt_Faturado.Columns.Add("CONSUMO", GetType(String))
                dt_Faturado.Columns.Add("OCORRENCIA", GetType(String))
                Dim dt_Faturado_A As New DataTable
                dt_Faturado_A.Columns.Add("MESANO", GetType(String))
                dt_Faturado_A.Columns.Add("KWH_P", GetType(String))
                dt_Faturado_A.Columns.Add("KWH_FP", GetType(String))
                dt_Faturado_A.Columns.Add("KW_P", GetType(String))
                dt_Faturado_A.Columns.Add("KW_FP", GetType(String))

                Dim dsRelExtrato As New DataSet
                Dim dsRelExtFaturasEmAberto As New DataSet
                Dim dsRelExtFaturasReserva As New DataSet
                Dim dsRelExtFaturasFaturadas As New DataSet
                Dim dsRelExtFaturasFaturadas_A As New DataSet
                Dim dsUltimasFaturasPagas As New DataSet
                Dim sCommand As String = ""

                '## SELECIONANDO O REL EXTRATO
                sCommand = ""
                sCommand = "SELECT * FROM AUX_REL_EXTRATO"
                ' All queries share objAtualizaBancoDados, and each one overwrites QUERY_NAME
                ' before calling Consultar. The steps must therefore stay sequential, one query at
                ' a time.
                objAtualizaBancoDados.QUERY_NAME = sCommand
                Rs_Rel_Extrato = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


                If Rs_Rel_Extrato.Rows.Count > 0 Then
                    For Each item As DataRow In Rs_Rel_Extrato.Rows
                        ' Every statement row receives the same Limagem value as its IMAGEM
                        ' column.
                        dt_Extrato.Rows.Add(item("ZLC"), item("CONSUMIDOR"), item("CPFCNPJ"), item("ENDERECO"), item("COMPLEMENTO"), item("BAIRRO"), item("CIDADE"), item("DISTRITO"), item("CLASSE"), item("MEDIDOR"), item("CONSTANTE"), item("SETOR"), item("BANCO"), item("SITUACAO"), item("CEP"), item("UF"), item("FASE"), Limagem)
                    Next

                End If

                '### REL EXTATO EM ABERTO
                sCommand = ""
                sCommand = "SELECT * FROM AUX_REL_EXTRATO_FATURAS_ABERTO"
                objAtualizaBancoDados.QUERY_NAME = sCommand
                RsSobra = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


                If RsSobra.Rows.Count > 0 Then
                    ' One row is enough to switch the flag. The number of rows does not matter.
                    S_Exibe_Em_Aberto = "N"

                    For Each item As DataRow In RsSobra.Rows

                        dt_Aberto.Rows.Add(item("MESANO"), item("VENCIMENTO"), item("VALOR"))

                    Next
                End If

                '### REL EXTATO RESERVAS
                sCommand = ""
                sCommand = "SELECT * FROM AUX_REL_EXTRATO_FATURAS_RESERVA"
                objAtualizaBancoDados.QUERY_NAME = sCommand
                RsCodBarra = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If RsCodBarra.Rows.Count > 0 Then
                    S_Exibe_Reservas = "N"
                    For Each item As DataRow In RsCodBarra.Rows
                        dt_Reserva.Rows.Add(item("MESANO"), item("VENCIMENTO"), item("VALOR"))

                    Next
                End If

                '### REL EXTATO ULTIMAS FATURAS
                sCommand = ""
                sCommand = "SELECT * FROM AUX_REL_EXTRATO_ULTIMAS_FATURAS"
                objAtualizaBancoDados.QUERY_NAME = sCommand
                RsVerso = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


                If RsVerso.Rows.Count > 0 Then
                    S_Exibe_Pagas = "N"
                    For Each objItem As DataRow In RsVerso.Rows()
                        dt_Pago.Rows.Add(objItem("MESANO"), objItem("PAGTO"), objItem("VENCTO"), objItem("VALOR"), objItem("BANCO"))
                    Next
                End If


                '### REL EXTRATO REL CONSUMO

                'MONTANDO COMANDO SQL
                sCommand = ""
                ' UCase makes the group test case-insensitive, so "b" and "B" both select the
                ' non-_A table. The same test repeats when copying rows and when naming the table,
                ' and all three places must agree.
                If UCase(istrGrupo) = "B" Then ''baixa
                    sCommand = "SELECT * FROM AUX_REL_EXTRATO_CONSUMO_FATURADOS"
                Else
                    sCommand = "SELECT * FROM AUX_REL_EXTRATO_CONSUMO_FATURADOS_A"
                End If
                objAtualizaBancoDados.QUERY_NAME = sCommand
                Rs_Rel_Consumo = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If Rs_Rel_Consumo.Rows.Count > 0 Then
                    If UCase(istrGrupo) = "B" Then ''baixa

                        S_Exibe_Faturados = "N"
                        For Each item As DataRow In Rs_Rel_Consumo.Rows
                            dt_Faturado.Rows.Add(item("MESANO"), item("LEITURA"), item("CONSUMO"), item("OCORRENCIA"))
                        Next

                    Else

                        S_Exibe_Faturados_A = "N"
                        For Each objitem As DataRow In Rs_Rel_Consumo.Rows
                            ' The auxiliary table creates these columns in lowercase (`kwh_P`).
                            ' DataRow lookup by column name falls back to a case-insensitive
                            ' match, so "Kwh_P" still finds them.
                            dt_Faturado_A.Rows.Add(objitem("MESANO"), objitem("Kwh_P"), objitem("Kwh_FP"), objitem("Kw_P"), objitem("Kw_FP"))
                        Next

                    End If
                End If


                'MONTANDO TABELA
                dsRelExtrato.Tables.Add(dt_Extrato)
                ' Tables are renamed by index right after each Add, so the Add order fixes the
                ' indexes 0 to 4. Index 4 holds whichever consumption table the group chose, and
                ' the report binds by these TableName values.
                dsRelExtrato.Tables(0).TableName = "REL_EXTRATO"

                dsRelExtrato.Tables.Add(dt_Aberto)
                dsRelExtrato.Tables(1).TableName = "REL_EXTRATO_FATURAS_ABERTO"

                dsRelExtrato.Tables.Add(dt_Reserva)
                dsRelExtrato.Tables(2).TableName = "REL_EXTRATO_FATURAS_RESERVA"

                dsRelExtrato.Tables.Add(dt_Pago)
                dsRelExtrato.Tables(3).TableName = "REL_EXTRATO_ULTIMAS_FATURAS"

                If UCase(istrGrupo) = "B" Then ''baixa
                    dsRelExtrato.Tables.Add(dt_Faturado)
                    dsRelExtrato.Tables(4).TableName = "REL_EXTRATO_CONSUMO_FATURADOS"

                Else
                    dsRelExtrato.Tables.Add(dt_Faturado_A)
                    dsRelExtrato.Tables(4).TableName = "REL_EXTRATO_CONSUMO_FATURADOS_A"

                End If

                With dsRelExtrato

                    ' Only an empty header table stops the report. Empty invoice or consumption
                    ' sections still print, with their flags left at "S". Exit Sub leaves before
                    ' any viewer is opened.
                    If .Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    End If

                End With

                RelatorioConsumidor = New rptExtratoArrec
                ' The data source is attached before the parameters are set. Only the parameters
                ' shown here receive values in this branch.
                RelatorioConsumidor.SetDataSource(dsRelExtrato)

                RelatorioConsumidor.SetParameterValue("nomeempresa", sNomeEmpresa)
                RelatorioConsumidor.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                RelatorioConsumidor.SetParameterValue("cepempresa", sCepEmpresa)
                RelatorioConsumidor.SetParameterValue("ufempresa", sUFempresa)
                RelatorioConsumidor.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                RelatorioConsumidor.SetParameterValue("bairroempresa", sBairroEmpresa)
                RelatorioConsumidor.SetParameterValue("foneempresa", sFoneEmpresa)
                RelatorioConsumidor.SetParameterValue("websiteempresa", sWebEmpresa)
                RelatorioConsumidor.SetParameterValue("exibeSessao_EmAberto", S_Exibe_Em_Aberto)
                RelatorioConsumidor.SetParameterValue("exibeSessao_Reservas", S_Exibe_Reservas)
                RelatorioConsumidor.SetParameterValue("exibeSessao_Pagas", S_Exibe_Pagas)


                RelatorioConsumidor.SetParameterValue("exibeSessao_Faturados", S_Exibe_Faturados)
                RelatorioConsumidor.SetParameterValue("exibeSessao_Faturados_A", S_Exibe_Faturados_A)

                ' Both the low-voltage and the other-group parameter receive the same average
                ' message, whichever group is printed.
                RelatorioConsumidor.SetParameterValue("MediaApurada", sMsgMedia)
                RelatorioConsumidor.SetParameterValue("MediaApurada_A", sMsgMedia)


                frmViewRelatorios.rpt = RelatorioConsumidor ' CrystalReportViewer1
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Extrato"
                ' ShowDialog blocks until the viewer closes, so the references below are cleared
                ' only after the user finishes with the report.
                frmViewRelatorios.ShowDialog()

                Rs_Rel_Extrato = Nothing
                RsSobra = Nothing
                RsCodBarra = Nothing
                RsVerso = Nothing
                Rs_Rel_Consumo = Nothing

            Else


                If vNomeRPT = "rptComprovante_Rural_PritaVex" Then

                    ' The current date and time is turned into a string with the current culture.
                    ' VB6.Format then reads that string back for each piece, so the result depends
                    ' on the string parsing back as a date.
                    sTextoRuraleflul = CStr(Date.Now)
                    ' This report gets no data source. Every field comes from parameters taken
                    ' from the form's text boxes and the company variables.
                    RelatorioConsumidor = New rptComprovante_Rural_Pritavex
                    'DADOS DA EMPRESA
                    RelatorioConsumidor.SetParameterValue("nomeempresa", sNomeEmpresa)
                    RelatorioConsumidor.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    RelatorioConsumidor.SetParameterValue("cepempresa", sCepEmpresa)
                    RelatorioConsumidor.SetParameterValue("ufempresa", sUFempresa)
                    RelatorioConsumidor.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    RelatorioConsumidor.SetParameterValue("bairroempresa", sBairroEmpresa)
                    RelatorioConsumidor.SetParameterValue("foneempresa", sFoneEmpresa)
                    RelatorioConsumidor.SetParameterValue("websiteempresa", sWebEmpresa)

                    RelatorioConsumidor.SetParameterValue("ZonaLivroConta", txtIdent.Text)
                    RelatorioConsumidor.SetParameterValue("Nome", txtNomeU.Text)

                    RelatorioConsumidor.SetParameterValue("Classe", txtClasse.Text & " - " & txtDescrClasse.Text)
                    '###########################################################
                    '############# ENDEREÇO ####################################
                    RelatorioConsumidor.SetParameterValue("Endereco", txtEndU.Text)
                    RelatorioConsumidor.SetParameterValue("Numero", txtNumeroU.Text)
                    RelatorioConsumidor.SetParameterValue("Complemento", txtComplementoU.Text)
                    RelatorioConsumidor.SetParameterValue("Lote", txtLoteU.Text)
                    RelatorioConsumidor.SetParameterValue("Quadra", txtQuadraU.Text)
                    RelatorioConsumidor.SetParameterValue("Bairro", txtBairroU.Text)
                    RelatorioConsumidor.SetParameterValue("Cep", txtCepU.Text)
                    RelatorioConsumidor.SetParameterValue("Cidade", txtCidadeU.Text)
                    RelatorioConsumidor.SetParameterValue("Estado", txtUfU.Text)
                    RelatorioConsumidor.SetParameterValue("Distrito", txtDistritoU.Text)

                    RelatorioConsumidor.SetParameterValue("CpfCnpj", txtCpfCnpjU.Text)
                    ' When the inscription box is empty, the RG box is printed instead. Both
                    ' arguments are plain Text reads, so IIf evaluating both of them has no side
                    ' effect.
                    RelatorioConsumidor.SetParameterValue("RgIe", IIf(Len(txtInscU.Text) = 0, txtRgU.Text, txtInscU.Text))


                    ' This yields "<day> de <full month name> de <year>". "dd" keeps two digits,
                    ' "mmmm" gives the month name in the current culture and "yyyy" gives a
                    ' four-digit year.
                    RelatorioConsumidor.SetParameterValue("DataBase", VB6.Format(sTextoRuraleflul, "dd") & " de " & VB6.Format(sTextoRuraleflul, "mmmm") & " de " & VB6.Format(sTextoRuraleflul, "yyyy"))


                    frmViewRelatorios.rpt = RelatorioConsumidor ' CrystalReportViewer1
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório Comprovante Rural Pritavex"
                    frmViewRelatorios.ShowDialog()

                End If

            End If

        Catch ex As Exception
            ' The message uses Err.Description, which the VB runtime fills from the caught
            ' exception, instead of ex.Message. Appending vbNullString adds nothing.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Each of the six auxiliary tables is dropped and then created empty with nullable varchar
    ''' columns. Earlier rows and any older column layout never survive into a new statement. All
    ''' steps share one Try, so the first failing statement stops every table after it and shows a
    ''' single error box.
    ''' </summary>
    Private Sub sCriaTabelasAuxiliares()
        Try
            '# =========== EXCLUINDO TABELAS AUXILIARES =============================


            '# =========== CRIANDO TABELAS AUXILIARES ==============================
            Dim sSqlCommand As String = ""

            sSqlCommand = ""
            ' Without the DROP, CREATE TABLE IF NOT EXISTS would keep an existing table unchanged,
            ' including its old rows and old columns.
            sSqlCommand = "DROP TABLE IF EXISTS `AUX_REL_EXTRATO`"
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            sSqlCommand = ""
            sSqlCommand = sSqlCommand & "CREATE TABLE IF NOT EXISTS `AUX_REL_EXTRATO` (" & vbNewLine
            sSqlCommand = sSqlCommand & "  `ZLC`           varchar(20) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `CONSUMIDOR`    varchar(500) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `CPFCNPJ`       varchar(20) DEFAULT NULL,  " & vbNewLine
            sSqlCommand = sSqlCommand & "  `ENDERECO`      varchar(500) DEFAULT NULL,  " & vbNewLine
            sSqlCommand = sSqlCommand & "  `COMPLEMENTO`   varchar(500) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `BAIRRO`        varchar(500) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `CIDADE`        varchar(500) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `DISTRITO`      varchar(500) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `CLASSE`        varchar(500) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `MEDIDOR`       varchar(500) DEFAULT NULL,  " & vbNewLine
            sSqlCommand = sSqlCommand & "  `CONSTANTE`     varchar(30) DEFAULT NULL,  " & vbNewLine
            sSqlCommand = sSqlCommand & "  `SETOR`         varchar(30) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `BANCO`         varchar(500) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `SITUACAO`      varchar(500) DEFAULT NULL,  " & vbNewLine
            sSqlCommand = sSqlCommand & "  `CEP`           varchar(20) DEFAULT NULL,  " & vbNewLine
            sSqlCommand = sSqlCommand & "  `UF`            varchar(10) DEFAULT NULL, " & vbNewLine
            ' All columns are text, so lPrint copies the values as strings and the report receives
            ' no numeric types from here.
            sSqlCommand = sSqlCommand & "  `FASE`          varchar(30) DEFAULT NULL) "
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            sSqlCommand = ""
            sSqlCommand = "DROP TABLE IF EXISTS `AUX_REL_EXTRATO_FATURAS_ABERTO`"
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSqlCommand = ""
            sSqlCommand = sSqlCommand & "CREATE TABLE IF NOT EXISTS `AUX_REL_EXTRATO_FATURAS_ABERTO` (" & vbNewLine
            sSqlCommand = sSqlCommand & "  `MESANO`               varchar(10) DEFAULT NULL,  " & vbNewLine
            sSqlCommand = sSqlCommand & "  `VENCIMENTO`           varchar(10) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `VALOR`                 varchar(30) DEFAULT NULL) "
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSqlCommand = ""
            sSqlCommand = "DROP TABLE IF EXISTS `AUX_REL_EXTRATO_FATURAS_RESERVA`"
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSqlCommand = ""
            sSqlCommand = sSqlCommand & "CREATE TABLE IF NOT EXISTS `AUX_REL_EXTRATO_FATURAS_RESERVA` (" & vbNewLine
            sSqlCommand = sSqlCommand & "  `MESANO`               varchar(10) DEFAULT NULL,  " & vbNewLine
            sSqlCommand = sSqlCommand & "  `VENCIMENTO`           varchar(10) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `VALOR`                 varchar(30) DEFAULT NULL) "
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSqlCommand = ""
            sSqlCommand = "DROP TABLE IF EXISTS `AUX_REL_EXTRATO_CONSUMO_FATURADOS`"
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSqlCommand = ""
            sSqlCommand = sSqlCommand & "CREATE TABLE IF NOT EXISTS `AUX_REL_EXTRATO_CONSUMO_FATURADOS` (" & vbNewLine
            sSqlCommand = sSqlCommand & "  `MESANO`            varchar(10) DEFAULT NULL,  " & vbNewLine
            sSqlCommand = sSqlCommand & "  `LEITURA`           varchar(30) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `CONSUMO`           varchar(30) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `OCORRENCIA`        varchar(100) DEFAULT NULL) "
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSqlCommand = ""
            sSqlCommand = "DROP TABLE IF EXISTS `AUX_REL_EXTRATO_CONSUMO_FATURADOS_A`"
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSqlCommand = ""
            sSqlCommand = sSqlCommand & "CREATE TABLE IF NOT EXISTS `AUX_REL_EXTRATO_CONSUMO_FATURADOS_A` (" & vbNewLine
            sSqlCommand = sSqlCommand & "  `MESANO`               varchar(10) DEFAULT NULL,  " & vbNewLine
            ' These columns are created in lowercase, while lPrint reads them with a capital K.
            ' That only works because DataRow column lookup is case-insensitive.
            sSqlCommand = sSqlCommand & "  `kwh_P`                varchar(30) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `kwh_FP`               varchar(30) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `kw_P`                 varchar(30) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `kw_FP`                 varchar(30) DEFAULT NULL) "
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            sSqlCommand = ""
            sSqlCommand = "DROP TABLE IF EXISTS `AUX_REL_EXTRATO_ULTIMAS_FATURAS`"
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSqlCommand = ""
            sSqlCommand = sSqlCommand & "CREATE TABLE IF NOT EXISTS `AUX_REL_EXTRATO_ULTIMAS_FATURAS` (" & vbNewLine
            sSqlCommand = sSqlCommand & "  `MESANO`               varchar(10) DEFAULT NULL,  " & vbNewLine
            sSqlCommand = sSqlCommand & "  `PAGTO`                varchar(10) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `VENCTO`               varchar(10) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `VALOR`                varchar(30) DEFAULT NULL, " & vbNewLine
            sSqlCommand = sSqlCommand & "  `BANCO`                varchar(500) DEFAULT NULL) "
            objExecAtualizaBancoDados.QUERY_NAME = sSqlCommand
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelasAuxiliares" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdAnterior_Click(sender As Object, e As EventArgs) Handles cmdAnterior.Click
        ' The id is replaced first and the unit is then loaded with the new value. A result of 0
        ' from Proximo_Anterior is passed straight on to BuscaUnidadeConsumidora.
        ilngUnidId = Proximo_Anterior(ilngUnidId, -1)
        BuscaUnidadeConsumidora(ilngUnidId, 12, "")
    End Sub

    Private Sub cmdProximo_Click(sender As Object, e As EventArgs) Handles cmdProximo.Click
        ilngUnidId = Proximo_Anterior(ilngUnidId, 1)
        BuscaUnidadeConsumidora(ilngUnidId, 12, "")
    End Sub
    ''' <summary>
    ''' Returns the id of the neighbouring unit in uc_faturamento, using window functions over rows
    ''' ordered by route and then sequence. With id_atual = 0 it returns the first row (indice 1) or
    ''' the last row (any other indice). Otherwise it returns id_posterior when indice is 1 and
    ''' id_anterior for any other value.
    ''' </summary>
    Private Function Proximo_Anterior(ByVal id_atual As Long, ByVal indice As Integer) As Long
        Dim sCommand As String = ""
        If id_atual = 0 Then
            sCommand = sCommand & " SELECT `id` " & vbNewLine
        Else
            ' Any indice other than 1, not only -1, selects id_anterior.
            sCommand = sCommand & $" SELECT `{If(indice = 1, "id_posterior", "id_anterior")}` " & vbNewLine
        End If
        sCommand = sCommand & " FROM ( SELECT `id`, " & vbNewLine
        sCommand = sCommand & "               `zona`, " & vbNewLine
        sCommand = sCommand & "               `livro`, " & vbNewLine
        sCommand = sCommand & "               `conta`, " & vbNewLine
        sCommand = sCommand & "               `rota`, " & vbNewLine
        sCommand = sCommand & "               `sequencia`, " & vbNewLine
        ' Casting to UNSIGNED sorts route and sequence as numbers, so route "10" comes after "9".
        ' Compared as text, "10" would come before "9". All four window clauses and the outer
        ' ORDER BY use the same ordering so that the neighbours and the row numbers agree.
        sCommand = sCommand & "               LAG(`id`)    OVER (ORDER BY CAST(`rota` AS UNSIGNED), CAST(`sequencia` AS UNSIGNED)) AS `id_anterior`, " & vbNewLine
        sCommand = sCommand & "               LEAD(`id`)   OVER (ORDER BY CAST(`rota` AS UNSIGNED), CAST(`sequencia` AS UNSIGNED)) AS `id_posterior`, " & vbNewLine
        sCommand = sCommand & "               ROW_NUMBER() OVER (ORDER BY CAST(`rota` AS UNSIGNED), CAST(`sequencia` AS UNSIGNED)) AS `rn`, " & vbNewLine
        sCommand = sCommand & "               COUNT(*)     OVER () AS `total` " & vbNewLine
        sCommand = sCommand & "        FROM `uc_faturamento` " & vbNewLine
        sCommand = sCommand & "        ORDER BY CAST(`rota` AS UNSIGNED), CAST(`sequencia` AS UNSIGNED)" & vbNewLine
        sCommand = sCommand & "      ) `lista`" & vbNewLine
        If id_atual = 0 Then
            ' `rn` = `total` compares against the row count carried on every row, so it picks the
            ' last unit. With an empty table no row matches.
            sCommand = sCommand & $" WHERE `rn` = {If(indice = 1, "1", "`total`")};" & vbNewLine
        Else
            ' The filter uses the form field ilngUnidId, not the id_atual parameter. Both click
            ' handlers pass ilngUnidId, so the two values match in those calls.
            sCommand = sCommand & $" WHERE `id` IN ('{ilngUnidId}');" & vbNewLine
        End If
        Dim xId As Object = GetValorTabela("", "", "", "", "", sCommand)
        ' An empty result means there is no neighbour or the id was not found, and the lookup then
        ' wraps around by searching again from 0. For example, with units ordered 7, 3, 9, Next
        ' from 9 has no id_posterior, so the call repeats with 0 and rn = 1 returns 7. If the
        ' wrapped call also finds nothing, 0 is returned, which stops the recursion.
        If xId = "" Then
            xId = If(id_atual = 0, 0, Proximo_Anterior(0, indice))
        End If

        Return xId

    End Function
    ''' <summary>
    ''' Prints one invoice identified by invoice number and billing month. Options are set on the
    ''' shared classeImpressao before Retorna_DataSet, and the source table is then chosen before
    ''' ImprimeFaturaPadrao. When gera_arquivo is True the output file is named after the invoice.
    ''' </summary>
    Private Sub ImprimeFatura(ByVal numnf As String, ByVal anomes_fat As String, ByVal gera_arquivo As Boolean)
        ' Backslashes are doubled and single quotes are doubled so that each value stays inside
        ' its quoted SQL literal, for example 12'3 becomes 12''3 and a\b becomes a\\b. A Nothing
        ' argument becomes an empty string instead of throwing.
        Dim numnfSql As String = If(numnf, "").Replace("\", "\\").Replace("'", "''")
        Dim anomesFatSql As String = If(anomes_fat, "").Replace("\", "\\").Replace("'", "''")
        Dim sql As String = ""
        ' "1 = 1" lets every real condition start with AND, so conditions can be appended without
        ' special-casing the first one.
        sql &= " WHERE 1 = 1 " & vbCrLf
        sql &= $"   AND `nf`.`numnf` = '{numnfSql}' " & vbCrLf
        sql &= $"   AND `nf`.`anomes_fat` = '{anomesFatSql}' "


        ' The first lookup always runs against "nf" with route search disabled. The em_faturamento
        ' check after the query depends on consulta_por_rota still being False.
        classeImpressao.consulta_por_rota = False
        classeImpressao.tabela_consulta = "nf"
        classeImpressao.frente_verso = False

        classeImpressao.imprime_codigo_barras_debito = False
        classeImpressao.imprime_quitacao_debitos = False
        classeImpressao.imprime_logo = True
        classeImpressao.anomes_fat = anomes_fat
        classeImpressao.historico_periodo = False
        ' ParseExact of "01/1900" with the "MM/yyyy" pattern, formatted back as "yyyyMM", gives
        ' "190001" for both history bounds. historico_periodo is False in this method.
        classeImpressao.historico_anomes_inicio = Date.ParseExact("01/1900", "MM/yyyy", Nothing).ToString("yyyyMM")
        classeImpressao.historico_anomes_fim = Date.ParseExact("01/1900", "MM/yyyy", Nothing).ToString("yyyyMM")

        classeImpressao.where_clause = sql
        classeImpressao.gerar_arquivo = gera_arquivo
        ' With gera_arquivo True, invoice 123 gives "NF-123 - REF <anomes_fat>.pdf". Otherwise the
        ' fixed name "fatura_digital.pdf" is used.
        classeImpressao.nome_arquivo = If(gera_arquivo, $"NF-{numnf} - REF {anomes_fat}.pdf", "fatura_digital.pdf")

        Dim dtFatura As DataTable = classeImpressao.Retorna_DataSet("dt_Fatura").Tables(0)
        If dtFatura.Rows.Count <> 0 Then

            If Not classeImpressao.consulta_por_rota Then
                ' Distinct runs on the boxed column values, so equal values collapse to one and
                ' the list holds one entry per em_faturamento state found.
                Dim listEmFat As Object = dtFatura.AsEnumerable().[Select](Function(row) row("em_faturamento")).Distinct().ToList()
                ' Two distinct states mean the rows are mixed, and the combined view vw_faturas is
                ' used. A single value of 1 selects nftransicao, and any other single value keeps
                ' nf.
                If listEmFat.Count = 2 Then
                    classeImpressao.tabela_consulta = "vw_faturas"
                Else
                    Dim emf As Object = listEmFat(0)
                    ' emf is an Object, so "= 1" is decided by late-bound comparison at run time.
                    classeImpressao.tabela_consulta = If(emf = 1, "nftransicao", "nf")
                End If
            End If


            classeImpressao.ImprimeFaturaPadrao()
            ' Return skips the no-data message below, so the message appears only when the query
            ' returns no row.
            Return
        End If


        MessageBox.Show("Nenhum dado encontrado para os parametros fornecidos")
    End Sub
End Class
