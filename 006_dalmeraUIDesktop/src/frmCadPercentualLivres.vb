' Maintains the rows of the `descontoprovisorio` table for one consumer unit, which is identified
' by zone, book and account and looked up in `uc_faturamento`. SetaCodigo (reached from
' SetaParametros or from leaving txtConta) fills the shared ilngConsId and ilngUnidId. MontaGrid
' and PreencheGrid then rebuild the grid from those ids. Clicking a grid row copies it into the
' editors. Novo and Editar set ibytModo to 1 or 2 before Salvar builds an INSERT or UPDATE, and
' Excluir deletes the selected row by the id kept in a hidden grid column.
Option Strict Off
Option Explicit On


Imports MSFlexGridLib
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Data

Friend Class frmCadPercentualLivres
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Edit state: 0 is viewing, 1 is a new row (Salvar inserts) and 2 is editing the selected grid
    ''' row (Salvar updates it). Load resets it to 0, but clicking a grid row does not.
    ''' </summary>
    Private ibytModo As Byte
    ''' <summary>
    ''' The cons_id and unid_id of the unit found by SetaCodigo. Both are reset to 0 before each
    ''' lookup, and every query on `descontoprovisorio` filters or writes with them.
    ''' </summary>
    Private ilngConsId As Integer
    Private ilngUnidId As Integer
    ''' <summary>
    ''' Reused both as the combo loop index in the grid click and as the dialog result in Excluir.
    ''' </summary>
    Private vResp As Short
    Private Sub frmCadPercentualLivres_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' The two combos are parallel lists: index i of cmbCodigo is the code whose
            ' description is index i of cmbDecricao. PreencheGrid and the grid click depend on
            ' this order.
            ibytModo = 0
            'Habilitar os campos principais

            cmbCodigo.Items.Clear()
            cmbDecricao.Items.Clear()

            cmbCodigo.Items.Add("0302010051")
            cmbCodigo.Items.Add("0302010052")
            cmbCodigo.Items.Add("0302010055")
            cmbCodigo.Items.Add("0302010056")

            cmbDecricao.Items.Add("DESC.PROV.DEM.")
            cmbDecricao.Items.Add("DESC.REAL.DEM.")
            cmbDecricao.Items.Add("DESC.PROV.ENERG.")
            cmbDecricao.Items.Add("DESC.REAL.ENERG.")


            ' SetaParametros may have loaded a unit before this form was shown.
            MontaGrid()
            PreencheGrid()
            habDesabTudo(False)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Requires at least one data row below the header. Column 6 holds the code, 8 and 9 hold
    ''' mm/yyyy, 10 the value and 13 the reference text.
    ''' </summary>
    Private Sub mfgDados_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgDados.ClickEvent
        Try


            With mfgDados
                If .Rows > 1 Then
                    ' Searches cmbCodigo for the row's code and selects the same index in both
                    ' combos. A code not in the list leaves the previous selection unchanged.
                    For vResp = 0 To cmbCodigo.Items.Count - 1
                        If VB6.GetItemString(cmbCodigo, vResp) = .TextMatrix(.RowSel, 6) Then
                            cmbCodigo.SelectedIndex = vResp
                            cmbDecricao.SelectedIndex = vResp
                        End If
                    Next
                    ' Prefixing "01/" to the mm/yyyy text gives the first day of that month. CDate
                    ' reads it using the current culture, so a day-first date order is expected.
                    dtpFatur.Value = CDate("01/" + (.TextMatrix(.RowSel, 8)))
                    dtpRefer.Value = CDate("01/" + (.TextMatrix(.RowSel, 9)))
                    txtValor.Text = FormatNumber(.TextMatrix(.RowSel, 10), 7)
                    txtTextoRef.Text = .TextMatrix(.RowSel, 13)
                    ' Returns the editors to read-only but leaves ibytModo as it was. After
                    ' Editar, a later Salvar still updates whichever row is selected at that
                    ' moment.
                    habDesabTudo(False)
                End If
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub mfgDados_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_KeyDownEvent) Handles mfgDados.KeyDownEvent

        Try


            ' Keyboard navigation in the grid reloads the editors exactly as a mouse click does.
            Call mfgDados_ClickEvent(mfgDados, New System.EventArgs())

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter

        Try


            ' Selecting all text on entry lets the user overwrite the field by typing. The other
            ' Enter handlers below do the same for their boxes.
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                ' Pads the account to six digits, so "123" becomes "000123". This keeps the text
                ' in the same form used in the `uc_faturamento` lookup.
                .Text = VB6.Format(.Text, "000000")
            End With
            ' The lookup runs only when zone, book and account are all filled. SetaCodigo then
            ' rebuilds the grid itself, so the two calls that follow rebuild it a second time.
            If txtZona.Text <> "" And txtLivro.Text <> "" And _
               txtConta.Text <> "" Then
                Call SetaCodigo(0, txtZona.Text, txtLivro.Text, txtConta.Text, "A")
                MontaGrid()
                PreencheGrid()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter

        Try


            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave

        Try


            With txtLivro
                ' Pads the book to two digits, so "7" becomes "07".
                .Text = VB6.Format(.Text, "00")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter

        Try


            With txtValor
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter

        Try


            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave

        Try


            With txtZona
                ' Pads the zone to three digits, so "5" becomes "005".
                .Text = VB6.Format(.Text, "000")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtTextoRef_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTextoRef.Enter

        Try


            With txtTextoRef
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmbDecricao_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDecricao.TextChanged

        Try


            ' Keeps the code combo on the same index as the chosen description, because Salvar
            ' reads the code from cmbCodigo.
            cmbCodigo.SelectedIndex = cmbDecricao.SelectedIndex

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmbDecricao_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbDecricao.SelectedIndexChanged
        Try
            ' Routes selection changes through the same sync as text changes.
            Call cmbDecricao_TextChanged(cmbDecricao, New System.EventArgs())
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditar.Click

        Try


            ' Mode 2 makes Salvar add a WHERE on the id in column 0 of the selected grid row.
            ibytModo = 2
            habDesabTudo(True)
            cmbDecricao.Focus()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim strSql As String
        Dim entAtuBAse As New entidadeAtualizaBancoDados
        Dim repAtuBAse As New repositorioAtualizaBancoDados
        Try

            With mfgDados
                ' RowSel below 1 means the header row is selected, which has no record id.
                If .RowSel < 1 Then
                    MessageBox.Show("É necessário selecionar um registro!", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & _
                                            "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão ", _
                                            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' 6 is the numeric value of DialogResult.Yes. No and Cancel both leave the
                    ' record in place.
                    If vResp = 6 Then
                        strSql = "DELETE FROM `descontoprovisorio` " & vbCrLf
                        ' The id is read from hidden column 0 and passed through CInt, so only a
                        ' number reaches the SQL text.
                        strSql = strSql & " WHERE `descontoprovisorio`.`id`    = " & CInt(.TextMatrix(.RowSel, 0)) & vbCrLf
                        entAtuBAse.QUERY_NAME = strSql
                        ' The DELETE goes through the same Consultar call that is used for
                        ' queries. The grid is then rebuilt so the removed row disappears.
                        repAtuBAse.Consultar(entAtuBAse)
                        MontaGrid()
                        PreencheGrid()
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try


            lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdLocalizaZLC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizaZlc.Click

        Try
            ' Opens the unit lookup form and hands it this form as the target.
            Call frmLocalizaUnidade.Show()
            Call frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click

        Try


            ' lClear resets the editors to defaults before they are enabled. Mode 1 makes the next
            ' Salvar insert.
            lClear()
            habDesabTudo(True)
            ibytModo = 1

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim strSql As String
        Dim entAtuBAse As New entidadeAtualizaBancoDados
        Dim repAtuBAse As New repositorioAtualizaBancoDados

        Try

            If ibytModo = 1 Then
                strSql = "INSERT INTO "
            ElseIf ibytModo = 2 Then
                strSql = "UPDATE "
            End If

            With mfgDados


                ' Both INSERT and UPDATE use the MySQL-style "SET column = value" list, so a
                ' single column list serves both modes.
                strSql = strSql & " `descontoprovisorio` SET " & vbCrLf
                strSql = strSql & "       `cons_id`    = " & ilngConsId & ", " & vbCrLf
                strSql = strSql & "       `unid_id`    = " & ilngUnidId & ", " & vbCrLf
                ' Text fields pass through EscapaSql. The code comes from the fixed combo list,
                ' and numeric fields are converted before concatenation.
                strSql = strSql & "       `zona`       = '" & EscapaSql(txtZona.Text) & "', " & vbCrLf
                strSql = strSql & "       `livro`      = '" & EscapaSql(txtLivro.Text) & "', " & vbCrLf
                strSql = strSql & "       `conta`      = '" & EscapaSql(txtConta.Text) & "', " & vbCrLf
                strSql = strSql & "       `codigo`     = '" & VB6.GetItemString(cmbCodigo, cmbCodigo.SelectedIndex) & "', " & vbCrLf
                ' Non-numeric input becomes 0. Converting to Double and back may give a decimal
                ' comma, for example "1,5" becomes 1.5 and then "1,5", so the comma is replaced to
                ' give the SQL literal 1.5.
                strSql = strSql & "       `valor`      = " & VB.Replace(CDbl(VB.IIf(IsNumeric(txtValor.Text), txtValor.Text, 0)), ",", ".") & ", " & vbCrLf
                strSql = strSql & "       `texto_ref`  = '" & EscapaSql(txtTextoRef.Text) & "', "
                ' Both months are stored as yyyymm integers built from the pickers, so the grid
                ' can show them by splitting the digits back out.
                strSql = strSql & "       `mesano`     = " & CInt(VB6.Format(dtpFatur.Value, "yyyymm")) & ", " & vbCrLf
                strSql = strSql & "       `referencia` = " & CInt(VB6.Format(dtpRefer.Value, "yyyymm")) & " " & vbCrLf
                If ibytModo = 2 Then
                    strSql = strSql & " WHERE `descontoprovisorio`.`id`    = " & CInt(.TextMatrix(.RowSel, 0)) & vbCrLf
                End If

            End With
            entAtuBAse.QUERY_NAME = strSql
            repAtuBAse.Consultar(entAtuBAse)
            ' After an insert the editors are cleared for the next entry. After an update the
            ' edited values stay visible.
            If ibytModo = 1 Then
                lClear()
            End If
            habDesabTudo(False)
            MontaGrid()
            PreencheGrid()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Backslashes are doubled before quotes are escaped. In the reverse order, the backslash added
    ''' before a quote would itself be doubled. For example, a\b becomes a\\b and d'agua becomes
    ''' d\'agua.
    ''' </summary>
    Private Function EscapaSql(ByVal astrValor As String) As String
        Return VB.Replace(VB.Replace(astrValor, "\", "\\"), "'", "\'")
    End Function
    Private Sub frmCadPercentualLivres_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            ' Re-enables the form disabled by SetaParametros. Clearing vfrmOld lets a later
            ' SetaParametros call register a new caller.
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If
            vfrmOld = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmCadPercentualLivres_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            ' Enter goes to TabEnter and Esc closes the form. Whatever key code remains is written
            ' back, and a code of 0 marks the key as handled so it is discarded.
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii = 27 Then
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lClose()
        Try
            ' Closing raises FormClosed, which restores the calling form.
            Me.Close()
            Exit Sub
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lClear()
        Try
            txtTextoRef.Text = ""
            txtValor.Text = "0"
            cmbCodigo.SelectedIndex = 0
            cmbDecricao.SelectedIndex = 0
            ' Takes the month and year of BuscaDataBD, sets the day to 01 and converts the result
            ' back to a date, so the billing month starts on day one. The reference month copies
            ' it. Any failure here is swallowed, which leaves the remaining fields unchanged.
            dtpFatur.Value = CDate(VB6.Format("01/" & VB6.Format(BuscaDataBD(), "mm/yyyy"), "dd/mm/yyyy"))
            dtpRefer.Value = dtpFatur.Value
        Catch ex As Exception
        End Try
    End Sub
    Private Sub MontaGrid()
        Try
            With mfgDados
                ' Setting Rows to 1 keeps only the header. PreencheGrid then appends one row per
                ' record.
                .Clear()
                .Rows = 1
                ' Columns with width 0 stay hidden but still carry the data read by the grid
                ' click, Excluir and Salvar: id in 0, code in 6 and reference text in 13. Only
                ' columns 7 to 10 are visible.
                .ColWidth(0) = 0
                .TextMatrix(0, 0) = "Id"
                .ColWidth(1) = 0
                .TextMatrix(0, 1) = "Cons_id"
                .ColWidth(2) = 0
                .TextMatrix(0, 2) = "Unid_id"
                .ColWidth(3) = 0
                .TextMatrix(0, 3) = "Zona"
                .ColWidth(4) = 0
                .TextMatrix(0, 4) = "Livro"
                .ColWidth(5) = 0
                .TextMatrix(0, 5) = "Conta"
                .ColWidth(6) = 0
                .TextMatrix(0, 6) = "Código"
                .ColWidth(7) = 2000
                .TextMatrix(0, 7) = "Descrição"
                .ColWidth(8) = 800
                .TextMatrix(0, 8) = "Fatur."
                .ColWidth(9) = 800
                .TextMatrix(0, 9) = "Refer."
                .ColWidth(10) = 1200
                .TextMatrix(0, 10) = "Percentual"
                .ColWidth(11) = 0
                .TextMatrix(0, 11) = "Demanda Ponta"
                .ColWidth(12) = 0
                .TextMatrix(0, 12) = "Demanda F.Ponta"
                .ColWidth(13) = 0
                .TextMatrix(0, 13) = "Texto referencia"


            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub PreencheGrid()
        Dim lngId As Integer
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strCodigo As String
        Dim dblValor As Double
        Dim lngMesAno As Integer
        Dim lngReferencia As Integer
        Dim vlDemP As Double
        Dim vlDemFP As Double
        Dim strTexto_ref As String
        Dim ipos As Short
        Dim strSql As String
        Dim entAtuBAse As New entidadeAtualizaBancoDados
        Dim repAtuBAse As New repositorioAtualizaBancoDados
        Dim dtbTable As DataTable

        Try
            strSql = ""
            strSql = strSql & "SELECT  " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`id`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`cons_id`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`unid_id`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`zona`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`livro`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`conta`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`codigo`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`valor`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`mesano`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`referencia`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`demanda_p`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`demanda_fp`, " & vbCrLf
            strSql = strSql & "       `descontoprovisorio`.`texto_ref` " & vbCrLf
            strSql = strSql & "  FROM `descontoprovisorio` " & vbCrLf
            ' Rows are filtered by the unit ids set in SetaCodigo. When no unit was found both ids
            ' are 0, and only rows stored with 0 are listed. Newest months come first.
            strSql = strSql & " WHERE `descontoprovisorio`.`cons_id` = " & ilngConsId & vbCrLf
            strSql = strSql & "   AND `descontoprovisorio`.`unid_id` = " & ilngUnidId & vbCrLf
            strSql = strSql & " ORDER BY `mesano` DESC, `referencia` DESC, `codigo` ASC" & vbCrLf
            entAtuBAse.QUERY_NAME = strSql
            dtbTable = repAtuBAse.Consultar(entAtuBAse)
            If (dtbTable.Rows.Count <> 0) Then
                For Each dtrRow As DataRow In dtbTable.Rows
                    ' Each NULL column becomes 0 or an empty string before it is stored in a typed
                    ' variable.
                    lngId = IIf(IsDBNull(dtrRow("id")), 0, dtrRow("id"))
                    strZona = Trim(IIf(IsDBNull(dtrRow("zona")), "", dtrRow("zona")))
                    strLivro = Trim(IIf(IsDBNull(dtrRow("livro")), "", dtrRow("livro")))
                    strConta = Trim(IIf(IsDBNull(dtrRow("conta")), "", dtrRow("conta")))
                    strCodigo = Trim(IIf(IsDBNull(dtrRow("codigo")), "", dtrRow("codigo")))
                    dblValor = IIf(IsDBNull(dtrRow("valor")), 0, dtrRow("valor"))
                    lngMesAno = IIf(IsDBNull(dtrRow("mesano")), 0, dtrRow("mesano"))
                    lngReferencia = IIf(IsDBNull(dtrRow("referencia")), 0, dtrRow("referencia"))
                    vlDemP = IIf(IsDBNull(dtrRow("demanda_p")), 0, dtrRow("demanda_p"))
                    vlDemFP = IIf(IsDBNull(dtrRow("demanda_fp")), 0, dtrRow("demanda_fp"))
                    strTexto_ref = Trim(IIf(IsDBNull(dtrRow("texto_ref")), "", dtrRow("texto_ref")))

                    ' Maps the code's last digit to the description index: 1 gives 0, 2 gives 1, 5
                    ' gives 2 and 6 gives 3. So "0302010055" ends in 5 and is shown as the third
                    ' description. Any other digit keeps ipos from the previous row. An empty or
                    ' non-numeric code makes CDbl throw, and the empty Catch then stops filling
                    ' with the rows already added.
                    If CDbl(VB.Right(strCodigo, 1)) = 1 Then
                        ipos = 0
                    End If
                    If CDbl(VB.Right(strCodigo, 1)) = 2 Then
                        ipos = 1
                    End If
                    If CDbl(VB.Right(strCodigo, 1)) = 5 Then
                        ipos = 2
                    End If
                    If CDbl(VB.Right(strCodigo, 1)) = 6 Then
                        ipos = 3
                    End If

                    'Preenche Grid
                    With mfgDados
                        .Rows = .Rows + 1
                        .TextMatrix(.Rows - 1, 0) = CStr(lngId)
                        .TextMatrix(.Rows - 1, 1) = CStr(ilngConsId)
                        .TextMatrix(.Rows - 1, 2) = CStr(ilngUnidId)
                        .TextMatrix(.Rows - 1, 3) = CStr(strZona)
                        .TextMatrix(.Rows - 1, 4) = CStr(strLivro)
                        .TextMatrix(.Rows - 1, 5) = CStr(strConta)
                        .TextMatrix(.Rows - 1, 6) = CStr(strCodigo)
                        .TextMatrix(.Rows - 1, 7) = VB6.GetItemString(cmbDecricao, ipos)
                        ' Splits the yyyymm integer into mm/yyyy: the last two digits, a slash and
                        ' the first four digits. The grid click parses this text back.
                        .TextMatrix(.Rows - 1, 8) = VB.Right(CStr(lngMesAno), 2) & "/" & VB.Left(CStr(lngMesAno), 4)
                        .TextMatrix(.Rows - 1, 9) = VB.Right(CStr(lngReferencia), 2) & "/" & VB.Left(CStr(lngReferencia), 4)
                        ' Seven decimals match the format the grid click puts into txtValor.
                        .TextMatrix(.Rows - 1, 10) = FormatNumber(dblValor, 7)
                        .TextMatrix(.Rows - 1, 11) = CStr(vlDemP)
                        .TextMatrix(.Rows - 1, 12) = CStr(vlDemFP)
                        .TextMatrix(.Rows - 1, 13) = strTexto_ref

                    End With
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' When forma is True the detail editors are enabled and the unit fields disabled, and when
    ''' False the reverse. This prevents the unit from changing while a row is being edited.
    ''' </summary>
    Private Sub habDesabTudo(ByRef forma As Boolean)
        Try
            txtValor.Enabled = forma
            cmbCodigo.Enabled = forma
            cmbDecricao.Enabled = forma
            dtpFatur.Enabled = forma
            dtpRefer.Enabled = forma
            txtTextoRef.Enabled = forma
            ' When another form opened this one, the unit fields stay locked in both states, so
            ' the unit passed by the caller cannot be replaced.
            If Not vfrmOld Is Nothing Then
                txtZona.Enabled = False
                txtLivro.Enabled = False
                txtConta.Enabled = False
                cmdLocalizaZlc.Enabled = False
            Else
                txtZona.Enabled = Not forma
                txtLivro.Enabled = Not forma
                txtConta.Enabled = Not forma
                cmdLocalizaZlc.Enabled = Not forma
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub SetaParametros(ByRef afrmQuemChama As Form, _
                              ByVal astrZona As String, _
                              ByVal astrLivro As String, _
                              ByVal astrConta As String, _
                              ByVal alngUnidId As Integer, _
                              ByVal astrGrupo As String)

        Try
            ' Only the first call takes effect while a caller is registered. The caller is
            ' disabled until this form closes, so it behaves like a modal dialog.
            If vfrmOld Is Nothing Then
                vfrmOld = afrmQuemChama
                SetaCodigo(alngUnidId, astrZona, astrLivro, astrConta, astrGrupo)
                vfrmOld.Enabled = False
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the unit by zone, book and account and loads its name, ids and tariff code into the
    ''' form. It then rebuilds the grid and returns to view mode.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Dim strSql As String
        Dim dtbTable As DataTable
        Dim entAtuBAse As New entidadeAtualizaBancoDados
        Dim repAtuBAse As New repositorioAtualizaBancoDados

        Try
            ' Clearing the name and ids first means that a failed lookup leaves the form showing
            ' no unit, not the previous one.
            txtNome.Text = ""
            ilngUnidId = 0
            ilngConsId = 0
            strSql = ""
            strSql = strSql & "SELECT cons_id, unid_id, nome, ta " & vbCrLf
            strSql = strSql & "  FROM uc_faturamento" & vbCrLf
            strSql = strSql & " WHERE zona  = '" & EscapaSql(astrZona) & "' " & vbCrLf
            strSql = strSql & "   AND livro = '" & EscapaSql(astrLivro) & "' " & vbCrLf
            strSql = strSql & "   AND conta = '" & EscapaSql(astrConta) & "' "
            entAtuBAse.QUERY_NAME = strSql
            dtbTable = repAtuBAse.Consultar(entAtuBAse)

            'Localizar cliente cadastrado
            If (dtbTable.Rows.Count <> 0) Then
                ' If several units match, each row overwrites the fields, so the last row returned
                ' wins.
                For Each dtrRow As DataRow In dtbTable.Rows


                    'Cliente Cadastrado 
                    txtNome.Text = IIf(IsDBNull(dtrRow("nome")), "", dtrRow("nome"))
                    ilngUnidId = IIf(IsDBNull(dtrRow("unid_id")), 0, dtrRow("unid_id"))
                    ilngConsId = IIf(IsDBNull(dtrRow("cons_id")), 0, dtrRow("cons_id"))
                    txtZona.Text = astrZona
                    txtLivro.Text = astrLivro
                    txtConta.Text = astrConta
                    ' A NULL tariff code falls back to the fixed value "01A400".
                    txtTa.Text = IIf(IsDBNull(dtrRow("ta")), "01A400", dtrRow("ta"))
                Next
            End If
            ' The grid is rebuilt even when no unit matched, and then it lists only rows whose ids
            ' are 0.
            MontaGrid()
            PreencheGrid()
            habDesabTudo(False)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
