' Builds a provision report of overdue, unpaid bills as of the date chosen in DTPBase, staging the
' rows in two scratch tables. Loading the form recreates AUX_RESERVA and AUX_RESERVA_TOT, and
' closing it drops them, so they exist only while the form is open. Pressing OK runs RelPDD, which
' empties both tables, fills AUX_RESERVA with one labelled row per bill and then fills
' AUX_RESERVA_TOT with per-label totals. lPrint then reads both tables back into a DataSet for the
' Crystal report. While a run is in progress the buttons are disabled and the window refuses user
' closes.
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL
Friend Class FrmRelPDD
	Inherits System.Windows.Forms.Form

    Dim dblTotal As Double
	Dim lngContador As Integer
    Dim lngClasse As Integer
    Dim strClasseCabec As String
	Dim vtClasse(10) As totClas

    Private Structure totClas
        Dim intClas As Short
        Dim dblValor As Double

    End Structure

    ''' <summary>
    ''' dt is reused: first for the bill query, then for the per-class totals. lPrint later reuses a
    ''' local dt of its own.
    ''' </summary>
    Dim dt As DataTable
    ''' <summary>
    ''' Holds the AUX_RESERVA_TOT rows that lPrint loads, which become the report's
    ''' REL_RESERVA_TOTAL table.
    ''' </summary>
    Dim dt1 As DataTable
    Dim LImagem() As Byte
    ''' <summary>
    ''' These company fields are passed to sDadosEmpresa just before printing, and lPrint sends them
    ''' to the report as parameters.
    ''' </summary>
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

	''' <summary>
	''' This pair is used for reads (Consultar). Each call reads QUERY_NAME from the entity, so the
	''' text must be set immediately before the call.
	''' </summary>
	Dim objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
	Dim repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' This pair is used for statements that return no rows (DELETE, INSERT, DROP, CREATE), and is
    ''' set and executed the same way.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

	''' <summary>
	''' Disabling both buttons prevents a second run from starting. It also makes
	''' FrmRelPDD_FormClosing refuse user closes until the run ends. RelPDD catches its own errors,
	''' so control normally returns here and the buttons are re-enabled.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Try
            Cursor = Cursors.WaitCursor
            cmdOk.Enabled = False
            cmdFechar.Enabled = False

            RelPDD()

            cmdOk.Enabled = True
            cmdFechar.Enabled = True
            Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdOK_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub

	''' <summary>
	''' The scratch tables must exist before RelPDD's first DELETE, so they are created here on
	''' load.
	''' </summary>
	Private Sub FrmRelPDD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		DTPBase.Value = Date.Now
        sCriaTabelaAuxiliar()

    End Sub
	''' <summary>
	''' Runs the whole report: it clears the scratch tables, selects qualifying bills, classifies
	''' and stores each one, totals the rows by class and then prints.
	''' </summary>
	Private Sub RelPDD()

        Dim strComando As String
		Dim strComandoCriterio As String
		Dim strQuery As String

        Dim strIdent As String
        Dim strClasse As String
		Dim strClasse1 As String
		Dim strClasseCod As String
		Dim strZona As String
		Dim strLivro As String
		Dim strConta As String
        Dim strNome As String
        Dim dtVencimento As Date
        Dim dblValor As Double
        Dim intDias As Integer
        Dim bln_dt As Boolean
        Dim sht_dv As Short

        Try

            Dim strInsert As String
            strInsert = ""
            ' Old rows are removed so that repeated runs in the same session do not accumulate.
            ' The tables themselves are only created on load.
            strInsert = "DELETE FROM" & " AUX_RESERVA"
            objExecAtualizaBancoDados.QUERY_NAME = strInsert
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            strInsert = ""

            strInsert = "DELETE FROM" & " AUX_RESERVA_TOT"
            objExecAtualizaBancoDados.QUERY_NAME = strInsert
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' DATEDIFF(base, datavenc) gives the days overdue, so a bill due 30 days before the
            ' base date yields 30. The WHERE clause keeps only bills due on or before the base
            ' date, so dias is never negative.
            strComando = "SELECT nf.codclas classe, nf.numnf, nf.mesano, nf.zona, nf.livro, " & _
                         " nf.conta,        u.nome nome, nf.datavenc, DATEDIFF('" & VB6.Format(DTPBase.Value, "yyyy-MM-dd") & "',nf.datavenc) dias," & _
                         " nf.valortot  " & _
                         " FROM nf nf, uc_faturamento u"

            strComandoCriterio = " WHERE nf.zona=u.zona" & _
                            "    AND nf.livro = u.livro" & _
                            "    AND nf.conta = u.conta" & _
                            "    AND (nf.datapag = '0000-00-00' OR nf.datapag >= '" & VB6.Format(DTPBase.Value, "yyyy-MM-dd") & "')" & _
                            "    AND NOT EXISTS(SELECT * FROM reserva " & _
                            "                   WHERE reserva.numnf = nf.numnf " & _
                            "                     AND reserva.mesano = nf.mesano " & _
                            "                     AND reserva.zona = nf.zona " & _
                            "                     AND reserva.livro = nf.livro " & _
                            "                     AND reserva.conta = nf.conta " & _
                            "                     AND reserva.datares <= '" & VB6.Format(DTPBase.Value, "yyyy-MM-dd") & "')" & _
                            "    AND to_days(nf.datavenc) <= to_days('" & VB6.Format(DTPBase.Value, "yyyy-MM-dd") & "') "

            ' Any state other than Unchecked, including Indeterminate, also admits status 'J'.
            If chkJudice.CheckState Then
                strComandoCriterio = strComandoCriterio & " AND trim(nf.flgst) in('R','J') "
            Else
                strComandoCriterio = strComandoCriterio & " AND trim(nf.flgst) in('R') "
            End If

            ' Sorting by the first character of the class code matches the key used in the Select
            ' Case below. Within each class, rows are ordered by due date, and AUX_RESERVA is
            ' filled in that order.
            strQuery = strComando & strComandoCriterio & " ORDER BY MID(classe,1,1) ASC, datavenc ASC"

            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' The progress bar is initialised with 0 and the row count, then advanced by 1 for
                ' each inserted row.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count)

                Dim linha As DataRow
                For Each linha In dt.Rows

                    ' Null columns are mapped to empty values. An empty class code falls through
                    ' to "Indefinido" below.
                    strClasse1 = IIf(IsDBNull(linha.Item("classe")), "", linha.Item("classe"))
                    strZona = IIf(IsDBNull(linha.Item("Zona")), "", linha.Item("Zona"))
                    strLivro = IIf(IsDBNull(linha.Item("Livro")), "", linha.Item("Livro"))
                    strConta = IIf(IsDBNull(linha.Item("Conta")), "", linha.Item("Conta"))
                    strNome = IIf(IsDBNull(linha.Item("nome")), "", linha.Item("nome"))
                    dtVencimento = IIf(IsDBNull(linha.Item("datavenc")), "", linha.Item("datavenc"))
                    dblValor = IIf(IsDBNull(linha.Item("ValorTot")), "", linha.Item("ValorTot"))
                    intDias = IIf(IsDBNull(linha.Item("dias")), "", linha.Item("dias"))

                    strIdent = strZona & "." & strLivro & "." & strConta

                    ' Classification uses the first digit, refined by a suffix or prefix for some
                    ' classes. For example, "902" gives "9" with the suffix "02", which maps to
                    ' "Resid. Bx.Renda". "6300" has the prefix "63", which maps to "P. Púb.
                    ' Federal".
                    strClasseCod = Strings.Left(strClasse1, 1)
                    Select Case strClasseCod

                        Case "9"    'Residencial
                            If Strings.Right(strClasse1, 2) = "02" Or Strings.Right(strClasse1, 2) = "04" Or Strings.Right(strClasse1, 2) = "05" Or Strings.Right(strClasse1, 2) = "06" Then
                                strClasse = "Resid. Bx.Renda"
                            Else
                                strClasse = "Residencial"
                            End If

                        Case "0"    'Industrial
                            strClasse = "Industrial"

                        Case "1"    'Industrial
                            strClasse = "Industrial"

                        Case "2"    'Industrial
                            strClasse = "Industrial"

                        Case "3"    'Industrial
                            strClasse = "Industrial"

                        Case "4"    'Comercial
                            strClasse = "Comercial"

                        Case "5"    'Rural
                            strClasse = "Rural"

                        Case "6"    'Poder Publico
                            If Strings.Left(strClasse1, 2) = "61" Then
                                strClasse = "P. Púb. Municipal"
                            ElseIf Strings.Left(strClasse1, 2) = "62" Then
                                strClasse = "P. Púb. Estadual"
                            ElseIf Strings.Left(strClasse1, 2) = "63" Then
                                strClasse = "P. Púb. Federal"
                            ElseIf Strings.Left(strClasse1, 2) = "64" Then
                                strClasse = "Iluminação Púb."
                            Else
                                strClasse = "Indefinido"
                            End If

                        Case "7"    'Servico Publico
                            strClasse = "Serviço Público"

                        Case "8"    'Consumo proprio
                            strClasse = "Consumo Próprio"

                        Case Else   'Indefinido
                            strClasse = "Indefinido"

                    End Select

                    ' strClasse is always one of the fixed labels above, so it is inserted
                    ' unescaped. Identification and name have backslashes doubled and quotes
                    ' doubled (a'b becomes a''b) to keep the string literals intact.
                    strInsert = "INSERT INTO AUX_RESERVA SET "
                    strInsert = strInsert & "CLASSE = '" & strClasse & "' ,"
                    strInsert = strInsert & "IDENTIFICACAO = '" & Replace(Replace(strIdent, "\", "\\"), "'", "''") & "',"
                    strInsert = strInsert & "NOME = '" & Replace(Replace(strNome, "\", "\\"), "'", "''") & "',"
                    strInsert = strInsert & "VENCIMENTO = '" & dtVencimento & "',"
                    strInsert = strInsert & "DIAS = '" & intDias & "',"
                    ' The Double is turned into text using the current culture. Dots are removed
                    ' and the comma becomes a dot, so the conversion expects a comma decimal
                    ' separator: 1234,5 becomes 1234.5.
                    strInsert = strInsert & "VALOR = " & Replace(Replace(dblValor, ".", ""), ",", ".") & ""

                    objExecAtualizaBancoDados.QUERY_NAME = strInsert
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1)
                    ' DoEvents lets the form repaint the progress bar during long loops. The user
                    ' cannot close the form meanwhile because cmdFechar is disabled.
                    Application.DoEvents()

                Next linha

                ' Groups by the stored label, not the raw code, so codes 0 to 3 combine into a
                ' single "Industrial" total.
                strInsert = "SELECT classe, SUM(valor) AS valor , COUNT(*) AS qtde FROM AUX_RESERVA group by classe"

                objAtualizaBancoDados.QUERY_NAME = strInsert
                dt = repositorioExecAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then

                    Dim linha1 As DataRow
                    For Each linha1 In dt.Rows

                        ' AUX_RESERVA_TOT columns are all VARCHAR, so quantity and value are
                        ' inserted as quoted text. The value uses the same comma-to-dot conversion
                        ' as above.
                        strInsert = "INSERT INTO AUX_RESERVA_TOT SET "
                        strInsert = strInsert & "CLASSE = '" & linha1("classe") & "' ,"
                        strInsert = strInsert & "QTDE = '" & linha1("qtde") & "',"
                        strInsert = strInsert & "VALOR = '" & Replace(Replace(linha1("valor"), ".", ""), ",", ".") & "'"
                        objExecAtualizaBancoDados.QUERY_NAME = strInsert
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    Next linha1

                End If

                sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa)

                ' lPrint reads the report data back from the scratch tables rather than from the
                ' DataTables built here.
                lPrint("rptRelReserva")
            Else
                ' Both scratch tables stay empty in this case, since they were cleared at the
                ' start.
                MsgBox("Não há consumidores para esta data base!", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Mensagem do Sistema")
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RelPDD", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only "rptRelReserva" is handled. Any other name does nothing except reset the cursor.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim empresa As New ENTIDADE.entidadeEmpresa
        Dim repositorioEmpresa As New BLL.Repositorio.repositorioEmpresa

        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim DS As System.Data.DataSet
        Dim query As String
        Dim dt As DataTable
        Dim dt2 As DataTable
        Dim dt3 As DataTable
        Dim dt4 As DataTable
        Dim Coluna As DataColumn

        Try
            rpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument


            If vNomeRPT = "rptRelReserva" Then

                dt3 = New DataTable
                dt3.Columns.Add("CLASSE", GetType(String))
                dt3.Columns.Add("ZONA", GetType(String))
                dt3.Columns.Add("LIVRO", GetType(String))
                dt3.Columns.Add("CONTA", GetType(String))
                dt3.Columns.Add("NOME", GetType(String))
                dt3.Columns.Add("VENCIMENTO", GetType(String))
                dt3.Columns.Add("DIAS", GetType(String))
                dt3.Columns.Add("TOLERANCIA", GetType(String))
                dt3.Columns.Add("VALOR", GetType(String))
                dt4 = New DataTable
                dt4.Columns.Add("CLASSE", GetType(String))
                dt4.Columns.Add("QTDE", GetType(String))
                dt4.Columns.Add("VLR", GetType(String))
                dt4.Columns.Add("teste", GetType(String))

                DS = New System.Data.DataSet

                ' Cria os registros
                query = ""
                ' AUX_RESERVA is read back in full, and this table becomes the report's detail
                ' source.
                query = "SELECT * FROM AUX_RESERVA"

                objAtualizaBancoDados.QUERY_NAME = query
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    Dim linha As DataRow
                    For Each linha In dt.Rows
                        dt3.Rows.Add(New Object() {linha("CLASSE"), linha("IDENTIFICACAO"), linha("NOME"), linha("VENCIMENTO"), _
                                                   linha("DIAS"), linha("TOLERANCIA"), linha("VALOR")})
                    Next
                End If

                query = ""
                query = "SELECT * FROM AUX_RESERVA_TOT"

                objAtualizaBancoDados.QUERY_NAME = query
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    Dim linha1 As DataRow
                    For Each linha1 In dt1.Rows
                        dt4.Rows.Add(New Object() {linha1("CLASSE"), linha1("QTDE"), linha1("VALOR"), linha1("VALOR")})
                    Next
                End If

                ' The report looks up its data by these table names, so REL_RESERVA must hold the
                ' detail rows and REL_RESERVA_TOTAL the class totals.
                DS.Tables.Add(dt)
                DS.Tables(0).TableName = "REL_RESERVA"
                DS.Tables.Add(dt1)
                DS.Tables(1).TableName = "REL_RESERVA_TOTAL"

                ' An empty detail table stops the run before the report is created. Exit Sub also
                ' skips the cursor reset below, which cmdOK_Click performs anyway.
                If DS.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                rpt = New rptRelReserva()
                rpt.SetDataSource(DS)

                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                ' DTPBase.Value is concatenated with its default date text.
                rpt.SetParameterValue("database", "Data Base: " & DTPBase.Value)

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório"
                ' ShowDialog blocks until the viewer closes, so the calling buttons stay disabled
                ' for that whole time.
                frmViewRelatorios.ShowDialog()

            End If

            Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops the scratch tables created on load, so nothing is left behind after the form closes
    ''' normally.
    ''' </summary>
    Private Sub FrmRelPDD_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_RESERVA"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_RESERVA_TOT"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRelPDD_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the window open while a run is in progress (the close button is then disabled).
    ''' </summary>
    Private Sub FrmRelPDD_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only closes started by the user are blocked. Closes from code or at application shutdown
        ' still proceed.
        If e.CloseReason = CloseReason.UserClosing AndAlso Not cmdFechar.Enabled Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Each table is dropped before being created, so creation succeeds even if a previous session
    ''' left the table behind.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()

        Dim strTable As String
        Try
            'EXCLUIR TABELA AUX_RESERVA
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & "AUX_RESERVA"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            'CRIAR TABELA AUX_RESERVA
            strTable = ""
            strTable = "create table " & "AUX_RESERVA" & "("
            strTable = strTable & "CLASSE VARCHAR(50),"
            strTable = strTable & "IDENTIFICACAO VARCHAR(20),"
            strTable = strTable & "NOME VARCHAR(100),"
            strTable = strTable & "VENCIMENTO VARCHAR(10),"
            strTable = strTable & "DIAS VARCHAR(10),"
            strTable = strTable & "TOLERANCIA VARCHAR(10),"
            ' VALOR is numeric here so that SUM in RelPDD adds amounts. TOLERANCIA is never set by
            ' RelPDD's inserts and stays null.
            strTable = strTable & "VALOR decimal(14,2))"
            objExecAtualizaBancoDados.QUERY_NAME = strTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & "AUX_RESERVA_TOT"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            'CRIAR TABELA AUX_RESERVA_TOT
            strTable = ""
            ' The totals table stores value and quantity as text, matching the quoted values
            ' RelPDD inserts.
            strTable = "create table " & "AUX_RESERVA_TOT" & "("
            strTable = strTable & "CLASSE VARCHAR(50),"
            strTable = strTable & "VALOR varchar(20),"
            strTable = strTable & "QTDE VARCHAR(20))"
            objExecAtualizaBancoDados.QUERY_NAME = strTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
