' Fills the service-request form for one consumer unit. encheConsulta reads the unit by ilngUnidId
' and the form's group, shows its address and locks the region and connection-type combos. It then
' rebuilds the open-request and debt grids and, when the unit links to a consumer, loads that
' consumer's document and phone fields. Each grid is built in two steps: a Monta method resets it
' to its header row, then an Enche method appends one row per record, so the Monta call must come
' first. All queries go through the shared objAtualizaBancoDados and
' repositorioAtualizaBancoDados, several methods overwrite the shared Me.dt, and every method
' shows its own exceptions in a message box instead of passing them on.
#Region "Imports"

Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Partial Friend Class frmSolServ
    Inherits System.Windows.Forms.Form

#Region "Atributos"

    ' Declarando as variaveis

#End Region

#Region "Controles"

#End Region

    ' Protege um valor texto antes de montar a instrucao SQL
    Private Function EscapaTextoSql(ByVal astrValor As String) As String
        ' Backslashes are doubled first, then each quote gets a backslash, so the backslashes
        ' added for quotes are not doubled again. For example, a'b\c becomes a\'b\\c.
        Return Replace(Replace(Replace(astrValor, "\", "\\"), "'", "\'"), """", "\""")
    End Function

    Private Sub encheConsulta()
        
        ' Declarando as variaveis
        Dim ilngConsId As Integer
        Dim istrRegiao As String
        Dim istrTpLig As String
        Dim istrSQL As String

        Try

            ' Resets the debt total before the grids are rebuilt. EncheGridDivida later overwrites
            ' it with the real sum, unless it fails first.
            Me.txtDivTot.Text = "0,00"

            istrSQL = ""
            istrSQL = istrSQL & "SELECT `uc`.`cons_id`, "
            istrSQL = istrSQL & "       `uc`.`end`, "
            istrSQL = istrSQL & "       `uc`.`bairro`, "
            istrSQL = istrSQL & "       `uc`.`cidade`, "
            istrSQL = istrSQL & "       `uc`.`nome`, "
            istrSQL = istrSQL & "       `uc`.`regiao`, "
            istrSQL = istrSQL & "       `uc`.`tp_ligacao` "
            istrSQL = istrSQL & "  FROM `uc_faturamento` as `uc` "
            ' Only the first character of the stored grupo is compared with the upper-cased form
            ' group. The unit id is an Integer, so it is concatenated as digits.
            istrSQL = istrSQL & " WHERE `uc`.`id` = " & ilngUnidId & " AND left(`uc`.`grupo`,1) = '" & EscapaTextoSql(UCase(Me.istrGrupo)) & "' "

            Me.objAtualizaBancoDados.QUERY_NAME = istrSQL
            Me.dt = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' Each row overwrites the same labels, so with several matches the last row read
                ' is what the form shows.
                For Each dr As DataRow In dt.Rows

                    ' A null cons_id becomes 0, and the consumer lookup below is then skipped.
                    ilngConsId = IIf(IsDBNull(dr("cons_id")) = True, 0, dr("cons_id"))
                    Me.lblEndereco.Text = Trim(IIf(IsDBNull(dr("end")) = True, "", dr("end")))
                    Me.lblBairro.Text = Trim(IIf(IsDBNull(dr("bairro")) = True, "", dr("bairro")))
                    Me.lblCidade.Text = Trim(IIf(IsDBNull(dr("cidade")) = True, "", dr("cidade")))
                    Me.txtNomeSol.Text = Trim(IIf(IsDBNull(dr("nome")) = True, "", dr("nome")))

                    ' A null region is treated as "U" and a null connection type as "A", so both
                    ' take the first combo entry.
                    istrRegiao = Trim(IIf(IsDBNull(dr("regiao")) = True, "U", dr("regiao")))
                    istrTpLig = Trim(IIf(IsDBNull(dr("tp_ligacao")) = True, "A", dr("tp_ligacao")))

                    ' "U" selects index 0 and any other value selects index 1. The Items.Count
                    ' guard avoids an out-of-range error on an empty combo.
                    If istrRegiao = "U" Then
                        If cmbRegiao.Items.Count > 0 Then cmbRegiao.SelectedIndex = 0
                    Else
                        If cmbRegiao.Items.Count > 0 Then cmbRegiao.SelectedIndex = 1
                    End If
                    ' The combos are disabled because their values come from the unit record, not
                    ' from the user.
                    cmbRegiao.Enabled = False

                    If istrTpLig = "A" Then
                        If cmbTpLigacao.Items.Count > 0 Then cmbTpLigacao.SelectedIndex = 0
                    Else
                        If cmbTpLigacao.Items.Count > 0 Then cmbTpLigacao.SelectedIndex = 1
                    End If
                    cmbTpLigacao.Enabled = False

                Next
            Else
                ' Execution continues after this message, so the grids are still rebuilt and
                ' ilngConsId stays 0, which skips the consumer query.
                MsgBox("Unidade Consumidora não encontrada!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
            End If

            ' Monta e enche o Grid de Andamento
            MontaGridAndamento()
            ' Each Monta call leaves only the header row, and the matching Enche call appends data
            ' rows. Reversing the order would wipe the rows just added.
            EncheGridAndamento()
            ' Monta e enche o Grid de Divida
            MontaGridDivida()
            EncheGridDivida()

            ' The consumer is looked up only when the unit row supplied a positive cons_id.
            If ilngConsId > 0 Then
                istrSQL = ""
                istrSQL = istrSQL & "SELECT `consum`.`nome`, "
                istrSQL = istrSQL & "       `consum`.`cgc`, "
                istrSQL = istrSQL & "       `consum`.`rg`, "
                istrSQL = istrSQL & "       `consum`.`dddtel`, "
                istrSQL = istrSQL & "       `consum`.`telefone`, "
                istrSQL = istrSQL & "       `consum`.`dddcel`, "
                istrSQL = istrSQL & "       `consum`.`cel` "
                istrSQL = istrSQL & "  FROM `consum` "
                istrSQL = istrSQL & " WHERE `consum`.`consreg` = " & ilngConsId

                Me.objAtualizaBancoDados.QUERY_NAME = istrSQL
                Me.dt2 = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)

                If dt2.Rows.Count > 0 Then

                    For Each dr As DataRow In dt2.Rows

                        Me.lblMorador.Text = Trim(IIf(IsDBNull(dr("nome")) = True, "", dr("nome")))
                        Me.txtCpfCgc.Text = Trim(IIf(IsDBNull(dr("cgc")) = True, "", dr("cgc")))

                        ' The document is masked only at 11 or 14 characters; any other length is
                        ' shown as stored.
                        If Len(Trim(Me.txtCpfCgc.Text)) = 11 Then
                            ' For example, 12345678901 becomes 123.456.789-01.
                            Me.txtCpfCgc.Text = Mid(Me.txtCpfCgc.Text, 1, 3) & "." & Mid(Me.txtCpfCgc.Text, 4, 3) & "." & Mid(Me.txtCpfCgc.Text, 7, 3) & "-" & Mid(Me.txtCpfCgc.Text, 10, 2)
                        ElseIf Len(Trim(Me.txtCpfCgc.Text)) = 14 Then
                            ' For example, 12345678000190 becomes 12.345.678/0001-90.
                            Me.txtCpfCgc.Text = Mid(Me.txtCpfCgc.Text, 1, 2) & "." & Mid(Me.txtCpfCgc.Text, 3, 3) & "." & Mid(Me.txtCpfCgc.Text, 6, 3) & "/" & Mid(Me.txtCpfCgc.Text, 9, 4) & "-" & Mid(Me.txtCpfCgc.Text, 13, 2)
                        End If

                        Me.txtRg.Text = Trim(IIf(IsDBNull(dr("rg")) = True, "", dr("rg")))
                        Me.txtDDDTel.Text = Trim(IIf(IsDBNull(dr("dddtel")) = True, "", dr("dddtel")))
                        Me.txtTel.Text = Trim(IIf(IsDBNull(dr("telefone")) = True, "", dr("telefone")))
                        Me.txtDDDCel.Text = Trim(IIf(IsDBNull(dr("dddcel")) = True, "", dr("dddcel")))
                        Me.txtCelular.Text = Trim(IIf(IsDBNull(dr("cel")) = True, "", dr("cel")))

                        ' Only the landline field is masked; the mobile number keeps its stored
                        ' form. Other lengths are left unchanged.
                        If Len(Trim(Me.txtTel.Text)) = 8 Then
                            Me.txtTel.Text = Strings.Left(Me.txtTel.Text, 4) & "-" & Strings.Right(Me.txtTel.Text, 4)
                        ElseIf Len(Trim(Me.txtTel.Text)) = 10 Then
                            ' For example, 1123456789 becomes (11) 2345-6789, and an 8-character
                            ' 23456789 becomes 2345-6789 in the branch above.
                            Me.txtTel.Text = "(" & Strings.Left(Me.txtTel.Text, 2) & ") " & Mid(Me.txtTel.Text, 3, 4) & "-" & Strings.Right(Me.txtTel.Text, 4)
                        End If

                    Next

                Else
                    MsgBox("Consumidor não encontrado!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                End If
            End If

        Catch ex As Exception
            ' An error here stops the remaining steps, so the grids or consumer fields may stay as
            ' they were.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: encheConsulta" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MontaGridAndamento()

        Try

            With Me.gridAndamento

                ' Redraw is turned off while the layout is rebuilt and turned back on at the end.
                .Redraw = False
                ' Setting Rows to 1 keeps only the header row. Clear then wipes any leftover
                ' header text before the titles are rewritten.
                .Rows = 1
                .Clear()
                
                .ColWidth(0) = 1200
                .TextMatrix(0, 0) = "Protocolo"

                .ColWidth(1) = 1000
                .TextMatrix(0, 1) = "Data Solic."

                .ColWidth(2) = 1000
                .TextMatrix(0, 2) = "Hora Solic"

                .ColWidth(3) = 4180
                .TextMatrix(0, 3) = "Descrição do Serviço"

                .ColWidth(4) = 1000
                .TextMatrix(0, 4) = "Prioridade"

                .ColWidth(5) = 1000
                .TextMatrix(0, 5) = "Situação"

                .ColWidth(6) = 1000
                .TextMatrix(0, 6) = "Valor (R$)"

                .ColWidth(7) = 1000
                ' Column 7 receives the 10-character service code in EncheGridAndamento. Column
                ' indexes 0 to 7 must match the ones written there.
                .TextMatrix(0, 7) = "ITENSSERV"

                .Redraw = True

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGridAndamento" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub EncheGridAndamento()

        ' Declarando as variaveis
        Dim istrProtocolo As String
        Dim idtmDtSol As Date
        Dim idtmHrSol As Object
        Dim istrItensServ As String
        Dim istrCodServ As String
        Dim istrTxCodServ As String
        Dim istrGrupo As String
        Dim istrSitSoli As String
        Dim idblValor As Double
        Dim istrSQL As String

        ' Adds one grid row per open request of the current unit, after MontaGridAndamento has set
        ' the header row.
        Try
            Me.gridAndamento.Redraw = False

            istrSQL = ""
            istrSQL = istrSQL & "SELECT `solserv`.`protocolo`, "
            istrSQL = istrSQL & "       `solserv`.`data_soli`, "
            istrSQL = istrSQL & "       `solserv`.`hora_soli`, "
            istrSQL = istrSQL & "       `solserv`.`itensserv`, "
            istrSQL = istrSQL & "       `solserv`.`prioridade`,"
            istrSQL = istrSQL & "       `solserv`.`sit` "
            istrSQL = istrSQL & "  FROM `solserv` "
            ' Only requests with situation 'A' are listed.
            istrSQL = istrSQL & " WHERE `solserv`.`sit` = 'A' "
            istrSQL = istrSQL & "   AND `solserv`.`unid_id` = " & ilngUnidId

            Me.objAtualizaBancoDados.QUERY_NAME = istrSQL
            Me.dt = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' The For Each collection is read once, so the loop keeps walking this result even
                ' though pegaDescrServ assigns a new table to Me.dt on each pass.
                For Each dr As DataRow In dt.Rows
                    istrProtocolo = Trim(IIf(IsDBNull(dr("protocolo")) = True, "", dr("protocolo")))
                    ' Missing date or time values fall back to the current moment rather than
                    ' leaving the cell empty.
                    idtmDtSol = IIf(IsDBNull(dr("data_soli")) = True, Date.Now, dr("data_soli"))
                    idtmHrSol = IIf(IsDBNull(dr("hora_soli")) = True, Date.Now, dr("hora_soli"))
                    istrItensServ = Trim(IIf(IsDBNull(dr("itensserv")) = True, "", dr("itensserv")))
                    ' The service code is the first 10 characters of itensserv. For example,
                    ' ABCDEFGHIJKL gives ABCDEFGHIJ, and a shorter value is taken whole.
                    istrCodServ = Strings.Left(istrItensServ, 10)
                    istrTxCodServ = pegaDescrServ(istrCodServ)
                    ' This local istrGrupo holds the priority and hides the form's istrGrupo
                    ' inside this method.
                    istrGrupo = Trim(IIf(IsDBNull(dr("prioridade")) = True, "N", dr("prioridade")))
                    istrSitSoli = Trim(IIf(IsDBNull(dr("sit")) = True, "A", dr("sit")))
                    idblValor = BuscaVlrItem(istrItensServ, istrCodServ)

                    ' The time value is turned into its text form before it goes into column 2.
                    idtmHrSol = System.Convert.ToString(idtmHrSol)

                    With gridAndamento
                        ' The grid grows by one row, and the new last index Rows - 1 receives the
                        ' data.
                        .Rows = .Rows + 1
                        .TextMatrix(.Rows - 1, 0) = istrProtocolo
                        .TextMatrix(.Rows - 1, 1) = idtmDtSol
                        .TextMatrix(.Rows - 1, 2) = idtmHrSol
                        .TextMatrix(.Rows - 1, 3) = istrTxCodServ
                        .TextMatrix(.Rows - 1, 4) = istrGrupo
                        .TextMatrix(.Rows - 1, 5) = istrSitSoli
                        ' "Standard" gives two decimals with digit grouping in the current
                        ' culture.
                        .TextMatrix(.Rows - 1, 6) = VB6.Format(idblValor, "Standard")
                        .TextMatrix(.Rows - 1, 7) = istrCodServ
                    End With
                Next

            End If

            Me.gridAndamento.Redraw = True

        Catch ex As Exception
            ' Redraw is restored on failure too, so the grid is not left frozen.
            Me.gridAndamento.Redraw = True
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGridAndamento" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the description of one service code from codigos, or an empty string when no row
    ''' matches. It overwrites Me.dt.
    ''' </summary>
    Private Function pegaDescrServ(ByVal astrCodserv As String) As String

        ' Declarando as variaveis
        Dim istrDescr As String
        Dim istrSQL As String

        Try
            istrSQL = ""
            istrSQL = istrSQL & "SELECT `codigos`.`descri` "
            istrSQL = istrSQL & "  FROM `codigos` "
            istrSQL = istrSQL & " WHERE `codigos`.`num` = '" & EscapaTextoSql(astrCodserv) & "' "

            Me.objAtualizaBancoDados.QUERY_NAME = istrSQL
            Me.dt = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then

                ' If several rows match, the last one read wins.
                For Each dr As DataRow In dt.Rows
                    istrDescr = Trim(IIf(IsDBNull(dr("descri")) = True, "", dr("descri")))
                Next
            Else

                istrDescr = ""
            End If

            pegaDescrServ = istrDescr

        Catch ex As Exception
            ' On an exception the function result is never assigned, so the caller receives
            ' Nothing.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: pegaDescrServ" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Private Sub MontaGridDivida()

        Try
            With Me.gridDivida

                .Redraw = False
                ' As in MontaGridAndamento, the grid is cut back to its header row and cleared
                ' before five columns are laid out.
                .Rows = 1
                .Clear()
                
                .ColWidth(0) = 500
                .TextMatrix(0, 0) = "Id"

                .ColWidth(1) = 6500
                .TextMatrix(0, 1) = "Descrição"

                .ColWidth(2) = 1000
                .TextMatrix(0, 2) = "Valor (R$)"

                .ColWidth(3) = 1200
                .TextMatrix(0, 3) = "Data Inicial"

                .ColWidth(4) = 1200
                .TextMatrix(0, 4) = "Data Final"

                .Redraw = True

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGridDivida" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Lists the rate rows for the form's zone, book and account that cover the first day of the
    ''' billing month, and sums their values into txtDivTot.
    ''' </summary>
    Private Sub EncheGridDivida()

        ' Declarando as variaveis
        Dim ilngId As Integer
        Dim istrCodigo As String
        Dim istrDescr As String
        Dim idblValor As Double
        Dim idblVlrTot As Double
        Dim idtmDtIni As Date
        Dim idtmDtFin As Date
        ' Built from "01/" plus the mes.ano.faturamento setting, so a month/year value becomes the
        ' first day of that month. Text that cannot convert to a Date throws and is reported by
        ' the catch.
        Dim idtmDtRef As Date
        Dim istrSQL As String

        Try
            Me.gridDivida.Redraw = False

            ' Cria grid de divida
            ' Verifica se existe divida cadastradas
            idtmDtRef = "01/" & GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            idblVlrTot = 0

            istrSQL = ""
            istrSQL = istrSQL & "SELECT * "
            istrSQL = istrSQL & "  FROM `taxas` "
            ' Values sit inside double-quoted literals, and EscapaTextoSql also escapes double
            ' quotes, so an embedded quote stays inside the literal.
            istrSQL = istrSQL & " WHERE `zona` = """ & EscapaTextoSql(Trim(Me.txtZona.Text)) & """ "
            istrSQL = istrSQL & "   AND `livro` = """ & EscapaTextoSql(Trim(Me.txtLivro.Text)) & """ "
            istrSQL = istrSQL & "   AND `conta` = """ & EscapaTextoSql(Trim(Me.txtConta.Text)) & """ "
            ' The reference date is sent as yyyy-MM-dd, and BETWEEN includes both dt_ini and
            ' dt_fim.
            istrSQL = istrSQL & "   AND """ & VB6.Format(idtmDtRef, "yyyy-MM-dd") & """ BETWEEN `dt_ini` AND `dt_fim` "

            Me.objAtualizaBancoDados.QUERY_NAME = istrSQL
            Me.dt = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                For Each dr As DataRow In dt.Rows
                    ilngId = IIf(IsDBNull(dr("id")) = True, 0, dr("id"))
                    istrCodigo = Trim(IIf(IsDBNull(dr("codigo")) = True, "", dr("codigo")))
                    ' Descriptions come from the same codigos lookup, which again replaces Me.dt
                    ' while this loop continues over the original rows.
                    istrDescr = pegaDescrServ(istrCodigo)
                    ' A null value counts as 0, both in the grid and in the total.
                    idblValor = IIf(IsDBNull(dr("valor")) = True, 0, dr("valor"))
                    idtmDtIni = IIf(IsDBNull(dr("dt_ini")) = True, Date.Now, dr("dt_ini"))
                    idtmDtFin = IIf(IsDBNull(dr("dt_fim")) = True, Date.Now, dr("dt_fim"))

                    With gridDivida
                        .Rows = .Rows + 1
                        .TextMatrix(.Rows - 1, 0) = ilngId
                        .TextMatrix(.Rows - 1, 1) = istrDescr
                        .TextMatrix(.Rows - 1, 2) = VB6.Format(idblValor, "Standard")
                        .TextMatrix(.Rows - 1, 3) = idtmDtIni
                        .TextMatrix(.Rows - 1, 4) = idtmDtFin
                    End With

                    ' The running total uses the raw Double, not the formatted text.
                    idblVlrTot = idblVlrTot + idblValor
                Next

            End If

            ' With no matching rows the total stays 0 and is shown in Standard format.
            Me.txtDivTot.Text = VB6.Format(idblVlrTot, "Standard")
            Me.gridDivida.Redraw = True

        Catch ex As Exception
            ' Redraw is restored on failure, but txtDivTot keeps whatever it held before.
            Me.gridDivida.Redraw = True
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGridDivida" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets typing replace the value; an empty box gives a length
    ''' of 0.
    ''' </summary>
    Private Sub txtRg_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRg.Enter
        Try
            With Me.txtRg
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtRg_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same select-all-on-entry behaviour as txtRg_Enter, for the requester name.
    ''' </summary>
    Private Sub txtNomeSol_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomeSol.Enter
        Try
            With Me.txtNomeSol
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNomeSol_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
