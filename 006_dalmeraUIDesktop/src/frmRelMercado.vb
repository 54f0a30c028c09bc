' Builds a monthly report of billed kWh, amounts and consumer counts per consumer class. It can
' give one total per class for the company's municipality, or a figure for each zone and class. A
' run first rebuilds form-level totals from the nf rows of the chosen month and empties the
' AUX_VENC work table. It then writes one AUX_VENC row per non-empty class, or per non-empty zone
' and class. Finally it reads AUX_VENC back into a DataSet that feeds a Crystal Reports document
' shown in a modal viewer. Because the totals live in shared arrays, carregaDados must run before
' Municipio sums them or Zona walks them.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Friend Class frmRelMercado
    Inherits System.Windows.Forms.Form

    Dim sql As String
    ''' <summary>
    ''' Totals indexed by (class, zone); VB upper bounds are inclusive, so each array holds classes
    ''' 0 to 10 and zones 0 to 100. Class 0 is never read by the summing loops, and a zone outside 0
    ''' to 100 cannot be stored.
    ''' </summary>
    Dim kwhf(10, 100) As Integer, valor(10, 100) As Double, qtd(10, 100) As Integer
    ''' <summary>
    ''' Per-class grand total of value over all zones, filled by Municipio and passed straight to
    ''' GravaLinha.
    ''' </summary>
    Dim tt(10) As Double
    ''' <summary>
    ''' Municipality name written into the NMCIDADE column of the municipality-wide lines.
    ''' </summary>
    Dim SubTit As String
    ''' <summary>
    ''' Two entity/repository pairs. This pair carries SELECT text for Consultar, while the Exec
    ''' pair below carries INSERT, DELETE and DDL text for Execute, so setting one query never
    ''' overwrites the other.
    ''' </summary>
    Private objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Private objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

    Dim dt, dt1, dt2 As DataTable


    ''' <summary>
    ''' Disables both buttons and shows the wait cursor while the whole load, write and print cycle
    ''' runs synchronously, so a second click cannot start an overlapping run.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Command1.Enabled = False
        Command2.Enabled = False

        ' Index 0 is the municipality-wide report, whose Municipio call loads the data itself. Any
        ' other index loads here and then writes per-zone lines.
        If cTipo.SelectedIndex = 0 Then
            Municipio()
        Else
            carregaDados()
            Zona()
        End If

        Command1.Enabled = True
        Command2.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Close()
    End Sub


    Private Sub frmRelMercado_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Defaults the period to the current month as two-digit month, a slash, then the
        ' four-digit year; month 3 gives "03/" followed by the year. carregaDados and GravaLinha
        ' use this text as the mesano filter and as DATAAUX.
        tMesAno.Text = Format(Month(Now), "00") & "/" & Format(Year(Now), "0000")
        cTipo.SelectedIndex = 0
    End Sub
    ' The month's totals by class, all zones added, in the company's municipality.
    Private Sub Municipio()
        Dim objRepositorioEmpresa As New dalmera.BLL.Repositorio.repositorioEmpresa
        Dim nKwh, nQtd As Integer

        carregaDados()
        ' Every company record overwrites SubTit, so with several records the last one returned
        ' wins; with none, SubTit keeps its previous value.
        For Each x As dalmera.ENTIDADE.entidadeEmpresa In objRepositorioEmpresa.Select(New dalmera.ENTIDADE.entidadeEmpresa)
            SubTit = Replace(x.MUNICIPIO, "'", "")
        Next
        ' Collapses the zone dimension: for each class, kWh, value and count are added over zones
        ' 0 to 100. For example, class 4 with 10 consumers in zone 1 and 5 in zone 2 gives a
        ' single line with nQtd = 15.
        For nC = 1 To 10
            nKwh = 0 : nQtd = 0 : tt(nC) = 0
            For nZ = 0 To 100
                nKwh = nKwh + kwhf(nC, nZ) : tt(nC) = tt(nC) + valor(nC, nZ) : nQtd = nQtd + qtd(nC, nZ)
            Next
            ' Classes with no consumers produce no line, so classes 2 and 10, which carregaDados
            ' never fills, never appear.
            If nQtd > 0 Then GravaLinha(nC, "", SubTit, nKwh, tt(nC), nQtd)
        Next
        lPrint("rptConsumidorAVencer")
    End Sub

    ' The month's totals by zone and class.
    Private Sub Zona()
        ' Zone is the outer loop, so lines are inserted zone by zone and class by class within
        ' each zone. Only cells with at least one consumer are written, and the zone is padded to
        ' three digits, e.g. 7 becomes "007".
        For nZ = 0 To 100
            For nC = 1 To 10
                If qtd(nC, nZ) > 0 Then GravaLinha(nC, Format(nZ, "000"), "", kwhf(nC, nZ), valor(nC, nZ), qtd(nC, nZ))
            Next
        Next
        lPrint("rptConsumidorAVencer")
    End Sub

    ' A line of the report in the work table AUX_VENC that lPrint reads.
    Private Sub GravaLinha(ByVal nClasse As Integer, ByVal sZona As String, ByVal sCidade As String, ByVal nKwh As Integer, ByVal nValor As Double, ByVal nQtd As Integer)
        ' Writes both CONSUMO and TOTAL with the same amount formatted by "0.00"; for example,
        ' 1234.5 becomes 1234.50, with the decimal separator taken from the current culture. Any
        ' single quote is stripped from the period text before it goes into the literal.
        objExecAtualizaBancoDados.QUERY_NAME = "insert into AUX_VENC (TIPO, DATAAUX, CLASSE, ZONA, NMCIDADE, KWH_FAT, CONSUMO, TOTAL, NCONS) values ('" & cTipo.Text & "', '" & Replace(Trim(tMesAno.Text), "'", "") & "', '" & nClasse & "', '" & sZona & "', '" & sCidade & "', '" & nKwh & "', '" & Format(nValor, "0.00") & "', '" & Format(nValor, "0.00") & "', '" & nQtd & "')"
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
    End Sub

    ''' <summary>
    ''' Resets the totals, empties AUX_VENC and then accumulates every nf row of the chosen period
    ''' into kwhf, valor and qtd at (class slot, row's Zona). Both report paths depend on this
    ''' running first in the same click.
    ''' </summary>
    Private Sub carregaDados()

        ' Each run starts the totals and the work table from nothing.
        Array.Clear(kwhf, 0, kwhf.Length) : Array.Clear(valor, 0, valor.Length) : Array.Clear(qtd, 0, qtd.Length)
        objExecAtualizaBancoDados.QUERY_NAME = "delete from AUX_VENC"
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        info.Text = "Carregando dados..."
        info.Refresh()

        ' Selects the period's rows by exact text match on mesano, so the period field must use
        ' the same month/year format as the stored data.
        sql = "select * from nf where mesano='" & Replace(Trim(tMesAno.Text), "'", "") & "'"
        objAtualizaBancoDados.QUERY_NAME = sql
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
        Dim nLa As Integer
        If dt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Rows
                nLa = nLa + 1
                info.Text = "Processando: " & nLa
                info.Refresh()
                ' Only the first character of codclas chooses the class slot. Codes starting with
                ' any other character, such as 0, are not counted at all.
                Select Case Mid(dr.Item("codclas"), 1, 1)

                    ' Codes starting with 1, 2 or 3 all pool into slot 1. For each matched row,
                    ' kWh is ChecaItensServ's result for one item code in the row's itensserv
                    ' field, value is the sum for three other item codes, and the count rises by
                    ' one.
                    Case 1, 2, 3
                        kwhf(1, dr.Item("Zona")) = kwhf(1, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302010009", dr.Item("itensserv"))
                        valor(1, dr.Item("Zona")) = valor(1, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302020009", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020015", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020012", dr.Item("itensserv"))
                        qtd(1, dr.Item("Zona")) = qtd(1, dr.Item("Zona")) + 1

                    Case 4 'grade B
                        kwhf(4, dr.Item("Zona")) = kwhf(4, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302010009", dr.Item("itensserv"))
                        valor(4, dr.Item("Zona")) = valor(4, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302020009", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020015", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020012", dr.Item("itensserv"))
                        qtd(4, dr.Item("Zona")) = qtd(4, dr.Item("Zona")) + 1

                    Case 5 ' grade c
                        kwhf(5, dr.Item("Zona")) = kwhf(5, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302010009", dr.Item("itensserv"))
                        valor(5, dr.Item("Zona")) = valor(5, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302020009", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020015", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020012", dr.Item("itensserv"))
                        qtd(5, dr.Item("Zona")) = qtd(5, dr.Item("Zona")) + 1


                    Case 6 ' Grade B2
                        ' Within codes starting with 6, only those whose first two characters are
                        ' 64 go to slot 3; for example, "64…" lands in slot 3 while "61…" lands in
                        ' slot 6. Slot 3 is fed nowhere else.
                        If Mid(dr.Item("codclas"), 1, 2) = 64 Then
                            kwhf(3, dr.Item("Zona")) = kwhf(3, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302010009", dr.Item("itensserv"))
                            valor(3, dr.Item("Zona")) = valor(3, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302020009", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020015", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020012", dr.Item("itensserv"))
                            qtd(3, dr.Item("Zona")) = qtd(3, dr.Item("Zona")) + 1

                        Else
                            kwhf(6, dr.Item("Zona")) = kwhf(6, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302010009", dr.Item("itensserv"))
                            valor(6, dr.Item("Zona")) = valor(6, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302020009", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020015", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020012", dr.Item("itensserv"))
                            qtd(6, dr.Item("Zona")) = qtd(6, dr.Item("Zona")) + 1
                        End If


                    Case 7 ' Grade A3
                        kwhf(7, dr.Item("Zona")) = kwhf(7, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302010009", dr.Item("itensserv"))
                        valor(7, dr.Item("Zona")) = valor(7, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302020009", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020015", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020012", dr.Item("itensserv"))
                        qtd(7, dr.Item("Zona")) = qtd(7, dr.Item("Zona")) + 1

                    Case 8 ' Grade AS
                        kwhf(8, dr.Item("Zona")) = kwhf(8, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302010009", dr.Item("itensserv"))
                        valor(8, dr.Item("Zona")) = valor(8, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302020009", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020015", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020012", dr.Item("itensserv"))
                        qtd(8, dr.Item("Zona")) = qtd(8, dr.Item("Zona")) + 1

                    Case 9 ' Grade AM
                        kwhf(9, dr.Item("Zona")) = kwhf(9, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302010009", dr.Item("itensserv"))
                        valor(9, dr.Item("Zona")) = valor(9, dr.Item("Zona")) + ModuloGlobal.ChecaItensServ("0302020009", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020015", dr.Item("itensserv")) + ModuloGlobal.ChecaItensServ("0302020012", dr.Item("itensserv"))
                        qtd(9, dr.Item("Zona")) = qtd(9, dr.Item("Zona")) + 1

                End Select

                ' Lets the form repaint the "Processando" counter and stay responsive during a
                ' long loop; the buttons were already disabled by Command1_Click.
                Application.DoEvents()
            Next
        End If


    End Sub


    ''' <summary>
    ''' Copies every AUX_VENC row into an in-memory table of string columns plus an IMAGEM byte
    ''' column. That table is bound as REL_VENC to a new report instance, which is shown in the
    ''' shared viewer form. Only the name "rptConsumidorAVencer" does anything here.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        Dim dsDados As DataTable
        Dim dtUF As DataTable
        Dim dtAux_Venc As DataTable
        Dim dtAux_Uaa As DataTable
        Dim dcImagem As DataColumn
        Dim dsRelatorio As DataSet
        Dim strSQL As String
        '
        Dim objEntidadeEmpresa As New dalmera.ENTIDADE.entidadeEmpresa
        Dim objRepositorioEmpresa As New dalmera.BLL.Repositorio.repositorioEmpresa

        Dim valor As Object
        Dim rpt As ReportDocument = Nothing
        Dim dr As DataRow
        Dim arquivoImagem As Byte()
        Try
            If vNomeRPT = "rptConsumidorAVencer" Then

                ' The column list mirrors AUX_VENC by name. The row copy below reads each column
                ' by name, so a column missing from AUX_VENC raises an exception that the Catch
                ' turns into a message.
                dtAux_Venc = New DataTable
                dtAux_Venc.Columns.Add("TIPO", GetType(System.String))
                dtAux_Venc.Columns.Add("DATAAUX", GetType(System.String))
                dtAux_Venc.Columns.Add("DIASAUX", GetType(System.String))
                dtAux_Venc.Columns.Add("CLASSE", GetType(System.String))
                dtAux_Venc.Columns.Add("TA", GetType(System.String))
                dtAux_Venc.Columns.Add("BANCO", GetType(System.String))
                dtAux_Venc.Columns.Add("NMBANCO", GetType(System.String))
                dtAux_Venc.Columns.Add("ZONA", GetType(System.String))
                dtAux_Venc.Columns.Add("NMCIDADE", GetType(System.String))
                dtAux_Venc.Columns.Add("KWH_FAT", GetType(System.String))
                dtAux_Venc.Columns.Add("CONSUMO", GetType(System.String))
                dtAux_Venc.Columns.Add("BANDEIRA", GetType(System.String))
                dtAux_Venc.Columns.Add("ICMS", GetType(System.String))
                dtAux_Venc.Columns.Add("REATIVO", GetType(System.String))
                dtAux_Venc.Columns.Add("TIP", GetType(System.String))
                dtAux_Venc.Columns.Add("DIF_ELTRBR", GetType(System.String))
                dtAux_Venc.Columns.Add("ECE", GetType(System.String))
                dtAux_Venc.Columns.Add("ICMS_ECE", GetType(System.String))
                dtAux_Venc.Columns.Add("MULTA_ECE", GetType(System.String))
                dtAux_Venc.Columns.Add("PIS", GetType(System.String))
                dtAux_Venc.Columns.Add("COFINS", GetType(System.String))
                dtAux_Venc.Columns.Add("ICMSPISCOF", GetType(System.String))
                dtAux_Venc.Columns.Add("TAXADOS", GetType(System.String))
                dtAux_Venc.Columns.Add("DIVERSOS", GetType(System.String))
                dtAux_Venc.Columns.Add("CONVENIOS", GetType(System.String))
                dtAux_Venc.Columns.Add("RETENCAO", GetType(System.String))
                dtAux_Venc.Columns.Add("VKWH_DEV_P", GetType(System.String))
                dtAux_Venc.Columns.Add("VKWH_DEV_FP", GetType(System.String))
                dtAux_Venc.Columns.Add("VKWH_UTR_P", GetType(System.String))
                dtAux_Venc.Columns.Add("VKWH_UTR_FP", GetType(System.String))
                dtAux_Venc.Columns.Add("ICMS_ST", GetType(System.String))
                dtAux_Venc.Columns.Add("PIS_ST", GetType(System.String))
                dtAux_Venc.Columns.Add("COFINS_ST", GetType(System.String))
                dtAux_Venc.Columns.Add("REVERSO", GetType(System.String))
                dtAux_Venc.Columns.Add("TOTAL", GetType(System.String))
                dtAux_Venc.Columns.Add("NCONS", GetType(System.String))
                dtAux_Venc.Columns.Add("IMAGEM", GetType(System.Byte()))

                dsRelatorio = New DataSet()


                strSQL = ""
                strSQL = "SELECT * FROM AUX_VENC "

                objAtualizaBancoDados.QUERY_NAME = strSQL
                dsDados = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dsDados.Rows.Count > 0 Then

                    ' Copies the columns in the same order as the columns were added, since
                    ' Rows.Add fills values by position. IMAGEM receives arquivoImagem as it
                    ' stands in this method.
                    For Each dr In dsDados.Rows
                        '
                        dtAux_Venc.Rows.Add(dr("TIPO"), dr("DATAAUX"), dr("DIASAUX"), dr("CLASSE"), dr("TA"), dr("BANCO"), dr("NMBANCO"), dr("ZONA"), dr("NMCIDADE"), dr("KWH_FAT"), dr("CONSUMO"), dr("BANDEIRA"), dr("ICMS"), dr("REATIVO"), dr("TIP"), dr("DIF_ELTRBR"), dr("ECE"), dr("ICMS_ECE"), dr("MULTA_ECE"), dr("PIS"), dr("COFINS"), dr("ICMSPISCOF"), dr("TAXADOS"), dr("DIVERSOS"), dr("CONVENIOS"), dr("RETENCAO"), dr("VKWH_DEV_P"), dr("VKWH_DEV_FP"), dr("VKWH_UTR_P"), dr("VKWH_UTR_FP"), dr("ICMS_ST"), dr("PIS_ST"), dr("COFINS_ST"), dr("REVERSO"), dr("TOTAL"), dr("NCONS"), arquivoImagem)

                    Next

                End If
                dsRelatorio.Tables.Add(dtAux_Venc)
                ' The table is renamed before it is bound, so the report's data source receives it
                ' under the name REL_VENC.
                dsRelatorio.Tables(0).TableName = "REL_VENC"

                ' An empty AUX_VENC shows an information message and leaves early; Finally still
                ' runs but finds no report to release.
                If dsRelatorio.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                rpt = New rptConsumidorAVencerc_MuniC

                rpt.SetDataSource(dsRelatorio)

                '
                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Consumidor a Vencer"

                ' ShowDialog blocks until the viewer closes. Only then does Finally close and
                ' dispose the report, so the viewer never works with a disposed document.
                frmViewRelatorios.ShowDialog()

            End If
            '
            Me.Cursor = System.Windows.Forms.Cursors.Default
            '
        Catch ex As Exception
            ' Err.Description mirrors the caught exception, so the message names the failure and
            ' the routine where it happened.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If rpt IsNot Nothing Then
                rpt.Close()
                rpt.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Recreates the AUX_VENC_ITENS work table from scratch, with every column stored as VARCHAR.
    ''' Any failure in dropping or creating it is shown as a message rather than thrown.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try

            ' Dropping first with "if exists" lets the CREATE below run whether or not the table
            ' is already there, and discards any rows left from earlier runs.
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_VENC_ITENS"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            Dim strSQL As String
            strSQL = ""
            strSQL = "create table AUX_VENC_ITENS ("
            strSQL = strSQL & "tipo VARCHAR(50),"
            strSQL = strSQL & "detalhamento VARCHAR(50),"
            strSQL = strSQL & "dataaux VARCHAR(10),"
            strSQL = strSQL & "diasaux VARCHAR(10),"
            strSQL = strSQL & "banco  VARCHAR(50),"
            strSQL = strSQL & "zona VARCHAR(10),"
            strSQL = strSQL & "nmcidade VARCHAR(50),"
            strSQL = strSQL & "codigo VARCHAR(20),"
            strSQL = strSQL & "valor  VARCHAR(20),"
            strSQL = strSQL & "descricao  VARCHAR(50))"

            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
