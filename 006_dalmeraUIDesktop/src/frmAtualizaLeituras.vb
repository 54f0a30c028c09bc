' Lists reading rows from the leituras_unidb_lc table in the mfgDados grid, lets the user mark
' which targets each reading should update, and writes the marked readings back to the database.
' MontaGrade resets the grid to 4 title rows and 22 columns. cmdLocalizar_Click reloads the grid
' and fills one row per record, keeping the keys in zero-width columns 17 to 21. Double-clicking
' columns 9 to 12 toggles the "X" marks. cmdSalvar_Click reads the marks and keys back from the
' grid and issues UPDATEs inside a single START TRANSACTION/COMMIT pair. SetaParametros disables
' the calling form, and FormClosed re-enables it.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Friend Class frmAtualizaLeituras
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Form that opened this one, stored by SetaParametros. It stays Nothing if that method was
    ''' never called, and then closing re-enables nothing.
    ''' </summary>
    Private ifrmQuemChama As System.Windows.Forms.Form
    ''' <summary>
    ''' Set to False when MontaGrade starts and to True only after the grid layout completes without
    ''' an exception.
    ''' </summary>
    Private iblnMontaGrade As Boolean

    ''' <summary>
    ''' Result of the search query. It is replaced on every search and iterated to fill the grid.
    ''' </summary>
    Private dt As DataTable
    Private dt1 As DataTable
    Private dt2 As DataTable
    Private dt3 As DataTable

    ''' <summary>
    ''' Entity/repository pair used only for the search SELECT. Its QUERY_NAME is overwritten before
    ''' each Consultar call.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Separate entity/repository pair used by the save routine. The same object carries START
    ''' TRANSACTION, each UPDATE, then COMMIT or ROLLBACK, so all statements share its repository.
    ''' </summary>
    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub
	
	''' <summary>
	''' Rebuilds the grid and appends one row per record returned from leituras_unidb_lc. Columns 0
	''' to 16 are for display, and columns 17 to 21 hold the id, unid_id, cons_id, grupo and
	''' atualizado values that cmdSalvar_Click reads back.
	''' </summary>
	Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
		
		Dim indice As Short
		Dim Col As Short
		
		Dim Id As Double
		Dim unid_id As Integer
		Dim cons_id As Integer
		Dim grupo As String
		Dim zona As String
		Dim livro As String
		Dim conta As String
		Dim situacao As String
		Dim caderno_leit_atual As String
		Dim caderno_leit_anterior As String
		Dim ultleit As Double
		Dim ultleit_desligamento As Double
		Dim leitura_lc As Double
		Dim ultimaleit_lc As Double
		Dim residuo As Double
		Dim sequencia_os As Double
		Dim protocolo As Double
		Dim protocolo_sub As Integer
		Dim id_class_comercial As String
		Dim descr_class_comercial As String
		Dim movimento As Date
		Dim atualizacao As Date
		Dim atualizado As Boolean
		Dim usa_desligamento As Boolean
		Dim atualiza_uc As Boolean
		Dim atualiza_caderno_lat As Boolean
		Dim atualiza_caderno_lan As Boolean
		
		' Clears any previous results and resets the grid to 5 rows, so a second search never
		' appends to the first.
		MontaGrade()
		
		' Painting is suspended while rows are added, and it is turned back on after the fill.
		Me.mfgDados.Redraw = False
		
		Try
			
            Dim strSql As String = "SELECT * "
            strSql += "  FROM `leituras_unidb_lc` "

            ' The query filters only on the atualizado flag picked by the option buttons. If
            ' neither button is checked, no WHERE clause is added and every row is returned.
            If Me.opbNaoAtualizados.Checked = True Then
                strSql += " WHERE atualizado = 0 "
            ElseIf Me.opbAtualizados.Checked = True Then
                strSql += " WHERE atualizado = 1 "
            End If

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' MontaGrade leaves 5 rows, so one is removed to start appending right after the 4
                ' fixed title rows. The first record then lands at row index 4.
                Me.mfgDados.Rows -= 1

                ' Starts the progress display with a total of dt.Rows.Count. The call at the end
                ' of each loop pass then advances it by one.
                Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dt.Rows.Count, "")

                For Each LinhaDataRow As DataRow In dt.Rows

                    ' Each DBNull column is replaced by a neutral default: 0 for numbers, "" for
                    ' text, "L" for situacao, and a 1900 timestamp for dates. Option Strict Off
                    ' lets the Object results convert implicitly to the typed locals.
                    Id = IIf(IsDBNull(LinhaDataRow.Item("id")), 0, LinhaDataRow.Item("id"))
                    unid_id = IIf(IsDBNull(LinhaDataRow.Item("unid_id")), 0, LinhaDataRow.Item("unid_id"))
                    cons_id = IIf(IsDBNull(LinhaDataRow.Item("cons_id")), 0, LinhaDataRow.Item("cons_id"))
                    grupo = IIf(IsDBNull(LinhaDataRow.Item("grupo")), "", LinhaDataRow.Item("grupo"))
                    zona = IIf(IsDBNull(LinhaDataRow.Item("zona")), "", LinhaDataRow.Item("zona"))
                    livro = IIf(IsDBNull(LinhaDataRow.Item("livro")), "", LinhaDataRow.Item("livro"))
                    conta = IIf(IsDBNull(LinhaDataRow.Item("conta")), "", LinhaDataRow.Item("conta"))
                    situacao = IIf(IsDBNull(LinhaDataRow.Item("situacao")), "L", LinhaDataRow.Item("situacao"))
                    caderno_leit_atual = IIf(IsDBNull(LinhaDataRow.Item("caderno_leit_atual")), "", LinhaDataRow.Item("caderno_leit_atual"))
                    caderno_leit_anterior = IIf(IsDBNull(LinhaDataRow.Item("caderno_leit_anterior")), "", LinhaDataRow.Item("caderno_leit_anterior"))
                    ultleit = IIf(IsDBNull(LinhaDataRow.Item("ultleit")), 0, LinhaDataRow.Item("ultleit"))
                    ultleit_desligamento = IIf(IsDBNull(LinhaDataRow.Item("ultleit_desligamento")), 0, LinhaDataRow.Item("ultleit_desligamento"))
                    leitura_lc = IIf(IsDBNull(LinhaDataRow.Item("leitura_lc")), 0, LinhaDataRow.Item("leitura_lc"))
                    ultimaleit_lc = IIf(IsDBNull(LinhaDataRow.Item("ultimaleit_lc")), 0, LinhaDataRow.Item("ultimaleit_lc"))
                    residuo = IIf(IsDBNull(LinhaDataRow.Item("residuo")), 0, LinhaDataRow.Item("residuo"))
                    sequencia_os = IIf(IsDBNull(LinhaDataRow.Item("sequencia_os")), 0, LinhaDataRow.Item("sequencia_os"))
                    protocolo = IIf(IsDBNull(LinhaDataRow.Item("protocolo")), 0, LinhaDataRow.Item("protocolo"))
                    protocolo_sub = IIf(IsDBNull(LinhaDataRow.Item("protocolo_sub")), 0, LinhaDataRow.Item("protocolo_sub"))
                    id_class_comercial = IIf(IsDBNull(LinhaDataRow.Item("id_class_comercial")), "", LinhaDataRow.Item("id_class_comercial"))
                    descr_class_comercial = IIf(IsDBNull(LinhaDataRow.Item("descr_class_comercial")), "", LinhaDataRow.Item("descr_class_comercial"))
                    movimento = IIf(IsDBNull(LinhaDataRow.Item("movimento")), "1900-01-01 00:00:00", LinhaDataRow.Item("movimento"))
                    atualizacao = IIf(IsDBNull(LinhaDataRow.Item("atualizacao")), "1900-01-01 00:00:00", LinhaDataRow.Item("atualizacao"))
                    atualizado = IIf(IsDBNull(LinhaDataRow.Item("atualizado")), 0, LinhaDataRow.Item("atualizado"))
                    usa_desligamento = IIf(IsDBNull(LinhaDataRow.Item("usa_desligamento")), 0, LinhaDataRow.Item("usa_desligamento"))
                    atualiza_uc = IIf(IsDBNull(LinhaDataRow.Item("atualiza_uc")), 0, LinhaDataRow.Item("atualiza_uc"))
                    atualiza_caderno_lat = IIf(IsDBNull(LinhaDataRow.Item("atualiza_caderno_lat")), 0, LinhaDataRow.Item("atualiza_caderno_lat"))
                    atualiza_caderno_lan = IIf(IsDBNull(LinhaDataRow.Item("atualiza_caderno_lan")), 0, LinhaDataRow.Item("atualiza_caderno_lan"))

                    ' Expands the one-letter status code for display. A code other than L, D, I, C
                    ' or N is shown exactly as stored, and a null situacao displays as LIGADO
                    ' through its "L" default.
                    Select Case situacao
                        Case "L" : situacao = "LIGADO"
                        Case "D" : situacao = "DESLIGADO"
                        Case "I" : situacao = "DESATIVADO"
                        Case "C" : situacao = "SUSPENDIDO"
                        Case "N" : situacao = "N.LIG."
                    End Select

                    With Me.mfgDados
                        .Rows += 1
                        ' The identifier joins zona, livro and conta with dots. For example, "01",
                        ' "003" and "45" give "01.003.45".
                        .set_TextMatrix(.Rows - 1, 0, zona & "." & livro & "." & conta)
                        .set_TextMatrix(.Rows - 1, 1, situacao)
                        .set_TextMatrix(.Rows - 1, 2, caderno_leit_atual)
                        .set_TextMatrix(.Rows - 1, 3, caderno_leit_anterior)
                        .set_TextMatrix(.Rows - 1, 4, ultleit)
                        .set_TextMatrix(.Rows - 1, 5, ultleit_desligamento)
                        .set_TextMatrix(.Rows - 1, 6, leitura_lc)
                        .set_TextMatrix(.Rows - 1, 7, ultimaleit_lc)
                        .set_TextMatrix(.Rows - 1, 8, residuo)
                        ' Columns 9 to 12 show the stored update flags as "X" marks. These are the
                        ' same cells that mfgDados_DblClick toggles and cmdSalvar_Click reads.
                        .set_TextMatrix(.Rows - 1, 9, IIf(usa_desligamento = True, "X", ""))
                        .set_TextMatrix(.Rows - 1, 10, IIf(atualiza_uc = True, "X", ""))
                        .set_TextMatrix(.Rows - 1, 11, IIf(atualiza_caderno_lat = True, "X", ""))
                        .set_TextMatrix(.Rows - 1, 12, IIf(atualiza_caderno_lan = True, "X", ""))
                        ' Shown as protocolo-protocolo_sub/sequencia_os. For example, 123, 2 and 5
                        ' give "123-2/5".
                        .set_TextMatrix(.Rows - 1, 13, protocolo & "-" & protocolo_sub & "/" & sequencia_os)
                        .set_TextMatrix(.Rows - 1, 14, id_class_comercial & " - " & descr_class_comercial)
                        .set_TextMatrix(.Rows - 1, 15, VB6.Format(movimento, "dd/MM/yyyy hh:mm:ss"))
                        .set_TextMatrix(.Rows - 1, 16, VB6.Format(atualizacao, "dd/MM/yyyy hh:mm:ss"))
                        ' Hidden key columns (width 0). Column 17 is the leituras_unidb_lc id, and
                        ' columns 18 and 19 are the WHERE keys for the uc_faturamento and
                        ' leitmensal UPDATEs.
                        .set_TextMatrix(.Rows - 1, 17, Id)
                        .set_TextMatrix(.Rows - 1, 18, unid_id)
                        .set_TextMatrix(.Rows - 1, 19, cons_id)
                        .set_TextMatrix(.Rows - 1, 20, grupo)
                        ' The atualizado flag is kept as "1" or "0" text so the save routine can
                        ' compare it as a string.
                        .set_TextMatrix(.Rows - 1, 21, IIf(atualizado = True, "1", "0"))
                    End With

                    ' Advances the progress display by one record.
                    Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")

                Next

                ' Applies cell merge and centred alignment to every data row from index 4 for
                ' columns 9 to 21. The columns with repeated or blank values are the ones that
                ' merge.
                With Me.mfgDados
                    ' Formata merge das linhas de dados
                    For indice = 4 To .Rows - 1
                        For Col = 9 To 21
                            .Col = Col
                            .Row = indice
                            .MergeCells = 2 'flexMergeFree
                            .CellAlignment = 4
                        Next
                    Next
                End With

            Else

                ' With no records, the grid keeps the 4 title rows plus the single empty row from
                ' MontaGrade. That empty row has no id in column 17, so saving skips it.
                MsgBox("Não foi encontrado nenhum registro, tente outros filtros!", _
                       MsgBoxStyle.Exclamation, _
                       "Mensagem do Sistema")

            End If

            Me.mfgDados.Redraw = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Walks every data row of the grid and, for each marked target, writes the Link Center reading
    ''' from column 6 to uc_faturamento and/or leitmensal. It then flags the source
    ''' leituras_unidb_lc row as updated. All statements run between START TRANSACTION and COMMIT on
    ''' the same repository object.
    ''' </summary>
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        Dim indice As Integer

        ' Becomes True when at least one target UPDATE was sent for the current row. Only then is
        ' the source row marked as updated.
        Dim LigaItem As Boolean = False

        Dim id_uc_fat As Double
        Dim cons_id As Integer
        Dim unid_id As Integer
        Dim leitura As Double
        Dim Ligado As Double
        Dim residuo As Double
        Dim AtualizaConsumo As Boolean
        Dim AtualizaCLAtual As Boolean
        Dim AtualizaCLAnterior As Boolean
        Dim AtualizaLeituraMensal As Boolean
        Dim Atualizado As Boolean
        Dim strSql As String

        Try

            With objExecAtualizaBancoDados
                .QUERY_NAME = "START TRANSACTION"
            End With
            ' Opens the transaction before any UPDATE, so a failure part-way can be rolled back in
            ' the Catch block.
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            With Me.mfgDados
                ' Starts at index 4 because rows 0 to 3 are the fixed titles built by MontaGrade.
                For indice = 4 To .Rows - 1

                    ' Reset for every row, so a row without marks is never flagged as updated
                    ' because of an earlier row.
                    LigaItem = False

                    ' Rows without an id in hidden column 17 are skipped, such as the empty row
                    ' left when a search returns nothing.
                    If .get_TextMatrix(indice, 17) <> "" Then

                        ' The grid text is converted implicitly to the numeric types. A
                        ' non-numeric cell raises an exception, which reaches the Catch block.
                        id_uc_fat = .get_TextMatrix(indice, 17)
                        unid_id = .get_TextMatrix(indice, 18)
                        cons_id = .get_TextMatrix(indice, 19)

                        leitura = .get_TextMatrix(indice, 6)
                        Ligado = .get_TextMatrix(indice, 7)
                        residuo = .get_TextMatrix(indice, 8)

                        ' Each "X" becomes a Boolean flag. Column 9 maps to AtualizaConsumo, 10 to
                        ' AtualizaCLAtual, 11 to AtualizaCLAnterior, and 12 to
                        ' AtualizaLeituraMensal.
                        AtualizaConsumo = IIf(.get_TextMatrix(indice, 9) = "X", True, False)
                        AtualizaCLAtual = IIf(.get_TextMatrix(indice, 10) = "X", True, False)
                        AtualizaCLAnterior = IIf(.get_TextMatrix(indice, 11) = "X", True, False)
                        AtualizaLeituraMensal = IIf(.get_TextMatrix(indice, 12) = "X", True, False)
                        Atualizado = IIf(.get_TextMatrix(indice, 21) = "1", True, False)

                        ' Columns 9 and 10 both target uc_faturamento, and one UPDATE writes one
                        ' of the two reading columns.
                        If AtualizaConsumo = True Or AtualizaCLAtual = True Then

                            ' Atualiza as leituras da UC na tabela uc_faturamento
                            strSql = "UPDATE `uc_faturamento` SET "

                            ' Column 9 writes ultleit_desligamento and column 10 writes ultleit.
                            ' If both were somehow marked, the ElseIf means only
                            ' ultleit_desligamento is set. mfgDados_DblClick keeps them exclusive.
                            If AtualizaConsumo = True Then
                                ' The Double is turned into text with the current culture, and a
                                ' comma decimal separator is replaced by a dot for the SQL
                                ' literal. For example, 1234,5 becomes 1234.5.
                                strSql += "`ultleit_desligamento` = " & Replace(leitura, ",", ".") & " "
                            ElseIf AtualizaCLAtual = True Then
                                strSql += "`ultleit` = " & Replace(leitura, ",", ".") & " "
                            End If

                            ' verifica se alterou algo no resíduo
                            If residuo > 0 Then
                                ' The residue is written only when it is greater than zero. A zero
                                ' or negative value from column 8 leaves residuo_consumo
                                ' unchanged.
                                strSql += ", `residuo_consumo` = " & Replace(residuo, ",", ".") & " "
                            End If

                            ' The uc_faturamento row is matched by its id against the record's
                            ' unid_id together with cons_id.
                            strSql += " WHERE `id` = " & unid_id & " "
                            strSql += "   AND `cons_id` = " & cons_id & " "

                            objExecAtualizaBancoDados.QUERY_NAME = strSql
                            ' The UPDATE is sent through Consultar on the transaction's repository
                            ' object, while transaction control uses Execute.
                            repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

                            LigaItem = True

                        End If

                        ' Columns 11 and 12 both target leitmensal.
                        If AtualizaLeituraMensal = True Or AtualizaCLAnterior = True Then

                            ' Atualiza as leituras do caderno na tabela leitmensal
                            strSql = "UPDATE `leitmensal` SET "

                            ' A column 12 mark writes leit_ant, and a column 11 mark writes
                            ' leit_atual. Column 12 is checked first, so it wins if both are
                            ' marked.
                            If AtualizaLeituraMensal = True Then
                                strSql += "`leit_ant` = " & Replace(leitura, ",", ".") & " "
                            ElseIf AtualizaCLAnterior = True Then
                                strSql += "`leit_atual` = " & Replace(leitura, ",", ".") & " "
                            End If

                            ' Unlike the uc_faturamento UPDATE, leitmensal is matched on its
                            ' unid_id column plus cons_id.
                            strSql += " WHERE `unid_id` = " & unid_id & " "
                            strSql += "   AND `cons_id` = " & cons_id & " "

                            objExecAtualizaBancoDados.QUERY_NAME = strSql
                            repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

                            LigaItem = True

                        End If

                        If LigaItem = True Then

                            ' Flags the source row as updated. It stores the current time and the
                            ' four chosen marks, in the same column order used when the grid was
                            ' filled, so a later search shows the same X's.
                            strSql = "UPDATE `leituras_unidb_lc` SET "
                            ' Builds the timestamp literal with the VB6-style format string and
                            ' quotes it for SQL.
                            strSql += "`atualizacao` = '" & VB6.Format(Date.Now, "yyyy-mm-dd hh:mm:ss") & "', "
                            strSql += "`atualizado` = 1, "
                            strSql += "`usa_desligamento` = " & IIf(AtualizaConsumo = True, 1, 0) & ", "
                            strSql += "`atualiza_uc` = " & IIf(AtualizaCLAtual = True, 1, 0) & ", "
                            strSql += "`atualiza_caderno_lat` = " & IIf(AtualizaCLAnterior = True, 1, 0) & ", "
                            strSql += "`atualiza_caderno_lan` = " & IIf(AtualizaLeituraMensal = True, 1, 0) & " "
                            ' Matches leituras_unidb_lc by the id kept in hidden column 17.
                            strSql += " WHERE `id` = " & id_uc_fat & " "

                            objExecAtualizaBancoDados.QUERY_NAME = strSql
                            repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

                        End If

                    End If

                Next
            End With

            With objExecAtualizaBancoDados
                .QUERY_NAME = "COMMIT"
            End With
            ' Commits only after every grid row has been processed. Any exception before this
            ' point skips the commit.
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            MsgBox("Registro(s) gravado(s) com sucesso.", _
                   MsgBoxStyle.Information, _
                   "Mensagem do Sistema")

        Catch ex As Exception
            ' A ROLLBACK is sent only when the error source reads MYSQL.DATA, compared in upper
            ' case. For any other exception source, no ROLLBACK statement is issued.
            If UCase(Err.Source) = "MYSQL.DATA" Then
                With objExecAtualizaBancoDados
                    .QUERY_NAME = "ROLLBACK"
                End With
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Escape closes the form. Enter is passed to TabEnter with KeyAscii. Every other key passes
    ''' through unchanged.
    ''' </summary>
    Private Sub frmAtualizaLeituras_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If KeyAscii = CShort(System.Windows.Forms.Keys.Escape) Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = CShort(System.Windows.Forms.Keys.Enter) Then

                Call TabEnter(KeyAscii, eventArgs)

            End If

            ' KeyAscii is written back to the event. If it is zero after the Enter handling, the
            ' key is marked handled so the form does not process it further.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmAtualizaLeituras_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Presets the period pickers to the first and last day of the current month, then builds the
    ''' empty grid layout.
    ''' </summary>
    Private Sub frmAtualizaLeituras_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim xDate As Date = Date.Now

        Try

            ' The "01/MM/yyyy" string is parsed by CDate using the current culture. A month in
            ' position 4 gives the first day of month 4 of the current year.
            Me.dtpIni.Value = CDate("01/" & VB6.Format(xDate, "MM/yyyy"))
            ' The last day comes from UltimoDiaMes for dtpIni's month and year, joined to the
            ' current month and year as day/MM/yyyy text.
            Me.dtpFim.Value = CDate(UltimoDiaMes(Month(Me.dtpIni.Value), Year(Me.dtpIni.Value)) & "/" & VB6.Format(xDate, "MM/yyyy"))

            ' Chama as funções para montar a grade...
            MontaGrade()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmAtualizaLeituras_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Re-enables the form disabled by SetaParametros, if there was one, so the caller becomes
    ''' usable again after this form closes.
    ''' </summary>
    Private Sub frmAtualizaLeituras_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            If ifrmQuemChama Is Nothing = False Then ifrmQuemChama.Enabled = True 'ativa a tela que chamou o form

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmAtualizaLeituras_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Whenever the start date changes, the end date moves to the last day of the same month and
    ''' year, built as day/month/year text and parsed by CDate.
    ''' </summary>
    Private Sub dtpIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpIni.ValueChanged
        Try

            Me.dtpFim.Value = CDate(UltimoDiaMes(Month(Me.dtpIni.Value), Year(Me.dtpIni.Value)) & "/" & Month(Me.dtpIni.Value) & "/" & Year(Me.dtpIni.Value))

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: dtpIni_ValueChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets mfgDados to an empty layout: 4 title rows, 22 columns, 9 frozen columns, 5 zero-width
    ''' key columns and one blank data row. Both form load and each search call it, and the column
    ''' numbers used here are the ones the other methods rely on.
    ''' </summary>
    Private Sub MontaGrade()

        iblnMontaGrade = False

        Try

            Dim indice As Short
            Dim Col As Short

            With Me.mfgDados

                ' Limpamos a grade...
                .Clear()

                .Redraw = False

                ' Definimos o número de linhas para começar...
                .Rows = 5
                ' Definimos o número de colunas para começar...
                .Cols = 22

                ' Definimos uma linha para títulos...
                .FixedRows = 4
                ' The first 9 columns (identifier, status and readings) are fixed, so they stay
                ' visible while the mark and protocol columns scroll.
                .FixedCols = 9

                .MergeCells = 3 ' Tanto Col como Row Free

                ' Titles are repeated in neighbouring title cells on purpose. Merging then joins
                ' equal cells into one spanning caption, such as "Identificador" over rows 0 to 3
                ' of column 0.
                Call .set_TextMatrix(0, 0, "Identificador")
                Call .set_TextMatrix(1, 0, .get_TextMatrix(0, 0)) ' IDENTIFICADOR
                Call .set_TextMatrix(2, 0, .get_TextMatrix(0, 0)) ' IDENTIFICADOR
                Call .set_TextMatrix(3, 0, .get_TextMatrix(0, 0)) ' IDENTIFICADOR

                Call .set_TextMatrix(0, 1, "Situação")
                Call .set_TextMatrix(1, 1, .get_TextMatrix(0, 1)) ' Situação
                Call .set_TextMatrix(2, 1, .get_TextMatrix(0, 1)) ' Situação
                Call .set_TextMatrix(3, 1, .get_TextMatrix(0, 1)) ' Situação

                ' "Leitura" spans columns 2 to 8 of row 0. Rows 1 to 3 below it split into
                ' Caderno, Unidade Consumidora, Link Center and kWh sub-headings.
                Call .set_TextMatrix(0, 2, "Leitura") ' LEITURA
                Call .set_TextMatrix(0, 3, .get_TextMatrix(0, 2)) ' LEITURA
                Call .set_TextMatrix(0, 4, .get_TextMatrix(0, 2)) ' LEITURA
                Call .set_TextMatrix(0, 5, .get_TextMatrix(0, 2)) ' LEITURA
                Call .set_TextMatrix(0, 6, .get_TextMatrix(0, 2)) ' LEITURA
                Call .set_TextMatrix(0, 7, .get_TextMatrix(0, 2)) ' LEITURA
                Call .set_TextMatrix(0, 8, .get_TextMatrix(0, 2)) ' LEITURA

                Call .set_TextMatrix(1, 2, "Caderno") ' CADERNO
                Call .set_TextMatrix(1, 3, .get_TextMatrix(1, 2)) ' CADERNO
                Call .set_TextMatrix(2, 2, "Atual") ' ATUAL
                Call .set_TextMatrix(3, 2, .get_TextMatrix(2, 2)) ' ATUAL
                Call .set_TextMatrix(2, 3, "Anterior") ' ANTERIOR
                Call .set_TextMatrix(3, 3, .get_TextMatrix(2, 3)) ' ANTERIOR

                Call .set_TextMatrix(1, 4, "Unidade Consumidora") ' Unidade Consumidora
                Call .set_TextMatrix(1, 5, .get_TextMatrix(1, 4)) ' Unidade Consumidora
                Call .set_TextMatrix(2, 4, "Última") ' Última
                Call .set_TextMatrix(3, 4, .get_TextMatrix(2, 4)) ' Última
                Call .set_TextMatrix(2, 5, "Desligado") ' Desligado
                Call .set_TextMatrix(3, 5, .get_TextMatrix(2, 5)) ' Desligado

                Call .set_TextMatrix(1, 6, "Link Center") ' Link Center
                Call .set_TextMatrix(1, 7, "Link Center") ' Link Center
                Call .set_TextMatrix(2, 6, "Leitura") ' Leitura
                Call .set_TextMatrix(3, 6, .get_TextMatrix(2, 6)) ' Leitura
                Call .set_TextMatrix(2, 7, "Retirado") ' Retirado
                Call .set_TextMatrix(3, 7, .get_TextMatrix(2, 7)) ' Retirado

                Call .set_TextMatrix(1, 8, "kWh") ' kWh
                Call .set_TextMatrix(2, 8, "Residuo") ' Residuo
                Call .set_TextMatrix(3, 8, .get_TextMatrix(2, 8)) ' Residuo

                ' The "Atualizar Leitura" group spans the four toggle columns 9 to 12. These are
                ' the only columns mfgDados_DblClick reacts to.
                Call .set_TextMatrix(0, 9, "Atualizar Leitura") ' Atualizar Leitura 
                Call .set_TextMatrix(0, 10, .get_TextMatrix(0, 9)) ' Atualizar Leitura 
                Call .set_TextMatrix(0, 11, .get_TextMatrix(0, 10)) ' Atualizar Leitura 
                Call .set_TextMatrix(0, 12, .get_TextMatrix(0, 11)) ' Atualizar Leitura 

                Call .set_TextMatrix(1, 9, "U.C.") ' U.C.
                Call .set_TextMatrix(1, 10, .get_TextMatrix(1, 9)) ' U.C.
                Call .set_TextMatrix(2, 9, "Deslig.") ' U.C.
                Call .set_TextMatrix(3, 9, .get_TextMatrix(2, 9)) ' U.C.
                Call .set_TextMatrix(2, 10, "Última") ' U.C.
                Call .set_TextMatrix(3, 10, .get_TextMatrix(2, 10)) ' U.C.

                Call .set_TextMatrix(1, 11, "Caderno") ' Caderno Leit
                Call .set_TextMatrix(1, 12, .get_TextMatrix(1, 11)) ' Caderno Leit
                Call .set_TextMatrix(2, 11, "Atual") ' Atual
                Call .set_TextMatrix(3, 11, .get_TextMatrix(2, 11)) ' Atual
                Call .set_TextMatrix(2, 12, "Anter.") ' Anter.
                Call .set_TextMatrix(3, 12, .get_TextMatrix(2, 12)) ' Anter.

                Call .set_TextMatrix(0, 13, "Protocolo") ' Protocolo
                Call .set_TextMatrix(1, 13, "de atendimento")
                Call .set_TextMatrix(2, 13, "comercial") ' comercial
                Call .set_TextMatrix(3, 13, "do Link Center") ' Do Link Center
                Call .set_TextMatrix(0, 14, "Classificação")
                Call .set_TextMatrix(1, 14, "Comercial") ' Comercial
                Call .set_TextMatrix(2, 14, "do atendimento") ' do atendimento
                Call .set_TextMatrix(3, 14, "do protocolo") ' do protocolo
                Call .set_TextMatrix(0, 15, "Data") ' Data da
                Call .set_TextMatrix(1, 15, "da importação") ' importação
                Call .set_TextMatrix(2, 15, "registro") ' registro
                Call .set_TextMatrix(3, 15, "protocolo") ' do protocolo
                Call .set_TextMatrix(0, 16, "Data") ' Data da
                Call .set_TextMatrix(1, 16, "da atualização") ' atualização
                Call .set_TextMatrix(2, 16, "na U.C. do ")
                Call .set_TextMatrix(3, 16, "faturamento") ' na UC do faturamento
                Call .set_TextMatrix(0, 17, "id") ' id
                Call .set_TextMatrix(1, 17, .get_TextMatrix(0, 17)) ' id
                Call .set_TextMatrix(2, 17, .get_TextMatrix(0, 17)) ' id
                Call .set_TextMatrix(3, 17, .get_TextMatrix(0, 17)) ' id
                Call .set_TextMatrix(0, 18, "unid_id") ' unid_id
                Call .set_TextMatrix(1, 18, .get_TextMatrix(0, 18)) ' unid_id
                Call .set_TextMatrix(2, 18, .get_TextMatrix(0, 18)) ' unid_id
                Call .set_TextMatrix(3, 18, .get_TextMatrix(0, 18)) ' unid_id
                Call .set_TextMatrix(0, 19, "cons_id") ' cons_id
                Call .set_TextMatrix(1, 19, .get_TextMatrix(0, 19)) ' cons_id
                Call .set_TextMatrix(2, 19, .get_TextMatrix(0, 19)) ' cons_id
                Call .set_TextMatrix(3, 19, .get_TextMatrix(0, 19)) ' cons_id
                Call .set_TextMatrix(0, 20, "grupo") ' grupo
                Call .set_TextMatrix(1, 20, .get_TextMatrix(0, 20)) ' grupo
                Call .set_TextMatrix(2, 20, .get_TextMatrix(0, 20)) ' grupo
                Call .set_TextMatrix(3, 20, .get_TextMatrix(0, 20)) ' grupo
                Call .set_TextMatrix(0, 21, "atualizado") ' atualizado
                Call .set_TextMatrix(1, 21, .get_TextMatrix(0, 21)) ' atualizado
                Call .set_TextMatrix(2, 21, .get_TextMatrix(0, 21)) ' atualizado
                Call .set_TextMatrix(3, 21, .get_TextMatrix(0, 21)) ' atualizado

                ' merge das linhas de títulos
                For indice = 0 To 3
                    For Col = 0 To 21
                        .set_MergeCol(Col, True)
                        .set_MergeRow(indice, True)
                        .Col = Col
                        .Row = indice
                        .CellAlignment = 4
                    Next
                Next

                ' Abaixo definimos os tamanho das colunas...

                .set_ColWidth(0, 1200) ' Identificador
                .set_ColWidth(1, 1115) ' situacao
                .set_ColWidth(2, 950) ' Caderno atual
                .set_ColWidth(3, 950) ' Caderno Anterior
                .set_ColWidth(4, 950) ' Última leitura da UC
                .set_ColWidth(5, 950) ' Leitura de desligamento da UC
                .set_ColWidth(6, 950) ' Leitura atual LC
                .set_ColWidth(7, 950) ' Leitura de retirada LC
                .set_ColWidth(8, 950) ' Residuo atual na UC

                .set_ColWidth(9, 600) ' Atualizar UC desligamento
                .set_ColWidth(10, 600) ' Atualizar UC última
                .set_ColWidth(11, 600) ' Atualizar caderno atual
                .set_ColWidth(12, 600) ' Atualizar caderno anterior

                .set_ColWidth(13, 2300) ' Protocolo
                .set_ColWidth(14, 4500) ' Classificação comercial
                .set_ColWidth(15, 1200) ' Data da importação
                .set_ColWidth(16, 1200) ' Data da atualização
                ' Columns 17 to 21 have zero width, so they carry the keys and the atualizado flag
                ' without being shown.
                .set_ColWidth(17, 0) ' id
                .set_ColWidth(18, 0) ' unid_id
                .set_ColWidth(19, 0) ' cons_id
                .set_ColWidth(20, 0) ' grupo
                .set_ColWidth(21, 0) ' atualizado

                ' Alignment 4 centres the "X" marks in the toggle columns, and alignment 1 keeps
                ' the long commercial classification text left-aligned.
                .set_ColAlignment(9, 4)
                .set_ColAlignment(10, 4)
                .set_ColAlignment(11, 4)
                .set_ColAlignment(12, 4)
                .set_ColAlignment(14, 1)

                .Redraw = True  ' Update Control

            End With

            iblnMontaGrade = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Must be called by the opening form to pass itself in. The caller is disabled here and
    ''' re-enabled in FormClosed, which makes this form behave modally toward it.
    ''' </summary>
    Public Sub SetaParametros(ByRef afrmQuemChama As System.Windows.Forms.Form)
        Try

            ifrmQuemChama = afrmQuemChama
            ifrmQuemChama.Enabled = False 'desativa a tela que chamou o form

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaParametros" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the "X" mark in the double-clicked cell of columns 9 to 12. Each column clears its
    ''' partner (9 with 10, 11 with 12), so each UPDATE target table gets one reading column per
    ''' row. For example, with an X in column 10, a double-click on column 9 sets 9 and clears 10.
    ''' </summary>
    Private Sub mfgDados_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgDados.DblClick

        Try

            With Me.mfgDados
                ' More than 4 rows means at least one data row exists below the titles. In an
                ' empty grid the double-click does nothing.
                If .Rows > 4 Then
                    If .RowSel > 0 Then
                        If .ColSel > 0 Then
                            Select Case .ColSel
                                Case 9
                                    ' selecionou As colunas de qual consumo utilizar
                                    If Me.mfgDados.get_TextMatrix(.RowSel, .ColSel) = "X" Then
                                        .set_TextMatrix(.RowSel, .ColSel, "")
                                    Else
                                        .set_TextMatrix(.RowSel, .ColSel, "X")
                                    End If
                                    ' Clears the partner column even when the toggle just removed
                                    ' the mark, so double-clicking leaves at most one of columns 9
                                    ' and 10 marked, possibly neither.
                                    .set_TextMatrix(.RowSel, 10, "")
                                Case 10
                                    ' selecionou As colunas de qual consumo utilizar
                                    If Me.mfgDados.get_TextMatrix(.RowSel, .ColSel) = "X" Then
                                        .set_TextMatrix(.RowSel, .ColSel, "")
                                    Else
                                        .set_TextMatrix(.RowSel, .ColSel, "X")
                                    End If
                                    .set_TextMatrix(.RowSel, 9, "")
                                Case 11
                                    ' selecionou As colunas de qual consumo utilizar
                                    If Me.mfgDados.get_TextMatrix(.RowSel, .ColSel) = "X" Then
                                        .set_TextMatrix(.RowSel, .ColSel, "")
                                    Else
                                        .set_TextMatrix(.RowSel, .ColSel, "X")
                                    End If
                                    .set_TextMatrix(.RowSel, 12, "")
                                Case 12
                                    ' selecionou As colunas de qual consumo utilizar
                                    If Me.mfgDados.get_TextMatrix(.RowSel, .ColSel) = "X" Then
                                        .set_TextMatrix(.RowSel, .ColSel, "")
                                    Else
                                        .set_TextMatrix(.RowSel, .ColSel, "X")
                                    End If
                                    .set_TextMatrix(.RowSel, 11, "")
                            End Select
                        End If
                    End If
                End If
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mfgDados_DblClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
