' Validates and prepares a reference period's notes for emission, and holds the form's close,
' reprocess, keyboard and load handlers. Validation builds a period number from the date picker
' and quarter checkboxes, reads the matching `nf` rows, and looks up `nis` records for each row,
' first by unit and CPF and then by unit alone. Rows that end up without a numeric family code and
' with `bpc` = "N" are listed in `txtValida` and counted. Every query goes through the shared
' `objAtualizaBancoDados.QUERY_NAME` and `repositorioAtualizaBancoDados.Consultar`, so each SQL
' string must be set right before its call. `iblnValida` is set False on load and True by
' validation.
Imports Microsoft.VisualBasic.Compatibility
Imports MSFlexGridLib
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.[Shared]
Imports System.Data.SqlClient
Imports System
Imports ENTIDADE = dalmera.ENTIDADE
Imports BLL = dalmera.BLL
Imports Repositorio = dalmera.BLL.Repositorio
Imports Facade = dalmera.BLL.Facade
Imports System.Security.AccessControl
Imports BarcodeLib
Imports Line = GemBox.Spreadsheet.Line
Imports LineStyle = GemBox.Spreadsheet.LineStyle
Imports BorderStyle = GemBox.Spreadsheet.HorizontalBorderStyle
Imports Border = GemBox.Spreadsheet.HorizontalBorder
Imports SpreadSheet = GemBox.Spreadsheet
Imports System.ComponentModel
Imports dalmera.Domain.DTO

Partial Friend Class frmEmissaoTseeDmr
	Inherits System.Windows.Forms.Form


    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try

            'Desliga obrigatoriedade
            Call LigDes(False)

            ' Setting `Rows` to 0 and clearing with `Redraw` off empties the grid without
            ' repainting at each step; both grids are emptied before `MontaGradeTotal` rebuilds
            ' them.
            With mfgDados
                .Redraw = False
                .Rows = 0
                .Clear()
                .Redraw = True
            End With

            With mfgResidencial
                .Redraw = False
                .Rows = 0
                .Clear()
                .Redraw = True
            End With


            Call MontaGradeTotal()

            ' Pending window messages run here so the rebuilt totals grid can paint before
            ' `EncheGrade` starts filling.
            System.Windows.Forms.Application.DoEvents()


            Call EncheGrade()

            'Ativa obrigatoriedade
            Call LigDes(True)

        Catch ex As Exception
            ' `Err.Description` carries the caught exception's text, and the routine name is added
            ' so the failing handler can be identified.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdValidar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdValidar.Click
        Try


            'Desliga obrigatoriedade
            Call LigDes(False)


            ' The form-level flag is set before the checks run, and the label counter and listing
            ' are reset for a fresh run.
            iblnValida = True
            lblQtdSemCodFam.Text = 0
            txtValida.Text = ""

            Dim iMesAno As Integer
            ' In annual mode the period is the year plus the first checked quarter month (March,
            ' June, September), or December if none is checked. For example, year 2023 with June
            ' checked gives "2023" & "06", stored as the Integer 202306. In monthly mode it is
            ' simply YYYYMM.
            If opbAnual.Checked Then
                If chkMar.CheckState = System.Windows.Forms.CheckState.Checked Then
                    iMesAno = VB6.Format(dtpMesAno.Value, "YYYY", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & "03"
                ElseIf chkJun.CheckState = System.Windows.Forms.CheckState.Checked Then
                    iMesAno = VB6.Format(dtpMesAno.Value, "YYYY", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & "06"
                ElseIf chkSet.CheckState = System.Windows.Forms.CheckState.Checked Then
                    iMesAno = VB6.Format(dtpMesAno.Value, "YYYY", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & "09"
                Else
                    iMesAno = VB6.Format(dtpMesAno.Value, "YYYY", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & "12"
                End If
            Else
                iMesAno = VB6.Format(dtpMesAno.Value, "YYYYMM", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            End If

            lblInfo.Text = " Buscando os dados..."
            lblInfo.Refresh()

            ' Selects group 'B', class '9105' notes for the period. Notes flagged 'C' are kept
            ' only when `datast` is after `idteBase`. The zone/book/account ordering sets the
            ' order of the listing below.
            Dim sSQL As String
            sSQL = ""
            sSQL = sSQL & "SELECT " & vbCrLf
            sSQL = sSQL & "       `nf`.`numnf`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`mesano`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`mesano_ref`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`zona`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`livro`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`conta`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`codclas`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`fase`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`dataleit`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`dataleitant`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`datast`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`itensserv`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`grupo`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`flgst`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`cons_id`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`unid_id`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`cpf_cnpj`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`flgmedfat` " & vbCrLf
            sSQL = sSQL & "  FROM `nf` " & vbCrLf
            sSQL = sSQL & " WHERE `nf`.`mesano_ref` = " & iMesAno & " " & vbCrLf
            sSQL = sSQL & "   AND `nf`.`grupo` = 'B' " & vbCrLf
            sSQL = sSQL & "   AND `nf`.`codclas` = '9105'  " & vbCrLf
            sSQL = sSQL & "   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(idteBase, "yyyy-MM-dd") & "')) "
            sSQL = sSQL & " ORDER BY `zona` ASC, `livro` ASC, `conta` ASC, `flgmedfat` ASC "
            objAtualizaBancoDados.QUERY_NAME = sSQL

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                ' The progress call receives the row count here; the call at the end of each loop
                ' pass sends a step of 1.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                Dim sZona As String
                Dim sLivro As String
                Dim sConta As String
                Dim iUnidId As Integer
                Dim sCpfCnpj As String
                For Each row As DataRow In dt.Rows
                    ' Null columns fall back to zero-filled defaults (zone "000", book "00",
                    ' account "000000", unit 0), so the listed key always has three parts.
                    sZona = Trim(IIf(IsDBNull(row("zona")), "000", row("zona")))
                    sLivro = Trim(IIf(IsDBNull(row("livro")), "00", row("livro")))
                    sConta = Trim(IIf(IsDBNull(row("conta")), "000000", row("conta")))
                    iUnidId = IIf(IsDBNull(row("unid_id")), "0", row("unid_id"))
                    sCpfCnpj = Trim(IIf(IsDBNull(row("cpf_cnpj")), "", row("cpf_cnpj")))

                    ' Both variables are reset for each note, so a code or `bpc` value never
                    ' carries over from the previous row.
                    Dim sCodFamiliar, sBPC As String
                    sCodFamiliar = ""
                    sBPC = ""

                    sSQL = ""
                    sSQL = sSQL & "SELECT * "
                    sSQL = sSQL & "  FROM `nis` "
                    sSQL = sSQL & " WHERE `unid_id` = " & iUnidId & " "
                    ' In the CPF, backslashes and single quotes are doubled before it goes inside
                    ' the quoted literal. The unit id is an Integer, so it is inserted as plain
                    ' digits.
                    sSQL = sSQL & "   AND `cpf` = '" & Replace(Replace(sCpfCnpj, "\", "\\"), "'", "''") & "' "
                    ' `nis` records with `evento` 'D' count only if `data_alteracao` is after
                    ' `idteBase`, matching the cancellation rule used for `nf`.
                    sSQL = sSQL & "   AND (`evento` <> 'D' OR (`evento` = 'D' AND `data_alteracao` > '" & VB6.Format(idteBase, "yyyy-MM-dd") & "') ) " & vbCrLf
                    objAtualizaBancoDados.QUERY_NAME = sSQL

                    dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    If dt2.Rows.Count > 0 Then
                        ' `Str_Retira` strips '-', '.' and '/' from the code, and a code of "0" is
                        ' treated as empty. Each record overwrites the previous one, so the last
                        ' record returned decides the result.
                        For Each dr As DataRow In dt2.Rows
                            sCodFamiliar = Str_Retira(Trim(IIf(IsDBNull(dr("cod_familiar_fam")), "", dr("cod_familiar_fam"))), "-./", "")
                            If IsNumeric(sCodFamiliar) Then
                                If sCodFamiliar = "0" Then sCodFamiliar = ""
                            End If
                        Next
                    End If
                    ' The fallback by unit alone runs only when the CPF lookup gave no usable
                    ' code. It is the only place `sBPC` gets a value, again taken from the last
                    ' record.
                    If sCodFamiliar = "" Then
                        sSQL = ""
                        sSQL = sSQL & "SELECT * "
                        sSQL = sSQL & "  FROM `nis` "
                        sSQL = sSQL & " WHERE `unid_id` = " & iUnidId & " "
                        sSQL = sSQL & "   AND (`evento` <> 'D' OR (`evento` = 'D' AND `data_alteracao` > '" & VB6.Format(idteBase, "yyyy-MM-dd") & "') ) " & vbCrLf
                        objAtualizaBancoDados.QUERY_NAME = sSQL

                        dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                        If dt3.Rows.Count > 0 Then
                            For Each nf As DataRow In dt3.Rows
                                sCodFamiliar = Str_Retira(Trim(IIf(IsDBNull(nf("cod_familiar_fam")), "", nf("cod_familiar_fam"))), "-./", "")
                                sBPC = Trim(nf("bpc"))
                            Next
                            If IsNumeric(sCodFamiliar) Then
                                If sCodFamiliar = "0" Then sCodFamiliar = ""
                            End If
                        End If
                    End If

                    ' A note is listed only when the fallback found records, the last one has
                    ' `bpc` "N", and the cleaned code is not numeric. For example, "0" becomes ""
                    ' and is listed, while "123-4" becomes "1234" and is not. If the code was
                    ' found by CPF, `sBPC` stays "" and the note is never listed.
                    If Not IsNumeric(sCodFamiliar) And sBPC = "N" Then

                        ' Entries are joined with newlines in the form zone.book.account, e.g.
                        ' "001.02.000123".
                        txtValida.Text = txtValida.Text & IIf(txtValida.Text <> "", vbNewLine, "") & sZona & "." & sLivro & "." & sConta
                        ' The label holds the count as text; a non-numeric value restarts the
                        ' count from 0.
                        lblQtdSemCodFam.Text = IIf(IsNumeric(lblQtdSemCodFam.Text), lblQtdSemCodFam.Text, 0) + 1
                    End If

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next
            End If


            ' Whether the missing codes block depends on the year of `idteBase`. Up to 2016, only
            ' December 2016 blocks, so November 2016 just gets the informational message. Any date
            ' after 2016 blocks and gets the step-by-step instructions.
            If Trim(txtValida.Text) <> "" Then

                Dim blnMarca As Boolean = False
                If iblnValida Then
                    If txtValida.Text <> "" Then
                        If Year(idteBase) <= 2016 Then
                            If Year(idteBase) = 2016 And Month(idteBase) = 12 Then
                                blnMarca = True
                            Else
                                blnMarca = False
                            End If
                        Else
                            blnMarca = True
                        End If
                    End If
                End If

                If blnMarca Then
                    MsgBox("Existe consumidores sem código familiar!" & vbNewLine _
                                 & "1) Clique no botão Processar;" & vbNewLine _
                                 & "2) Escolha o caminho aonde será salvo o CSV;" & vbNewLine _
                                 & "3) Clique no botão Exportar;" & vbNewLine _
                                 & "4) Abra o arquivo CSV no Excel;" & vbNewLine _
                                 & "5) Filtre somente o código familiar igual a ZERO;" & vbNewLine _
                                 & "6) Pesquise o código familiar no site;" & vbNewLine _
                                 & "7) Entre no cadastro NIS e informe o código familliar.", vbExclamation, "Mensagem do Sistema")
                Else
                    MsgBox("Existe consumidores sem código familiar!" & vbNewLine _
                                 & "Mas não impedem o processamento", vbInformation, "Mensagem do Sistema")
                End If
            End If

            'Ativa obrigatoriedade
            Call LigDes(True)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdValidar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub frmEmissaoTseeDmr_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim Keyascii As Short = Asc(eventArgs.KeyChar)
        If Keyascii = 27 Then
            ' Esc goes through the close button's handler, so it closes the form the same way the
            ' button does.
            cmdFechar_Click(cmdFechar, New System.EventArgs())
        ElseIf Keyascii = 13 Then
            TabEnter(Keyascii, eventArgs)
        End If
        ' Keyascii is written back to the event so any change made by `TabEnter` reaches the form.
        ' A value of 0 marks the key as handled so it is dropped.
        eventArgs.KeyChar = Chr(Keyascii)
        If Keyascii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub frmEmissaoTseeDmr_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try


            dtpMesAno.Value = DateTime.Now


            Call NomeArquivo()

            iblnValida = False

            ' In annual mode, Process and Export start disabled because `iblnValida` is False at
            ' this point. In monthly mode both are enabled.
            cmdProcessar.Enabled = IIf(opbAnual.Checked, iblnValida, True)
            cmdExporta.Enabled = IIf(opbAnual.Checked, iblnValida, True)


            sConfiguraGrid()

            ' This line is reached only if every earlier setup step succeeded without an
            ' exception.
            Me.bCarregouform = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoTseeDmr_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
