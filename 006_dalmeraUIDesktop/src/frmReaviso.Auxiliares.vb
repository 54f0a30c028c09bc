' Helper routines for the reaviso form. They reset the two MSFlexGrid controls, fill the route and
' bank list views from the database, turn the selection controls on or off, check the concorte
' table for an existing notice on a bill, and print the reaviso report. Each query is placed in
' objAtualizaBancoDados.QUERY_NAME and run through repositorioAtualizaBancoDados.Consultar, which
' returns a DataTable. ExisteReaviso, CarregaRotas and CarregaBancos keep that result in the
' shared dt, which they do not declare, so each query replaces the last one. AjustaOrdemGrid
' writes column 15, which exists once MontaGrid has set 20 columns. Errors inside each Try block
' are shown in a message box and are not rethrown.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports CrystalDecisions.CrystalReports.Engine
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmReaviso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when concorte has no row for this bill number and month/year. Otherwise every
    ''' row is checked and each one overwrites the result, so the last row decides. A row gives
    ''' False only when its notice date equals adteReaviso and its situation is 'R', or 'E' with a
    ''' deadline before today. Any other row gives True. astrMensagem is ByRef and receives the text
    ''' built from the last row that has a notice date.
    ''' </summary>
    Private Function ExisteReaviso(ByVal adblNumNf As Double, ByVal astrMesAno As String,
                         Optional ByVal adteReaviso As Date = #12:00:00 AM#,
                         Optional ByRef astrMensagem As String = "") As Boolean
        Try
            Dim strAux As String
            Dim strSQL As String
            Dim dtReav As Date
            Dim dtPrazoReav As Date
            Dim dtAtual As Date
            dtAtual = Date.Now

            strSQL = ""
            strSQL = strSQL & "SELECT `concorte`.`sit`, "
            strSQL = strSQL & "       `concorte`.`datareav`, "
            strSQL = strSQL & "       `concorte`.`prazoreav`, "
            strSQL = strSQL & "       `concorte`.`numnf`, "
            strSQL = strSQL & "       `concorte`.`mesano` "
            strSQL = strSQL & " FROM concorte "
            ' The bill number is joined unquoted as a Double. mesano is put in single quotes after
            ' backslashes and single quotes are doubled, so O'X is sent as 'O''X'.
            strSQL = strSQL & "  WHERE numnf = " & adblNumNf & " "
            strSQL = strSQL & "    AND mesano = '" & Replace(Replace(astrMesAno, "\", "\\"), "'", "''") & "' "
            objAtualizaBancoDados.QUERY_NAME = strSQL
            '###FIM_SQL

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count <> 0 Then
                For Each dr As DataRow In dt.Rows()
                    ' 01/01/1900 is the sentinel. When adteReaviso equals it, each row just sets
                    ' True and neither the row's columns nor astrMensagem are read.
                    If adteReaviso <> CDate("01/01/1900") Then
                        ' A null sit counts as 'R' and null dates become 01/01/1900. Each date is
                        ' formatted dd/MM/yyyy and parsed back with CDate, which drops any time
                        ' part and parses using the current culture.
                        strAux = IIf(IsDBNull(dr("sit")) = True, "R", dr("sit"))
                        dtReav = CDate(VB6.Format(Trim(IIf(IsDBNull(dr("datareav")) = True, "1900-01-01", dr("datareav"))), "dd/MM/yyyy"))
                        dtPrazoReav = CDate(VB6.Format(Trim(IIf(IsDBNull(dr("prazoreav")) = True, "1900-01-01", dr("prazoreav"))), "dd/MM/yyyy"))
                        ' The message is built only for a real notice date, so a row without
                        ' datareav leaves astrMensagem as it was. For sit 'E' the deadline is
                        ' compared with the current date and time: earlier than now appends
                        ' '-Praz.Vec.', otherwise '-Entregue'. Other situations give the bare
                        ' date.
                        If dtReav <> CDate("01/01/1900") Then
                            astrMensagem = VB6.Format(dtReav, "dd/MM/yyyy") & IIf(strAux = "E", IIf(dtPrazoReav < dtAtual, "-Praz.Vec.", "-Entregue"), "")
                        End If
                        ' Here the deadline is compared with today at midnight, not with the
                        ' current time. Trace: take a row with sit 'E', datareav equal to
                        ' adteReaviso and prazoreav today. It gives True, yet its message already
                        ' ends in '-Praz.Vec.', because midnight today is earlier than now. The
                        ' same row with prazoreav yesterday gives False.
                        If dtReav = CDate(VB6.Format(adteReaviso, "dd/MM/yyyy")) And (strAux = "R" Or (strAux = "E" And dtPrazoReav < CDate(Format(dtAtual, "dd/MM/yyyy")))) Then
                            ExisteReaviso = False
                        Else
                            ExisteReaviso = True
                        End If
                    Else
                        ExisteReaviso = True
                    End If
                Next
            Else
                ExisteReaviso = (False)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ExisteReaviso" & _
                            "", "Aviso de Erro", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Numbers column 15 (OrdemImp) of mfgDados. The first half of the data rows gets odd values 1,
    ''' 3, 5 and the second half gets even values 2, 4, 6. Sorting on this column therefore
    ''' interleaves the two halves. Row 0 is the header and is never numbered, and a grid with only
    ''' the header is left untouched.
    ''' </summary>
    Private Sub AjustaOrdemGrid()
        Try
            With mfgDados
                Dim iUltima As Short ' ultima linha da grid
                Dim iMeio As Short ' linha correspondente ao meio da grid
                Dim iAux As Short ' controle da ordenação
                Dim iCount As Short  '  ao contador do for
                If .Rows > 1 Then
                    iUltima = .Rows - 1
                    ' iUltima / 2 is a Double, rounded with banker's rounding when stored in a
                    ' Short. With 4 data rows iMeio is 2, so rows 1 to 4 get 1, 3, 2, 4. With 5
                    ' data rows 2.5 rounds to 2, so rows 1 to 5 get 1, 3, 2, 4, 6.
                    iMeio = iUltima / 2 'Encontra posição analoga ao meio da grid
                    iAux = 1
                    For iCount = 1 To iUltima
                        If iCount = (iMeio + 1) Then
                            iAux = 2
                        End If
                        .set_TextMatrix(iCount, 15, iAux)
                        iAux = iAux + 2
                    Next iCount

                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AjustaOrdemGrid" & _
                           "", "Aviso de Erro", _
                           MessageBoxButtons.OK, _
                           MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Refills lsvRotas with one item for each distinct pair of route prefix and group, taken from
    ''' uc_faturamento rows whose situacao is L.
    ''' </summary>
    Private Sub CarregaRotas()
        Try
            Dim strrota As String
            Dim strgrupo As String
            Dim strSQL As String
            With lsvRotas
                .Items.Clear()
                .Columns.Clear()
                ' Columns.Clear has just emptied the collection, so this test always passes and
                ' both columns are rebuilt on every call. Widths are given in twips and converted
                ' to pixels.
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Rota", CInt(VB6.TwipsToPixelsX(1800)))
                    .Columns.Add("Grupo", CInt(VB6.TwipsToPixelsX(650)), HorizontalAlignment.Center)
                End If
            End With
            strSQL = ""
            ' rotagrupo is the first four characters of rota cast to a decimal, so leading zeros
            ' vanish and 0012 becomes 12. grupo is the third character of ta. The doubled quotes
            ' put L inside double quotes in the MySQL text.
            strSQL = strSQL & "SELECT DISTINCT cast( MID(`u`.`rota`,1,4) as decimal) AS `rotagrupo`, MID(`u`.`ta`,3,1) AS `grupo` "
            strSQL = strSQL & "  FROM `uc_faturamento` AS `u` USE INDEX(idx_rota) "
            strSQL = strSQL & " WHERE `u`.situacao = ""L"" "
            strSQL = strSQL & " GROUP BY `rotagrupo`, `grupo` "
            strSQL = strSQL & " ORDER BY `rotagrupo` ASC, `grupo` ASC"
            objAtualizaBancoDados.QUERY_NAME = strSQL
            '###FIM_SQL


            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count <> 0 Then
                For Each dr As DataRow In dt.Rows()
                    ' A null route becomes "0" and a null group "B". The route is the item text
                    ' and the group is its first subitem.
                    strrota = IIf(IsDBNull(dr("rotagrupo")) = True, "0", dr("rotagrupo"))
                    strgrupo = IIf(IsDBNull(dr("grupo")) = True, "B", dr("grupo"))
                    With lsvRotas
                        .Items.Add(strrota)
                        .Items(.Items.Count - 1).SubItems.Add(strgrupo)
                    End With
                Next
            End If
            ' Processes pending window messages so the filled list is painted before the caller
            ' continues.
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaRotas" & _
                            "", "Aviso de Erro", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Refills lsvBancos with one item for each row of bancos. The description is visible, followed
    ''' by the three-digit number. The zero-width Tipo and id columns carry the movement type and
    ''' ban_id in SubItems 2 and 3.
    ''' </summary>
    Private Sub CarregaBancos()
        Try
            Dim strBanco As String
            Dim strNome As String
            Dim strTipoMovto As String
            Dim intCodBanco As Integer

            With lsvBancos
                .Items.Clear()
                .Columns.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Descrição", CInt(VB6.TwipsToPixelsX(4500)))
                    .Columns.Add("Nro", CInt(VB6.TwipsToPixelsX(700)), HorizontalAlignment.Center)
                    .Columns.Add("", "Tipo", CInt(VB6.TwipsToPixelsX(0)))
                    .Columns.Add("", "id", CInt(VB6.TwipsToPixelsX(0)))
                End If
            End With
            Dim strSQL As String
            strSQL = "SELECT ban_id, nrbco, nmbco,tpmovto   FROM bancos "
            objAtualizaBancoDados.QUERY_NAME = strSQL
            '###FIM_SQL


            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count <> 0 Then
                With lsvBancos
                End With
                For Each dr As DataRow In dt.Rows()
                    ' The bank number is padded to three digits, so 7 becomes 007. A null name
                    ' becomes Indefinido, a null type N and a null id 0. The type is trimmed and
                    ' upper-cased, so 'd ' also counts as debit and gets ' (Débito)' added to the
                    ' name.
                    strBanco = VB6.Format(IIf(IsDBNull(dr("nrbco")) = True, "0", dr("nrbco")), "000")
                    strNome = Trim(IIf(IsDBNull(dr("nmbco")) = True, "Indefinido", dr("nmbco")))
                    strTipoMovto = UCase(Trim(IIf(IsDBNull(dr("tpmovto")) = True, "N", dr("tpmovto"))))
                    intCodBanco = IIf(IsDBNull(dr("ban_id")) = True, 0, dr("ban_id"))
                    If strTipoMovto = "D" Then
                        strNome = strNome & " (Débito)"
                    End If
                    With lsvBancos
                        .Items.Add(strNome)
                        .Items(.Items.Count - 1).SubItems.Add(strBanco)
                        .Items(.Items.Count - 1).SubItems.Add(strTipoMovto)
                        .Items(.Items.Count - 1).SubItems.Add(intCodBanco)
                    End With
                Next
            End If
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaBancos" & _
                            "", "Aviso de Erro", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Resets mfgDados and mfgNaoEntrou to the same 20-column layout with only the header row.
    ''' Columns 0 to 6 are visible; columns 7 to 19 have width 0, so they hold data without showing
    ''' it. The two grids differ only in the header of column 3: Nome in one, Mensagem in the other.
    ''' </summary>
    Private Sub MontaGrid()
        Try
            With mfgDados
                .Cols = 20
                .Rows = 1
                ' Clear empties the text of every cell, header included, so the captions must be
                ' written after it.
                .Clear()

                .set_ColWidth(0, 700)
                .set_ColWidth(1, 1200)
                .set_ColWidth(2, 1000)
                .set_ColWidth(3, 3200)
                .set_ColWidth(4, 1000)
                .set_ColWidth(5, 900)
                .set_ColWidth(6, 700)
                .set_ColWidth(7, 0)
                .set_ColWidth(8, 0)
                .set_ColWidth(9, 0)
                .set_ColWidth(10, 0)
                .set_ColWidth(11, 0)
                .set_ColWidth(12, 0)
                .set_ColWidth(13, 0)
                .set_ColWidth(14, 0)
                .set_ColWidth(15, 0)
                .set_ColWidth(16, 0)
                .set_ColWidth(17, 0)
                .set_ColWidth(18, 0)
                .set_ColWidth(19, 0)
                .set_ColAlignment(0, MSFlexGridLib.AlignmentSettings.flexAlignRightCenter)
                .set_ColAlignment(1, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(2, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(3, MSFlexGridLib.AlignmentSettings.flexAlignLeftCenter)
                .set_ColAlignment(4, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(5, MSFlexGridLib.AlignmentSettings.flexAlignRightCenter)
                .set_ColAlignment(6, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

                .set_TextMatrix(0, 0, " ")
                .set_TextMatrix(0, 1, "Identificação")
                .set_TextMatrix(0, 2, "Rota")
                .set_TextMatrix(0, 3, "Nome")
                .set_TextMatrix(0, 4, "Data Venc.")
                .set_TextMatrix(0, 5, "Número Nf")
                .set_TextMatrix(0, 6, "Mês Ano")
                .set_TextMatrix(0, 7, "Cód.Cons.")
                .set_TextMatrix(0, 8, "Cód.U.C.")
                .set_TextMatrix(0, 9, "Gr.Tarifa")
                .set_TextMatrix(0, 10, "Situação")
                .set_TextMatrix(0, 11, "Endereço")
                .set_TextMatrix(0, 12, "Medidor")
                .set_TextMatrix(0, 13, "Valor")
                .set_TextMatrix(0, 14, "Prazo")
                ' This hidden column is the one AjustaOrdemGrid fills with the print order.
                .set_TextMatrix(0, 15, "OrdemImp")
                .set_TextMatrix(0, 16, "DataPrazo")
                .set_TextMatrix(0, 17, "Classe")
                .set_TextMatrix(0, 18, "Ap. Saude")
                .set_TextMatrix(0, 19, "Sequencia")

            End With

            ' Same layout as mfgDados, so rows can move between the two grids with the same column
            ' indexes.
            With mfgNaoEntrou
                .Cols = 20
                .Rows = 1
                .Clear()

                .set_ColWidth(0, 700)
                .set_ColWidth(1, 1200)
                .set_ColWidth(2, 1000)
                .set_ColWidth(3, 3200)
                .set_ColWidth(4, 1000)
                .set_ColWidth(5, 900)
                .set_ColWidth(6, 700)
                .set_ColWidth(7, 0)
                .set_ColWidth(8, 0)
                .set_ColWidth(9, 0)
                .set_ColWidth(10, 0)
                .set_ColWidth(11, 0)
                .set_ColWidth(12, 0)
                .set_ColWidth(13, 0)
                .set_ColWidth(14, 0)
                .set_ColWidth(15, 0)
                .set_ColWidth(16, 0)
                .set_ColWidth(17, 0)
                .set_ColWidth(18, 0)
                .set_ColWidth(19, 0)
                .set_ColAlignment(0, MSFlexGridLib.AlignmentSettings.flexAlignRightCenter)
                .set_ColAlignment(1, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(2, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(3, MSFlexGridLib.AlignmentSettings.flexAlignLeftCenter)
                .set_ColAlignment(4, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(5, MSFlexGridLib.AlignmentSettings.flexAlignRightCenter)
                .set_ColAlignment(6, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

                .set_TextMatrix(0, 0, " ")
                .set_TextMatrix(0, 1, "Identificação")
                .set_TextMatrix(0, 2, "Rota")
                .set_TextMatrix(0, 3, "Mensagem")
                .set_TextMatrix(0, 4, "Data Venc.")
                .set_TextMatrix(0, 5, "Número Nf")
                .set_TextMatrix(0, 6, "Mês Ano")
                .set_TextMatrix(0, 7, "Cód.Cons.")
                .set_TextMatrix(0, 8, "Cód.U.C.")
                .set_TextMatrix(0, 9, "Gr.Tarifa")
                .set_TextMatrix(0, 10, "Situação")
                .set_TextMatrix(0, 11, "Endereço")
                .set_TextMatrix(0, 12, "Medidor")
                .set_TextMatrix(0, 13, "Valor")
                .set_TextMatrix(0, 14, "Prazo")
                .set_TextMatrix(0, 15, "OrdemImp")
                .set_TextMatrix(0, 16, "DataPrazo")
                .set_TextMatrix(0, 17, "Classe")
                .set_TextMatrix(0, 18, "Ap. Saude")
                .set_TextMatrix(0, 19, "Sequencia")

            End With

            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrid" & _
                            "", "Aviso de Erro", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enables or disables the whole selection area at once. The route list and the
    ''' individual-account fields copy the Enabled state of their option buttons. Those buttons were
    ''' just set to ablnModo, so every control ends with the same value.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            dtpVecto.Enabled = ablnModo
            dtpReaviso.Enabled = ablnModo
            chkIncluirDesligados.Enabled = ablnModo
            chkIncluirCortados.Enabled = ablnModo
            chkIncluirGrupoA.Enabled = ablnModo
            chkIncluirPublico.Enabled = ablnModo
            chkIncluirConsProp.Enabled = ablnModo
            chkIncluirIlumPub.Enabled = ablnModo
            chkIncluirJudice.Enabled = ablnModo
            chkIncluirReserva.Enabled = ablnModo
            chkIncluirPagtoGoverno.Enabled = ablnModo
            opbRota.Enabled = ablnModo
            opbIndividual.Enabled = ablnModo
            lsvRotas.Enabled = opbRota.Enabled
            txtZona.Enabled = opbIndividual.Enabled
            txtLivro.Enabled = opbIndividual.Enabled
            txtConta.Enabled = opbIndividual.Enabled
            cmdBuscaUc.Enabled = opbIndividual.Enabled
            lsvBancos.Enabled = ablnModo
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigaDes" & _
                               "", "Aviso de Erro", _
                MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Only the name rptReavisoPritavex produces output; any other name does nothing after the
    ''' company lookup. The values passed to sDadosEmpresa are later sent as report parameters. That
    ''' call sits outside Try, so an error there is not caught by this routine's handler.
    ''' </summary>
    Friend Sub lPrint(ByVal vNomeRPT As String)

        Dim sAuxEmpresa1 As String = ""
        Dim sAuxEmpresa2 As String = ""
        sDadosEmpresa(Limagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, sAuxEmpresa1, sAuxEmpresa2)
        Try
            Dim rpt As New ReportDocument
            Dim dt As DataTable
            Dim dtImp As DataTable
            Dim sSQL As String

            ' dtImp holds every field of AUX_REL_REAVISO as text, plus IMAGEM as a byte array.
            ' Rows.Add below fills it by position, so the order of these columns must match the
            ' order of its arguments.
            If vNomeRPT = "rptReavisoPritavex" Then
                dtImp = New DataTable
                dtImp.Columns.Add("NM_USUARIO", GetType(String))
                dtImp.Columns.Add("ZONA", GetType(String))
                dtImp.Columns.Add("LIVRO", GetType(String))
                dtImp.Columns.Add("CONTA", GetType(String))
                dtImp.Columns.Add("ROTA", GetType(String))
                dtImp.Columns.Add("SEQUENCIA", GetType(String))
                dtImp.Columns.Add("CODCLASS", GetType(String))
                dtImp.Columns.Add("NOME", GetType(String))
                dtImp.Columns.Add("NUMNF", GetType(String))
                dtImp.Columns.Add("MESANO", GetType(String))
                dtImp.Columns.Add("DATAREAV", GetType(String))
                dtImp.Columns.Add("PRAZOREAV", GetType(String))
                dtImp.Columns.Add("SIT", GetType(String))
                dtImp.Columns.Add("CONS_ID", GetType(String))
                dtImp.Columns.Add("UNID_ID", GetType(String))
                dtImp.Columns.Add("TA", GetType(String))
                dtImp.Columns.Add("CODBARRA", GetType(String))
                dtImp.Columns.Add("DVCODBARRA", GetType(String))
                dtImp.Columns.Add("SITUACAO", GetType(String))
                dtImp.Columns.Add("ENDERECO", GetType(String))
                dtImp.Columns.Add("MEDIDOR", GetType(String))
                dtImp.Columns.Add("DATAVENC", GetType(String))
                dtImp.Columns.Add("VALOR", GetType(String))
                dtImp.Columns.Add("AP_SAUDE", GetType(String))
                dtImp.Columns.Add("ORDIMP", GetType(String))
                dtImp.Columns.Add("DATAPRAZO", GetType(String))
                dtImp.Columns.Add("DIAS", GetType(String))
                dtImp.Columns.Add("IMAGEM", GetType(Byte()))
                Dim ds As New DataSet
                sSQL = ""
                ' ROTA and SEQUENCIA are sorted as unsigned numbers, so route 10 comes after 9
                ' instead of before it as text would.
                sSQL = "SELECT * FROM AUX_REL_REAVISO ORDER BY CAST(`ROTA` AS UNSIGNED), CAST(`SEQUENCIA`  AS UNSIGNED)"
                objAtualizaBancoDados.QUERY_NAME = sSQL
                ' This dt is local to lPrint, so the shared result used by the other routines is
                ' not touched.
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    For Each dr As DataRow In dt.Rows()
                        ' Source column CODCLAS lands in CODCLASS. The same Limagem bytes are
                        ' attached to every row.
                        dtImp.Rows.Add(dr("NM_USUARIO"), dr("ZONA"), dr("LIVRO"), dr("CONTA"), dr("ROTA"), dr("SEQUENCIA"),
                                       dr("CODCLAS"), dr("NOME"), dr("NUMNF"), dr("MESANO"), dr("DATAREAV"), dr("PRAZOREAV"),
                                       dr("SIT"), dr("CONS_ID"), dr("UNID_ID"), dr("TA"), dr("CODBARRA"), dr("DVCODBARRA"),
                                       dr("SITUACAO"), dr("ENDERECO"), dr("MEDIDOR"), dr("DATAVENC"), dr("VALOR"), dr("AP_SAUDE"),
                                       dr("ORDIMP"), dr("DATAPRAZO"), dr("DIAS"), Me.Limagem)
                    Next
                End If
                ds.Tables.Add(dtImp)
                ds.Tables(0).TableName = "REL_REAVISO"
                ' An empty source still leaves an empty REL_REAVISO table in the DataSet, so this
                ' count decides between the notice and the report.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The report is created, bound to the DataSet, given the company parameters
                    ' and shown in frmViewRelatorios. ShowDialog returns only when the viewer is
                    ' closed.
                    rpt = New rptReavisoPritavex
                    rpt.SetDataSource(ds)
                    frmViewRelatorios.rpt = rpt
                    rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rpt.SetParameterValue("cepempresa", sCepEmpresa)
                    rpt.SetParameterValue("ufempresa", sUFempresa)
                    rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                    rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Reaviso"
                    frmViewRelatorios.ShowDialog()
                    dt = Nothing
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Lprint" & _
                           "", "Aviso de Erro", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub

End Class
