' Drives the import from an external source into the billing database, and manages the filters
' that decide how much is imported. When the form loads it fills in suggested dates, reads
' configuration, creates three audit tables if they are missing, and makes sure a dedicated login
' row exists in `usuarios`. Its id is kept in `ilngIdUsuarioLC`. The process button validates the
' filters, asks for confirmation if nothing is selected, and locks the controls. It then calls
' `VerificaDadosObrigatorios` as a gate, copies the two dates into `idteIni`/`idteFim`, and runs
' `Processa`. Every handler wraps failures in a new exception that carries the routine name and
' keeps the original as the inner exception.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Friend Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These date pickers and button are declared with WithEvents so handlers can bind to them with
    ''' Handles. `dtpInicio` and `dtpFimMesAno` are the only source of the period copied into
    ''' `idteIni` and `idteFim`.
    ''' </summary>
    Public WithEvents dtpInicio As DateTimePicker
    Public WithEvents Label1 As Label
    Public WithEvents btnProcessar As Button
	
    ''' <summary>
    ''' Makes the street filter exclusive. Clearing the other two boxes raises their own
    ''' CheckStateChanged handlers, and `chkMedidores_CheckStateChanged` then re-enables the
    ''' sequence box in its Else branch. The disable and clear below therefore have to come after
    ''' those resets, or the box would end up enabled again.
    ''' </summary>
    Private Sub chkLogradouro_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLogradouro.CheckStateChanged
        Try
            With txtSequenciasOs
                ' A CheckState of 1 is Checked. An Indeterminate state (2) falls to the Else
                ' branch and re-enables the sequence box, the same as unchecking.
                If chkLogradouro.CheckState = 1 Then
                    chkMedidores.CheckState = 0
                    chkConsumidor.CheckState = 0
                    .Enabled = False
                    .Text = ""
                Else
                    .Enabled = True
                End If
                ' The back colour follows Enabled: Window when editable, Control when locked. The
                ' colours go through OLE integers because IIf returns Object, and IIf evaluates
                ' both colour arguments every time.
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(SystemColors.Window), System.Drawing.ColorTranslator.ToOle(SystemColors.Control)))
            End With
        Catch ex As Exception
            ' In VB.NET, entering a Catch block loads Err from the caught exception, so
            ' Err.Description holds the same text as ex.Message.
            Throw New Exception("Ocorreu o Erro: " & Err.Description + " - Rotina: chkLogradouro_CheckStateChanged", ex)
        End Try
    End Sub

	''' <summary>
	''' Mirrors the street handler for the meter filter. Checking it clears `chkConsumidor` and
	''' `chkLogradouro` before locking and emptying `txtSequenciasOs`, which keeps the sequence box
	''' disabled after any re-entrant handler calls.
	''' </summary>
	Private Sub chkMedidores_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMedidores.CheckStateChanged
		Try
            With txtSequenciasOs
                If chkMedidores.CheckState = 1 Then
                    chkConsumidor.CheckState = 0
                    chkLogradouro.CheckState = 0
                    .Enabled = False
                    .Text = ""
                Else
                    .Enabled = True
                End If
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(SystemColors.Window), System.Drawing.ColorTranslator.ToOle(SystemColors.Control)))
            End With
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description + " - Rotina: chkLogradouro_CheckStateChanged", ex)
        End Try
    End Sub

    ''' <summary>
    ''' `SetaParametros` receives this form before Show, so whatever it stores is already in place
    ''' when Show raises the other form's Load. The call goes through the default instance of
    ''' `frmAtualizaLeituras`, so every click reuses the same form object.
    ''' </summary>
    Private Sub cmdLeituras_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLeituras.Click
        Try
            frmAtualizaLeituras.SetaParametros(Me)
            frmAtualizaLeituras.Show()
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description + " - Rotina: " + " cmdLeituras_Click", ex)
        End Try
    End Sub

	''' <summary>
	''' Runs the same validate-then-process sequence as the process button, but without the
	''' confirmation prompt or control locking. It then records in configuration that billing has
	''' started.
	''' </summary>
	Private Sub IniciarMesFaturamento()
        Try
            Dim llgTem As Boolean = True

            With Me
                'Verifica todas inconsistencia de dados antes de iniciar o faturamento
                '----------------------------------------------------------------------
                If Not VerificaDadosObrigatorios() Then
                    Exit Sub
                End If

                ' `llgTem` is set to True above and never changed here, so `Processa` runs
                ' whenever the validation gate passes.
                If llgTem Then
                    ' The dates are copied from the pickers into the form-level fields immediately
                    ' before `Processa`. A run therefore uses whatever is on screen at that
                    ' moment.
                    idteIni = .dtpInicio.Value
                    idteFim = .dtpFimMesAno.Value
                    Processa()
                End If
            End With
            ' This line is reached only when validation passed and `Processa` returned normally.
            ' An early Exit Sub or an exception skips writing the flag.
            SetConfig("iniciou.faturamento", "Boolean", "True", "False", "", 0)
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description + " - Rotina: IniciarMesFaturamento", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the main run. First it optionally confirms an unfiltered import, then it validates,
    ''' then it locks the UI, processes and unlocks. Validation runs even when the user answered No,
    ''' so a No can still show the inconsistency dialog before nothing is processed.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try
            Dim llgTem As Boolean = True

            'Verificar se o usuario realmente tem interesse em Importar tudo do Link Center
            '----------------------------------------------------------------------
            If Trim(txtSequenciasOs.Text) = "" And chkConsumidor.CheckState = 0 And chkLogradouro.CheckState = 0 And chkMedidores.CheckState = 0 Then
                ' DefaultButton2 makes No the default, so pressing Enter on the prompt cancels the
                ' full import.
                If MsgBox("Tem certeza que deseja importar tudo do Link Center, alterações, transferencias, etc..?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                    llgTem = True
                Else
                    llgTem = False
                End If
            End If

            ' A failed check exits before any control is disabled, so the form stays fully usable
            ' for correcting the data.
            If Not VerificaDadosObrigatorios() Then
                Exit Sub
            End If

            If llgTem Then
                ' Controls are disabled while Processa runs on the UI thread. They are turned back
                ' on once it returns, whether normally or by throwing.
                dtpFimMesAno.Enabled = False
                cmdProcessar.Enabled = False
                cmdFechar.Enabled = False
                chkLogradouro.Enabled = False
                chkMedidores.Enabled = False
                chkConsumidor.Enabled = False

                ' `dtpInicio` is not in the lock list because Load already disabled it. Only
                ' `dtpFimMesAno` is toggled here, and the Finally block re-enables it after every
                ' run.
                idteIni = dtpInicio.Value
                idteFim = dtpFimMesAno.Value
                Try
                    Processa()
                Finally

                    chkConsumidor.Enabled = True
                    chkLogradouro.Enabled = True
                    chkMedidores.Enabled = True
                    dtpFimMesAno.Enabled = True
                    cmdProcessar.Enabled = True
                    cmdFechar.Enabled = True
                End Try

                ' The confirmation shows only when `Processa` returns normally. If it throws, the
                ' Finally block re-enables the controls and control jumps to the Catch below.
                MsgBox("Finalizado", vbInformation, "Mensagem do Sistema")
            End If
        Catch ex As Exception
            ' The wrapped exception leaves this event handler, so the caller of the click sees it
            ' with the original failure as its InnerException.
            Throw New Exception("Ocorreu o Erro: " & Err.Description + " - Rotina: cmdProcessar_Click", ex)
        End Try
    End Sub

	''' <summary>
	''' Prepares the form in a fixed order. It suggests dates, reads the UC handling setting,
	''' ensures the three audit tables exist, and finally finds or creates the import login so
	''' `ilngIdUsuarioLC` holds its id.
	''' </summary>
	Private Sub frmImportaMelreLia_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Dim lstrSql As String

		Try

            ' When no dates were suggested beforehand, the start date becomes the configured
            ' billing month moved back one month, and the end date becomes today. For example, day
            ' 15 of month 6 gives day 15 of month 5, and AddMonths moves a day 31 back to the last
            ' day of a shorter month.
            If Not bdataSugerida Then
                ' Formatting as `dd/MM/yyyy` drops the time of day. The resulting string is
                ' converted back to a Date when it is assigned to Value.
                dtpInicio.Value = VB6.Format(CDate(GetConfig("mes.ano.faturamento", Nothing, Nothing, "")).AddMonths(-1), "dd/MM/yyyy")
                dtpFimMesAno.Value = VB6.Format(CDate(Date.Now()), "dd/MM/yyyy")
            End If

            dtpInicio.Enabled = False
            dtpFimMesAno.Enabled = False

            ' The UC handling setting is read once per load, so a configuration change made while
            ' the form is open is not seen until it is reopened.
            strTrataUC = GetConfig("tratamento.uc", Nothing, Nothing, "")

            lstrSql = ""
            ' CREATE TABLE IF NOT EXISTS lets this statement run on every load without error. An
            ' existing table is left exactly as it is, even if its columns differ from this list.
            ' `idauditoria` is the auto-increment key, and `movimento` and `evento` cannot be
            ' NULL.
            lstrSql = lstrSql & "CREATE TABLE IF NOT EXISTS `consum_lc_auditoria` ("
            lstrSql = lstrSql & "  `consreg` int(11) DEFAULT 0,"
            lstrSql = lstrSql & "  `matricula` int(11) DEFAULT NULL,"
            lstrSql = lstrSql & "  `nome` varchar(85) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cgc` varchar(18) DEFAULT NULL,"
            lstrSql = lstrSql & "  `insc` varchar(25) DEFAULT NULL,"
            lstrSql = lstrSql & "  `rg` varchar(25) DEFAULT NULL,"
            lstrSql = lstrSql & "  `dddtel` char(2) DEFAULT NULL,"
            lstrSql = lstrSql & "  `telefone` varchar(20) DEFAULT NULL,"
            lstrSql = lstrSql & "  `dddfax` char(2) DEFAULT NULL,"
            lstrSql = lstrSql & "  `fax` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `dddcel` char(2) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cel` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `email` varchar(40) DEFAULT NULL,"
            lstrSql = lstrSql & "  `nomepai` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `nomemae` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `idestado_civil` int(11) DEFAULT NULL,"
            lstrSql = lstrSql & "  `idprofissao` int(11) DEFAULT NULL,"
            lstrSql = lstrSql & "  `idnacionalidade` int(11) DEFAULT NULL,"
            lstrSql = lstrSql & "  `dt_cadastro` date DEFAULT '0000-00-00',"
            lstrSql = lstrSql & "  `dt_nascto` date DEFAULT '0000-00-00',"
            lstrSql = lstrSql & "  `icms` char(1) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cip` char(1) DEFAULT NULL,"
            lstrSql = lstrSql & "  `et` int(3) DEFAULT '0',"
            lstrSql = lstrSql & "  `observacao` text,"
            lstrSql = lstrSql & "  `itenshist` text,"
            lstrSql = lstrSql & "  `movimento` datetime NOT NULL DEFAULT '0000-00-00 00:00:00',"
            lstrSql = lstrSql & "  `evento` varchar(10) NOT NULL DEFAULT '',"
            lstrSql = lstrSql & "  `idauditoria` int(11) NOT NULL AUTO_INCREMENT,"
            lstrSql = lstrSql & "  `bairro` varchar(60) DEFAULT '',"
            lstrSql = lstrSql & "  `cep` varchar(10) DEFAULT '',"
            lstrSql = lstrSql & "  `cidade` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `codend` varchar(15) DEFAULT '',"
            lstrSql = lstrSql & "  `complement` varchar(100) DEFAULT '',"
            lstrSql = lstrSql & "  `ctps` varchar(11) DEFAULT '',"
            lstrSql = lstrSql & "  `distrito` varchar(60) DEFAULT '',"
            lstrSql = lstrSql & "  `dtautodec` date DEFAULT '0000-00-00',"
            lstrSql = lstrSql & "  `end` varchar(60) DEFAULT '',"
            lstrSql = lstrSql & "  `estado_civil` char(1) DEFAULT '',"
            lstrSql = lstrSql & "  `lote` varchar(6) DEFAULT '',"
            lstrSql = lstrSql & "  `nacionalidade` varchar(100) DEFAULT '',"
            lstrSql = lstrSql & "  `nis_data` date DEFAULT '0000-00-00',"
            lstrSql = lstrSql & "  `nis_faturado` date DEFAULT '0000-00-00',"
            lstrSql = lstrSql & "  `nis_numer` varchar(15) DEFAULT '',"
            lstrSql = lstrSql & "  `nis_uf` char(2) DEFAULT '',"
            lstrSql = lstrSql & "  `nomecontato` varchar(40) DEFAULT '',"
            lstrSql = lstrSql & "  `numero` varchar(10) DEFAULT '',"
            lstrSql = lstrSql & "  `profissao` varchar(40) DEFAULT '',"
            lstrSql = lstrSql & "  `quadra` varchar(6) DEFAULT '',"
            lstrSql = lstrSql & "  `rg_orgao` varchar(6) DEFAULT '',"
            lstrSql = lstrSql & "  `rg_uf` varchar(2) DEFAULT '',"
            lstrSql = lstrSql & "  `telcontato` varchar(13) DEFAULT '',"
            lstrSql = lstrSql & "  `titulo_eleitor` varchar(11) DEFAULT '',"
            lstrSql = lstrSql & "  `uf` varchar(2) DEFAULT '',  "
            lstrSql = lstrSql & "  PRIMARY KEY (`idauditoria`)"
            lstrSql = lstrSql & ") ENGINE=InnoDB DEFAULT CHARSET=latin1  "

            ' The same command object is reused for every statement. QUERY_NAME is overwritten
            ' before each Execute, so the three CREATE statements run one after another.
            objExecAtualizaBancoDados.QUERY_NAME = lstrSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lstrSql = ""
            ' The second audit table holds unit, address, delivery address, demand, constant and
            ' meter columns, again keyed by an auto-increment `idauditoria`.
            lstrSql = lstrSql & "CREATE TABLE IF NOT EXISTS `unidb_lc_auditoria` ("
            lstrSql = lstrSql & "  `unid_id` int(11) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cons_id` int(11) DEFAULT NULL,"
            lstrSql = lstrSql & "  `pagto_duvidoso` tinyint(1) NOT NULL DEFAULT '0',"
            lstrSql = lstrSql & "  `banco` varchar(3) DEFAULT NULL,"
            lstrSql = lstrSql & "  `agenc` varchar(4) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cc` varchar(12) DEFAULT NULL,"
            lstrSql = lstrSql & "  `grupo` char(2) DEFAULT NULL,"
            lstrSql = lstrSql & "  `ta` varchar(6) DEFAULT NULL,"
            lstrSql = lstrSql & "  `clas` varchar(4) DEFAULT NULL,"
            lstrSql = lstrSql & "  `fase` char(1) DEFAULT NULL,"
            lstrSql = lstrSql & "  `situacao` char(1) DEFAULT NULL,"
            lstrSql = lstrSql & "  `ilum` char(1) DEFAULT NULL,"
            lstrSql = lstrSql & "  `tensao` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `faselig` varchar(4) DEFAULT NULL,"
            lstrSql = lstrSql & "  `codend` varchar(15) DEFAULT NULL,"
            lstrSql = lstrSql & "  `uf` varchar(2) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cep` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cidade` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `distrito` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `bairro` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `end` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `numero` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `complement` varchar(100) DEFAULT NULL,"
            lstrSql = lstrSql & "  `codend_entrega` varchar(15) DEFAULT NULL,"
            lstrSql = lstrSql & "  `uf_entrega` varchar(2) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cep_entrega` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cid_entrega` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `dis_entrega` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `bai_entrega` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `end_entrega` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `num_entrega` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `compl_entrega` varchar(100) DEFAULT NULL,"
            lstrSql = lstrSql & "  `diavenc` char(2) NOT NULL DEFAULT '00',"
            lstrSql = lstrSql & "  `cpf_cnpj` varchar(15) DEFAULT NULL,"
            lstrSql = lstrSql & "  `rg` varchar(25) DEFAULT NULL,"
            lstrSql = lstrSql & "  `insc` varchar(25) DEFAULT NULL,"
            lstrSql = lstrSql & "  `pessoa` char(1) DEFAULT NULL,"
            lstrSql = lstrSql & "  `nome` varchar(85) DEFAULT NULL,"
            lstrSql = lstrSql & "  `circuito` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `lacre` varchar(100) DEFAULT NULL,"
            lstrSql = lstrSql & "  `ap_saude` char(1) DEFAULT 'N',"
            lstrSql = lstrSql & "  `tp_ligacao` varchar(15) DEFAULT 'A',"
            lstrSql = lstrSql & "  `regiao` varchar(1) NOT NULL DEFAULT 'U',"
            lstrSql = lstrSql & "  `cnae` varchar(4) DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_ligacao` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_religacao` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_desligamento` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_entrada` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_corte` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_contrato_demanda` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `ultleit` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `final` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `dem_contr_fp` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `dem_contr_ponta` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `demanda_contr` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `agrupa` int(11) NOT NULL DEFAULT '1',"
            lstrSql = lstrSql & "  `instal` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `const` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_consumo` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_demanda` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_kvarh` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_cons_p` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_cons_fp` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_demanda_fp` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_kvarh_p` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_kvarh_fp` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `dtafabmedidor` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `idtipo_medidor` int(11) NOT NULL DEFAULT '0',"
            lstrSql = lstrSql & "  `marca` varchar(15) DEFAULT NULL,"
            lstrSql = lstrSql & "  `num` varchar(11) DEFAULT '',"
            lstrSql = lstrSql & "  `medkvarh` varchar(11) DEFAULT NULL,"
            lstrSql = lstrSql & "  `eletr` varchar(9) DEFAULT NULL,"
            lstrSql = lstrSql & "  `medkw` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `idmedidor` int(11) DEFAULT '0',"
            lstrSql = lstrSql & "  `movimento` datetime NOT NULL DEFAULT '0000-00-00 00:00:00',"
            lstrSql = lstrSql & "  `evento` varchar(10) NOT NULL DEFAULT '',"
            lstrSql = lstrSql & "  `idauditoria` int(11) NOT NULL AUTO_INCREMENT,"
            lstrSql = lstrSql & "  PRIMARY KEY (`idauditoria`)"
            lstrSql = lstrSql & ") ENGINE=InnoDB DEFAULT CHARSET=latin1  "

            objExecAtualizaBancoDados.QUERY_NAME = lstrSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lstrSql = ""
            ' The third audit table has the same layout as the second, except for the spelling of
            ' one meter column (`medkvark` instead of `medkvarh`). Code writing to both tables
            ' must use each table's own column name.
            lstrSql = lstrSql & "CREATE TABLE IF NOT EXISTS `unida_lc_auditoria` ("
            lstrSql = lstrSql & "  `unid_id` int(11) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cons_id` int(11) DEFAULT NULL,"
            lstrSql = lstrSql & "  `pagto_duvidoso` tinyint(1) NOT NULL DEFAULT '0',"
            lstrSql = lstrSql & "  `banco` varchar(3) DEFAULT NULL,"
            lstrSql = lstrSql & "  `agenc` varchar(4) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cc` varchar(12) DEFAULT NULL,"
            lstrSql = lstrSql & "  `grupo` char(2) DEFAULT NULL,"
            lstrSql = lstrSql & "  `ta` varchar(6) DEFAULT NULL,"
            lstrSql = lstrSql & "  `clas` varchar(4) DEFAULT NULL,"
            lstrSql = lstrSql & "  `fase` char(1) DEFAULT NULL,"
            lstrSql = lstrSql & "  `situacao` char(1) DEFAULT NULL,"
            lstrSql = lstrSql & "  `ilum` char(1) DEFAULT NULL,"
            lstrSql = lstrSql & "  `tensao` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `faselig` varchar(4) DEFAULT NULL,"
            lstrSql = lstrSql & "  `codend` varchar(15) DEFAULT NULL,"
            lstrSql = lstrSql & "  `uf` varchar(2) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cep` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cidade` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `distrito` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `bairro` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `end` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `numero` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `complement` varchar(100) DEFAULT NULL,"
            lstrSql = lstrSql & "  `codend_entrega` varchar(15) DEFAULT NULL,"
            lstrSql = lstrSql & "  `uf_entrega` varchar(2) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cep_entrega` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `cid_entrega` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `dis_entrega` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `bai_entrega` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `end_entrega` varchar(60) DEFAULT NULL,"
            lstrSql = lstrSql & "  `num_entrega` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `compl_entrega` varchar(100) DEFAULT NULL,"
            lstrSql = lstrSql & "  `diavenc` char(2) NOT NULL DEFAULT '00',"
            lstrSql = lstrSql & "  `cpf_cnpj` varchar(15) DEFAULT NULL,"
            lstrSql = lstrSql & "  `rg` varchar(25) DEFAULT NULL,"
            lstrSql = lstrSql & "  `insc` varchar(25) DEFAULT NULL,"
            lstrSql = lstrSql & "  `pessoa` char(1) DEFAULT NULL,"
            lstrSql = lstrSql & "  `nome` varchar(85) DEFAULT NULL,"
            lstrSql = lstrSql & "  `circuito` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `lacre` varchar(100) DEFAULT NULL,"
            lstrSql = lstrSql & "  `ap_saude` char(1) DEFAULT 'N',"
            lstrSql = lstrSql & "  `tp_ligacao` varchar(15) DEFAULT 'A',"
            lstrSql = lstrSql & "  `regiao` varchar(1) NOT NULL DEFAULT 'U',"
            lstrSql = lstrSql & "  `cnae` varchar(4) DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_ligacao` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_religacao` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_desligamento` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_entrada` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_corte` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `data_contrato_demanda` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `ultleit` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `final` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `dem_contr_fp` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `dem_contr_ponta` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `demanda_contr` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `agrupa` int(11) NOT NULL DEFAULT '1',"
            lstrSql = lstrSql & "  `instal` varchar(10) DEFAULT NULL,"
            lstrSql = lstrSql & "  `const` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_consumo` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_demanda` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_kvarh` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_cons_p` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_cons_fp` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_demanda_fp` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_kvarh_p` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `const_kvarh_fp` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `dtafabmedidor` date DEFAULT NULL,"
            lstrSql = lstrSql & "  `idtipo_medidor` int(11) NOT NULL DEFAULT '0',"
            lstrSql = lstrSql & "  `marca` varchar(15) DEFAULT NULL,"
            lstrSql = lstrSql & "  `num` varchar(11) DEFAULT '',"
            lstrSql = lstrSql & "  `medkvark` varchar(11) DEFAULT NULL,"
            lstrSql = lstrSql & "  `eletr` varchar(9) DEFAULT NULL,"
            lstrSql = lstrSql & "  `medkw` double DEFAULT NULL,"
            lstrSql = lstrSql & "  `idmedidor` int(11) DEFAULT '0',"
            lstrSql = lstrSql & "  `movimento` datetime NOT NULL DEFAULT '0000-00-00 00:00:00',"
            lstrSql = lstrSql & "  `evento` varchar(10) NOT NULL DEFAULT '',"
            lstrSql = lstrSql & "  `idauditoria` int(11) NOT NULL AUTO_INCREMENT,"
            lstrSql = lstrSql & "  PRIMARY KEY (`idauditoria`)"
            lstrSql = lstrSql & ") ENGINE=InnoDB DEFAULT CHARSET=latin1  "

            objExecAtualizaBancoDados.QUERY_NAME = lstrSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' The id is reset to 0 before the lookup, so a value left from an earlier load cannot
            ' stop the insert below.
            ilngIdUsuarioLC = 0
            lstrSql = ""
            lstrSql = lstrSql & "SELECT * "
            lstrSql = lstrSql & "  FROM `usuarios`"
            lstrSql = lstrSql & " WHERE `usuario` = 'MelreLia' "
            objAtualizaBancoDados.QUERY_NAME = lstrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' Every matching row overwrites the id, so with duplicate 'MelreLia' logins the last
            ' row returned wins. A NULL id counts as 0, which sends control into the insert below.
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ilngIdUsuarioLC = IIf(IsDBNull(dr.Item("id")), 0, dr("id"))
                Next
            End If

            ' No row, or a NULL id, leads to an insert followed by a fresh select. This is how the
            ' generated id is fetched, because nothing here reads an id back from Execute.
            If ilngIdUsuarioLC = 0 Then
                lstrSql = "INSERT INTO `usuarios` (`nome`,`usuario`,`senha`,`matricula`,`idgrupos`,`opcao`,`recman`,`consumidor_criar_novo`,`consumidor_salvar`,`unidade_consumidora_criarnovo`,`unidade_consumidora_excluir`,`unidade_consumidora_historico`,`unidade_consumidora_salvar`,`faturas_demonstrativo`,`faturas_segunda_via`,`faturas_pedido_prazo`,`faturas_todos_aberto`,`faturas_aberto_cortado`,`faturas_reserva_judice`,`faturas_pagas`,`faturas_ultimos_consumos`,`servicos_convenios`,`servicos_extrato`,`servicos_historico`,`servicos_nis`,`servicos_ordem_servico`,`servicos_reclamacao`,`servicos_ultimas_ordens_servicos`,`servicos_ultimas_reclamacoes`,`atendimento_comercial_salvar`,`situacao`,`caixa_numero`) "
                ' The bit columns take MySQL bit literals: `b'1'` for the first flag and `b'0'`
                ' for all the others. The status is set to `Ativo` and the cash register number to
                ' 0.
                lstrSql = lstrSql & "VALUES ('Link Center','MelreLia','<SENHA_HASH>','',4,b'1',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0',b'0','Ativo',0);"

                objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                lstrSql = ""
                lstrSql = lstrSql & "SELECT * "
                lstrSql = lstrSql & "  FROM `usuarios`"
                lstrSql = lstrSql & " WHERE `usuario` = 'MelreLia' "
                objAtualizaBancoDados.QUERY_NAME = lstrSql
                ' If the re-select still returns no row, `ilngIdUsuarioLC` stays 0 and the load
                ' finishes without an error.
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt1.Rows.Count > 0 Then
                    For Each dr As DataRow In dt1.Rows
                        ilngIdUsuarioLC = IIf(IsDBNull(dr.Item("id")), 0, dr("id"))
                    Next
                End If
            End If
        Catch ex As Exception
            ' A failure in any of the steps above aborts the rest of the load. For example, if the
            ' first CREATE fails, the user lookup never runs.
            Throw New Exception("Ocorreu o Erro: " & Err.Description + " - Rotina: " + " frmImportaMelreLia_Load", ex)
        End Try
    End Sub

	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()

	End Sub

    ''' <summary>
    ''' Returns False and lists every unit in the MelreLia uc table that has no route. Any such
    ''' unit blocks the whole import. Each unit adds one line, e.g. "Campo: Rota - ZLC: 3.12.450".
    ''' </summary>
    Private Function VerificaDadosObrigatorios() As Boolean

        'Verificar se todos os dados do sistema estão corretos
        '-----------------------------------------------------
        Dim lstrMessageBoxTexto As String = "Antes de realizar a importação dos dados do Link Center, é necessário que você verifique alguns dados inconsistentes: " & vbNewLine
        Dim lstrSql As String
        Try

            ' The Refresh repaints the label at once. The query below runs on the UI thread, and
            ' without it the new text would not appear until the check finished.
            lblInfo.Text = " Verificando Informações de Consumidores e Unidades Consumidoras"
            lblInfo.Refresh()

            lstrSql = ""
            lstrSql = lstrSql & " SELECT " & vbNewLine
            lstrSql = lstrSql & " `zona`, " & vbNewLine
            lstrSql = lstrSql & " `livro`, " & vbNewLine
            lstrSql = lstrSql & " `conta`, " & vbNewLine
            ' The WHERE clause keeps only rows without a route, so `campoInvalido` always comes
            ' back as `Rota`. The IF expression supplies the field name shown in the dialog line.
            lstrSql = lstrSql & " IF(IFNULL(`rota`, 0) = 0, 'Rota', '') AS `campoInvalido` " & vbNewLine
            ' The MelreLia database name is joined straight into the SQL text, so
            ' gstrBDCMelreLia must hold a bare schema name.
            lstrSql = lstrSql & " FROM " & gstrBDCMelreLia & ".`uc`" & vbNewLine
            lstrSql = lstrSql & " WHERE "
            ' NULL, a numeric zero and empty text all count as a missing route. For example, rows
            ' with rota NULL, 0 or '' all end up in the dialog.
            lstrSql = lstrSql & " (IFNULL(`rota`, 0) = 0 OR `rota` = '') " & vbNewLine

            objAtualizaBancoDados.QUERY_NAME = lstrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                Dim lintCont As Object
                lintCont = 0
                For Each dr As DataRow In dt.Rows
                    lintCont = lintCont + 1
                    lstrMessageBoxTexto = lstrMessageBoxTexto & ("Campo: " & dr("campoInvalido") & " - " & "ZLC: " & dr("zona") & "." & dr("livro") & "." & dr("conta") & vbNewLine)

                Next

                ' All offending units appear in a single dialog, so a large result gives one very
                ' long message rather than one dialog per unit.
                MessageBox.Show(lstrMessageBoxTexto, "Aviso de Inconsistencia de Dados", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Return False

            End If

            ' True only when the query returned no rows, which lets the callers go on to set the
            ' dates and run `Processa`.
            Return True

        Catch ex As Exception
            ' Query failures are wrapped rather than reported as False, so the callers' own Catch
            ' blocks receive them instead of a silent skip.
            Throw New Exception("Ocorreu o Erro: " & Err.Description + " - Rotina: " + "Etapa001", ex)
        End Try

    End Function

End Class
