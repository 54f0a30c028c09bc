' Exports two semicolon-separated CSV files for the year chosen in dtpMesAno into the folder in
' txtDir. The first file has one row per consumer unit flagged irrigacao_aquicultura that has
' flagged invoices in that year. The second has one row per such invoice, with consumption values
' taken from its itensserv text. cmdExporta_Click locks the inputs through LigDes, runs MontaDados
' and then unlocks them. MontaDados sends both queries through the repository and calls
' BarraProgresso as it writes the rows, and the company code from GetConfig fills the agent id of
' every data row.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmExportaANA
	Inherits System.Windows.Forms.Form

    Private ifrmDir As frmDir
    Private istrNmArq As String

    ''' <summary>
    ''' Locks the inputs and shows the wait cursor while MontaDados runs, and restores both when it
    ''' returns; MontaDados shows its own errors, so it normally returns here.
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        Try
            LigDes(False)
            Me.Cursor = Cursors.WaitCursor
            ' Lets the disabled controls and the wait cursor paint before the long synchronous
            ' queries and file writes block the UI thread.
            System.Windows.Forms.Application.DoEvents()
            MontaDados()

            Me.Cursor = Cursors.Default
            LigDes(True)
        Catch excpErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdPasta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPasta.Click
        Try
            If fbdAna.ShowDialog() = DialogResult.OK Then
                ' Adds a trailing backslash; the file-name builders in MontaDados add one only
                ' when it is missing, so the folder from this dialog and the default from Load
                ' (which has none) both give valid paths.
                txtDir.Text = fbdAna.SelectedPath & "\"
            End If
        Catch excpErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPasta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub
    Private Sub frmExportaANA_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            ' Enter (13) goes to TabEnter and Esc (27) closes the form.
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            Select Case KeyAscii
                Case 13
                    TabEnter(KeyAscii, eventArgs)
                Case 27
                    cmdFechar_Click(cmdFechar, New System.EventArgs())
            End Select
            ' KeyAscii is written back after the Select; if it ends up 0, the keystroke is marked
            ' handled and swallowed.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excpErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmExportaANA_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmExportaANA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Defaults the output folder to the application's directory and the reference date to
            ' today.
            txtDir.Text = My.Application.Info.DirectoryPath
            dtpMesAno.Value = Now
        Catch excpErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmExportaANA_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmExportaANA_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ifrmDir = Nothing
    End Sub
    ''' <summary>
    ''' One switch for every input control: false before the export and true after it.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            cmdExporta.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
            fmeAux.Enabled = ablnModo

            dtpMesAno.Enabled = ablnModo

            cmdPasta.Enabled = ablnModo
        Catch excpErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each file only when its query returns rows; the consumption query still runs when the
    ''' unit query returns none.
    ''' </summary>
    Private Sub MontaDados()
    Try

        Dim lngReg As Integer
        Dim iEmpresa As Short



        ' Company code from configuration, written into ID_AGENTE and PCI_ID_AGENTE. A non-numeric
        ' value makes CShort throw into the Catch below before any file is opened.
        iEmpresa = CShort(GetConfig("codigo.empresa", Nothing, Nothing, ""))

        Dim strQuery As String
        Dim strLinha As String
        Dim strHeader As String
        Dim NomeArq As String
        Dim iArq As Short

        Dim objEntidade As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim objRepositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtTable1 As DataTable
        Dim dtTable2 As DataTable

        lblInfo.Text = " Carregando as unidades, aguarde..."
        lblInfo.Refresh()

        ' PLN_CD is always empty. The unit code joins zona, livro and conta, the same key the
        ' consumption rows build from nf.
        strQuery = "SELECT '' PLN_CD, "
        strQuery = strQuery & iEmpresa & " ID_AGENTE, "
        strQuery = strQuery & " CONCAT(`uc`.`zona`,`uc`.`livro`,`uc`.`conta`) CD_UNIDADE_CONSUMIDORA, "
        strQuery = strQuery & " `uc`.`nome` NOME, "
        ' TIPO_DOC: a document of 11 or fewer characters gives '1', a longer one gives '5'.
        strQuery = strQuery & " IF(LENGTH(`uc`.`cpf_cnpj`)<=11,'1','5') TIPO_DOC,"
        strQuery = strQuery & " `uc`.`cpf_cnpj` NUMERO_DOC, "
        strQuery = strQuery & " IFNULL(`consum`.`telefone`,'') TELEFONE, "
        strQuery = strQuery & " IFNULL(`consum`.`dddtel`,'') DDD_TELEFONE, "
        strQuery = strQuery & " IFNULL(`consum`.`email`,'') EMAIL, "
        ' The correspondence address prefers the _entrega columns and falls back to the unit's
        ' own; the number becomes 'SN' when both are null.
        strQuery = strQuery & " IFNULL(`uc`.`cep_entrega`,`uc`.`cep`) CEP_COR, "
        strQuery = strQuery & " IFNULL(`uc`.`end_entrega`,`uc`.`end`) ENDERECO_RUA_COR, "
        strQuery = strQuery & " IFNULL(IFNULL(`uc`.`num_entrega`,`uc`.`numero`),'SN') ENDERECO_NUM_COR, "
        strQuery = strQuery & " IFNULL(`uc`.`bai_entrega`,`uc`.`bairro`) ENDERECO_BAIRRO_COR, "
        strQuery = strQuery & " IFNULL(`uc`.`uf_entrega`,`uc`.`uf`) ENDERECO_UF_COR, "
        strQuery = strQuery & " IFNULL(`uc`.`cid_entrega`,`uc`.`cidade`) ENDERECO_MUNICIPIO_COR, "
        ' The IBGE code is looked up in munic by the first six characters of the address code.
        strQuery = strQuery & " (SELECT `ibge` FROM munic WHERE munic.cod = LEFT(IFNULL(`uc`.`codend_entrega`,`uc`.`codend`),6)) COD_IBGE_MUNICIPIO_COR, "
        strQuery = strQuery & " IFNULL(`uc`.`cep`,'') CEP_UC, "
        strQuery = strQuery & " IFNULL(`uc`.`end`,'') ENDERECO_RUA_UC, "
        strQuery = strQuery & " IFNULL(`uc`.`numero`,'SN') ENDERECO_NUM_UC, "
        strQuery = strQuery & " IFNULL(`uc`.`bairro`,'') ENDERECO_BAIRRO_UC, "
        strQuery = strQuery & " IFNULL(`uc`.`uf`,'') ENDERECO_UF_UC, "
        strQuery = strQuery & " IFNULL(`uc`.`cidade`,'') ENDERECO_MUNICIPIO_UC, "
        strQuery = strQuery & " (SELECT `ibge` FROM munic WHERE munic.cod = LEFT(IFNULL(`uc`.`codend`,'      '),6)) COD_IBGE_MUNICIPIO_UC, "

        ' Truncates coordinates to 7 decimals and uses a comma decimal mark, so the semicolon
        ' stays the only field separator.
        strQuery = strQuery & " REPLACE(TRUNCATE(`uc`.`latitude`,7),'.',',') LATITUDE, "
        strQuery = strQuery & " REPLACE(TRUNCATE(`uc`.`longitude`,7),'.',',') LONGITUDE, "

        ' GRUPO_TENSAO: a group A unit is read as tariff '01A400', so characters 3-4 are 'A4' and
        ' the result is 5. Other units use characters 3-4 of ta: B1 gives 7, B2 gives 8, B3 gives
        ' 9, B4 gives 10, and anything else gives 7.
        strQuery = strQuery & " IF(MID(IF(`uc`.`grupo`= 'A','01A400',`uc`.`ta`),3,2)='A4',5,"
        strQuery = strQuery & " IF(MID(IF(`uc`.`grupo`= 'A','01A400',`uc`.`ta`),3,2)='B1',7, "
        strQuery = strQuery & " IF(MID(IF(`uc`.`grupo`= 'A','01A400',`uc`.`ta`),3,2)='B2',8, "
        strQuery = strQuery & " IF(MID(IF(`uc`.`grupo`= 'A','01A400',`uc`.`ta`),3,2)='B3',9, "
        strQuery = strQuery & " IF(MID(IF(`uc`.`grupo`= 'A','01A400',`uc`.`ta`),3,2)='B4',10,7))))) GRUPO_TENSAO, "

        ' MODALIDADE_TARIFA uses the 4th character of ta: 'V' gives 2, 'A' gives 3, and anything
        ' else gives 4.
        strQuery = strQuery & " IF(MID(`uc`.`ta`,4,1) = 'V',2,IF(MID(`uc`.`ta`,4,1) = 'A',3,4)) MODALIDADE_TARIFA, "
        strQuery = strQuery & " IFNULL(`uc`.`dem_contr_fp`,0) DEMANDA_CONTRATADA, "

        strQuery = strQuery & " `uc`.`irr_hr_ini` INICIO_HORA_DESCONTO, "
        strQuery = strQuery & " `uc`.`irr_hr_fim` FINAL_HORA_DESCONTO "

        strQuery = strQuery & "  FROM `uc_faturamento` `uc` LEFT JOIN consum ON(consum.consreg = `uc`.`cons_id`) "
        ' Keeps only units with at least one flagged invoice whose mesano_ref is in the chosen
        ' year. mesano_ref is compared as the number YYYYMM, so for year YYYY the range is YYYY01
        ' to YYYY12.
        strQuery = strQuery & "WHERE `uc`.`irrigacao_aquicultura` = 1 AND EXISTS(SELECT * "
        strQuery = strQuery & "               FROM `nf` "
        strQuery = strQuery & "              WHERE `nf`.`unid_id` = `uc`.`id` "
        strQuery = strQuery & "                AND `nf`.`irrigacao_aquicultura` = 1 "
        strQuery = strQuery & "                AND `nf`.`mesano_ref` >= " & VB6.Format(dtpMesAno.Value, "yyyy") & "01 "
        strQuery = strQuery & "                AND `nf`.`mesano_ref` <= " & VB6.Format(dtpMesAno.Value, "yyyy") & "12) "
        strQuery = strQuery & "ORDER BY CD_UNIDADE_CONSUMIDORA ASC"

        objEntidade.QUERY_NAME = strQuery
        dtTable1 = objRepositorio.Consultar(objEntidade)
        If dtTable1.Rows.Count > 0 Then
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dtTable1.Rows.Count, "")
            iArq = FreeFile()
            NomeArq = ""




            NomeArq = txtDir.Text & VB.IIf(VB.Right(txtDir.Text, 1) = "\", "", "\") & "Unidades_Consumidoras_" & gstrEmpresa_Sigla & ".csv"
            FileOpen(iArq, NomeArq, OpenMode.Output)

            strHeader = ""
            For Each dc As DataColumn In dtTable1.Columns
                ' The header is the query's column aliases, each followed by ';', so it ends with
                ' a trailing separator like the data lines.
                strHeader = strHeader & VB.IIf(IsDBNull(dc.ColumnName), "", dc.ColumnName) & ";"
            Next

            PrintLine(iArq, strHeader) ' Grava registro do arquivo read             
            For Each currentRow As DataRow In dtTable1.Rows
                strLinha = ""
                lngReg = 0
                ' lngReg moves in step with the column loop, so values come out in header order;
                ' DBNull becomes an empty field.
                For Each dc As DataColumn In dtTable1.Columns
                    strLinha = strLinha & VB.IIf(IsDBNull(currentRow(lngReg)), "", currentRow(lngReg)) & ";"
                    lngReg = lngReg + 1
                Next

                PrintLine(iArq, strLinha) ' Grava registro do arquivo read                             
                ' BarraProgresso is called with 0 and the row count before the loop, and with 1
                ' after each written row.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
            Next

            FileClose(iArq) ' Fecha arquivo read
        End If

        lblInfo.Text = " Carregando os consumos, aguarde..."
        lblInfo.Refresh()

        ' Reads consumption straight from nf with the same flag and year range as the unit query.
        ' It sorts by unit key and then reference month, so each unit's months are adjacent.
        strQuery = "SELECT `nf`.`zona`,`nf`.`livro`,`nf`.`conta`, `nf`.`mesano`, `nf`.`itensserv`, `nf`.`mesano_ref`, `nf`.`numnf`, `nf`.`irrigacao_aquicultura` "

        strQuery = strQuery & "  FROM `nf` "


        strQuery = strQuery & " WHERE `nf`.`irrigacao_aquicultura` = 1 "

        strQuery = strQuery & "   AND `nf`.`mesano_ref` >= " & VB6.Format(dtpMesAno.Value, "yyyy") & "01 "
        strQuery = strQuery & "   AND `nf`.`mesano_ref` <= " & VB6.Format(dtpMesAno.Value, "yyyy") & "12 "
        strQuery = strQuery & " ORDER BY `nf`.`zona` ASC,`nf`.`livro` ASC,`nf`.`conta` ASC, `nf`.`mesano_ref` ASC "



        objEntidade.QUERY_NAME = strQuery
        dtTable2 = objRepositorio.Consultar(objEntidade)
        If dtTable2.Rows.Count > 0 Then
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dtTable2.Rows.Count, "")
            iArq = FreeFile()
            NomeArq = ""
            ' Puts the year of dtpMesAno in the name, so exports for different years do not
            ' overwrite each other.
            NomeArq = txtDir.Text & VB.IIf(VB.Right(txtDir.Text, 1) = "\", "", "\") & "Consumos_Mensais_" & gstrEmpresa_Sigla & "_" & Year(dtpMesAno.Value) & ".csv"
            FileOpen(iArq, NomeArq, OpenMode.Output)
            ' The Finally closes the file even if a row fails; the exception still reaches the
            ' outer Catch.
            Try

            strHeader = ""
            ' A fixed header of seven fields, matching the seven values added to each row below.
            strHeader = strHeader & "PLN_CD;PCI_ID_AGENTE;PCI_CD_UNID_CONSUM;PCI_ANO_COMP;PCI_MES_COMP;PCI_CONSUMO_M_IN;PCI_CONSUMO_M_OUT;"

            PrintLine(iArq, strHeader) ' Grava registro do arquivo read             
            For Each currentRow As DataRow In dtTable2.Rows
                strLinha = ""
                strLinha = strLinha & ";"                                                                                                                                               'PLN_CD
                strLinha = strLinha & iEmpresa & ";"                                                                                                                                    'PCI_ID_AGENTE
                ' A null zona becomes "0", while a null livro or conta becomes empty.
                strLinha = strLinha & VB.IIf(IsDBNull(currentRow("zona")), "0", currentRow("zona")) & VB.IIf(IsDBNull(currentRow("livro")), "", currentRow("livro")) & VB.IIf(IsDBNull(currentRow("conta")), "", currentRow("conta")) & ";"

                ' mesano is read as MM/YYYY text: the last four characters give the year and the
                ' first two the month. A null gives "00/0000", so year 0000 and month 00.
                strLinha = strLinha & VB.Right(VB.IIf(IsDBNull(currentRow("mesano")), "00/0000", currentRow("mesano")), 4) & ";"                                                          'PCI_ANO_COMP
                strLinha = strLinha & VB.Left(VB.IIf(IsDBNull(currentRow("mesano")), "00/0000", currentRow("mesano")), 2) & ";"                                                           'PCI_MES_COMP
                ' PCI_CONSUMO_M_IN is the value BuscaValorItem returns for item code "0302990054"
                ' in the itensserv text.
                strLinha = strLinha & BuscaValorItem(VB.IIf(IsDBNull(currentRow("itensserv")), "", currentRow("itensserv")), "0302990054", "") & ";"                                      'PCI_CONSUMO_M_IN
                ' Minus binds tighter than &, so the value for "030201009" minus the value for
                ' "0302990054" is computed first, and only the difference is appended. Option
                ' Strict Off lets the lookups convert implicitly for the subtraction.
                strLinha = strLinha & BuscaValorItem(VB.IIf(IsDBNull(currentRow("itensserv")), "", currentRow("itensserv")), "030201009", "") - BuscaValorItem(VB.IIf(IsDBNull(currentRow("itensserv")), "", currentRow("itensserv")), "0302990054", "") & ";" 'PCI_CONSUMO_M_OUT


                PrintLine(iArq, strLinha) ' Grava registro do arquivo read                             
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
            Next

            Finally
            FileClose(iArq) ' Fecha arquivo read
            End Try
        End If

        ' Appends to whatever the label shows at this point, so normally the consumption message
        ' followed by " - Finalizado...".
        lblInfo.Text = lblInfo.Text & " - Finalizado..."
        lblInfo.Refresh()
    Catch excpErro As Exception
                MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub
End Class
