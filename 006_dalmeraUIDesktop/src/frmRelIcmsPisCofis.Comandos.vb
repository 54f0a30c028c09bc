' Drives a report form for ICMS, PIS and COFINS. On load it sets the period picker to the first
' day of the current month, reads the billing month/year and the residential and rural limits from
' configuration, then builds the grid and the column headers. Printing rebuilds a DataTable with
' fixed columns and fills it through MontaICMS and ImpIcms using header strings from CabecaRel and
' PreparaCabecalhos. It then binds that table to a Crystal Reports document shown modally in
' frmViewRelatorios. Exporting writes the grid as semicolon-separated text to the path in
' txtArquivo. LigDes locks the controls during both long jobs, and each routine reports its own
' exceptions in a message box naming the routine.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelIcmsPisCofis
    Inherits System.Windows.Forms.Form

    Private Sub frmRelIcmsPisCofis_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            ' VB6.Format reads "mm" here as month, so the string is "01/" plus month and year.
            ' CDate parses it with the current culture, which must read the day first for the
            ' picker to land on day one.
            dtpPeriodo.Value = CDate("01" & "/" & VB6.Format(Date.Now, "mm/yyyy"))

            istrMesAnoFat = GetConfig("mes.ano.faturamento", Nothing, Nothing, "") '<-- Obtem do Banco de Dados (Por Processo).
            ' CInt throws on an empty or non-numeric setting. The catch then shows the error, and
            ' MontaGrid and PreparaCabecalhos are skipped for this load.
            ilngLimRes = CInt(GetConfig("limite.residencial", Nothing, Nothing, ""))
            ilngLimRur = CInt(GetConfig("limite.rural", Nothing, Nothing, ""))

            ' The grid has to exist before the first export, and the headers before the first
            ' print, so both are built once here.
            MontaGrid()

            PreparaCabecalhos()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelIcmsPisCofis_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmRelIcmsPisCofis_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' The code works on the VB6-style key code rather than the char so it can use the old
        ' convention that a code of 0 cancels the key.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 27 Then
                ' Esc goes through the close button's handler, so closing follows one path whether
                ' it starts from the keyboard or a click.
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf (KeyAscii = 13) Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' The possibly changed code is written back to the event. A value of 0 also marks it
            ' handled, so the key is swallowed instead of reaching the focused control.
            eventArgs.KeyChar = Chr(KeyAscii)
            If (KeyAscii = 0) Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelIcmsPisCofis_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try
            Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lClose()

        Try
            Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click

        Try
            Call lPrint()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the report data from scratch on each call, so a second print never adds to rows from
    ''' an earlier one.
    ''' </summary>
    Private Sub lPrint()

        Dim lstrCabecaSC02 As String
        Dim lstrCabecaSC03 As String
        Dim Report As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        Try
            Me.Cursor = Cursors.WaitCursor

            lblInfo.Text = " Montando Relatório..."
            lblInfo.Refresh()

            'Limpa o dataset
            ds_Relatorio = New DataSet

            'Limpa os dataTeables
            dt_Relatorio_1 = New DataTable

            'Adiciona as colunas vindas da procedure *_01
            dt_Relatorio_1.Columns.Add("GRUPO101", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO102", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO103", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO104", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO105", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO106", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO107", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO108", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO109", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO110", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO111", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO112", GetType(String))
            dt_Relatorio_1.Columns.Add("CABECALHO01", GetType(String))
            dt_Relatorio_1.Columns.Add("CABECALHO02", GetType(String))
            dt_Relatorio_1.Columns.Add("CABECALHO03", GetType(String))
            dt_Relatorio_1.Columns.Add("NOMEEMPRESA", GetType(String))
            dt_Relatorio_1.Columns.Add("ENDERECOEMPRESA", GetType(String))
            dt_Relatorio_1.Columns.Add("FONESITEEMPRESA", GetType(String))
            ' Byte-array column meant for an image, alongside the text columns for company name,
            ' address and phone carried on each row.
            dt_Relatorio_1.Columns.Add("IMAGE", GetType(Byte()))

            ' Controls stay disabled while the report is built, and every exit path below turns
            ' them back on: the empty case, the normal end and the catch.
            Call LigDes(False)

            lstrCabecaSC02 = CabecaRel()

            ' Headers are taken again at print time, so a change to chkBasePc after load still
            ' affects this report.
            lstrCabecaSC03 = PreparaCabecalhos()

            MontaICMS()

            Call ImpIcms(lstrCabecaSC02, lstrCabecaSC03)

            'Adiciona primeiro Dataset
            ds_Relatorio.Tables.Add(dt_Relatorio_1)

            'Dá o nome ao primeiro DataSet - Este nome é o mesmo da seção do rpt
            ds_Relatorio.Tables(0).TableName = "REL_ICMS_PIS_COFINS"

            ' Only rows added to dt_Relatorio_1 by the calls above can be counted here. An empty
            ' result ends with a notice instead of an empty report.
            If ds_Relatorio.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Call LigDes(True)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            'Carrega o relatório a ser impresso
            Report = New rptIcmsPisCofins

            'Adiciona o dataSet no Relatório a ser impresso
            Report.SetDataSource(ds_Relatorio)

            frmViewRelatorios.rpt = Report

            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório de Icms Pis e Cofins"
            ' ShowDialog blocks until the viewer closes, so the controls are re-enabled and the
            ' cursor reset only after the user leaves the preview.
            frmViewRelatorios.ShowDialog()
            Call LigDes(True)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Call LigDes(True)
            Me.Cursor = Cursors.Default
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click

        Try
            Dim strCamArq As String
            Dim strNomeArq As String

            ' In VB6 Format, "MM" right after "HH" means minutes, so the name is ICMS_ plus 14
            ' digits: year, month, day, hour, minute and second.
            strNomeArq = "ICMS_" & VB6.Format(Date.Now, "yyyymmddHHMMSS")

            With dialArqOpen
                .DefaultExt = "TXT"
                .Filter = .DefaultExt & "(*." & .DefaultExt & ")|*." & .DefaultExt
                If Trim(txtArquivo.Text) <> "" Then
                    ' Keeps only the folder of the current path. For "C:\exp\old.txt" the reversed
                    ' text is "txt.dlo\pxe\:C" and the first backslash is at 8. Mid from 8 gives
                    ' "\pxe\:C", which reverses to "C:\exp\", and the new name is added after it.
                    ' A path with no backslash gives InStr 0, so Mid throws and the catch reports
                    ' it.
                    .FileName = StrReverse(Mid(StrReverse(txtArquivo.Text), InStr(StrReverse(txtArquivo.Text), "\"))) & strNomeArq & "." & .DefaultExt
                Else
                    .FileName = My.Application.Info.DirectoryPath & "\" & strNomeArq & "." & .DefaultExt
                End If

                .Title = "Arquivo de exportação do Icms SpedFiscal"
                .ShowDialog()
                strCamArq = StrReverse(.FileName)

                ' The same reversal keeps only the folder the user chose and adds the generated
                ' name again. A name typed in the dialog is therefore replaced. The dialog result
                ' is not checked, so on cancel the preset folder is used.
                txtArquivo.Text = StrReverse(Mid(strCamArq, InStr(strCamArq, "\"))) & strNomeArq & "." & .DefaultExt
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click

        Try
            If Trim(txtArquivo.Text) <> "" Then
                Cursor = Cursors.WaitCursor

                LigDes(False)

                Dim lstrLinha As String
                Dim lshtArq As Short
                Dim lintLinha As Integer
                Dim lintCol As Integer

                lshtArq = FreeFile()

                ' Output mode creates the file or truncates an existing one, so each export
                ' replaces the whole file.
                FileOpen(lshtArq, txtArquivo.Text, OpenMode.Output)

                With mfgDados
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, " Gerando Arquivo ")
                    ' Row 0 is the header row written by MontaGrid, so the text file starts with
                    ' the column titles.
                    For lintLinha = 0 To .Rows - 1
                        lstrLinha = ""
                        For lintCol = 0 To .Cols - 1
                            ' Every cell, the last one included, is followed by ";", so each line
                            ' ends with a separator.
                            lstrLinha = lstrLinha & .get_TextMatrix(lintLinha, lintCol) & ";"
                        Next lintCol
                        PrintLine(lshtArq, lstrLinha)
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, " Gerando Arquivo ")
                    Next lintLinha
                End With

                Cursor = Cursors.Default

                LigDes(True)

                FileClose(lshtArq)

                MessageBox.Show("Arquivo gerado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Você precisa selecionar o caminho e o arquivo para exportação!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            LigDes(True)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' True enables and False disables the buttons, the period picker and chkBasePc together. This
    ''' includes Fechar, so the close button can't interrupt a print or export.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)

        Try
            cmdArquivo.Enabled = ablnModo
            cmdExporta.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
            dtpPeriodo.Enabled = ablnModo
            chkBasePc.Enabled = ablnModo
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the grid to a single header row and sets 26 column widths and titles. It then adds
    ''' the group rows, whose names, codes and CFOP-style codes go to MontaGrupos.
    ''' </summary>
    Private Sub MontaGrid()

        Try
            With mfgDados
                .Clear()
                .Rows = 1
                .set_ColWidth(0, 1800)
                .set_ColWidth(1, 1800)
                .set_ColWidth(2, 550)
                .set_ColWidth(3, 550)
                .set_ColWidth(4, 600)
                .set_ColWidth(5, 1200)
                .set_ColWidth(6, 1200)
                .set_ColWidth(7, 1200)
                .set_ColWidth(8, 1200)
                .set_ColWidth(9, 1200)
                .set_ColWidth(10, 1200)
                .set_ColWidth(11, 1200)
                .set_ColWidth(12, 1200)
                .set_ColWidth(13, 1200)
                .set_ColWidth(14, 550)
                .set_ColWidth(15, 1200)
                .set_ColWidth(16, 1200)
                .set_ColWidth(17, 1200)
                .set_ColWidth(18, 1200)
                .set_ColWidth(19, 1200)
                .set_ColWidth(20, 1200)
                .set_ColWidth(21, 1200)
                .set_ColWidth(22, 1200)
                .set_ColWidth(23, 1200)
                .set_ColWidth(24, 1200)
                .set_ColWidth(25, 1200)
                .set_TextMatrix(0, 0, "Gr.Cla.")
                .set_TextMatrix(0, 1, "Classe")
                .set_TextMatrix(0, 2, "Grupo")
                .set_TextMatrix(0, 3, "Fase")
                .set_TextMatrix(0, 4, "CFOP")
                .set_TextMatrix(0, 5, "Qtde")
                .set_TextMatrix(0, 6, "Isentos")
                .set_TextMatrix(0, 7, "Diferido")
                .set_TextMatrix(0, 8, "Aliq A")
                .set_TextMatrix(0, 9, "Base A")
                .set_TextMatrix(0, 10, "Icms A")
                .set_TextMatrix(0, 11, "Aliq B")
                .set_TextMatrix(0, 12, "Base B")
                .set_TextMatrix(0, 13, "Icms B")
                .set_TextMatrix(0, 14, "Ordem")
                .set_TextMatrix(0, 15, "Aliq S.T.")
                .set_TextMatrix(0, 16, "Base S.T.")
                .set_TextMatrix(0, 17, "Icms S.T.")
                .set_TextMatrix(0, 18, "kWh Fat.A")
                .set_TextMatrix(0, 19, "kWh Fat.B")
                .set_TextMatrix(0, 20, "kWh Fat.D")
                .set_TextMatrix(0, 21, "kW Fat.")
                .set_TextMatrix(0, 22, "kW Fat.D")
                .set_TextMatrix(0, 23, "kWh Fat.S")
                .set_TextMatrix(0, 24, "Base Pis e Cofins")
                .set_TextMatrix(0, 25, "Base Pis e Cofins")
            End With

            ' The class group is the only one passed an empty third argument. The other four each
            ' carry their own "5.949-n" code.
            MontaGrupos("CLASSE", "01", "")
            MontaGrupos("SERVIÇOS TAXADOS", "02", "5.949-1")
            MontaGrupos("REC.FINANCEIRAS", "03", "5.949-2")
            MontaGrupos("EUSD", "04", "5.949-3")
            MontaGrupos("ENCARGO USO SIS.TRANS.", "05", "5.949-4")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrid" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the pipe-separated column list and also stores it in istrCabCol. With chkBasePc
    ''' checked there are 12 fields, the last being "BAS.P.C.S/I"; without it there are 11. If an
    ''' exception is caught, the function returns Nothing.
    ''' </summary>
    Private Function PreparaCabecalhos() As String

        Try
            If chkBasePc.CheckState = CheckState.Checked Then
                istrCabCol = "CLASSE|G.|F.|Cfop |N.CONS.|kWh / kW|ALIQ.|BASE|ICMS|ISENTOS|DIFERIDO|BAS.P.C.S/I"
            Else
                istrCabCol = "CLASSE|G.|F.|Cfop |N.CONS.|kWh / kW|ALIQ.|BASE|ICMS|ISENTOS|DIFERIDO"
            End If

            PreparaCabecalhos = istrCabCol
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreparaCabecalhos" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
