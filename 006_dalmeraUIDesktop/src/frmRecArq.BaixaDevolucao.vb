' Records the settlement of invoices and any returns they trigger, as part of the frmRecArq form
' that reads a received file. Every statement is built as SQL text, placed in
' objAtualizaBancoDados.QUERY_NAME and run through repositorioAtualizaBancoDados, so that one
' object is reused by every call and holds only the last statement. BaixaFatura marks an invoice
' paid in both nf and concorte inside one transaction. InsereReserva copies invoice rows into
' reserva, and InsereDevolucao writes a devolucao row and, in some cases, a convenios row; by its
' own summary, ValidaDevolucao guards against inserting a second return. The rest handles the file
' picker, the Escape key and resetting the totals panels before a run.
#Region "Imports"

Imports System
Imports System.Drawing

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
#End Region
Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

#Region "Declarações"

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Copies the nf rows that match the invoice number and period into reserva, moving nf.datapag
    ''' into reserva.datares; the insert and the select run as one statement, so nothing is read
    ''' back into the form. Any error is only shown, and the caller carries on as if the copy had
    ''' worked.
    ''' </summary>
    Private Sub InsereReserva(adblNumNf As Double,
                              astrMesAno As String)
        Try
            Dim mstrSQL As String = ""
            mstrSQL += "INSERT INTO `reserva` (`numnf`, `mesano`, `zona`, `livro`, `conta`, `flgst`, `banarrec`, `datares`, `valortot`, `valorliq`) ("
            mstrSQL += "SELECT `numnf`, "
            mstrSQL += "       `mesano`, "
            mstrSQL += "       `zona`, "
            mstrSQL += "       `livro`, "
            mstrSQL += "       `conta`, "
            mstrSQL += "       `flgst`, "
            mstrSQL += "       `banarrec`, "
            mstrSQL += "       `datapag`, "
            mstrSQL += "       `valortot`, "
            mstrSQL += "       `valorliq` "
            mstrSQL += "  FROM `nf` "
            mstrSQL += " WHERE `numnf`      = " & adblNumNf & " "
            ' mesano_ref is the integer made from the last four characters of astrMesAno followed
            ' by its first two, e.g. text "AB/WXYZ" in digits gives WXYZAB; a short or non-numeric
            ' period makes CInt throw and lands in the Catch.
            mstrSQL += "   AND `mesano_ref` =" & CInt(VB.Strings.Right(astrMesAno, 4) & VB.Strings.Left(astrMesAno, 2)) & " "
            mstrSQL += ")"

            Me.objAtualizaBancoDados.QUERY_NAME = mstrSQL
            Me.repositorioAtualizaBancoDados.Execute(Me.objAtualizaBancoDados)

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: InsereReserva", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Função responsável por definir se a fatura vai para devolução uma para faturar a devolução.
    ''' </summary>
    ''' <param name="adteIni">var data inicio para usar na tabela de convenios para calcular o tributo.</param>
    ''' <param name="adteFim">var data fim para usar na tabela de convenios para calcular o tributo.</param>
    ''' <param name="adblValorDif">var valor a ser faturado em uma nota</param>
    Private Sub InsereDevolucao(adblNumNf As Double,
                                astrMesAno As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String,
                                ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal adtePgto As Date, ByVal adblValor As Double, ByVal adteIni As Date, ByVal adteFim As Date, Optional ByVal sTipo As String = "", Optional adblValorDif As Double = 0)
        ' Zona, livro and conta may be replaced before the insert: from the NF row when
        ' chkRemessaAntiga is checked, or from uc_faturamento by alngUnidId for the two company
        ' codes tested below; otherwise the values passed in are written unchanged.
        Try
            Dim mstrSQL As String = ""
            If chkRemessaAntiga.Checked Then
                '( começa aqui gravação das remessas antigas)
                mstrSQL = ""
                mstrSQL += "SELECT * "
                mstrSQL += "  FROM `NF` "
                mstrSQL += " WHERE `numnf` = " & adblNumNf & " "
                mstrSQL += "   AND `mesano` = '" & SqlTexto(astrMesAno) & "'"


                Me.objAtualizaBancoDados.QUERY_NAME = mstrSQL
                dt2 = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)

                ' When several NF rows match, the loop leaves the values of the last row; a null
                ' column falls back to "000" for zona and "00" for livro and conta.
                If dt2.Rows.Count > 0 Then
                    For Each dRow As DataRow In dt2.Rows
                        astrZona = VB.Trim(IIf(IsDBNull(dRow("Zona")), "000", dRow("Zona")))
                        astrLivro = VB.Trim(IIf(IsDBNull(dRow("Livro")), "00", dRow("Livro")))
                        astrConta = VB.Trim(IIf(IsDBNull(dRow("Conta")), "00", dRow("Conta")))
                    Next
                End If
                '( termina aqui gravação das remessas antigas)
            Else
                ' The lookup is by the unit id only, so the account fields come from the unit
                ' record rather than from the file line.
                If gstrEmpresa_Sigla = "CERIS" Or gstrEmpresa_Sigla = "ALNETO" Then
                    mstrSQL = ""
                    mstrSQL = mstrSQL & "SELECT id, Zona, Livro, Conta FROM uc_faturamento WHERE id =  " & alngUnidId
                    Me.objAtualizaBancoDados.QUERY_NAME = mstrSQL
                    dt = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)
                    If dt.Rows.Count > 0 Then
                        For Each dRow As DataRow In dt.Rows
                            astrConta = VB.Trim(IIf(IsDBNull(dRow("Conta")), "00", dRow("Conta")))
                            astrZona = VB.Trim(IIf(IsDBNull(dRow("Zona")), "000", dRow("Zona")))
                            astrLivro = VB.Trim(IIf(IsDBNull(dRow("Livro")), "00", dRow("Livro")))
                        Next
                    End If
                End If
            End If
            mstrSQL = ""
            mstrSQL += "INSERT INTO `devolucao` SET "
            mstrSQL += "            `nf`        = " & adblNumNf & ", "
            mstrSQL += "            `mesano`    = '" & SqlTexto(astrMesAno) & "', "
            mstrSQL += "            `dataemis`  = '" & VB6.Format(adtePgto, "yyyy-MM-dd") & "', "
            ' An empty sTipo writes adblValor, any other type writes adblValorDif. Replace turns
            ' the decimal comma of a comma-decimal culture into the point SQL needs, e.g. 150,75
            ' becomes 150.75.
            mstrSQL += "            `valor`     =  " & VB.IIf(sTipo = "", VB.Replace(adblValor, ",", "."), VB.Replace(adblValorDif, ",", ".")) & ", "
            ' The bank id comes from the form field iintBanID, which must be set before this runs;
            ' it is the same field BaixaFatura writes into nf.banarrec.
            mstrSQL += "            `banarrec`  =  " & CInt(iintBanID) & ", "
            mstrSQL += "            `zona`     = '" & SqlTexto(astrZona) & "', "
            mstrSQL += "            `livro`    = '" & SqlTexto(astrLivro) & "', "
            mstrSQL += "            `conta`    = '" & SqlTexto(astrConta) & "', "
            mstrSQL += "            `pagto`    = '" & VB6.Format(adtePgto, "yyyy-MM-dd") & "', "
            'Montando SQL complementar de acordo com a empresa
            If gstrEmpresa_DevDuplPgtoAuto = "S" Or sTipo <> "" Then
                mstrSQL += "            `datadevol` = '" & VB6.Format(Date.Now, "yyyy-MM-dd") & "', "
                mstrSQL += "            `estado`    = 'D' "
            Else
                mstrSQL += "            `datadevol` = '0000-00-00', "
                mstrSQL += "            `estado`    = NULL "
            End If

            Me.objAtualizaBancoDados.QUERY_NAME = (mstrSQL)
            Me.repositorioAtualizaBancoDados.Execute(Me.objAtualizaBancoDados)

            ' Uses the same test as the estado choice above, so each devolucao row written as 'D'
            ' is followed by a convenios row and a pending one is not.
            If gstrEmpresa_DevDuplPgtoAuto = "S" Or sTipo <> "" Then

                mstrSQL = ""
                mstrSQL += "INSERT INTO `convenios` SET "
                mstrSQL += "            `zona`     = '" & SqlTexto(astrZona) & "', "
                mstrSQL += "            `livro`    = '" & SqlTexto(astrLivro) & "', "
                mstrSQL += "            `conta`    = '" & SqlTexto(astrConta) & "', "
                mstrSQL += "            `cons_id`  =  " & alngConsId & ", "
                mstrSQL += "            `unid_id`  =  " & alngUnidId & ", "

                ' The two named types write adblValorDif and add a suffix to ref; any other sTipo,
                ' including empty when the flag is "S", writes adblValor with a plain "Fatura
                ' number period" reference. Each branch sets its own convenio code and ends the
                ' SET list without a trailing comma.
                If sTipo = "Devolução a Maior" Then
                    mstrSQL += "            `convenio` = '9070000004', "
                    mstrSQL += "            `sit` = 'Novo', "
                    mstrSQL += "            `dt_cadastro` = '" & VB6.Format(DateTime.Now, "yyyy-MM-dd") & "', "
                    mstrSQL += "            `valor`    = " & VB.Replace(adblValorDif, ",", ".") & ", "
                    mstrSQL += "            `dt_ini`   = '" & VB6.Format(adteIni, "yyyy-MM-dd") & "', "
                    mstrSQL += "            `dt_fim`   = '" & VB6.Format(adteFim, "yyyy-MM-dd") & "', "
                    ' ref is the only text field here built from the invoice number and period, so
                    ' the entry can be traced back to the invoice it came from.
                    mstrSQL += "            `ref`      = 'Fatura " & adblNumNf & " " & SqlTexto(astrMesAno) & " - Devolução NF Cancelada '"
                ElseIf sTipo = "Cobrança a Menor" Then
                    mstrSQL += "            `convenio` = '9080000004', "
                    mstrSQL += "            `sit` = 'Novo', "
                    mstrSQL += "            `dt_cadastro` = '" & VB6.Format(DateTime.Now, "yyyy-MM-dd") & "', "
                    mstrSQL += "            `valor`    = " & VB.Replace(adblValorDif, ",", ".") & ", "
                    mstrSQL += "            `dt_ini`   = '" & VB6.Format(adteIni, "yyyy-MM-dd") & "', "
                    mstrSQL += "            `dt_fim`   = '" & VB6.Format(adteFim, "yyyy-MM-dd") & "', "
                    mstrSQL += "            `ref`      = 'Fatura " & adblNumNf & " " & SqlTexto(astrMesAno) & "  - Cobrança NF Cancelada '"
                Else
                    mstrSQL += "            `convenio` = '9070000082', "
                    mstrSQL += "            `sit` = 'Novo', "
                    mstrSQL += "            `dt_cadastro` = '" & VB6.Format(DateTime.Now, "yyyy-MM-dd") & "', "
                    mstrSQL += "            `valor`    = " & VB.Replace(adblValor, ",", ".") & ", "
                    mstrSQL += "            `dt_ini`   = '" & VB6.Format(adteIni, "yyyy-MM-dd") & "', "
                    mstrSQL += "            `dt_fim`   = '" & VB6.Format(adteFim, "yyyy-MM-dd") & "', "
                    mstrSQL += "            `ref`      = 'Fatura " & adblNumNf & " " & SqlTexto(astrMesAno) & "' "
                End If

                Me.objAtualizaBancoDados.QUERY_NAME = (mstrSQL)
                Me.repositorioAtualizaBancoDados.Execute(Me.objAtualizaBancoDados)

            End If

        Catch ex As Exception

            ' Errors are shown and not passed on, so a caller cannot tell whether either insert
            ' ran.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: InsereDevolucao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when any devolucao row already exists for this invoice and period. After an
    ''' error it shows the message and returns True, so no new return is inserted.
    ''' </summary>
    Private Function ValidaDevolucao(adblNumNf As Double,
                                     astrMesAno As String) As Boolean
        Try
            ' Matches devolucao on the mesano text, while InsereReserva and BaixaFatura match nf
            ' on the integer mesano_ref.
            Dim blnResp As Boolean = False

            Dim mstrSQL As String = ""
            mstrSQL += "SELECT * "
            mstrSQL += "  FROM `devolucao` "
            mstrSQL += " WHERE `nf` = " & adblNumNf & " "
            mstrSQL += "   AND `mesano` = '" & SqlTexto(astrMesAno) & "'"

            Me.objAtualizaBancoDados.QUERY_NAME = mstrSQL
            ' The result is stored in the form-wide dt field, replacing whatever a previous query
            ' left there.
            Me.dt = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)

            blnResp = dt.Rows.Count > 0

            ValidaDevolucao = blnResp

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ValidaDevolucao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ValidaDevolucao = True

        End Try
    End Function

    ''' <summary>
    ''' Marks one invoice paid: nf gets flgst 'P', the payment date and the bank id and name from
    ''' iintBanID and istrBanNm, and concorte gets sit 'P' with the same date.
    ''' </summary>
    Private Sub BaixaFatura(adblNumNf As Double,
                            astrMesAno As String,
                            astrZona As String,
                            astrLivro As String,
                            astrConta As String,
                            ByVal adtePgto As Date,
                            ByVal astrBaixaPorFatura As String)
        Try
            Dim mstrSQL As String = ""
            ' Both updates are one transaction: when either fails the ROLLBACK in the Catch undoes
            ' the other, so the invoice is never left half settled.
            Me.objAtualizaBancoDados.QUERY_NAME = "START TRANSACTION"
            Me.repositorioAtualizaBancoDados.Execute(Me.objAtualizaBancoDados)
            mstrSQL += "UPDATE `nf` "
            mstrSQL += "   SET `flgst`      = 'P', "
            mstrSQL += "       `datapag`    = '" & VB6.Format(adtePgto, "yyyy-MM-dd") & "', "
            mstrSQL += "       `banarrec`   = '" & iintBanID & "', "
            mstrSQL += "       `banident`   = '" & SqlTexto(istrBanNm) & "' "
            mstrSQL += " WHERE `numnf`      =  " & adblNumNf
            ' Same period conversion as in InsereReserva; a period that CInt cannot parse fails
            ' here, after the transaction has started, and is rolled back.
            mstrSQL += "   AND `mesano_ref` =  " & CInt(VB.Strings.Right(astrMesAno, 4) & VB.Strings.Left(astrMesAno, 2)) & " "
            ' The empty Then branch leaves out the account filter: with astrBaixaPorFatura "S", or
            ' when the company code equals the first code, every nf row of that number and period
            ' is marked; otherwise only the row of the given zona, livro and conta.
            If astrBaixaPorFatura = "S" Or (gstrEmpresa_Sigla = "CERIS" And gstrEmpresa_Sigla <> "ALNETO") Then
            Else
                mstrSQL += "   AND `zona`       = '" & SqlTexto(astrZona) & "' "
                mstrSQL += "   AND `livro`      = '" & SqlTexto(astrLivro) & "' "
                mstrSQL += "   AND `conta`      = '" & SqlTexto(astrConta) & "' "
            End If

            Me.objAtualizaBancoDados.QUERY_NAME = (mstrSQL)
            Me.repositorioAtualizaBancoDados.Execute(Me.objAtualizaBancoDados)

            mstrSQL = ""
            mstrSQL += "UPDATE `concorte` "
            mstrSQL += "   SET `sit`     = 'P', "
            mstrSQL += "       `datapag` = '" & VB6.Format(adtePgto, "yyyy-MM-dd") & "' "
            mstrSQL += " WHERE `numnf`   =  " & adblNumNf & " "
            ' concorte is matched on the mesano text rather than mesano_ref, so astrMesAno must be
            ' in the form stored there.
            mstrSQL += "   AND `mesano`  = '" & SqlTexto(astrMesAno) & "' "
            ' Repeats the test used for nf, so both tables are narrowed to the same account or
            ' both cover the whole invoice.
            If astrBaixaPorFatura = "S" Or (gstrEmpresa_Sigla = "CERIS" And gstrEmpresa_Sigla <> "ALNETO") Then
            Else
                mstrSQL += "   AND `zona`    = '" & SqlTexto(astrZona) & "' "
                mstrSQL += "   AND `livro`   = '" & SqlTexto(astrLivro) & "' "
                mstrSQL += "   AND `conta`   = '" & SqlTexto(astrConta) & "' "
            End If

            Me.objAtualizaBancoDados.QUERY_NAME = (mstrSQL)
            Me.repositorioAtualizaBancoDados.Execute(Me.objAtualizaBancoDados)
            Me.objAtualizaBancoDados.QUERY_NAME = "COMMIT"
            Me.repositorioAtualizaBancoDados.Execute(Me.objAtualizaBancoDados)

        Catch ex As Exception

            Me.objAtualizaBancoDados.QUERY_NAME = "ROLLBACK"
            Me.repositorioAtualizaBancoDados.Execute(Me.objAtualizaBancoDados)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BaixaFatura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Passed on, so that cmdExec_Click stops the run instead of updating the consumption
            ' and labelling the row Baixada as if the payment were recorded.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Lets the user choose the file to read and stores its name and folder in istrArqNome and
    ''' istrArqDire for later use.
    ''' </summary>
    Private Sub cmdProcura_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcura.Click

        Try
            With dialArqOpen
                .ShowDialog()
                ' The text box takes FileName whichever button closed the dialog.
                txtArq.Text = .FileName

                If VB.Len(VB.Trim(.FileName)) > 0 Then
                    ' DirectoryInfo is used only for its Name, the last segment of the path, which
                    ' here is the file name with its extension.
                    Dim directory As IO.DirectoryInfo = New IO.DirectoryInfo(.FileName)
                    istrArqNome = directory.Name
                End If

                ' istrArqNome keeps the previous pick when no name was chosen, but the folder is
                ' recomputed from the text box each time and cleared when it is empty.
                If VB.Len(VB.Trim(txtArq.Text)) > 0 Then
                    ' The folder is the text before the last occurrence of the file name,
                    ' trailing separator included.
                    istrArqDire = VB.Left(txtArq.Text, VB.InStrRev(txtArq.Text, istrArqNome) - 1)
                Else
                    istrArqDire = ""
                End If

            End With

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcura_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

    Private Sub frmRecArq_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try
            ' Key code 27 is Escape, which closes the form; the character is written back
            ' unchanged, and a zero code marks the key as handled.
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii = 27 Then Me.Close()
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRecArq_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

    ''' <summary>
    ''' Resets every totals panel before a new run: record counts to 0 and money and tax boxes to
    ''' "0,00" in the comma-decimal format used on screen, then rebuilds the grid.
    ''' </summary>
    Private Function zeraFrames()
        Try
            Me.txtDbReg.Text = 0
            Me.txtDbVlr.Text = "0,00"
            Me.txtDbTax.Text = "0,00"

            Me.txtNdReg.Text = 0
            Me.txtNdVlr.Text = "0,00"
            Me.txtNdTax.Text = "0,00"

            Me.txtEfReg.Text = 0
            Me.txtEfVlr.Text = "0,00"
            Me.txtEfTax.Text = "0,00"

            Me.txtEsDevol.Text = 0
            Me.txtEsNecon.Text = 0
            Me.txtEsReceb.Text = 0
            Me.txtEsDif.Text = 0

            Me.txtReReg.Text = 0
            Me.txtReTax.Text = "0,00"
            Me.txtReVlr.Text = "0,00"

            Me.txtDpReg.Text = 0
            Me.txtDpTax.Text = "0,00"
            Me.txtDpVlr.Text = "0,00"

            Me.txtResReg.Text = 0
            Me.txtResVlr.Text = "0,00"
            Me.txtResTax.Text = "0,00"

            ' Service types "Debitos" and "Boleto" get grid layout 1; every other type, including
            ' an empty one, gets layout 0.
            If Me.strTipoServ = "Debitos" Or Me.strTipoServ = "Boleto" Then
                MontaGrade(1)
            Else
                MontaGrade(0)
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: zeraFrames", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function
#End Region


End Class
