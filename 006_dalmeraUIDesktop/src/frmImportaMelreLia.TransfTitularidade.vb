' Keeps billing tables in step with service-order data for a title transfer between consumers. It
' inserts phase-type, transformer and meter-type rows only when their id is missing, and writes
' cross-reference ids back onto consumer and unit rows in the database named by gstrBDCMelreLia.
' It also moves a unit's fees, readings and transition invoices from the old consumer to the new
' one, and cancels agreements tied to an approved transfer order. Each routine builds SQL text,
' sets it on QUERY_NAME of a shared query object and runs it through a repository, with Consultar
' for reads and Execute for writes. Each read replaces the shared result field, so its rows must
' be used before the next read. SetaDados disables the calling form and the FormClosed handler
' enables it again.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts a tipo_fases row only when no row with this id exists yet. An existing row is never
    ''' updated, so a changed description is not carried over. Calling it twice with the same id
    ''' inserts once. A new row is written with situacao 'Ativo' and the user id held in
    ''' ilngIdUsuarioLC.
    ''' </summary>
    Private Sub AtualizaTipoFases(ByVal alngLC_Id_tipo_fase As Integer, ByVal astrLC_Descricao_tipo_fase As String)

        Try
            Dim blnJaExiste As Boolean = False

            Dim strQuery As String = ""

            '    FATURA WINDOWS                 << melrelia.tipo_fases >>
            '    =====================          ==============================
            '`id` 'smallint(3)' 'UNI'   '0'    'id' 'int(11)' 'UNI' 'NO' '' '' ''
            '`descricao` 'varchar(45)' ''  ''   'descricao' 'varchar(70)' '' 'NO' '' '' ''
            '`situacao` 'varchar(15)' 'MUL' 'Ativo'    'situacao_id' 'int(11)' 'MUL' 'NO' '' '' ''
            strQuery = strQuery & "SELECT * "
            strQuery = strQuery & "  FROM `tipo_fases` "
            ' The id is an Integer, so it is concatenated as a bare numeric literal with no
            ' quotes.
            strQuery = strQuery & " WHERE `id` = " & alngLC_Id_tipo_fase

            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioExecAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            blnJaExiste = dt.Rows.Count > 0
            If Not blnJaExiste Then
                strQuery = ""
                strQuery = strQuery & "INSERT INTO `tipo_fases` "
                strQuery = strQuery & " (`id`                       , `descricao`                        , `situacao`, `idusuarios`) VALUES"
                ' The description is escaped before it goes inside the quoted literal: each
                ' backslash is doubled, then each single quote is doubled. For example Tri\fase's
                ' becomes Tri\\fase''s, which MySQL reads back as the original text.
                strQuery = strQuery & " (" & alngLC_Id_tipo_fase & ",'" & Replace(Replace(astrLC_Descricao_tipo_fase, "\", "\\"), "'", "''") & "','Ativo'    ," & ilngIdUsuarioLC & ");"
                objExecAtualizaBancoDados.QUERY_NAME = strQuery
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If

        Catch ex As Exception
            ' The message carries the original error text and the routine name, and the caught
            ' exception is kept as the inner exception so the caller still sees the first failure.
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaTipoFases" & "", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same check-then-insert pattern as AtualizaTipoFases, applied to the transformador table. The
    ''' lookup runs through repositorioAtualizaBancoDados.
    ''' </summary>
    Private Sub AtualizaTransformador(ByVal alngLC_Id_transformador As Integer, ByVal astrLC_Descricao_transformador As String)

        Try
            Dim blnJaExiste As Boolean = False

            Dim strQuery As String = ""

            '    FATURA WINDOWS                 << melrelia.transformador >>
            '    =====================          ==============================
            '`id` 'smallint(3)' 'UNI'   '0'    'id' 'int(11)' 'UNI' 'NO' '' '' ''
            '`descricao` 'varchar(45)' '' ''   'descricao' 'varchar(45)' ''  'NO' '' '' ''
            '`situacao` 'varchar(15)' 'MUL' 'Ativo'    'situacao' 'varchar(45)' ''  'NO' '' '' ''
            strQuery = strQuery & "SELECT * "
            strQuery = strQuery & "  FROM `transformador` "
            strQuery = strQuery & " WHERE `id` = " & alngLC_Id_transformador
            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            blnJaExiste = dt.Rows.Count > 0
            If Not blnJaExiste Then
                strQuery = ""
                strQuery = strQuery & "INSERT INTO `transformador` "
                strQuery = strQuery & " (`id`, `descricao`, `situacao`, `idusuarios`) VALUES"
                strQuery = strQuery & " (" & alngLC_Id_transformador & ",'" & Replace(Replace(astrLC_Descricao_transformador, "\", "\\"), "'", "''") & "','Ativo'," & ilngIdUsuarioLC & ");"
                objExecAtualizaBancoDados.QUERY_NAME = strQuery
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaTransformador" & "", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same check-then-insert pattern, applied to tipo_medidor. An existing id leaves its
    ''' description untouched.
    ''' </summary>
    Private Sub AtualizaTipoMedidor(ByVal alngLC_Id_tipo_medidor As Integer, ByVal astrLC_Descricao_tipo_medidor As String)

        Try
            Dim blnJaExiste As Boolean = False

            Dim strQuery As String = ""

            '    FATURA WINDOWS                  << melrelia.tipo_medidor >>
            '    =====================          ==============================
            '`id` 'smallint(3)' 'UNI'   '0'    'id' 'int(11)' 'UNI' 'NO' '' '' ''
            '`descricao` 'varchar(45)' 'UNI'   ''     'descricao' 'varchar(45)' '' 'NO' '' '' ''
            '`situacao` 'varchar(15)' 'MUL' 'Ativo'    'situacao' 'varchar(45)' '' 'NO' '' '' ''
            strQuery = strQuery & "SELECT * "
            strQuery = strQuery & "  FROM `tipo_medidor` "
            strQuery = strQuery & " WHERE `id` = " & alngLC_Id_tipo_medidor
            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            blnJaExiste = dt.Rows.Count > 0
            If Not blnJaExiste Then
                strQuery = ""
                strQuery = strQuery & "INSERT INTO `tipo_medidor` "
                strQuery = strQuery & " (`id`                         , `descricao`                           , `situacao`, `idusuarios`) VALUES"
                strQuery = strQuery & " (" & alngLC_Id_tipo_medidor & ",'" & Replace(Replace(astrLC_Descricao_tipo_medidor, "\", "\\"), "'", "''") & "','Ativo'    ," & ilngIdUsuarioLC & ");"
                objExecAtualizaBancoDados.QUERY_NAME = strQuery
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaTipoMedidor" & "", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Stamps the cross-reference number into consumidor.consreg_fatwin, naming the table with the
    ''' gstrBDCMelreLia database. Any path that ends without an exception returns True, and a
    ''' failure is raised rather than returned as False.
    ''' </summary>
    Private Function AtualizaConsRegLC(ByVal alngFW_ConsReg As Integer, ByVal alngLC_ConsReg As Integer) As Boolean

        Try
            objExecAtualizaBancoDados.QUERY_NAME = "UPDATE " & gstrBDCMelreLia & ".`consumidor` SET `consreg_fatwin` = " & alngFW_ConsReg & " WHERE `id` = " & alngLC_ConsReg
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            AtualizaConsRegLC = True

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaConsRegLC" & "", ex)
        End Try

    End Function

    ''' <summary>
    ''' Same pattern as AtualizaConsRegLC, writing unid_id_fatwin on the uc row with the given id.
    ''' </summary>
    Private Function AtualizaUnidIdLC(ByVal alngLC_Unid_id_fatwin As Integer, ByVal alngLC_Id As Integer) As Boolean

        Try
            objExecAtualizaBancoDados.QUERY_NAME = "UPDATE " & gstrBDCMelreLia & ".`uc` SET `unid_id_fatwin` = " & alngLC_Unid_id_fatwin & " WHERE `id` = " & alngLC_Id
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            AtualizaUnidIdLC = True

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaUnidIdLC" & "", ex)
        End Try

    End Function

    ''' <summary>
    ''' Copies the current consum row for this consreg into consum_lc_auditoria in one INSERT ...
    ''' SELECT, and adds a timestamp and an event text. If no consum row matches, nothing is
    ''' inserted and no error is raised. Each call adds another row. The two column lists pair up by
    ''' position, so any column added to one must be added to the other at the same place.
    ''' </summary>
    Private Sub InsereAuditoriaConsumidor(ByVal alngConsReg As Integer, ByVal astrEvento As String)

        Try
            Dim strQuery As String = ""

            strQuery = strQuery & "INSERT INTO `consum_lc_auditoria`( "
            strQuery = strQuery & "`consreg`,`matricula`,`nome`,`cgc`,`insc`,`rg`,`dddtel`,`telefone`,`dddfax`,`fax`,`dddcel`,`cel`,`email`,"
            strQuery = strQuery & "`nomepai`,`nomemae`,`idestado_civil`,`idprofissao`,`idnacionalidade`,`dt_cadastro`,`dt_nascto`,`icms`,`cip`,`et`,"
            strQuery = strQuery & "`observacao`,`itenshist`,`movimento`,`evento`) ("
            strQuery = strQuery & "SELECT `consreg`,`matricula`,`nome`,`cgc`,`insc`,`rg`,`dddtel`,`telefone`,`dddfax`,`fax`,`dddcel`,`cel`,`email`,"
            strQuery = strQuery & "`nomepai`,`nomemae`,`idestado_civil`,`idprofissao`,`idnacionalidade`,`dt_cadastro`,`dt_nascto`,`icms`,`cip`,`et`,`observacao`,`itenshist`,"
            ' In VB6.Format, the mm after hh stands for minutes, while the mm after yyyy- stands
            ' for the month. The timestamp comes from the local clock (Now) and is aliased as
            ' movimento. The event text is escaped the same way as the lookup descriptions.
            strQuery = strQuery & "'" & VB6.Format(Now, "yyyy-mm-dd hh:mm:ss") & "'  `movimento`,'" & Replace(Replace(astrEvento, "\", "\\"), "'", "''") & "' `evento` "
            strQuery = strQuery & "FROM `consum`"
            ' The closing parenthesis ends the SELECT that was opened after the column list.
            strQuery = strQuery & "WHERE `consreg` = " & alngConsReg & ")"

            objExecAtualizaBancoDados.QUERY_NAME = strQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: InsereAuditoriaConsumidor" & "", ex)
        End Try

    End Sub

    Private Sub InsereAuditoriaUnidadeConsumidora(ByVal alngUnidId As Integer, ByVal astrGrupo As String, ByVal astrEvento As String)

        Try

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: InsereAuditoriaUnidadeConsumidora" & "", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Entry point used by the form that opens this one. The caller is passed ByRef, stored in
    ''' iFrmQuemChama and disabled until this form closes. bdataSugerida marks the date as supplied
    ''' by the caller.
    ''' </summary>
    Public Sub SetaDados(ByVal astrSequencia_OS As String, ByVal adteReferencia As Date, ByRef afrmQuemChama As Form)

        Try
            txtSequenciasOs.Text = astrSequencia_OS
            ' Builds "01/" plus the reference month and year, then parses it with CDate under the
            ' current culture. The picker therefore lands on day 1 of that month only where
            ' day-first dates are in use.
            dtpFimMesAno.Value = CDate("01/" & VB6.Format(adteReferencia, "MM/YYYY"))
            bdataSugerida = True
            iFrmQuemChama = afrmQuemChama
            iFrmQuemChama.Enabled = False
            chkMedidores.Enabled = False
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaDados" & "", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Moves unit alngUnidId from consumer alngConsIdOrig to alngConsIdDest, measured from the
    ''' first day of the current month. Fees that start after that day always move. Fees starting
    ''' exactly on that day, readings and transition invoices move only when the unit already has a
    ''' reading this month and the old consumer has no nf row from this month on. Group "B" uses
    ''' leitmensal and group "A" uses leitura. Any other group stops after the first update.
    ''' </summary>
    Private Sub AtualizaTabelasTransfTitularidade(ByVal astrGrupo As String, ByVal alngConsIdOrig As Integer, ByVal alngConsIdDest As Integer, ByVal alngUnidId As Integer)

        Try
            ' The inner Format keeps only year and month and appends "-01", so any day in a month
            ' becomes day 1 of that month. For example, a date on the 18th maps to the 1st of the
            ' same month.
            Dim dteReferencia As Date = CDate(VB6.Format(VB6.Format(BuscaDataBD(), "YYYY-MM") & "-01", "yyyy-MM-dd"))

            Dim strQuery As String = ""

            strQuery = strQuery & "UPDATE `taxas` "
            strQuery = strQuery & "   SET `cons_id` = " & alngConsIdDest & " "
            ' The comparison is strictly greater, so fees starting exactly on the month start are
            ' left to the conditional update further down.
            strQuery = strQuery & " WHERE `dt_ini`  > '" & VB6.Format(dteReferencia, "yyyy-MM-dd") & "' "
            strQuery = strQuery & "   AND `unid_id` =  " & alngUnidId & " "
            strQuery = strQuery & "   AND `cons_id` =  " & alngConsIdOrig

            objExecAtualizaBancoDados.QUERY_NAME = strQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strQuery = ""

            If astrGrupo = "B" Then

                '    FATURA WINDOWS                 << melrelia.leitmensal >>
                '    =====================          ==============================
                '`id` 'int(10)' 'UNI'   ''     'id' '' ''     'X' '' '' ''
                '`mesano_ref` 'int(6)' 'MUL'   '201001'    ''  ''   ''     'X' '' '' ''
                '`unid_id` 'int(5)' 'MUL' '0'  ''  ''  ''     'X' '' '' ''
                '`cons_id` 'int(5)' 'MUL' '0'  ''  ''  ''     'X' '' '' ''
                '`dt_leit` 'date'  '0000-00-00'    ''  ''  ''     'X' '' '' ''

                strQuery = ""
                strQuery = strQuery & "SELECT * "
                strQuery = strQuery & "  FROM `leitmensal` "
                strQuery = strQuery & " WHERE `dt_leit` >= '" & VB6.Format(dteReferencia, "yyyy-MM-dd") & "' "
                strQuery = strQuery & "   AND `unid_id`  =  " & alngUnidId & " "
                ' Only existence matters here, so at most one row is fetched.
                strQuery = strQuery & " LIMIT 0, 1 "

            ElseIf astrGrupo = "A" Then

                '    FATURA WINDOWS                 << melrelia.leitura >>
                '    =====================          ==============================
                '`idconta` 'int(10)' 'UNI'   ''     'id' '' ''     'X' '' '' ''
                '`id_unid` 'int(10)' 'MUL'   '0'   ''    ''     ''     'X' '' '' ''
                '`id_consumidor` 'int(10)' 'MUL' '0'   ''    ''    ''     'X' '' '' ''
                '`dt_leit_atual` 'date'  '0000-00-00'   ''    '' ''     'X' '' '' ''
                strQuery = ""
                strQuery = strQuery & "SELECT * "
                strQuery = strQuery & "  FROM `leitura` "
                strQuery = strQuery & " WHERE `dt_leit_atual` >= '" & VB6.Format(dteReferencia, "yyyy-MM-dd") & "' "
                strQuery = strQuery & "   AND `id_unid`        =  " & alngUnidId & " "
                strQuery = strQuery & " LIMIT 0, 1 "

            End If

            ' An empty query means the group was neither "A" nor "B", and every step below is
            ' skipped.
            If Len(strQuery) > 0 Then

                objAtualizaBancoDados.QUERY_NAME = strQuery
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' Without a reading dated on or after the month start, the current month's data
                ' stays with the old consumer.
                If dt.Rows.Count > 0 Then

                    strQuery = ""
                    strQuery = strQuery & "SELECT * "
                    strQuery = strQuery & "  FROM `nf` "
                    ' mesano_ref holds year times 100 plus month, unquoted. For example, month 7
                    ' of year Y compares as Y*100+7, so this month and every later one match.
                    strQuery = strQuery & " WHERE `mesano_ref` >= " & VB6.Format(dteReferencia, "YYYYMM") & " "
                    strQuery = strQuery & "   AND `unid_id`     = " & alngUnidId & " "
                    strQuery = strQuery & "   AND `cons_id`     = " & alngConsIdOrig & " "
                    strQuery = strQuery & " LIMIT 0, 1 "

                    objAtualizaBancoDados.QUERY_NAME = strQuery
                    dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    ' An nf row for the old consumer in this period keeps the current month with
                    ' that consumer.
                    If dt1.Rows.Count < 1 Then

                        strQuery = ""
                        strQuery = strQuery & "UPDATE `taxas` "
                        strQuery = strQuery & "   SET `cons_id` = " & alngConsIdDest & " "
                        strQuery = strQuery & " WHERE `dt_ini`  = '" & VB6.Format(dteReferencia, "yyyy-MM-dd") & "' "
                        strQuery = strQuery & "   AND `unid_id` = " & alngUnidId & " "
                        strQuery = strQuery & "   AND `cons_id` = " & alngConsIdOrig & " "

                        objExecAtualizaBancoDados.QUERY_NAME = strQuery
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        strQuery = ""
                        ' The reading update filters only by unit and date, not by consumer, so
                        ' every reading of the unit from the month start passes to the new
                        ' consumer.
                        If astrGrupo = "B" Then
                            strQuery = ""
                            strQuery = strQuery & "UPDATE `leitmensal` "
                            strQuery = strQuery & "   SET `cons_id`  =  " & alngConsIdDest & " "
                            strQuery = strQuery & " WHERE `dt_leit` >= '" & VB6.Format(dteReferencia, "yyyy-MM-dd") & "' "
                            strQuery = strQuery & "   AND `unid_id`  =  " & alngUnidId & " "
                        ElseIf astrGrupo = "A" Then
                            strQuery = ""
                            strQuery = strQuery & "UPDATE `leitura` "
                            strQuery = strQuery & "   SET `id_consumidor`  =  " & alngConsIdDest & " "
                            strQuery = strQuery & " WHERE `dt_leit_atual` >= '" & VB6.Format(dteReferencia, "yyyy-MM-dd") & "' "
                            strQuery = strQuery & "   AND `id_unid`        =  " & alngUnidId & " "
                        End If
                        If Len(strQuery) > 0 Then
                            objExecAtualizaBancoDados.QUERY_NAME = strQuery
                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                        End If

                        strQuery = ""
                        ' Transition invoices move only when they belong to the old consumer, from
                        ' the reference month onward.
                        strQuery = strQuery & "UPDATE `nftransicao` "
                        strQuery = strQuery & "   SET `cons_id` = " & alngConsIdDest & " "
                        strQuery = strQuery & " WHERE `mesano_ref` >= " & VB6.Format(dteReferencia, "YYYYMM") & " "
                        strQuery = strQuery & "   AND `unid_id`     = " & alngUnidId & " "
                        strQuery = strQuery & "   AND `cons_id`     = " & alngConsIdOrig & " "

                        objExecAtualizaBancoDados.QUERY_NAME = strQuery
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    End If

                End If

            End If

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaTabelasTransfTitularidade" & "", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the trimmed tipo_ligacao of the ramal row. It returns "A" when no row matches or the
    ''' column is null. If several rows match, the last one read wins.
    ''' </summary>
    Private Function BuscaTipoLigacaoRamal(ByVal adblIdRamal As Double) As String

        Try
            BuscaTipoLigacaoRamal = "A"
            Dim strQuery As String = ""
            strQuery = strQuery & "SELECT * "
            strQuery = strQuery & "  FROM " & gstrBDMMelreLia & ".`ramal` "
            strQuery = strQuery & " WHERE id = " & adblIdRamal

            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each DR As DataRow In dt.Rows
                    BuscaTipoLigacaoRamal = Trim(CStr(IIf(IsDBNull(DR.Item("tipo_ligacao")), "A", DR.Item("tipo_ligacao"))))
                Next
            End If
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaTipoLigacaoRamal" & "", ex)
        End Try

    End Function

    ''' <summary>
    ''' Checking Consumidor unchecks Medidores and Logradouro, then empties and disables the
    ''' sequence box. Unchecking only re-enables the box and does not restore the other checks.
    ''' </summary>
    Private Sub chkConsumidor_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkConsumidor.CheckStateChanged

        Try
            Dim txtCtrl As TextBox

            txtCtrl = txtSequenciasOs

            If chkConsumidor.CheckState = CheckState.Checked Then
                chkMedidores.CheckState = CheckState.Unchecked
                chkLogradouro.CheckState = CheckState.Unchecked
                txtCtrl.Enabled = False
                txtCtrl.Text = ""
            Else
                txtCtrl.Enabled = True
            End If

            ' The box gets the Window colour when enabled and the Control colour when disabled.
            ' The colour goes through an OLE round trip because IIf returns Object.
            txtCtrl.BackColor = ColorTranslator.FromOle(CInt(IIf(txtCtrl.Enabled, ColorTranslator.ToOle(System.Drawing.SystemColors.Window), ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
            txtCtrl = Nothing
        Catch ex As Exception
            ' Runs as an event handler, so the error is shown to the user instead of being
            ' rethrown.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkLogradouro_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps IniciarMesFaturamento in an Action and hands it to the generic progress form.
    ''' ShowDialog is modal, so this handler returns only after that form closes.
    ''' </summary>
    Public Sub btnProcessar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProcessar.Click
        Dim CrObj As New ReportaProgresso
        Dim objThread As New Action(Sub() IniciarMesFaturamento())
        Dim objFormfrmBarraProgressoGenerica As New FrmBarraProgressoGenerica(objThread)

        objFormfrmBarraProgressoGenerica.Label2.Text = "Importando dados do Link Center para Iniciar mês de Faturamento..."
        objFormfrmBarraProgressoGenerica.ShowDialog()

    End Sub

    Private Sub frmImportaMelreLia_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' iFrmQuemChama is set only by SetaDados. When the form was opened without it, nothing is
        ' re-enabled.
        If iFrmQuemChama Is Nothing Then
        Else
            iFrmQuemChama.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Reads ultima_leitura_kwh for the meter id. A null value gives 0, and no matching row leaves
    ''' the default 0. CInt rounds half to even, so 2.5 gives 2 and 3.5 gives 4.
    ''' </summary>
    Private Function BuscaUltimaLeituraMED(ByVal adblLC_Id_medidor As Integer) As Integer

        Try
            Dim strQuery As String = ""
            strQuery = strQuery & "SELECT * "
            strQuery = strQuery & "  FROM " & gstrBDMMelreLia & ".`medidor` "
            strQuery = strQuery & " WHERE `id`  = " & adblLC_Id_medidor

            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each DR As DataRow In dt.Rows
                    BuscaUltimaLeituraMED = CInt(CDbl(IIf(IsDBNull(DR("ultima_leitura_kwh")), 0, DR("ultima_leitura_kwh"))))
                Next
            End If
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaUltimaLeituraMED" & "", ex)
        End Try

    End Function

    ''' <summary>
    ''' Looks for a completed, approved 'Transf. Titularidade' order for this unit and consumer,
    ''' concluded between idteIni and idteFim with both ends included. If one is found, matching
    ''' agreements whose code starts with 9030 are cancelled, dated by the order's conclusion. The
    ''' order is matched on llngLC_Id, while the agreements are matched on llngLC_Unid_id_fatwin.
    ''' </summary>
    Private Sub CancelaConvenioTransfTitularidade(ByVal llngFW_Cons_id As Integer, ByVal llngLC_Id As Integer, ByVal llngLC_Unid_id_fatwin As Integer,
                                                  ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String)

        Dim dteConvenio As Date

        Try
            Dim strProtocolo As String = ""
            Dim strQuery As String = ""

            '===============> DESABILITA O CONVENIO IRREGULAR PARA TRANSF. TITULARIDADE
            strQuery = strQuery & "SELECT * "
            strQuery = strQuery & "FROM " & gstrBDCMelreLia & ".`os`"
            strQuery = strQuery & "WHERE `id_uc` = " & llngLC_Id
            strQuery = strQuery & " AND `id_consumidor` = " & llngFW_Cons_id
            strQuery = strQuery & " AND `descr_class_comercial` = 'Transf. Titularidade'"
            strQuery = strQuery & " AND `status` = 'Concluída'"
            strQuery = strQuery & " AND `status_sub` = 'Aprovada'"
            ' DATE() drops the time part, so an order concluded at any hour on the end day still
            ' matches.
            strQuery = strQuery & " AND (DATE(`data_conclusao`) BETWEEN '" & VB6.Format(idteIni, "yyyy-MM-dd") & "' AND '" & VB6.Format(idteFim, "yyyy-MM-dd") & "') " & vbCrLf

            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' When several orders match, the last row read supplies both the protocol and
                    ' the date. A null id gives "0", which still counts as found.
                    strProtocolo = CStr(IIf(IsDBNull(dr("id")), "0", dr("id")))
                    dteConvenio = CDate(IIf(IsDBNull(dr("data_conclusao")), "1900-01-01", dr("data_conclusao")))
                Next
            End If

            ' The protocol stays empty only when no order matched, so no agreement is cancelled in
            ' that case.
            If strProtocolo <> "" Then

                strQuery = ""
                strQuery = strQuery & "UPDATE `convenios` "
                strQuery = strQuery & " SET `sit` = 'Cancelado', `dt_cancelado` = '" & VB6.Format(dteConvenio, "yyyy-MM-dd") & "', `motivo` = 'Transf. Titularidade protocolo: " & strProtocolo & "'"
                strQuery = strQuery & " WHERE `cons_id`  = " & llngFW_Cons_id & " "
                strQuery = strQuery & " AND `unid_id` = " & llngLC_Unid_id_fatwin & " "
                ' Zone, book and account are normalised to plain invariant numerals. Text that is
                ' not numeric raises an error that the Catch below wraps.
                strQuery = strQuery & " AND `zona` = " & ValorNumericoSql(astrZona) & " "
                strQuery = strQuery & " AND `livro` = " & ValorNumericoSql(astrLivro) & " "
                strQuery = strQuery & " AND `conta` = " & ValorNumericoSql(astrConta) & " "
                strQuery = strQuery & " AND LEFT(`convenio`, 4) = '9030' "

                objExecAtualizaBancoDados.QUERY_NAME = strQuery
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            End If

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: CancelaConvenioTransfTitularidade" & "", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Parses the trimmed text as a decimal with the invariant culture and writes it back the same
    ''' way. For example, "007" becomes "7" and "1e3" becomes "1000". The decimal keeps its scale,
    ''' so "12.50" stays "12.50". Empty text throws a FormatException.
    ''' </summary>
    Private Shared Function ValorNumericoSql(ByVal astrValor As String) As String
        Return Decimal.Parse(Trim(astrValor), NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

End Class
