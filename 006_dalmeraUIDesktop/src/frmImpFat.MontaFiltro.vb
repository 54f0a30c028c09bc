' Builds the header layouts of two filter grids, turns groups of filter controls on or off by
' frame name, and fills a work table named filtro2 in the database from the rows of dtGlobal.
' MontaFiltro picks one of two column layouts for fgridFiltro from the OptAnal and OptSin options,
' while MontaFiltroDT always lays out fgridFiltroDT. criafiltro2 drops and recreates filtro2, then
' inserts one row per dtGlobal row through objExecAtualizaBancoDados and
' repositorioExecAtualizaBancosDados, building each INSERT as text with values passed through
' EscapaSql. Each Sub catches its own exceptions and reports them in a message box naming the
' routine instead of rethrowing.
Imports System.Data.DataRow
Imports MetroFramework
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Friend Class frmImpFat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets fgridFiltro to a single header row whose columns depend on the report option chosen.
    ''' Both option checks run independently, so if both options were checked, the synthetic layout
    ''' is built last and is the one left on screen. If neither is checked, the grid is left as it
    ''' was.
    ''' </summary>
    Private Sub MontaFiltro()
        Try

            ' Analytic layout: 22 columns, one header per totalled quantity or money field, with
            ' column 0 as a blank spacer.
            If OptAnal.Checked = True Then
                ' Clear empties the cell text first, so no old values survive under the new
                ' headers when the row and column counts are reset.
                fgridFiltro.Clear()
                fgridFiltro.Rows = 1
                fgridFiltro.Cols = 22
                ' Column 0 is kept almost invisible at width 10. Column 8 (DEMANDA TOT) is wider
                ' than its neighbours at 1740.
                fgridFiltro.set_ColWidth(0, 10)
                fgridFiltro.set_ColWidth(1, 1240)
                fgridFiltro.set_ColWidth(2, 1240)
                fgridFiltro.set_ColWidth(3, 1240)
                fgridFiltro.set_ColWidth(4, 1240)
                fgridFiltro.set_ColWidth(5, 1240)
                fgridFiltro.set_ColWidth(6, 1240)
                fgridFiltro.set_ColWidth(7, 1240)
                fgridFiltro.set_ColWidth(8, 1740)
                fgridFiltro.set_ColWidth(9, 1240)
                fgridFiltro.set_ColWidth(10, 1240)
                fgridFiltro.set_ColWidth(11, 1240)
                fgridFiltro.set_ColWidth(12, 1240)
                fgridFiltro.set_ColWidth(13, 1240)
                fgridFiltro.set_ColWidth(14, 1240)
                fgridFiltro.set_ColWidth(15, 1240)
                fgridFiltro.set_ColWidth(16, 1240)
                fgridFiltro.set_ColWidth(17, 1240)
                fgridFiltro.set_ColWidth(18, 1240)
                fgridFiltro.set_ColWidth(19, 1240)
                fgridFiltro.set_ColWidth(20, 1240)
                fgridFiltro.set_TextMatrix(0, 0, " ")
                ' The labels are padded with dots to the same length, so the colons line up down
                ' the column.
                fgridFiltro.set_TextMatrix(0, 1, "SUB CLASSE .........:")
                fgridFiltro.set_TextMatrix(0, 2, "No. CONS. ..........:")
                fgridFiltro.set_TextMatrix(0, 3, "KWh CONSUMIDO ......:")
                fgridFiltro.set_TextMatrix(0, 4, "KWh FATURADO .......:")
                fgridFiltro.set_TextMatrix(0, 5, "KW FATURADO ........:")
                fgridFiltro.set_TextMatrix(0, 6, "CONSUMO ..........R$:")
                fgridFiltro.set_TextMatrix(0, 7, "F.POTÊNCIA .......R$:")
                fgridFiltro.set_TextMatrix(0, 8, "DEMANDA TOT ......R$:")
                fgridFiltro.set_TextMatrix(0, 9, "ICMS .............R$:")
                fgridFiltro.set_TextMatrix(0, 10, "ILUM. PUB.(CIP)..R$:")
                fgridFiltro.set_TextMatrix(0, 11, "ECE .............R$:")
                fgridFiltro.set_TextMatrix(0, 12, "ICMS ECE ........R$:")
                fgridFiltro.set_TextMatrix(0, 13, "MULTA ECE .......R$:")
                fgridFiltro.set_TextMatrix(0, 14, "EAEEE ...........R$:")
                fgridFiltro.set_TextMatrix(0, 15, "ICMS EAEEE ......R$:")
                fgridFiltro.set_TextMatrix(0, 16, "MULTA EAEEE .....R$:")
                fgridFiltro.set_TextMatrix(0, 17, "DIVERSOS ........R$:")
                fgridFiltro.set_TextMatrix(0, 18, "JUROS ...........R$:")
                fgridFiltro.set_TextMatrix(0, 19, "CONVÊNIOS .......R$:")
                fgridFiltro.set_TextMatrix(0, 20, "SERV. TAXADOS ...R$:")
                fgridFiltro.set_TextMatrix(0, 21, "TOTAL ...........R$:")
            End If

            ' Synthetic layout: 7 columns listing ZLC, month and year, invoice number, value, due
            ' date and payment date. The labels are space-padded to equal length.
            If OptSin.Checked = True Then
                fgridFiltro.Clear()
                fgridFiltro.Rows = 1
                fgridFiltro.Cols = 7
                fgridFiltro.set_ColWidth(0, 10)
                fgridFiltro.set_ColWidth(1, 1240)
                fgridFiltro.set_ColWidth(2, 1240)
                fgridFiltro.set_ColWidth(3, 1240)
                fgridFiltro.set_ColWidth(4, 1240)
                fgridFiltro.set_ColWidth(5, 1240)
                fgridFiltro.set_ColWidth(6, 1240)
                fgridFiltro.set_TextMatrix(0, 0, " ")
                fgridFiltro.set_TextMatrix(0, 1, "ZLC      ")
                fgridFiltro.set_TextMatrix(0, 2, "MÊS E ANO")
                fgridFiltro.set_TextMatrix(0, 3, "NF       ")
                fgridFiltro.set_TextMatrix(0, 4, "VALOR    ")
                fgridFiltro.set_TextMatrix(0, 5, "VENCTO   ")
                fgridFiltro.set_TextMatrix(0, 6, "PAGTO    ")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaFiltro" & vbNullString & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the header row of fgridFiltroDT: type, code, description and total value. Unlike
    ''' fgridFiltro, it does not depend on any option.
    ''' </summary>
    Private Sub MontaFiltroDT()
        Try

            fgridFiltroDT.Clear()
            fgridFiltroDT.Rows = 1
            fgridFiltroDT.Cols = 7
            ' Column 2 (Descrição) gets 3240, wider than the other columns, to fit longer text.
            fgridFiltroDT.set_ColWidth(0, 400)
            fgridFiltroDT.set_ColWidth(1, 1240)
            fgridFiltroDT.set_ColWidth(2, 3240)
            fgridFiltroDT.set_ColWidth(3, 1240)
            fgridFiltroDT.set_TextMatrix(0, 0, "Tipo")
            fgridFiltroDT.set_TextMatrix(0, 1, "Cód.")
            fgridFiltroDT.set_TextMatrix(0, 2, "Descrição")
            fgridFiltroDT.set_TextMatrix(0, 3, "Valor total")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaFiltroDT" & vbNullString & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables every control belonging to one filter frame, chosen by its name. An
    ''' unknown name matches no Case and changes nothing. Although both parameters are ByRef,
    ''' neither is assigned here, so the caller's variables are left unchanged.
    ''' </summary>
    Private Sub inibeFrame(ByRef FrameName As String, ByRef estado As Boolean)
        Try
            Select Case FrameName
                Case "FrameFat"
                    OptPeriodo.Enabled = estado
                    OptUniFat.Enabled = estado
                    OptVariasFat.Enabled = estado
                    Label4.Enabled = estado
                    Label5.Enabled = estado
                    Label6.Enabled = estado
                    Label7.Enabled = estado
                    Label8.Enabled = estado
                    txtNumFat.Enabled = estado
                    txtPeriodoIni.Enabled = estado
                    txtPeriodoFin.Enabled = estado
                    txtFatIni.Enabled = estado
                    txtFatFinal.Enabled = estado
                    ' Input boxes and the search button also get one of two fixed OLE colours,
                    ' chosen by estado, so the disabled look matches the Enabled state set above.
                    If estado = False Then
                        txtNumFat.BackColor = ColorTranslator.FromOle(-2147483644)
                        txtPeriodoIni.BackColor = ColorTranslator.FromOle(-2147483644)
                        txtPeriodoFin.BackColor = ColorTranslator.FromOle(-2147483644)
                        txtFatIni.BackColor = ColorTranslator.FromOle(-2147483644)
                        txtFatFinal.BackColor = ColorTranslator.FromOle(-2147483644)
                        cmdProcFat.BackColor = ColorTranslator.FromOle(-2147483644)
                    Else
                        txtNumFat.BackColor = ColorTranslator.FromOle(-2147483643)
                        txtPeriodoIni.BackColor = ColorTranslator.FromOle(-2147483643)
                        txtPeriodoFin.BackColor = ColorTranslator.FromOle(-2147483643)
                        txtFatIni.BackColor = ColorTranslator.FromOle(-2147483643)
                        txtFatFinal.BackColor = ColorTranslator.FromOle(-2147483643)
                        cmdProcFat.BackColor = ColorTranslator.FromOle(-2147483643)
                    End If
                    ' Besides FrameFat itself, this case also switches FrameMesAno and
                    ' FrameFatFaixa, the frames holding the period and range inputs, together with
                    ' cmdProcFat.
                    FrameFat.Enabled = estado
                    FrameMesAno.Enabled = estado
                    FrameFatFaixa.Enabled = estado
                    cmdProcFat.Enabled = estado
                ' The consumer frame also controls OptGrupoCli, and it recolours the ID box, the
                ' name box and the search button.
                Case "FrameConsum"
                    FrameConsum.Enabled = estado
                    Label1.Enabled = estado
                    Label9.Enabled = estado
                    txtConsID.Enabled = estado
                    txtNome.Enabled = estado
                    cmdProcConsID.Enabled = estado
                    OptGrupoCli.Enabled = estado
                    If estado = False Then
                        txtConsID.BackColor = ColorTranslator.FromOle(-2147483644)
                        txtNome.BackColor = ColorTranslator.FromOle(-2147483644)
                        cmdProcConsID.BackColor = ColorTranslator.FromOle(-2147483644)
                    Else
                        txtConsID.BackColor = ColorTranslator.FromOle(-2147483643)
                        txtNome.BackColor = ColorTranslator.FromOle(-2147483643)
                        cmdProcConsID.BackColor = ColorTranslator.FromOle(-2147483643)
                    End If
                Case "FrameVenc"
                    FrameVenc.Enabled = estado
                    lblDias.Enabled = estado
                    cmbDias.Enabled = estado
                    chkVencimento.Enabled = estado
                    If estado = False Then
                        cmbDias.BackColor = ColorTranslator.FromOle(-2147483644)
                    Else
                        cmbDias.BackColor = ColorTranslator.FromOle(-2147483643)
                    End If
                Case "FrameBan"
                    FrameBan.Enabled = estado
                    cmbBancos.Enabled = estado
                    OptGrupoBan.Enabled = estado
                    If estado = False Then
                        cmbBancos.BackColor = ColorTranslator.FromOle(-2147483644)
                    Else
                        cmbBancos.BackColor = ColorTranslator.FromOle(-2147483643)
                    End If
                ' The grouping, ordering and title frames hold only option buttons, so no colour
                ' is changed for them.
                Case "FrameAGrupa"
                    FrameAGrupa.Enabled = estado
                    OptAGIdent.Enabled = estado
                    OptAGpag.Enabled = estado
                    OptAGvenc.Enabled = estado
                Case "FrameOrdem"
                    FrameOrdem.Enabled = estado
                    OpOrfat.Enabled = estado
                    OpOrNome.Enabled = estado
                    OpOrpag.Enabled = estado
                    OpOrVenc.Enabled = estado
                Case "FrameTitulos"
                    FrameTitulos.Enabled = estado
                    OptVencer.Enabled = estado
                    OptVencidos.Enabled = estado
                Case "FrameClasse"
                    FrameClasse.Enabled = estado
                    OptGrupoClas.Enabled = estado
                    cmbClasse.Enabled = estado
                    lblClasse.Enabled = estado
                    If estado = False Then
                        cmbClasse.BackColor = ColorTranslator.FromOle(-2147483644)
                    Else
                        cmbClasse.BackColor = ColorTranslator.FromOle(-2147483643)
                    End If
                Case "FrameKWh"
                    FrameKWh.Enabled = estado
                    OptKWhC.Enabled = estado
                    OptKWhF.Enabled = estado
                    cmbKWh.Enabled = estado
                    lblKWh.Enabled = estado
                    If estado = False Then
                        cmbKWh.BackColor = ColorTranslator.FromOle(-2147483644)
                    Else
                        cmbKWh.BackColor = ColorTranslator.FromOle(-2147483643)
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: inibeFrame" & vbNullString & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares a value for embedding inside single quotes in SQL text by doubling each quote, for
    ''' example O'Brien becomes O''Brien. Concatenating with "" lets a Nothing value come through as
    ''' an empty string instead of failing in CStr.
    ''' </summary>
    Private Function EscapaSql(ByVal valor As Object) As String
        Return Replace(CStr(valor & ""), "'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds the filtro2 work table from scratch and copies every row of dtGlobal into it, one
    ''' INSERT per row, updating the progress bar and the info label as it goes.
    ''' </summary>
    Private Sub criafiltro2()
        Dim Query As String
        Dim i As Integer
        Try

            ' Dropping first means filtro2 holds only the rows of this run, and it avoids an error
            ' from CREATE TABLE when the table already exists.
            Query = "DROP TABLE IF EXISTS filtro2"
            objExecAtualizaBancoDados.QUERY_NAME() = Query
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
            ' The zlc column is varchar(11) because it receives Zona, Livro and Conta joined with
            ' no separator. The column order here must match the value order of the INSERT below,
            ' since that INSERT lists no column names.
            Query = "create table filtro2(zlc varchar(11),ta varchar(6),mesano varchar(7),numnf double,valortot numeric(10,2),datavenc date,dataem date"
            Query = Query & ",banarrec int(11),cons_id int(11),codclas varchar(6),datapag date)"
            objExecAtualizaBancoDados.QUERY_NAME() = Query
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

            ' With no rows in dtGlobal, the table is still recreated but stays empty, and the
            ' progress bar is not touched.
            If dtGlobal.Rows.Count > 0 Then
                ' Called once with 0 and the row count before the loop, and then with 1 and 0
                ' after each insert, so progress moves in step with the rows written.
                Call BarraProgresso(ProgressBarReaviso, lblPercReaviso, lblInfoReaviso, 0, dtGlobal.Rows.Count, " Populando tabelas Filtro2 ")
                'incluindo valores na tabela filtro2 de trabalho para inserir totais 
                'selecionando registro a registro
                For Each drRow As DataRow In dtGlobal.Rows
                    ' i counts the rows processed and is shown in the info label. Refresh repaints
                    ' the label right away, inside the busy loop.
                    i = i + 1
                    info.Text = "Processando: " & i
                    info.Refresh()
                    ' The first value is the concatenation of Zona, Livro and Conta, each escaped
                    ' separately and quoted as one string. The second is ta.
                    Query = "insert into filtro2 values('" : Query = Query & EscapaSql(drRow("Zona")) & EscapaSql(drRow("Livro")) & EscapaSql(drRow("Conta")) & "'" : Query = Query & ",'" & EscapaSql(drRow("ta")) & "'" 'Rotina do filtro2
                    ' valortot takes valorliq unless it is DBNull or zero, and then falls back to
                    ' ValorTot. For example, valorliq 0 and ValorTot 150.25 give 150.25. Str
                    ' always writes a period as the decimal mark whatever the culture, and adds a
                    ' leading space for non-negative numbers. Both due and issue dates are
                    ' formatted as yyyy-MM-dd text.
                    Query = Query & ",'" & EscapaSql(drRow("mesano")) & "'" : Query = Query & ",'" & EscapaSql(drRow("numNf")) & "'" : Query = Query & ",'" & Str(If(IsDBNull(drRow("valorliq")), drRow("ValorTot"), If(drRow("valorliq") = 0, drRow("ValorTot"), drRow("valorliq")))) & "'" : Query = Query & ",'" & VB6.Format(drRow("datavenc"), "yyyy-MM-dd") & "'" : Query = Query & ",'" & VB6.Format(drRow("dataem"), "yyyy-MM-dd") & "'"
                    ' datapag is written as an unquoted NULL when the source is DBNull, so unpaid
                    ' rows keep an empty payment date, and as a quoted yyyy-MM-dd date otherwise.
                    Query = Query & ",'" & EscapaSql(drRow("banarrec")) & "'" : Query = Query & ",'" & EscapaSql(drRow("cons_id")) & "'" : Query = Query & ",'" & EscapaSql(drRow("codclas")) & "'" : Query = Query & "," & If(IsDBNull(drRow("datapag")), "NULL", "'" & VB6.Format(drRow("datapag"), "yyyy-MM-dd") & "'") & ")"
                    objExecAtualizaBancoDados.QUERY_NAME() = Query
                    repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
                    ' DoEvents lets the form process pending messages between inserts, so the
                    ' progress bar and label repaint during a long copy.
                    Application.DoEvents()
                    Call BarraProgresso(ProgressBarReaviso, lblPercReaviso, lblInfoReaviso, 1, 0, " Populando Tabelas Filtro2 ")
                Next
            End If
        Catch ex As Exception
            ' An exception stops the loop at the failing row, so the rows after it are not
            ' inserted. The message shows Err.Description for the exception just caught.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: criafiltro2" & vbNullString & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
