' Builds and previews a Crystal report of customers whose class code matches the chosen filter for
' the billing month in txtMesAno. The form uses the scratch table AUX_CONSUMIDORES_BAIXA_RENDA
' over its whole life. Load creates the table. Each Emitir click empties it, refills it from a
' join of uc_faturamento and nf, then copies it into an in-memory DataSet for the viewer.
' FormClosed drops the table. The company fields and LImagem are shared state: Emitir passes them
' to sDadosEmpresa, and lPrint later reads them as report parameters and as the logo bytes.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.VisualBasic.Compatibility

Friend Class FrmRelConsumBaixaRenda
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Query pair: Consultar through this entity and repository returns the SELECT results used by
    ''' RelNormal and lPrint.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Statement pair: used for the DDL, DELETE and INSERT statements run through Execute.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable

    ''' <summary>
    ''' Logo bytes. lPrint copies the same array into the IMAGEM column of every report row.
    ''' </summary>
    Dim LImagem As Byte()

    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

    Private Sub BtCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtCancel.Click
        Me.Close()
    End Sub

    Private Sub BtEmitir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtEmitir.Click
        ' Company data is gathered on every click, before RelNormal, so the report parameters set
        ' in lPrint reflect the current company record.
        Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, _
                           sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
        Call RelNormal(cOpcao.SelectedIndex)
    End Sub

    Private Sub FrmRelConsumBaixaRenda_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            cOpcao.SelectedIndex = 0
            cOrdem.SelectedIndex = 0
            ' The billing month defaults to the configured value. The user may edit it before
            ' emitting.
            txtMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")

            'verifica se a tabela auxiliar existe, se não cria
            Call sCriaTabelaAuxiliar()

        Catch eventExceptioneventException As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRelConsumBaixaRenda_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try
    End Sub

    Private Sub FrmRelConsumBaixaRenda_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            Dim Sql As String = ""

            ' Removes the scratch table so each opening of the form starts from a fresh CREATE in
            ' Load.
            Sql = Sql & "DROP TABLE IF EXISTS AUX_CONSUMIDORES_BAIXA_RENDA"
            objExecAtualizaBancoDados.QUERY_NAME = Sql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch eventExceptioneventException As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelSampNovo_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try
    End Sub

    ''' <summary>
    ''' Filtro is cOpcao's index. Index 0 keeps every class code whose first character is 9 except
    ''' codes ending in 01, so '9104' passes and '9101' does not. Indexes 1 to 4 each select a
    ''' single code.
    ''' </summary>
    Private Sub RelNormal(ByRef Filtro As Short)
        Try

            Dim Sql As String = ""
            Dim uf, uaa As String

            'limpa os dados da tabela auxiliar
            Sql = ""
            ' Clears rows left by an earlier click, so the report shows only this run's results.
            Sql = "delete from AUX_CONSUMIDORES_BAIXA_RENDA"
            objExecAtualizaBancoDados.QUERY_NAME = Sql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            '*************consumidores contratos normais ************
            Sql = "SELECT u.zona, u.livro, u.conta, n.codclas, u.end, u.cons_id, "
            Sql = Sql & "u.rota, "
            Sql = Sql & "u.nome   FROM uc_faturamento u, nf n "
            If Filtro = 0 Then
                Sql = Sql & " WHERE (LEFT(n.codclas,1) = 9 AND RIGHT(n.codclas,2) <> '01') "
            ElseIf Filtro = 1 Then
                Sql = Sql & " WHERE n.codclas = '9104' "
            ElseIf Filtro = 2 Then
                Sql = Sql & " WHERE n.codclas = '9106' "
            ElseIf Filtro = 3 Then
                Sql = Sql & " WHERE n.codclas = '9102' "
            ElseIf Filtro = 4 Then
                Sql = Sql & " WHERE n.codclas = '9105' "
            End If
            ' These conditions join each uc_faturamento row to its nf row by zona, livro and
            ' conta. The month condition limits the results to the chosen billing month.
            Sql = Sql & " AND u.zona = n.zona "
            Sql = Sql & " AND u.livro = n.livro "
            Sql = Sql & " AND u.conta = n.conta "
            ' The month text goes inside a double-quoted literal. Backslashes are doubled first
            ' and double quotes are then escaped, so a quote in the text stays inside the literal.
            Sql = Sql & " AND n.mesano = """ & Replace(Replace(txtMesAno.Text, "\", "\\"), """", "\""") & """ "


            ' cOrdem index 0 sorts by zona, livro and conta, index 1 by name, and any other index
            ' by the two four-character halves of rota.
            If cOrdem.SelectedIndex = 0 Then
                Sql = Sql & " ORDER BY u.zona ASC, u.livro ASC, u.conta ASC"
            ElseIf cOrdem.SelectedIndex = 1 Then
                Sql = Sql & " ORDER BY u.nome ASC"
            Else
                Sql = Sql & " ORDER BY LEFT(u.rota,4) ASC, RIGHT(u.rota,4) ASC"
            End If


            objAtualizaBancoDados.QUERY_NAME = Sql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                For Each matRow As DataRow In dt.Rows
                    ' Zero-padded display key. For example, zona 5, livro 3 and conta 1234 give
                    ' "005.03.001234". Rota 1234 becomes "00001234".
                    uf = VB6.Format(matRow.Item("Zona"), "000") & "." & VB6.Format(matRow.Item("Livro"), "00") & "." & VB6.Format(matRow.Item("Conta"), "000000")
                    uaa = VB6.Format(matRow.Item("Rota"), "00000000")
                    Dim UcLivro As Object = matRow.Item("nome")
                    ' Null name, address or class values become empty strings, so the INSERT never
                    ' receives a DBNull.
                    Dim sNome As String = IIf(IsDBNull(UcLivro), "", UcLivro)
                    Dim UcEnde As Object = matRow.Item("end")
                    Dim sEnderec As String = IIf(IsDBNull(UcEnde), "", UcEnde)
                    Dim CodClas As Object = matRow.Item("codclas")
                    Dim sCodClas As String = IIf(IsDBNull(CodClas), "", CodClas)

                    Sql = "insert into AUX_CONSUMIDORES_BAIXA_RENDA("
                    Sql = Sql & "IDENTIFICACAO,"
                    Sql = Sql & "ROTA,"
                    Sql = Sql & "NOME,"
                    Sql = Sql & "ENDERECO,"
                    Sql = Sql & "CLASSE ) VALUES ("

                    Sql = Sql & "'" & uf & "',"
                    Sql = Sql & "'" & uaa & "',"
                    ' Text fields go through SetStringMySql before being placed inside single
                    ' quotes. The two padded keys are inserted as they are.
                    Sql = Sql & "'" & SetStringMySql(sNome, False) & "',"
                    Sql = Sql & "'" & SetStringMySql(sEnderec, False) & "',"
                    Sql = Sql & "'" & SetStringMySql(sCodClas, False) & "')"

                    objExecAtualizaBancoDados.QUERY_NAME = Sql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                Next
                ' Runs only when at least one row was inserted. lPrint then reads the rows back
                ' from the scratch table.
                Call lPrint("rptConsumidorBaixaRenda")
            Else
                MsgBox("Nenhum registro foi encontrado!", MsgBoxStyle.Information, "Aviso!")
            End If

        Catch eventExceptioneventException As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RelNormal", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Only "rptConsumidorBaixaRenda" is handled. For any other name the ReportDocument is created
    ''' and nothing is shown.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Try
            Dim rpt As New ReportDocument

            Dim Sql As String

            If vNomeRPT = "rptConsumidorBaixaRenda" Then
                Dim dTable As New DataTable
                Dim ds As DataSet
                Dim dRow As DataRow
                Dim dtAux As DataTable

                ' Column order here must match the positional values passed to Rows.Add below.
                dTable.Columns.Add("IDENTIFICACAO", GetType(String))
                dTable.Columns.Add("ROTA", GetType(String))
                dTable.Columns.Add("NOME", GetType(String))
                dTable.Columns.Add("ENDERECO", GetType(String))
                dTable.Columns.Add("CLASSE", GetType(String))
                dTable.Columns.Add("IMAGEM", GetType(Byte()))

                ds = New DataSet

                Sql = ""
                Sql = "SELECT * FROM AUX_CONSUMIDORES_BAIXA_RENDA "

                objAtualizaBancoDados.QUERY_NAME = Sql
                dtAux = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                'Cria a tabela temporária com os Dados do cliente --------------
                If dtAux.Rows.Count > 0 Then
                    For Each dRow In dtAux.Rows
                        dTable.Rows.Add(dRow("IDENTIFICACAO"), dRow("ROTA"), dRow("NOME"), dRow("ENDERECO"), dRow("CLASSE"), LImagem)
                    Next
                End If

                ds.Tables.Add(dTable)

                ' Name given to the DataSet table that the report is bound to through
                ' SetDataSource.
                ds.Tables(0).TableName = "REL_CONSUMIDORES_BAIXA_RENDA"
                ' Guards against the scratch table being empty at print time, even though
                ' RelNormal already checked its own query.
                If ds.Tables(0).Rows.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                rpt = New rptConsumidorBaixaRenda
                rpt.SetDataSource(ds)
                ' Parameter names must match those defined in the report. The values come from the
                ' company fields passed to sDadosEmpresa on this click.
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Consumidores Baixa Renda"
                ' Shown modally, so the Emitir click does not return until the viewer is closed.
                frmViewRelatorios.ShowDialog()


            End If

        Catch eventExceptioneventException As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try
    End Sub

    Private Sub sCriaTabelaAuxiliar()
        Try
            Dim sql As String = ""

            ' IF NOT EXISTS lets Load run again without an error if a table with this name is
            ' already present. The varchar sizes limit the padded keys, names, addresses and
            ' classes that RelNormal inserts.
            sql = "create table if not exists AUX_CONSUMIDORES_BAIXA_RENDA("
            sql = sql & "IDENTIFICACAO varchar(15) , "
            sql = sql & "ROTA varchar(15), "
            sql = sql & "NOME varchar(50), "
            sql = sql & "ENDERECO varchar(50), "
            sql = sql & "CLASSE varchar(15))"
            objExecAtualizaBancoDados.QUERY_NAME = sql
            repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch eventExceptioneventException As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

End Class
