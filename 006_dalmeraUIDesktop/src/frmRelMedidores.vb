' Builds a meter listing from uc_faturamento, either as a Crystal Reports document or as a
' semicolon-separated file. RelMedidores empties this computer's rows in AUX_MEDIDORES and
' AUX_MEDIDORES_TOTAL, reads the meters up to the base date, and filters them by situation, route
' range and group. It inserts each kept meter, with its codes replaced by descriptive texts, and
' tallies it in the mfgTotais grid, which is then written to the totals table. cmdEmitir_Click
' prints the detail or the totals table through lPrint, and cmdExporta_Click writes the detail
' rows to a file. Load must first create the tables and fill the route combos.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmRelMedidores
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' dt holds the result of the last main query, from RelMedidores or from the export.
  ''' BuscaTipoMedidor fills dt1 instead, so its per-row lookup leaves dt, the table RelMedidores is
  ''' looping over, untouched.
  ''' </summary>
  Private dt, dt1, dt2, dt3 As DataTable
  ''' <summary>
  ''' Query pair: QUERY_NAME is set just before each Consultar call, whose result comes back as a
  ''' DataTable, so this entity only ever holds the latest SELECT.
  ''' </summary>
  Private objAtualizacaoBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
  Private repositorioAtualizacaoBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
  ''' <summary>
  ''' Command pair for the DELETE and INSERT statements run through Execute; sCriaTabelaAuxiliar
  ''' also sends its CREATE TABLE statements through this pair, via Consultar.
  ''' </summary>
  Private objExecAtualizacaoBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
  Private repositorioExecAtualizacaoBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

  ''' <summary>
  ''' Passed to sDadosEmpresa together with the company fields below, before each report is printed.
  ''' </summary>
  Private LImagem() As Byte

  ''' <summary>
  ''' Company header values handed to sDadosEmpresa in cmdEmitir_Click and then sent by lPrint as
  ''' the nomeempresa, enderecoempresa and related report parameters.
  ''' </summary>
  Private sNomeEmpresa As String
  Private sEnderecoEmpresa As String
  Private sCepEmpresa As String
  Private sCidadeEmpresa As String
  Private sUFempresa As String
  Private sBairroEmpresa As String
  Private sFoneEmpresa As String
  Private sWebEmpresa As String

  Private bValidacao As Boolean
  ''' <summary>
  ''' Report subtitle built in cmdEmitir_Click and sent by lPrint. With groups A and B and with
  ''' Ligados and Cortados checked it becomes " Grupo (AB) - Situação (L,C)"; with no situation
  ''' checked the second pair of parentheses stays empty.
  ''' </summary>
  Private lstrAuxiliar As String

  ''' <summary>
  ''' Suggests a name made of ListagemMedidores_, the BuscaDataBD value formatted as a timestamp,
  ''' and .CSV, in the application folder. Whatever FileName holds after the dialog closes is copied
  ''' to txtArquivo, which the export requires to be non-blank.
  ''' </summary>
  Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
    Try

      dialArqOpen.DefaultExt = "CSV"
      ' The filter has an empty description, so the dialog offers only *.CSV files.
      dialArqOpen.Filter = "|*." & dialArqOpen.DefaultExt
      dialArqOpen.FileName = My.Application.Info.DirectoryPath & "\ListagemMedidores" & "_" & VB6.Format(BuscaDataBD(), "yyyymmddHHMMSS") & "." & dialArqOpen.DefaultExt
      dialArqOpen.Title = "Arquivo de exportação de Medidores"
      dialArqOpen.ShowDialog()

      txtArquivo.Text = dialArqOpen.FileName


    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Rebuilds the auxiliary tables from the current filters and prints one of the two reports. The
  ''' base date is locked while RelMedidores reads it, and the buttons and date are enabled again at
  ''' the end.
  ''' </summary>
  Private Sub cmdEmitir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmitir.Click
    Try
      Me.Cursor = Cursors.WaitCursor
      cmdEmitir.Enabled = False
      cmdFechar.Enabled = False
      dtpBase.Enabled = False

      ' Must run before lPrint, because it refills this computer's rows in the two tables the
      ' reports read. It reports its own errors without rethrowing, so printing goes ahead with
      ' whatever rows it managed to write.
      RelMedidores()

      lstrAuxiliar = " Grupo ("
      If chkGrupoA.CheckState = CheckState.Checked Then lstrAuxiliar &= "A"
      If chkGrupoB.CheckState = CheckState.Checked Then lstrAuxiliar &= "B"
      lstrAuxiliar &= ") - Situação ("

      If chkLigados.CheckState = CheckState.Checked Then lstrAuxiliar &= "L,"
      If chkCortados.CheckState = CheckState.Checked Then lstrAuxiliar &= "C,"
      If chkDesligados.CheckState = CheckState.Checked Then lstrAuxiliar &= "D,"
      If chkDesativados.CheckState = CheckState.Checked Then lstrAuxiliar &= "I,"

      ' Drops the comma after the last situation letter. When no letter was added the string ends
      ' in "(" and is left as it is.
      If Microsoft.VisualBasic.Right(lstrAuxiliar, 1) = "," Then lstrAuxiliar = Microsoft.VisualBasic.Left(lstrAuxiliar, Len(lstrAuxiliar) - 1)
      lstrAuxiliar &= ")"

      ' The company fields and LImagem are handed over here, before lPrint reads the same fields
      ' as report parameters.
      Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

      ' Synthetic prints the grouped counts from AUX_MEDIDORES_TOTAL; analytic prints one line per
      ' meter from AUX_MEDIDORES.
      If (opbSintetico.Checked) Then
        Call lPrint("rptRelMedidoresSintetico")
      Else
        Call lPrint("rptRelMedidoresAnalitico")
      End If

      cmdEmitir.Enabled = True
      cmdFechar.Enabled = True
      dtpBase.Enabled = True

      Me.Cursor = Cursors.Default
    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEmitir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Writes this computer's AUX_MEDIDORES rows to the file named in txtArquivo: one header line,
  ''' then one line per meter. RelMedidores runs first so the file reflects the current filters. The
  ''' controls are re-enabled both on success and in the Catch.
  ''' </summary>
  Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
    Try
      If Trim(txtArquivo.Text) <> "" Then
        Me.Cursor = Cursors.WaitCursor
        cmdEmitir.Enabled = False
        cmdFechar.Enabled = False
        dtpBase.Enabled = False

        RelMedidores()

        Dim lngContador As Integer
        Dim lngFile As Short
        Dim strSql As String
        Dim strDados As String
        Dim strCabecalho As String

        ' The column order here is the file's column order, since both the header loop and the
        ' data loop walk dt.Columns in sequence.
        strSql = ""
        strSql = strSql & " select "
        strSql = strSql & "       `AUX_MEDIDORES`.`zona`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`livro`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`conta`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`rota`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`nome`, "
        strSql = strSql & "       `AUX_MEDIDORES`.`logradouro`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`numero`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`bairro`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`complemento`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`tp_ligacao`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`medidor`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`marca`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`tensao`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`fase`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`faselig`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`carga`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`transf`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`dstipo_medidor`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`regiao`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`ap_saude`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`grupo`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`situacao`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`clas`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`data_ligacao`, " & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`data_entrada`, " & vbCrLf & vbCrLf
        strSql = strSql & "       `AUX_MEDIDORES`.`data_desligamento`, "
        strSql = strSql & "       `AUX_MEDIDORES`.`data_corte` " & vbCrLf
        strSql = strSql & "  from `AUX_MEDIDORES` " & vbCrLf

        ' Only rows written by this computer are exported.
        strSql = strSql & " where `AUX_MEDIDORES`.`nomemaquina` = '" & My.Computer.Name & "' "

        objAtualizacaoBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizacaoBancoDados.Consultar(objAtualizacaoBancoDados)

        ' With no rows, no file is opened or written and only a message is shown.
        If dt.Rows.Count > 0 Then
          BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

          ' FreeFile gives an unused file number; OpenMode.Output creates the file or overwrites
          ' an existing one.
          lngFile = FreeFile()

          Dim strArquivo As String = ""
          strArquivo = txtArquivo.Text
          FileOpen(lngFile, strArquivo, OpenMode.Output)

          strCabecalho = ""
          For Each dtcColuna As DataColumn In dt.Columns
            ' The rota value is split into two fields in the data lines, so the header gets an
            ' extra sequencia column right after it to keep header and data aligned.
            If UCase(dtcColuna.ColumnName) = "ROTA" Then
              strCabecalho = strCabecalho & IIf(IsDBNull(dtcColuna.ColumnName), "", dtcColuna.ColumnName) & ";"
              strCabecalho = strCabecalho & "sequencia;"
            Else
              strCabecalho = strCabecalho & IIf(IsDBNull(dtcColuna.ColumnName), "", dtcColuna.ColumnName) & ";"
            End If
          Next

          PrintLine(lngFile, strCabecalho)

          For Each linha As DataRow In dt.Rows
            'Aqui processamento
            strDados = ""
            lngContador = 0
            ' lngContador follows the column position, so linha(lngContador) is this row's value
            ' for dtcColuna.
            For Each dtcColuna As DataColumn In dt.Columns
              If UCase(dtcColuna.ColumnName) = "ROTA" Then
                ' From rota, the route is characters three and four and the sequence is the last
                ' four characters: rota 12345678 is written as 34;5678;. Characters three and four
                ' are the same ones RelMedidores compares with the route range.
                strDados = strDados & IIf(IsDBNull(linha(lngContador)), "", Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(linha(lngContador), 4), 2)) & ";"
                strDados = strDados & IIf(IsDBNull(linha(lngContador)), "", Microsoft.VisualBasic.Right(linha(lngContador), 4)) & ";"
              Else
                ' Every field, the last one included, is followed by a semicolon.
                strDados = strDados & IIf(IsDBNull(linha(lngContador)), "", linha(lngContador)) & ";"
              End If
              lngContador = lngContador + 1
            Next

            PrintLine(lngFile, strDados)

            ' BarraProgresso was first given 0 and the row total; each call here passes 1, once
            ' per written line.
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
          Next

          ' The success message is shown only after the file is closed.
          FileClose(lngFile)

          MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
        Else
          MsgBox("Sem registros para gerar o arquivo !", MsgBoxStyle.Information, "Mensagem do Sistema")
        End If
      Else
        MsgBox("você precisa selecionar o caminho e o arquivo para exportação!", MsgBoxStyle.Information, "Mensagem do Sistema")
      End If

      cmdEmitir.Enabled = True
      cmdFechar.Enabled = True
      dtpBase.Enabled = True

      Me.Cursor = Cursors.Default
    Catch ex As Exception
      cmdEmitir.Enabled = True
      cmdFechar.Enabled = True
      dtpBase.Enabled = True
      Me.Cursor = Cursors.Default
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Esc (27) closes the form through cmdFechar_Click, and Enter (13) goes to TabEnter. KeyAscii is
  ''' then written back to KeyChar, and when it is 0 the key is marked handled so it isn't processed
  ''' further.
  ''' </summary>
  Private Sub frmRelMedidores_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
    Try
      If KeyAscii = 27 Then
        cmdFechar_Click(cmdFechar, New System.EventArgs())
      ElseIf KeyAscii = 13 Then
        TabEnter(KeyAscii, eventArgs)
      End If

      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then
        eventArgs.Handled = True
      End If
    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelMedidores_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Sets the base date to today, fills both route combos, and creates the auxiliary tables when
  ''' they don't exist yet.
  ''' </summary>
  Private Sub frmRelMedidores_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Try
      dtpBase.Value = Date.Now

      ' Two-digit texts keep string order equal to numeric order. The route test in RelMedidores
      ' relies on this because it compares text.
      For lngContador As Integer = 0 To 99
        cmbRotaIni.Items.Add(VB6.Format(lngContador, "00"))
        cmbRotaFim.Items.Add(VB6.Format(lngContador, "00"))
      Next

      cmbRotaIni.SelectedIndex = 0
      ' The default range is the full 00 to 99, so no route is excluded until the user narrows it.
      cmbRotaFim.SelectedIndex = cmbRotaFim.Items.Count - 1

      Call sCriaTabelaAuxiliar()

    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelMedidores_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Grid totals reach AUX_MEDIDORES_TOTAL only after the whole meter loop. If the loop fails
  ''' partway, AUX_MEDIDORES holds the rows inserted so far and the totals table stays empty.
  ''' </summary>
  Private Sub RelMedidores()
    Try
      Dim lngItem As Integer

      Dim strZona As String
      Dim strLivro As String
      Dim strConta As String
      Dim strRota As String
      Dim strNome As String
      Dim strEnde As String
      Dim strNumero As String
      Dim strCompl As String
      Dim strBair As String
      Dim strTipoLig As String
      Dim strMedi As String
      Dim strMarca As String
      Dim strTens As String
      Dim strFase As String
      Dim strFaseLig As String
      Dim dblCarga As Double
      Dim strTransf As String
      Dim lngTipoMed As Integer
      Dim strTipoMed As String
      Dim strRegiao As String
      Dim strApSaude As String
      Dim strGrupo As String
      Dim strSituacao As String
      Dim strClass As String
      Dim dtmLigacao As Date
      Dim dtmEntrada As Date
      Dim dtmDesliga As Date
      Dim dtmCorte As Date

      Dim strColun As String
      Dim bSP As Boolean

      Dim strSql As String

      ' Clearing first keeps rows from an earlier run on this computer out of the new report; rows
      ' belonging to other computers are left alone.
      strSql = "DELETE FROM `AUX_MEDIDORES` WHERE `nomemaquina` = """ & My.Computer.Name & """ "
      objExecAtualizacaoBancoDados.QUERY_NAME = strSql
      repositorioExecAtualizacaoBancoDados.Execute(objExecAtualizacaoBancoDados)

      strSql = "DELETE FROM `AUX_MEDIDORES_TOTAL` WHERE `nomemaquina` = """ & My.Computer.Name & """ "
      objExecAtualizacaoBancoDados.QUERY_NAME = strSql
      repositorioExecAtualizacaoBancoDados.Execute(objExecAtualizacaoBancoDados)

      ' mfgTotais is the in-memory tally: columns 0 to 5 hold group, situation, phase, voltage,
      ' meter type and brand, and column 6 holds the count. It must start with zero rows because
      ' AdicionaGrade searches every row and appends. Redraw stays off until the end of this
      ' method.
      With mfgTotais
        .Clear()
        .Rows = 0
        .Cols = 7
        .Redraw = False
      End With

      ' strColun collects quoted situation codes, each followed by a comma, for example " 'L',
      ' 'C'," for Ligados and Cortados. The last comma is cut when the IN clause is built. With
      ' nothing checked, no situation filter is added and every situation is read.
      strColun = ""

      If chkLigados.CheckState = CheckState.Checked Then
        strColun = strColun & " 'L',"
      End If

      If chkDesligados.CheckState = CheckState.Checked Then
        strColun = strColun & " 'D',"
      End If

      If chkCortados.CheckState = CheckState.Checked Then
        strColun = strColun & " 'C',"
      End If

      If chkDesativados.CheckState = CheckState.Checked Then
        strColun = strColun & " 'I',"
      End If

      strSql = ""

      strSql = strSql & "SELECT `uc_faturamento`.`zona`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`livro`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`conta`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`rota`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`nome`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`end`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`numero`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`complement`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`bairro`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`tp_ligacao`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`num` AS `medidor`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`marca`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`tensao`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`fase`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`faselig`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`carga`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`transf`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`idtipo_medidor`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`regiao`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`ap_saude`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`grupo`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`situacao`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`clas`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`data_ligacao`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`data_entrada`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`data_desligamento`, " & vbCrLf
      strSql = strSql & "       `uc_faturamento`.`data_corte` " & vbCrLf
      strSql = strSql & "  FROM `uc_faturamento` " & vbCrLf
      strSql = strSql & " WHERE TRIM(`uc_faturamento`.`num`) <> '' AND `uc_faturamento`.`num` IS NOT NULL " & vbCrLf
      ' Keeps only meters connected and entered on or before the base date, which is sent as a
      ' yyyy-MM-dd literal.
      strSql = strSql & "   AND `uc_faturamento`.`data_ligacao` <= '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "' " & vbCrLf
      strSql = strSql & "   AND `uc_faturamento`.`data_entrada` <= '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "' "

      'Verificar se o medidor está com dados consistentes
      strSql = strSql & "   AND (`uc_faturamento`.`num` IS NOT NULL AND TRIM(`uc_faturamento`.`num`) <> '' AND `uc_faturamento`.`num` <> '0') "

      If Len(Trim(strColun)) > 0 Then
        strSql = strSql & " AND `uc_faturamento`.`situacao` IN( " & Microsoft.VisualBasic.Left(strColun, Len(strColun) - 1) & " )"
      End If

      ' Sorts by the last six characters of rota. For an eight-character rota these are the route
      ' digits followed by the four-character sequence, so inserts and tallies follow route order.
      strSql = strSql & " ORDER BY right(`rota`,6) ASC "

      objAtualizacaoBancoDados.QUERY_NAME = strSql
      dt = repositorioAtualizacaoBancoDados.Consultar(objAtualizacaoBancoDados)

      If dt.Rows.Count > 0 Then
        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

        For Each linha As DataRow In dt.Rows
          ' bSP starts True for each row, and any failed check below turns it off.
          bSP = True
          ' Nulls become defaults before any mapping. A null rota becomes 00000000, whose route
          ' digits 00 fall inside the default range.
          strZona = Trim(IIf(IsDBNull(linha.Item("zona")), "", linha.Item("zona")))
          strLivro = Trim(IIf(IsDBNull(linha.Item("livro")), "", linha.Item("livro")))
          strConta = Trim(IIf(IsDBNull(linha.Item("conta")), "", linha.Item("conta")))
          strRota = Trim(IIf(IsDBNull(linha.Item("rota")), "00000000", linha.Item("rota")))

          strNome = Trim(IIf(IsDBNull(linha.Item("nome")), "", linha.Item("nome")))
          strEnde = Trim(IIf(IsDBNull(linha.Item("end")), "", linha.Item("end")))
          strNumero = Trim(IIf(IsDBNull(linha.Item("numero")), "", linha.Item("numero")))
          strCompl = Trim(IIf(IsDBNull(linha.Item("complement")), "", linha.Item("complement")))
          strBair = Trim(IIf(IsDBNull(linha.Item("bairro")), "", linha.Item("bairro")))

          ' A null value counts as A. The letter is then replaced by its text, and any letter
          ' other than A or S becomes --.
          strTipoLig = Trim(IIf(IsDBNull(linha.Item("tp_ligacao")), "A", linha.Item("tp_ligacao")))
          strTipoLig = IIf(strTipoLig = "A", "Aéreo", IIf(strTipoLig = "S", "Subterrâneo", "--"))

          strMedi = Trim(IIf(IsDBNull(linha.Item("medidor")), "", linha.Item("medidor")))
          strMarca = Trim(IIf(IsDBNull(linha.Item("marca")), "", linha.Item("marca")))
          strTens = Trim(IIf(IsDBNull(linha.Item("tensao")), "", linha.Item("tensao")))

          ' Same pattern for phase: null counts as M, and M, B and T map to their names.
          ' MONOFÁSICO is 10 characters, the full width of the FASE column.
          strFase = Trim(IIf(IsDBNull(linha.Item("fase")), "M", linha.Item("fase")))
          strFase = IIf(strFase = "M", "MONOFÁSICO", IIf(strFase = "B", "BIFÁSICO", IIf(strFase = "T", "TRIFÁSICO", "--")))

          strFaseLig = Trim(IIf(IsDBNull(linha.Item("faselig")), "ABCN", linha.Item("faselig")))
          dblCarga = IIf(IsDBNull(linha.Item("carga")), 0, linha.Item("carga"))
          strTransf = Trim(IIf(IsDBNull(linha.Item("transf")), "", linha.Item("transf")))

          ' A null type id becomes 0. The description costs one extra query per row.
          lngTipoMed = IIf(IsDBNull(linha.Item("idtipo_medidor")), 0, linha.Item("idtipo_medidor"))
          strTipoMed = BuscaTipoMedidor(lngTipoMed)

          strRegiao = Trim(IIf(IsDBNull(linha.Item("regiao")), "U", linha.Item("regiao")))
          strRegiao = IIf(strRegiao = "U", "URBANA", IIf(strRegiao = "R", "RURAL", "--"))

          strApSaude = Trim(IIf(IsDBNull(linha.Item("ap_saude")), "N", linha.Item("ap_saude")))
          ' Only the first letter of grupo is kept. A null group counts as B1 and so becomes B,
          ' which is kept only when chkGrupoB is checked.
          strGrupo = Microsoft.VisualBasic.Left(Trim(IIf(IsDBNull(linha.Item("grupo")), "B1", linha.Item("grupo"))), 1)

          strSituacao = Trim(IIf(IsDBNull(linha.Item("situacao")), "", linha.Item("situacao")))
          ' The full text is stored, not the letter, so the totals also group by these texts; an
          ' unknown letter becomes --.
          strSituacao = IIf(strSituacao = "L", "LIGADO", IIf(strSituacao = "D", "DESLIGADO", IIf(strSituacao = "I", "DESTIVADO", IIf(strSituacao = "C", "SUSPENDIDO", "--"))))

          'Classe
          strClass = Trim(IIf(IsDBNull(linha.Item("clas")), "9101", linha.Item("clas")))

          ' The class is decided by the first character of clas, and a null clas defaults to 9101,
          ' giving Residencial. For 6, the first two digits decide: 6410 gives Iluminação Pública
          ' and 6200 gives Poder Público. An empty clas falls to Case Else.
          Select Case Microsoft.VisualBasic.Left(strClass, 1)
            Case "0", "1", "2", "3"
              strClass = "Industrial"
            Case "4"
              strClass = "Comercial"
            Case "5"
              strClass = "Rural"
            Case "6"
              If Microsoft.VisualBasic.Left(strClass, 2) = "64" Then
                strClass = "Iluminação Pública"
              Else
                strClass = "Poder Público"
              End If
            Case "7"
              strClass = "Serviço Público"
            Case "8"
              strClass = "Consumo Próprio"
            Case "9"
              strClass = "Residencial"
            Case Else
              strClass = "indefinido"
          End Select

          ' Null dates become the text 1900-01-01, converted to Date by late binding under Option
          ' Strict Off. In the INSERT they are formatted back to yyyy-MM-dd, so they are stored as
          ' 1900-01-01 rather than NULL.
          dtmLigacao = IIf(IsDBNull(linha.Item("data_ligacao")), "1900-01-01", linha.Item("data_ligacao"))
          dtmEntrada = IIf(IsDBNull(linha.Item("data_entrada")), "1900-01-01", linha.Item("data_entrada"))
          dtmDesliga = IIf(IsDBNull(linha.Item("data_desligamento")), "1900-01-01", linha.Item("data_desligamento"))
          dtmCorte = IIf(IsDBNull(linha.Item("data_corte")), "1900-01-01", linha.Item("data_corte"))

          ' For one company abbreviation, two fixed accounts of one zone and book are left out
          ' whatever the filters.
          If gstrEmpresa_Sigla = "PRITAVEX" Then
            If strZona = "001" And strLivro = "12" And (strConta = "001717" Or strConta = "001718") Then
              bSP = False
            End If
          End If

          ' Rows outside the chosen route range or in an unchecked group are left out.
          If Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(strRota, 4), 2) < VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex) Or Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(strRota, 4), 2) > VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex) Then bSP = False
          ' The route test above compares characters three and four of rota, as text, with the two
          ' combo values. For rota 12345678 these are 34: kept for the range 00 to 99, dropped for
          ' 00 to 20. These group tests drop only A or B rows; a group starting with any other
          ' letter passes.
          If strGrupo = "A" And chkGrupoA.CheckState <> CheckState.Checked Then bSP = False
          If strGrupo = "B" And chkGrupoB.CheckState <> CheckState.Checked Then bSP = False

          ' Values are wrapped in double quotes, so free text goes through EscapaSql. The mapped
          ' texts and dates come from fixed strings and formats and are inserted as they are.
          If bSP Then
            strSql = ""
            strSql = strSql & "INSERT INTO `AUX_MEDIDORES` SET "
            strSql = strSql & "            `nomemaquina`  = """ & My.Computer.Name & """, "
            strSql = strSql & "            `zona`         = """ & EscapaSql(strZona) & """, "
            strSql = strSql & "            `livro`        = """ & EscapaSql(strLivro) & """, "
            strSql = strSql & "            `conta`        = """ & EscapaSql(strConta) & """, "
            strSql = strSql & "            `rota`         = """ & EscapaSql(strRota) & """, "
            strSql = strSql & "            `nome`         = """ & EscapaSql(strNome) & """, "
            strSql = strSql & "            `logradouro`   = """ & EscapaSql(strEnde) & """, "
            strSql = strSql & "            `numero`       = """ & EscapaSql(strNumero) & """, "
            strSql = strSql & "            `bairro`       = """ & EscapaSql(strBair) & """, "
            strSql = strSql & "            `complemento`  = """ & EscapaSql(strCompl) & """, "
            strSql = strSql & "            `tp_ligacao`     = """ & strTipoLig & """, "
            strSql = strSql & "            `medidor`        = """ & EscapaSql(strMedi) & """, "
            strSql = strSql & "            `marca`          = """ & EscapaSql(strMarca) & """, "
            strSql = strSql & "            `tensao`         = """ & EscapaSql(strTens) & """, "
            strSql = strSql & "            `fase`           = """ & strFase & """, "
            strSql = strSql & "            `faselig`        = """ & EscapaSql(strFaseLig) & """, "
            ' dblCarga becomes text with the current culture's decimal separator. Replacing a
            ' comma with a dot gives a SQL-style number, for example 3,5 becomes 3.5.
            strSql = strSql & "            `carga`          = """ & Replace(dblCarga, ",", ".") & """, "
            strSql = strSql & "            `transf`         = """ & EscapaSql(strTransf) & """, "
            strSql = strSql & "            `dstipo_medidor` = """ & EscapaSql(strTipoMed) & """, "
            strSql = strSql & "            `regiao`         = """ & strRegiao & """, "
            strSql = strSql & "            `ap_saude`     = """ & EscapaSql(strApSaude) & """, "
            strSql = strSql & "            `grupo`        = """ & EscapaSql(strGrupo) & """, "
            strSql = strSql & "            `situacao`     = """ & strSituacao & """, "
            strSql = strSql & "            `clas`        = """ & strClass & """, "
            strSql = strSql & "            `data_ligacao` = """ & VB6.Format(dtmLigacao, "yyyy-MM-dd") & """, "
            strSql = strSql & "            `data_entrada` = """ & VB6.Format(dtmEntrada, "yyyy-MM-dd") & """, "
            strSql = strSql & "            `data_desligamento` = """ & VB6.Format(dtmDesliga, "yyyy-MM-dd") & """, "
            strSql = strSql & "            `data_corte` = """ & VB6.Format(dtmCorte, "yyyy-MM-dd") & """ "
            objExecAtualizacaoBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizacaoBancoDados.Execute(objExecAtualizacaoBancoDados)

            ' Tallies the row with the same descriptive texts that were just inserted, so grid
            ' keys match the stored values.
            Call AdicionaGrade(strGrupo, strSituacao, strFase, strTens, strTipoMed, strMarca)

          End If

          BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
        Next
      End If

      ' One AUX_MEDIDORES_TOTAL row per grid row. CInt turns the count, which the grid stores as
      ' formatted text, back into an integer.
      With mfgTotais
        If .Rows > 0 Then
          For lngItem = 0 To .Rows - 1
            'Aqui processamento
            strSql = ""
            strSql = strSql & "INSERT INTO `AUX_MEDIDORES_TOTAL` SET "
            strSql = strSql & "            `nomemaquina`    = """ & My.Computer.Name & """, "
            strSql = strSql & "            `grupo`          = """ & EscapaSql(.TextMatrix(lngItem, 0)) & """, "
            strSql = strSql & "            `situacao`       = """ & EscapaSql(.TextMatrix(lngItem, 1)) & """, "
            strSql = strSql & "            `fase`           = """ & EscapaSql(.TextMatrix(lngItem, 2)) & """, "
            strSql = strSql & "            `tensao`         = """ & EscapaSql(.TextMatrix(lngItem, 3)) & """, "
            strSql = strSql & "            `dstipo_medidor` = """ & EscapaSql(.TextMatrix(lngItem, 4)) & """, "
            strSql = strSql & "            `marca`          = """ & EscapaSql(.TextMatrix(lngItem, 5)) & """, "
            strSql = strSql & "            `qtde`           = " & CStr(CInt(.TextMatrix(lngItem, 6))) & " "
            objExecAtualizacaoBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizacaoBancoDados.Execute(objExecAtualizacaoBancoDados)
          Next
        End If

        .Redraw = True
      End With
    Catch ex As Exception
      ' Errors aren't rethrown, so the calling handler carries on to print or export.
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RelMedidores", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Adds one meter to the tally. It finds the row whose six key columns equal the given values, or
  ''' appends one, then raises that row's count in column 6. Example: three meters sharing group B,
  ''' situation LIGADO, phase, voltage and type, each with an empty brand, end up in one row with
  ''' SEM MARCA and count 3.
  ''' </summary>
  Private Sub AdicionaGrade(ByVal astrGru As String, ByVal astrSit As String, ByVal astrFas As String, ByVal astrTen As String, ByVal astrTMd As String, ByVal astrMar As Object)
    Try
      Dim lngRegDiferenteDepreciados As Integer
      Dim lngRow As Integer

      Dim strMarca As String
      Dim strRegCriado As Boolean

      strMarca = Trim(astrMar)
      ' An empty brand is keyed as SEM MARCA both for matching and for new rows, so all brandless
      ' meters of one combination share a row.
      strMarca = IIf(strMarca = "", "SEM MARCA", strMarca)

      With mfgTotais
        lngRegDiferenteDepreciados = 0
        strRegCriado = False

        If .Rows > 0 Then
          For lngRow = 0 To .Rows - 1
            ' All six columns must match, and the brand is compared in its normalized form.
            If .TextMatrix(lngRow, 0) = astrGru And .TextMatrix(lngRow, 1) = astrSit And .TextMatrix(lngRow, 2) = astrFas And _
                      .TextMatrix(lngRow, 3) = astrTen And .TextMatrix(lngRow, 4) = astrTMd And .TextMatrix(lngRow, 5) = strMarca Then
              lngRegDiferenteDepreciados = lngRow
              ' Setting the loop variable to the last index makes Next end the loop after the
              ' first match.
              lngRow = .Rows - 1
              strRegCriado = True
            End If
          Next
        End If

        ' A new row's column 6 starts empty, and the line after this If treats empty as 0.
        If Not strRegCriado Then
          .Rows = .Rows + 1
          lngRegDiferenteDepreciados = .Rows - 1
          .TextMatrix(lngRegDiferenteDepreciados, 0) = astrGru
          .TextMatrix(lngRegDiferenteDepreciados, 1) = astrSit
          .TextMatrix(lngRegDiferenteDepreciados, 2) = astrFas
          .TextMatrix(lngRegDiferenteDepreciados, 3) = astrTen
          .TextMatrix(lngRegDiferenteDepreciados, 4) = astrTMd
          .TextMatrix(lngRegDiferenteDepreciados, 5) = strMarca
        End If

        ' The count is read as text, with empty taken as 0, then incremented and written back with
        ' no decimals: an empty cell becomes 1, and 2 becomes 3.
        .TextMatrix(lngRegDiferenteDepreciados, 6) = FormatNumber(CInt(IIf(.TextMatrix(lngRegDiferenteDepreciados, 6) = "", 0, .TextMatrix(lngRegDiferenteDepreciados, 6))) + 1, 0)
      End With

    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AdicionaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Returns the upper-cased, trimmed description of a meter type. It returns -- when the
  ''' description is null and an empty string when no row has that id; with several rows the last
  ''' one wins. On a failure the message is shown and the function ends without Return, so it gives
  ''' Nothing.
  ''' </summary>
  Private Function BuscaTipoMedidor(ByVal alngTipoMedidor As Integer) As String
    Try
      Dim strRet As String
      Dim strSql As String

      strRet = ""
      strSql = ""

      strSql = strSql & "SELECT id, "
      strSql = strSql & "       descricao "
      strSql = strSql & "  FROM tipo_medidor "
      strSql = strSql & " WHERE id = " & alngTipoMedidor

      objAtualizacaoBancoDados.QUERY_NAME = strSql
      dt1 = repositorioAtualizacaoBancoDados.Consultar(objAtualizacaoBancoDados)
      If dt1.Rows.Count > 0 Then
        For Each linha As DataRow In dt1.Rows
          strRet = UCase(Trim(IIf(IsDBNull(linha.Item("descricao")), "--", linha.Item("descricao"))))
        Next

      Else
        strRet = ""
      End If

      Return strRet

    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaTipoMedidor", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Function

  ''' <summary>
  ''' Prepares text for the double-quoted literals in the INSERTs by doubling each backslash and
  ''' each double quote, so 5"A\B becomes 5""A\\B. Single quotes need no change inside a
  ''' double-quoted literal.
  ''' </summary>
  Private Function EscapaSql(ByVal astrValor As String) As String
    Return Replace(Replace(astrValor, "\", "\\"), """", """""")
  End Function

  ''' <summary>
  ''' Called from Load. It creates both auxiliary tables when missing; RelMedidores clears this computer's rows.
  ''' Their columns must match the INSERTs in RelMedidores and the columns read in lPrint and the
  ''' export.
  ''' </summary>
  Private Sub sCriaTabelaAuxiliar()
    Try
      Dim strSql As String

      strSql = ""
      ' IF NOT EXISTS leaves an existing table and its rows as they are, so a column changed here
      ' doesn't alter a table that was already created. Column names are upper case here and lower
      ' case in the INSERTs, which works because MySQL column names ignore case.
      strSql = strSql & "CREATE TABLE IF NOT EXISTS `AUX_MEDIDORES` (" & vbCrLf
      strSql = strSql & "  `NOMEMAQUINA` varchar(255) default NULL," & vbCrLf
      strSql = strSql & "  `ZONA` varchar(3) default NULL," & vbCrLf
      strSql = strSql & "  `LIVRO` varchar(2) default NULL," & vbCrLf
      strSql = strSql & "  `CONTA` varchar(8) default NULL," & vbCrLf
      strSql = strSql & "  `ROTA` varchar(20) default NULL," & vbCrLf

      strSql = strSql & "  `NOME` varchar(85) default NULL," & vbCrLf
      strSql = strSql & "  `LOGRADOURO` varchar(60) default NULL," & vbCrLf
      strSql = strSql & "  `NUMERO` varchar(10) default NULL," & vbCrLf
      strSql = strSql & "  `BAIRRO` varchar(60) default NULL," & vbCrLf
      strSql = strSql & "  `COMPLEMENTO` varchar(100) default NULL," & vbCrLf
      strSql = strSql & "  `TP_LIGACAO` varchar(15) DEFAULT 'A'," & vbCrLf

      strSql = strSql & "  `MEDIDOR` varchar(11) default NULL," & vbCrLf
      strSql = strSql & "  `MARCA` varchar(15) DEFAULT NULL," & vbCrLf
      strSql = strSql & "  `TENSAO` varchar(10) DEFAULT NULL," & vbCrLf
      strSql = strSql & "  `FASE` varchar(10) default NULL," & vbCrLf
      strSql = strSql & "  `FASELIG` varchar(4) DEFAULT NULL," & vbCrLf
      strSql = strSql & "  `CARGA` double DEFAULT NULL," & vbCrLf
      strSql = strSql & "  `TRANSF` varchar(10) DEFAULT NULL," & vbCrLf

      ' Receives the looked-up type text, which is an empty string when no type matched.
      strSql = strSql & "  `DSTIPO_MEDIDOR` varchar(100) NOT NULL DEFAULT '0'," & vbCrLf
      strSql = strSql & "  `REGIAO` varchar(10) DEFAULT NULL," & vbCrLf
      strSql = strSql & "  `AP_SAUDE` char(1) DEFAULT NULL," & vbCrLf
      ' One character, matching the single group letter RelMedidores keeps.
      strSql = strSql & "  `GRUPO` char(1) default NULL," & vbCrLf
      ' Ten characters wide; SUSPENDIDO, the longest situation text RelMedidores produces, fills
      ' it exactly.
      strSql = strSql & "  `SITUACAO` varchar(10) default NULL," & vbCrLf

      ' Holds the class name, such as Iluminação Pública, not the numeric code.
      strSql = strSql & "  `CLAS` varchar(30) DEFAULT NULL, " & vbCrLf

      strSql = strSql & "  `DATA_LIGACAO` date default NULL, " & vbCrLf
      strSql = strSql & "  `DATA_ENTRADA` date default NULL, " & vbCrLf
      strSql = strSql & "  `DATA_DESLIGAMENTO` date DEFAULT NULL," & vbCrLf
      strSql = strSql & "  `DATA_CORTE` date DEFAULT NULL" & vbCrLf
      strSql = strSql & ")"

      objExecAtualizacaoBancoDados.QUERY_NAME = strSql
      ' The DDL goes through Consultar on the command pair, and its result is not used.
      repositorioExecAtualizacaoBancoDados.Consultar(objExecAtualizacaoBancoDados)

      strSql = ""
      ' One row per combination tallied in mfgTotais; QTDE is that combination's count.
      strSql = strSql & "CREATE TABLE IF NOT EXISTS `AUX_MEDIDORES_TOTAL` (" & vbCrLf
      strSql = strSql & "  `NOMEMAQUINA` varchar(255) default NULL," & vbCrLf
      strSql = strSql & "  `GRUPO` varchar(1) default NULL," & vbCrLf
      strSql = strSql & "  `SITUACAO` varchar(10) default NULL," & vbCrLf
      strSql = strSql & "  `FASE` varchar(10) default NULL," & vbCrLf
      strSql = strSql & "  `TENSAO` varchar(10) DEFAULT NULL," & vbCrLf
      strSql = strSql & "  `DSTIPO_MEDIDOR` varchar(100) NOT NULL DEFAULT '0'," & vbCrLf
      strSql = strSql & "  `MARCA` varchar(15) DEFAULT NULL," & vbCrLf
      strSql = strSql & "  `QTDE` int(11) default NULL" & vbCrLf
      strSql = strSql & ")"

      objExecAtualizacaoBancoDados.QUERY_NAME = strSql
      repositorioExecAtualizacaoBancoDados.Consultar(objExecAtualizacaoBancoDados)

    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Each branch queries its auxiliary table for this computer and adds the queried table to a
  ''' DataSet under the name the report expects. It then sets the company, title and subtitle
  ''' parameters and opens frmViewRelatorios modally. An empty result only shows a message.
  ''' </summary>
  Private Sub lPrint(ByVal vNomeRPT As String)

    Dim objEntEmpresa As New ENTIDADE.entidadeEmpresa
    Dim objRepEmprea As New BLL.Repositorio.repositorioEmpresa

    Dim dtRelat As DataTable
    Dim dtPrint As DataTable
    Dim dstPrint As DataSet
    Dim strSql As String
    Dim LImagem() As Byte

    Try
      ' Replaced by the specific report class in each branch before it is used.
      Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
      If vNomeRPT = "rptRelMedidoresAnalitico" Then

        'Inicializando objetos
        dtPrint = New DataTable
        dtPrint.Columns.Add("NOMEMAQUINA", GetType(String))
        dtPrint.Columns.Add("ZONA", GetType(String))
        dtPrint.Columns.Add("LIVRO", GetType(String))
        dtPrint.Columns.Add("CONTA", GetType(String))
        dtPrint.Columns.Add("ROTA", GetType(String))
        dtPrint.Columns.Add("NOME", GetType(String))
        dtPrint.Columns.Add("LOGRADOURO", GetType(String))
        dtPrint.Columns.Add("NUMERO", GetType(String))
        dtPrint.Columns.Add("BAIRRO", GetType(String))
        dtPrint.Columns.Add("COMPLEMENTO", GetType(String))
        dtPrint.Columns.Add("TP_LIGACAO", GetType(String))
        dtPrint.Columns.Add("MEDIDOR", GetType(String))
        dtPrint.Columns.Add("MARCA", GetType(String))
        dtPrint.Columns.Add("TENSAO", GetType(String))
        dtPrint.Columns.Add("FASE", GetType(String))
        dtPrint.Columns.Add("FASELIG", GetType(String))
        dtPrint.Columns.Add("CARGA", GetType(String))
        dtPrint.Columns.Add("TRANSF", GetType(String))
        dtPrint.Columns.Add("DSTIPO_MEDIDOR", GetType(String))
        dtPrint.Columns.Add("REGIAO", GetType(String))
        dtPrint.Columns.Add("AP_SAUDE", GetType(String))
        dtPrint.Columns.Add("GRUPO", GetType(String))
        dtPrint.Columns.Add("SITUACAO", GetType(String))
        dtPrint.Columns.Add("CLAS", GetType(String))
        dtPrint.Columns.Add("DATA_LIGACAO", GetType(String))
        dtPrint.Columns.Add("DATA_ENTRADA", GetType(String))
        dtPrint.Columns.Add("DATA_DESLIGAMENTO", GetType(String))
        dtPrint.Columns.Add("DATA_CORTE", GetType(String))
        dtPrint.Columns.Add("IMAGEM", GetType(Byte()))

        dstPrint = New DataSet()

        strSql = ""
        ' Reads back only this computer's rows, the ones RelMedidores has just written.
        strSql = "SELECT * FROM AUX_MEDIDORES WHERE	NOMEMAQUINA = '" & My.Computer.Name & "'"
        objAtualizacaoBancoDados.QUERY_NAME = strSql
        dtRelat = repositorioAtualizacaoBancoDados.Consultar(objAtualizacaoBancoDados)

        If dtRelat.Rows.Count > 0 Then
          For Each LinhaT As DataRow In dtRelat.Rows
            dtPrint.Rows.Add(LinhaT.Item("NOMEMAQUINA"), _
                                     LinhaT.Item("ZONA"), _
                                     LinhaT.Item("LIVRO"), _
                                     LinhaT.Item("CONTA"),
                                     LinhaT.Item("ROTA"),
                                     LinhaT.Item("NOME"),
                                     LinhaT.Item("LOGRADOURO"),
                                     LinhaT.Item("NUMERO"),
                                     LinhaT.Item("COMPLEMENTO"),
                                     LinhaT.Item("BAIRRO"),
                                     LinhaT.Item("TP_LIGACAO"),
                                     LinhaT.Item("MEDIDOR"),
                                     LinhaT.Item("MARCA"),
                                     LinhaT.Item("TENSAO"),
                                     LinhaT.Item("FASE"),
                                     LinhaT.Item("FASELIG"),
                                     LinhaT.Item("CARGA"),
                                     LinhaT.Item("TRANSF"),
                                     LinhaT.Item("DSTIPO_MEDIDOR"),
                                     LinhaT.Item("REGIAO"),
                                     LinhaT.Item("AP_SAUDE"),
                                     LinhaT.Item("GRUPO"),
                                     LinhaT.Item("SITUACAO"),
                                     LinhaT.Item("CLAS"),
                                     LinhaT.Item("DATA_LIGACAO"),
                                     LinhaT.Item("DATA_ENTRADA"),
                                     LinhaT.Item("DATA_DESLIGAMENTO"),
                                     LinhaT.Item("DATA_CORTE"),
                                     LImagem)
          Next
        End If

        ' The report's data source is dtRelat, renamed REL_MEDIDORES; that name must match the
        ' table the analytic report was built against.
        dstPrint.Tables.Add(dtRelat)
        dstPrint.Tables(0).TableName = "REL_MEDIDORES"

        If dstPrint.Tables(0).Rows.Count = 0 Then
          MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
          ' Exit Sub skips the cursor reset at the end of this method; cmdEmitir_Click resets the
          ' cursor afterwards.
          Exit Sub
        Else
          rpt = New rptRelMedidoresAnalitico
          rpt.SetDataSource(dstPrint)
          rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
          rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
          rpt.SetParameterValue("cepempresa", sCepEmpresa)
          rpt.SetParameterValue("ufempresa", sUFempresa)
          rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
          rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
          rpt.SetParameterValue("foneempresa", sFoneEmpresa)
          rpt.SetParameterValue("websiteempresa", sWebEmpresa)
          ' The title shows the base date as dd/mm/yyyy and the chosen route range, for example
          ' "da rota: 00 até 99".
          rpt.SetParameterValue("f_titulo", "Listagem de medidores em: " & VB6.Format(dtpBase.Value, "dd/mm/yyyy") & " da rota: " & VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex) & " até " & VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex))
          rpt.SetParameterValue("f_subtitulo", lstrAuxiliar)

          ' Uses the default instance of frmViewRelatorios; ShowDialog blocks until the viewer is
          ' closed.
          frmViewRelatorios.rpt = rpt
          frmViewRelatorios.CRViewer.Zoom(100)
          frmViewRelatorios.Text = "Relatório Consumidor a Vencer"
          frmViewRelatorios.ShowDialog()
        End If

      Else
        'Inicializando objetos
        dtPrint = New DataTable
        dtPrint.Columns.Add("NOMEMAQUINA", GetType(String))
        dtPrint.Columns.Add("GRUPO", GetType(String))
        dtPrint.Columns.Add("SITUACAO", GetType(String))
        dtPrint.Columns.Add("FASE", GetType(String))
        dtPrint.Columns.Add("TENSAO", GetType(String))
        dtPrint.Columns.Add("DSTIPO_MEDIDOR", GetType(String))
        dtPrint.Columns.Add("MARCA", GetType(String))
        dtPrint.Columns.Add("QTDE", GetType(String))
        dtPrint.Columns.Add("IMAGEM", GetType(Byte()))

        dstPrint = New DataSet()

        strSql = ""
        ' The synthetic branch reads the totals table written at the end of RelMedidores.
        strSql = "SELECT * FROM AUX_MEDIDORES_TOTAL WHERE	NOMEMAQUINA = '" & My.Computer.Name & "'"
        objAtualizacaoBancoDados.QUERY_NAME = strSql
        dtRelat = repositorioAtualizacaoBancoDados.Consultar(objAtualizacaoBancoDados)

        If dtRelat.Rows.Count > 0 Then
          For Each LinhaT As DataRow In dtRelat.Rows
            dtPrint.Rows.Add(LinhaT.Item("NOMEMAQUINA"), _
                             LinhaT.Item("GRUPO"), _
                             LinhaT.Item("SITUACAO"), _
                             LinhaT.Item("FASE"), _
                             LinhaT.Item("TENSAO"), _
                             LinhaT.Item("DSTIPO_MEDIDOR"), _
                             LinhaT.Item("MARCA"), _
                             LinhaT.Item("QTDE"), _
                             LImagem)
          Next
        End If

        dstPrint.Tables.Add(dtRelat)
        ' REL_MEDIDORES_TOTAL is the table name the synthetic report binds to.
        dstPrint.Tables(0).TableName = "REL_MEDIDORES_TOTAL"

        If dstPrint.Tables(0).Rows.Count = 0 Then
          MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
          Exit Sub
        Else
          rpt = New rptRelMedidoresSintetico
          rpt.SetDataSource(dstPrint)
          rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
          rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
          rpt.SetParameterValue("cepempresa", sCepEmpresa)
          rpt.SetParameterValue("ufempresa", sUFempresa)
          rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
          rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
          rpt.SetParameterValue("foneempresa", sFoneEmpresa)
          rpt.SetParameterValue("websiteempresa", sWebEmpresa)
          rpt.SetParameterValue("F_Titulo", "Listagem de medidores em: " & VB6.Format(dtpBase.Value, "dd/mm/yyyy") & " da rota: " & VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex) & " até " & VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex))
          rpt.SetParameterValue("F_Subtitulo", lstrAuxiliar)

          frmViewRelatorios.rpt = rpt
          frmViewRelatorios.CRViewer.Zoom(100)
          frmViewRelatorios.Text = "Relatório"
          frmViewRelatorios.ShowDialog()
        End If
      End If
      Me.Cursor = Cursors.Default
    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

End Class
