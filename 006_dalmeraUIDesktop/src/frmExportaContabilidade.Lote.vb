' Exports billing or purchase entries to a separate accounting database whose schema name comes
' from the "integracao.bd.contab" setting. VerificaLote runs before any entry is written: it calls
' VerificaPeriodo for each year-month, then makes sure a batch (lote) exists and is not finished.
' SetDetalhe writes the journal detail lines for a header id it is given, and reports each grid
' line's outcome through sConcluiSituacao. MarcaDoctoComoExportado stamps the source document
' afterwards. All of these methods share the dtinterno table and the query objects, so each one
' overwrites what the previous query left there.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class frmExportaContabilidade
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Finds the account by its printed number within the current company, then inserts one
    ''' diario_det row under pIdHeader for each matching account row. The amount is always stored as
    ''' a positive number, and pDebCred carries the debit or credit side.
    ''' </summary>
    Private Sub SetDetalhe(pIdHeader As Long, pNrConta As String, pDescHp As String, pValor As Double, pDebCred As String, iLinha As Integer)

        Dim strSQL As String = ""
        Dim exportouDetalhe As Boolean
        Dim vCta As String

        Try
            ' Busca o ID da Conta na contabilidade
            strSQL = "SELECT `id`, `descricao` "
            strSQL += "FROM `ctb`.`plano_contas` "
            ' Backslashes and single quotes are doubled so the text stays inside its SQL literal.
            ' For example, the account number 1'2 becomes 1''2.
            strSQL += "WHERE `conta_impressao` = '" & Replace(Replace(pNrConta, "\", "\\"), "'", "''") & "' "
            strSQL += "AND `id_empresa` = " & CInt(gintEmpresa_Codigo) & " "
            objAtualizaBancoDados.QUERY_NAME = strSQL
            dtinterno = repositorioExecAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            exportouDetalhe = False

            ' When no account matches, nothing is inserted and the line is marked "Conta Não
            ' Encontrada".
            If dtinterno.Rows.Count > 0 Then

                ' Verifica se o valor eh negativo. Apenas nas notas de compra que tem valor negativo de retencao
                If pValor < 0 Then
                    ' The side is carried by pDebCred, not by the sign, so a retention of -35.5 is
                    ' stored as 35.5.
                    pValor = pValor * (-1)
                End If

                ' Insere a nota
                For Each row As DataRow In dtinterno.Rows
                    strSQL = "INSERT INTO `" & GetConfig("integracao.bd.contab", Nothing, Nothing, "") & "`.`diario_det` SET "
                    strSQL = strSQL & "`id_diario` = " & pIdHeader & ", "
                    strSQL = strSQL & "`id_conta` = " & row("id") & ", "
                    strSQL = strSQL & "`descricao_conta` = '" & Replace(Replace(row("descricao").ToString(), "\", "\\"), "'", "''") & "', "
                    strSQL = strSQL & "`conta_formatada` = '0', "
                    ' The rounded value may be formatted with a comma as the decimal separator, as
                    ' in "35,5". Swapping the comma for a dot gives "35.5", which SQL reads as a
                    ' number.
                    strSQL = strSQL & "`valor` = " & Replace(Arredondar(pValor, 2), ",", ".") & ", "
                    strSQL = strSQL & "`id_historico_padrao` = 0, "
                    strSQL = strSQL & "`descricao_historico_padrao` = 'EXPORTAÇÃO DO FATF', "
                    strSQL = strSQL & "`deb_cred` = '" & Replace(Replace(pDebCred, "\", "\\"), "'", "''") & "' "
                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    ' The flag turns True on the first successful insert. If a later insert
                    ' throws, the catch block still reports the line as "Exportado".
                    exportouDetalhe = True
                Next
            End If

            dtinterno = Nothing

            sConcluiSituacao(iLinha, IIf(exportouDetalhe, "Exportado", "Conta Não Encontrada"))

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetDetalhe" & Me.lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            sConcluiSituacao(iLinha, IIf(exportouDetalhe, "Exportado", "Erro ao Exportar"))
        End Try

    End Sub

    ''' <summary>
    ''' Takes year-month values such as 202403. It gathers every month whose period is closed or
    ''' whose batch has status 'F', lists them in a single message, and returns False. pLancto
    ''' changes only the wording, choosing between export and reversal. On an exception the method
    ''' returns its default value, False.
    ''' </summary>
    Private Function VerificaLote(pAnoMes() As Integer,
                                  pLancto As Boolean) As Boolean

        ' Sub que verifica se existe o lote no mês

        Dim strSQL As String = ""
        Dim msgErro As String = ""

        Try
            ' The batch is looked up and created under the same id_string, read once for all months.
            Dim strIdLote As String = IIf(GetConfig("modo.Sistema", Nothing, Nothing, "") = "COMPRAS", "COMPRAS", "FATF")

            ' Varre os meses para os quais o processo gera lotes
            For x As Integer = 0 To UBound(pAnoMes)

                ' Verifica se o período pode lançar retroativamente
                If VerificaPeriodo(pAnoMes(x)) Then

                    ' Verifica se tem o lote
                    strSQL = "SELECT * "
                    strSQL &= "FROM `" & GetConfig("integracao.bd.contab", Nothing, Nothing, "") & "`.`lote` "
                    strSQL &= "WHERE `anomes` = " & pAnoMes(x) & " "
                    strSQL &= "AND `id_string` = '" & strIdLote & "' "
                    strSQL &= "AND `tipo` = 'P' "
                    objAtualizaBancoDados.QUERY_NAME = strSQL
                    dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    If dtinterno.Rows.Count > 0 Then
                        ' Caso o lote já tenha sido encerrado
                        For Each row As DataRow In dtinterno.Rows
                            ' Batches with any status other than 'F' are accepted, including 'A',
                            ' which is the status given to newly created batches.
                            If row("status") = "F" Then
                                msgErro &= " - " & pAnoMes(x) & vbCrLf
                            End If
                        Next
                    Else
                        ' Cria o lote
                        strSQL = "INSERT INTO `" & GetConfig("integracao.bd.contab", Nothing, Nothing, "") & "`.`lote` SET "
                        strSQL &= "id_string = '" & strIdLote & "', "
                        ' The description shows the month first: 202403 gives "03/2024".
                        strSQL &= "descricao = 'INTEGRAÇÃO FATURAMENTO " & Microsoft.VisualBasic.Right(pAnoMes(x), 2) & "/" & Microsoft.VisualBasic.Left(pAnoMes(x), 4) & "', "
                        strSQL &= "anomes = " & pAnoMes(x) & ", "
                        strSQL &= "status = 'A', "
                        strSQL &= "tipo = 'P', "
                        strSQL &= "ativo = 1, "
                        strSQL &= "id_usuario = " & vUsuario.ID & ", "
                        strSQL &= "data_hora_usuario = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "
                        objExecAtualizaBancoDados.QUERY_NAME = strSQL
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        VerificaLote = True
                        Exit Function
                    End If

                    dtinterno = Nothing
                Else
                    ' Months rejected by VerificaPeriodo go into the same list, so they are also
                    ' reported as finalized.
                    msgErro &= " - " & pAnoMes(x) & vbCrLf
                End If
            Next

            ' Apresenta os erros
            If msgErro <> "" Then
                MsgBox("Um ou mais períodos que você está tentando " & IIf(pLancto, "exportar", "estornar") & " já foram finalizados!" & vbCrLf & vbCrLf &
                       "Períodos finalizados:" & vbCrLf &
                       msgErro,
                       vbCritical + vbOKOnly)
                VerificaLote = False
                Exit Function
            End If

            ' Tudo OK
            VerificaLote = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaLote" & Me.lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Sets the names of the temporary tables. The items table becomes "temp_estatis_itens".
    ''' </summary>
    Private Sub frmExportaContabilidade_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Monta o objeto
        istrTabTemp = "temp_estatis"
        istrTabTempItens = istrTabTemp & "_itens"

    End Sub

    ''' <summary>
    ''' Compares the requested year-month with the "ano_mes" setting of the accounting system. If
    ''' the open period is 202403, then 202402 shows a warning and returns False, while 202403 or
    ''' any later value returns True. If the setting is missing, the method returns False without
    ''' any message.
    ''' </summary>
    Private Function VerificaPeriodo(anoMes As Integer) As Boolean

        Dim strSQL As String = ""

        Try

            ' Verifica qual é o anomes do sistema de contabilidade
            strSQL = "SELECT `valor` "
            strSQL &= "FROM `" & GetConfig("integracao.bd.contab", Nothing, Nothing, "") & "`.`configuracoes` "
            strSQL &= "WHERE `nome` = 'ano_mes' "
            objAtualizaBancoDados.QUERY_NAME = strSQL
            dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dtinterno.Rows.Count > 0 Then
                ' Trata o anomes com o do sistema de contabilidade
                For Each row As DataRow In dtinterno.Rows

                    ' Caso não
                    If anoMes < row("valor") Then
                        MsgBox("O período de importação é inferior ao em aberto." & vbCrLf & vbCrLf & _
                               "Verique o período em aberto na contabilidade. Atual: " & row("valor"), MsgBoxStyle.Exclamation, "Atenção")
                        Return False
                    Else
                        Return True
                    End If

                Next
            Else
                Return False
            End If

            dtinterno = Nothing

            Return True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaPeriodo" & Me.lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Stamps the export date on the source document.
    ''' </summary>
    Private Sub MarcaDoctoComoExportado(id_docto As Double, tipo As String)

        ' Marca a nota como exportada para a contabilidade

        Dim strSQL As String = ""

        Try

            strSQL = "update "
            ' The type code picks the table: N goes to NF, E to entrada, TS to transf_sucata and
            ' TA to transf_almox. Any other code leaves the method without running SQL.
            If tipo = "N" Then
                strSQL = strSQL & "NF"
            ElseIf tipo = "E" Then
                strSQL = strSQL & "entrada"
            ElseIf tipo = "TS" Then
                strSQL = strSQL & "transf_sucata"
            ElseIf tipo = "TA" Then
                strSQL = strSQL & "transf_almox"
            Else
                Exit Sub
            End If

            ' Only the date is stored, with no time, in yyyy-MM-dd form.
            strSQL = strSQL & " set data_exportacao='" & Format(Date.Now, "yyyy-MM-dd") & "'"
            ' The id is a Double, but a whole number such as 1520 is concatenated as "1520".
            strSQL = strSQL & " where id=" & id_docto
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MarcaDoctoComoExportado" & Me.lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds temp_contabilidade from scratch, so each run starts with an empty table. Each row
    ''' holds an invoice number, a code, a decimal amount, the debit and credit accounts and a
    ''' class.
    ''' </summary>
    Private Sub sCriaTabelaTemp()

        Dim x As String

        Try

            ' The drop must come first, because CREATE TABLE fails when the table already exists.
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists temp_contabilidade"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            x = ""
            x = x & "CREATE TABLE temp_contabilidade (" & vbCrLf
            x = x & "id Int(11) Not NULL AUTO_INCREMENT, " & vbCrLf
            x = x & "numnf VARCHAR(10) Default NULL," & vbCrLf
            x = x & "codigo VARCHAR(20) Default NULL," & vbCrLf
            ' Decimal(10, 2) holds at most eight digits before the decimal point, such as
            ' 99999999.99.
            x = x & "valor Decimal(10, 2) Default 0," & vbCrLf
            x = x & "contadeb VARCHAR(30) Default NULL," & vbCrLf
            x = x & "contacred VARCHAR(30) Default NULL," & vbCrLf
            x = x & "classe VARCHAR(20) Default NULL, " & vbCrLf
            x = x & "PRIMARY KEY(id)" & vbCrLf
            x = x & ")" & vbCrLf
            objExecAtualizaBancoDados.QUERY_NAME = x
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaTemp" & Me.lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
