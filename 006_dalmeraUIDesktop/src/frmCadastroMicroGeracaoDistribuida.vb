' Edits and saves how a generating unit (the "M" side) splits its energy, as percentages, among
' beneficiary units (the "D" side), which are held as rows of the mfgDados grid. The opening form
' calls SetaParametros with the generator's key fields and its GD flag arrays. Load then has
' SetaCodigo look up the generator and refill the grid from the stored rows. The locate buttons
' set vTipoUc so that a later SetaCodigo call fills the M or D text boxes. Adding a row passes
' through VerificaGrid's duplicate and 100% checks before AddGridItem runs, and saving runs
' lInsert, which replaces every stored row for the generator inside one transaction.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadastroMicroGeracaoDistribuida
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unit id of the generator. SetaParametros sets it, and SetaCodigo overwrites it in "M" mode;
    ''' lAtualizaGrid and lInsert use it with vConsIdM as the key of the stored distribution.
    ''' </summary>
    Dim vUnidIdM As Integer
    Dim vConsIdM As Integer
    ''' <summary>
    ''' Ids of the beneficiary picked last, set by SetaCodigo when vTipoUc is not "M". They stay 0
    ''' until a beneficiary is looked up, and vUnidIdD = 0 makes cmdAdicionaGrade skip the
    ''' person-type query for the D side.
    ''' </summary>
    Dim vUnidIdD, vConsIdD As Integer
    ''' <summary>
    ''' Selects which side SetaCodigo fills: "M" fills the generator fields, and any other value
    ''' fills the beneficiary fields.
    ''' </summary>
    Dim vTipoUc As String

    ''' <summary>
    ''' Flags paired by index with the field names in blnCamposGeradora, both passed in by
    ''' SetaParametros. lInsert walks them with LBound/UBound, so both must be set before a grid
    ''' with rows is saved, or the save raises and is rolled back.
    ''' </summary>
    Private blnValoresGeradora() As Boolean
    Private blnCamposGeradora() As String
    ''' <summary>
    ''' The generator is loaded only when the opener's name is FRMCADASTROCONSUMIDOR, compared
    ''' case-insensitively. The zona/livro/conta/grupo it passes are the values SetaParametros
    ''' already placed, so SetaParametros has to run first.
    ''' </summary>
    Private Sub frmCadastroMicroGeracaoDistribuida_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            If Not vfrmOld Is Nothing Then
                If UCase(vfrmOld.Name) = "FRMCADASTROCONSUMIDOR" Then
                    vTipoUc = "M"
                    Call SetaCodigo(vUnidIdM, txtZonaM.Text, txtLivroM.Text, txtContaM.Text, txtGrupoM.Text)
                End If
            End If

        Catch excCatch As Exception
            ' Every handler in the form reports any exception with this same generic message and
            ' discards the exception's details.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Selecting the whole text lets the next keystroke replace the current percentage instead of
    ''' appending to it.
    ''' </summary>
    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter

        Try

            With txtValor
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only backspace (8), digits 48–57 and a single decimal comma get through. A period (46) is
    ''' turned into a comma (44), so typing "12.5" gives "12,5". Once the text holds a comma, any
    ''' further "," or "." is dropped.
    ''' </summary>
    Private Sub txtValor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If
                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, txtValor.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                End If
            End If

            ' The possibly rewritten character is written back, and a 0 marks the key as handled
            ' so nothing is inserted.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Numeric text is reformatted with grouping and two decimals. Under a comma-decimal culture,
    ''' "12,5" becomes "12,50", which is the form AddGridItem also uses for column 4.
    ''' </summary>
    Private Sub txtValor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Leave

        Try

            With txtValor
                If (IsNumeric(.Text)) Then
                    .Text = VB6.Format(.Text, "#,##0.00")
                End If
            End With

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Row 0 is the header. The selected row moves down by adding 1 to its Seq cell and subtracting
    ''' 1 from the next row's Seq, then re-sorting. Example: Seq 1,2,3 with row 1 selected becomes
    ''' 2,1,3, and the sort swaps the two rows. This needs at least two data rows, and the selected
    ''' row must not be the last one.
    ''' </summary>
    Private Sub cmdParaBaixo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdParaBaixo.Click

        Try

            With mfgDados
                If .Rows > 2 Then
                    If .RowSel > 0 And .RowSel < .Rows - 1 Then
                        .Redraw = False
                        .set_TextMatrix(.RowSel, 0, CDbl(.get_TextMatrix(.RowSel, 0)) + 1)
                        .set_TextMatrix(.RowSel + 1, 0, CDbl(.get_TextMatrix(.RowSel + 1, 0)) - 1)
                        ' Col 0 makes the Seq column the sort key, and Row follows the moved entry
                        ' to its new position.
                        .Col = 0
                        .Row = .RowSel + 1
                        .Sort = 3
                        .Redraw = True
                        .Focus()
                    End If
                End If
            End With

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of cmdParaBaixo: the selected row's Seq drops by 1 and the row above gains 1. Row 1
    ''' cannot move up, so RowSel must be at least 2.
    ''' </summary>
    Private Sub cmdParaCima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdParaCima.Click

        Try

            With mfgDados
                If .Rows > 2 Then
                    If .RowSel > 1 Then
                        .Redraw = False
                        .set_TextMatrix(.RowSel, 0, CDbl(.get_TextMatrix(.RowSel, 0)) - 1)
                        .set_TextMatrix(.RowSel - 1, 0, CDbl(.get_TextMatrix(.RowSel - 1, 0)) + 1)
                        .Col = 0
                        .Row = .RowSel - 1
                        .Sort = 3
                        .Redraw = True
                        .Focus()
                    End If
                End If
            End With

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected data row. When it is the only one (Rows = 2), the grid is cut back to
    ''' the header row instead of calling RemoveItem. The Seq values are then renumbered by
    ''' position, so removing Seq 2 from 1,2,3 leaves 1,2.
    ''' </summary>
    Private Sub cmdRemeveGrade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemeveGrade.Click

        Try

            With mfgDados
                If .RowSel > 0 Then
                    If .Rows > 2 Then
                        .Redraw = False
                        .RemoveItem(.RowSel)
                        .Redraw = True
                    Else
                        .Rows = 1
                    End If
                End If
            End With
            Call ReordenaSequenciaGrid()

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Marks the next lookup as a beneficiary before the locate form opens, so SetaCodigo fills the
    ''' D fields and leaves the grid alone.
    ''' </summary>
    Private Sub cmdLocalizaZlcD_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizaZlcD.Click

        Try

            vTipoUc = "D"
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
            frmLocalizaUnidade.Show()

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Marks the next lookup as the generator, so SetaCodigo fills the M fields and then reloads
    ''' the grid for it.
    ''' </summary>
    Private Sub cmdLocalizaZlcM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizaZlcM.Click

        Try

            vTipoUc = "M"
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
            frmLocalizaUnidade.Show()

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdAdicionaGrade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdicionaGrade.Click
        Dim sMsgRet As String = ""
        ' The SQL expression pessoa = 'J' yields a truth value that CBool turns into Boolean. It
        ' tells whether the generator's billing record has pessoa 'J'.
        Dim consumidor As Object = CBool(GetValorTabela("", "", "", , , "SELECT pessoa = 'J' FROM `uc_faturamento` WHERE `id` = '" & vUnidIdM & "'"))
        ' Same test for the beneficiary. It is False without a query when no beneficiary has been
        ' looked up (vUnidIdD = 0).
        Dim consumidor2 As Object = If(Not vUnidIdD = 0, CBool(GetValorTabela("", "", "", , , "SELECT pessoa = 'J' FROM `uc_faturamento` WHERE `id` = '" & vUnidIdD & "'")), False)

        ' The first 10 characters of cpf_cnpj for the generator and the beneficiary. They are
        ' compared below when the two units belong to different consumers.
        Dim consG As Object = GetValorTabela("", "", "", , ,
                                   "SELECT MID(`cpf_cnpj`, 1, 10) FROM `uc_faturamento` WHERE `id` = '" & vUnidIdM & "'")
        Dim consGD As Object = GetValorTabela("", "", "", , ,
                                   "SELECT MID(`cpf_cnpj`, 1, 10) FROM `uc_faturamento` WHERE `id` = '" & vUnidIdD & "'")

        Try
            mfgDados.Redraw = False
            ' A beneficiary key was entered. Otherwise, only a Supridora row (the else branch) can
            ' be added.
            If (Trim(txtZonaD.Text & txtLivroD.Text & txtContaD.Text) <> vbNullString) Then
                ' A unit cannot be added as a beneficiary of itself. The test compares the
                ' concatenated zona+livro+conta keys of both sides.
                If (txtZonaM.Text & txtLivroM.Text & txtContaM.Text <> txtZonaD.Text & txtLivroD.Text & txtContaD.Text) Then
                    ' Accepted when both units share the consumer id, or when both have pessoa 'J'
                    ' and the same leading 10 characters of cpf_cnpj.
                    If (vConsIdM = vConsIdD) Or (consumidor2 And consumidor And (consG = consGD)) Then
                        ' VerificaGrid returns True to reject. It gets the typed percentage, or 0
                        ' when the text is not numeric, for the 100% total check.
                        If Not VerificaGrid(txtZonaD.Text, txtLivroD.Text, txtContaD.Text, txtGrupoD.Text, vConsIdD, vUnidIdD, sMsgRet, IIf(IsNumeric(txtValor.Text), txtValor.Text, 0)) Then
                            If (IsNumeric(txtValor.Text)) Then
                                ' Seq 0 makes AddGridItem number the row by its position. When
                                ' Supridora is checked, the ids are stored as 0 and column 11 gets
                                ' "1"; otherwise they hold the beneficiary ids and "0".
                                Call AddGridItem(0, txtZonaD.Text, txtLivroD.Text, txtContaD.Text, txtGrupoD.Text, If(chkSupridora.Checked, 0, vConsIdD), If(chkSupridora.Checked, 0, vUnidIdD), txtValor.Text, txtNomeD.Text, txtClasseIdD.Text, txtClasseDsD.Text, If(chkSupridora.Checked, 1, 0))
                                cmdLocalizaZlcD.Focus()
                            Else
                                MessageBox.Show("Você deve informar o percentual!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                txtValor.Focus()
                            End If
                        Else
                            MessageBox.Show(sMsgRet, "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            cmdLocalizaZlcD.Focus()
                        End If
                    Else
                        MessageBox.Show("A Unidade Consumidora vinculada não pode ser de um consumidor diferente da Geradora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("A fonte não participa da distribuição!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' A Supridora row has an empty key and ids of 0. VerificaGrid still compares it
                ' against existing rows, so a second Supridora row with the same blank key and
                ' group is rejected as a duplicate.
                If chkSupridora.Checked Then
                    If Not VerificaGrid(txtZonaD.Text, txtLivroD.Text, txtContaD.Text, txtGrupoD.Text, 0, 0, sMsgRet, IIf(IsNumeric(txtValor.Text), txtValor.Text, 0)) Then
                        If (IsNumeric(txtValor.Text)) Then
                            Call AddGridItem(0, txtZonaD.Text, txtLivroD.Text, txtContaD.Text, txtGrupoD.Text, 0, 0, txtValor.Text, txtNomeD.Text, txtClasseIdD.Text, txtClasseDsD.Text, If(chkSupridora.Checked, 1, 0))
                            cmdLocalizaZlcD.Focus()
                        Else
                            MessageBox.Show("Você deve informar o percentual!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            txtValor.Focus()
                        End If
                    Else
                        MessageBox.Show(sMsgRet, "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        cmdLocalizaZlcD.Focus()
                    End If
                Else
                    MessageBox.Show("Você precisa informar ao menos uma unidade!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    cmdLocalizaZlcD.Focus()
                End If

            End If
            mfgDados.Redraw = True

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reports lInsert's result only. The grid is not reloaded afterwards, since it already matches
    ''' what was written.
    ''' </summary>
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        Try

            If lInsert() Then
                MessageBox.Show("Micro Geração Distribuida criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Micro Geração Distribuida não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try

            Call lClose()

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Gives control back to the form that was passed to SetaParametros.
    ''' </summary>
    Private Sub frmCadastroMicroGeracaoDistribuida_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            If Not vfrmOld Is Nothing Then
                vfrmOld.Enabled = True
            End If

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Esc (27) closes through the same path as the Close button, and Enter (13) is handed to
    ''' TabEnter. Whatever KeyAscii holds afterwards is written back, and 0 suppresses the key.
    ''' </summary>
    Private Sub frmCadastroMicroGeracaoDistribuida_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excCatch As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the rows stored for (vConsIdM, vUnidIdM). A DBNull value is mapped to
    ''' a default: "" for text, 0 for numbers, "B" for grupo and "0" for Supridora. A stored
    ''' SEQUENCIA_D of 0 is replaced by the row's position in AddGridItem.
    ''' </summary>
    Private Sub lAtualizaGrid()
        Dim objMicrogeracaoDistribuida As New dalmera.ENTIDADE.entidadeMicrogeracaoDistribuida
        Dim repMicrogeracaoDistribuida As New dalmera.BLL.Repositorio.repositorioMicrogeracaoDistribuida

        Try

            Call PrepararGridView()
            'Busca lista de unidades cadastradas na microgeração
            With objMicrogeracaoDistribuida
                .CONS_ID = vConsIdM
                .UNID_ID = vUnidIdM
            End With
            Dim lista As Object = repMicrogeracaoDistribuida.Select(objMicrogeracaoDistribuida)
            'Exibe a lista na tela
            If lista.Count > 0 Then
                mfgDados.Redraw = False
                ' The loop variable reuses the filter object, so after the loop it holds the last
                ' returned row instead of the filter.
                For Each objMicrogeracaoDistribuida In lista
                    'Exibe lista das unidades beneficiarias
                    Dim intSeqD As Short = IIf(IsDBNull(objMicrogeracaoDistribuida.SEQUENCIA_D), 0, objMicrogeracaoDistribuida.SEQUENCIA_D)
                    Dim strZonaD As String = IIf(IsDBNull(objMicrogeracaoDistribuida.ZONA_D), "", objMicrogeracaoDistribuida.ZONA_D)
                    Dim strLivroD As String = IIf(IsDBNull(objMicrogeracaoDistribuida.LIVRO_D), "", objMicrogeracaoDistribuida.LIVRO_D)
                    Dim strContaD As String = IIf(IsDBNull(objMicrogeracaoDistribuida.CONTA_D), "", objMicrogeracaoDistribuida.CONTA_D)
                    Dim strGrupoD As String = IIf(IsDBNull(objMicrogeracaoDistribuida.GRUPO_D), "B", objMicrogeracaoDistribuida.GRUPO_D)
                    Dim intConsIdD As Integer = IIf(IsDBNull(objMicrogeracaoDistribuida.CONS_ID_D), 0, objMicrogeracaoDistribuida.CONS_ID_D)
                    Dim intUnidIdD As Integer = IIf(IsDBNull(objMicrogeracaoDistribuida.UNID_ID_D), 0, objMicrogeracaoDistribuida.UNID_ID_D)
                    Dim dblValor As Double = IIf(IsDBNull(objMicrogeracaoDistribuida.VALOR), 0, objMicrogeracaoDistribuida.VALOR)
                    Dim strNomeD As String = IIf(IsDBNull(objMicrogeracaoDistribuida.NOME_D), "", objMicrogeracaoDistribuida.NOME_D)
                    Dim strIdClasse As String = IIf(IsDBNull(objMicrogeracaoDistribuida.ID_CLASSE_D), "", objMicrogeracaoDistribuida.ID_CLASSE_D)
                    Dim strDsClasse As String = IIf(IsDBNull(objMicrogeracaoDistribuida.DESCRICAO_CLASSE_D), "", objMicrogeracaoDistribuida.DESCRICAO_CLASSE_D)
                    Dim strDsSupridora As String = IIf(IsDBNull(objMicrogeracaoDistribuida.SUPRIDORA), "0", objMicrogeracaoDistribuida.SUPRIDORA)

                    Call AddGridItem(intSeqD, strZonaD, strLivroD, strContaD, strGrupoD, intConsIdD, intUnidIdD, dblValor, strNomeD, strIdClasse, strDsClasse, strDsSupridora)
                Next
                mfgDados.Redraw = True
            End If

        Catch excCatch As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The 12-column layout is shared by AddGridItem, VerificaGrid and lInsert, which all read
    ''' cells by index. Columns 5–10 have width 0, so they are hidden while still carrying cons_id,
    ''' unid_id, grupo, nome and the class id and description. Changing an index here means changing
    ''' it in all three.
    ''' </summary>
    Private Sub PrepararGridView()

        Try

            With mfgDados
                ' Rows is cut to the header before Clear, so no old data rows survive a reload.
                .Rows = 1
                .Cols = 12
                .Clear()
                'Cabeçalho de colunas
                .set_TextMatrix(0, 0, "Seq.")
                .set_TextMatrix(0, 1, "Zona")
                .set_TextMatrix(0, 2, "Livro")
                .set_TextMatrix(0, 3, "Conta")
                .set_TextMatrix(0, 4, "%")
                .set_TextMatrix(0, 5, "cons_id")
                .set_TextMatrix(0, 6, "unid_id")
                .set_TextMatrix(0, 7, "grupo")
                .set_TextMatrix(0, 8, "nome")
                .set_TextMatrix(0, 9, "id_classe")
                .set_TextMatrix(0, 10, "ds_classe")
                .set_TextMatrix(0, 11, "Supridora")
                .set_ColWidth(0, 600)
                .set_ColWidth(1, 600)
                .set_ColWidth(2, 600)
                .set_ColWidth(3, 800)
                .set_ColWidth(4, 1000)
                .set_ColWidth(5, 0)
                .set_ColWidth(6, 0)
                .set_ColWidth(7, 0)
                .set_ColWidth(8, 0)
                .set_ColWidth(9, 0)
                .set_ColWidth(10, 0)
                .set_ColWidth(11, 800)

            End With

        Catch excCatch As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Appends one row at the bottom. With the header and two data rows, Rows becomes 4, and a Seq
    ''' of 0 is shown as "3". The percentage is stored formatted with two decimals, and ids and the
    ''' Supridora flag are stored as text.
    ''' </summary>
    Private Sub AddGridItem(ByVal aintSeq As Short, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal adblValor As Double, ByVal astrNome As String, ByVal astrIdClas As String, ByVal astrDsClas As String, ByVal astrSupridora As String)

        Try

            With mfgDados
                .Rows = .Rows + 1
                ' Seq is formatted with grouping. Where the group separator is ".", 1234 shows as
                ' "1.234", which is why lInsert strips dots before converting Seq and the id
                ' columns.
                .set_TextMatrix(.Rows - 1, 0, VB6.Format(IIf(aintSeq = 0, .Rows - 1, aintSeq), "###,###0"))
                .set_TextMatrix((.Rows - 1), 1, astrZona)
                .set_TextMatrix((.Rows - 1), 2, astrLivro)
                .set_TextMatrix((.Rows - 1), 3, astrConta)
                .set_TextMatrix((.Rows - 1), 4, VB6.Format(adblValor, "#,##0.00"))
                .set_TextMatrix((.Rows - 1), 5, alngConsId)
                .set_TextMatrix((.Rows - 1), 6, alngUnidId)
                .set_TextMatrix((.Rows - 1), 7, astrGrupo)
                .set_TextMatrix((.Rows - 1), 8, astrNome)
                .set_TextMatrix((.Rows - 1), 9, astrIdClas)
                .set_TextMatrix((.Rows - 1), 10, astrDsClas)
                .set_TextMatrix((.Rows - 1), 11, astrSupridora)
            End With

        Catch excCatch As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when the candidate must be rejected, and sMsgRet then carries the reason. A row
    ''' is a duplicate when zona, livro, conta, cons_id, unid_id and grupo all match. Otherwise the
    ''' total starts at the candidate's value and adds every row's percentage. Example: rows of 40
    ''' and 50 plus a candidate of 15 give 105 and are rejected, while a candidate of 10 gives
    ''' exactly 100 and is allowed.
    ''' </summary>
    Private Function VerificaGrid(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByRef sMsgRet As String, bValor As Double) As Boolean
        Dim lExistItem As Boolean
        Dim lngRowAux As Integer
        Dim total As Decimal = bValor
        Try

            lExistItem = False

            With mfgDados
                If (.Rows > 1) Then
                    For lngRowAux = 1 To .Rows - 1
                        ' Text columns are compared exactly, and the hidden id columns are
                        ' converted with CDbl before comparing with the numeric ids.
                        If (.get_TextMatrix(lngRowAux, 1) = astrZona And .get_TextMatrix(lngRowAux, 2) = astrLivro And .get_TextMatrix(lngRowAux, 3) = astrConta And CDbl(.get_TextMatrix(lngRowAux, 5)) = alngConsId And CDbl(.get_TextMatrix(lngRowAux, 6)) = alngUnidId And .get_TextMatrix(lngRowAux, 7) = astrGrupo) Then
                            lExistItem = True
                            lngRowAux = .Rows - 1
                            sMsgRet = "Esta unidade já foi informada na lista!"
                            Exit For
                        End If
                        ' The formatted cell text, such as "40,00", converts to Decimal under the
                        ' current culture.
                        total += .get_TextMatrix(lngRowAux, 4)
                    Next lngRowAux
                End If
            End With

            ' The total is checked only when no duplicate was found, so the duplicate message
            ' takes priority.
            If Not lExistItem And total > 100 Then
                lExistItem = True
                sMsgRet = "A soma do percentual de distribuição não pode ultrapassar 100% !"
            End If

            VerificaGrid = lExistItem

        Catch excCatch As Exception
        End Try

    End Function
    ''' <summary>
    ''' Rewrites Seq as 1..n in grid order. It acts only when there are at least two data rows.
    ''' </summary>
    Private Sub ReordenaSequenciaGrid()
        Dim intRow As Integer

        Try

            With mfgDados
                If .Rows > 2 Then
                    .Redraw = False
                    For intRow = 1 To .Rows - 1
                        .set_TextMatrix(intRow, 0, intRow)
                    Next intRow
                    .Redraw = True
                End If
            End With

        Catch excCatch As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Closing raises FormClosed, which re-enables the opener.
    ''' </summary>
    Private Sub lClose()

        Try

            Me.Close()

        Catch excCatch As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Stores the opener and the generator's ids and fields, which Load then reads, so it is
    ''' expected to run before the form is shown. The two arrays are kept as references, not copied,
    ''' and lInsert reads them at save time.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form, Optional ByRef vConsReg As Integer = 0, Optional ByRef vID As Integer = 0, Optional ByRef vZona As String = "", Optional ByRef vLivro As String = "", Optional ByRef vConta As String = "", Optional ByRef vNome As String = "", Optional ByRef vClasseId As Integer = 0, Optional ByRef vClasseDes As String = "", Optional ByRef vGrupo As String = "", Optional ByRef vTarifaGrupo As String = "", Optional ByRef blnValores() As Boolean = Nothing, Optional ByRef blnCampos() As String = Nothing)

        Try

            vfrmOld = frmOld
            vConsIdM = vConsReg
            vUnidIdM = vID
            txtZonaM.Text = vZona
            txtLivroM.Text = vLivro
            txtContaM.Text = vConta
            txtNomeM.Text = vNome
            txtClasseIdM.Text = vClasseId
            txtClasseDsM.Text = vClasseDes
            txtGrupoM.Text = vGrupo
            txtTaM.Text = vTarifaGrupo

            blnValoresGeradora = blnValores
            blnCamposGeradora = blnCampos


        Catch excCatch As Exception
        End Try

    End Sub
    ''' <summary>
    ''' The lookup filters only by zona, livro and conta; grupo is just copied into the text box.
    ''' When several records come back, the last one fills the fields. When none come back, a
    ''' message is shown, and in "M" mode the grid is still reloaded with the ids already held.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Dim objUcFaturamento As New dalmera.ENTIDADE.entidadeUCFaturamento
        Dim repUcFaturamento As New dalmera.BLL.Repositorio.repositorioUCFaturamento
        Try

            With objUcFaturamento
                .ZONA = astrZona
                .LIVRO = astrLivro
                .CONTA = astrConta
            End With


            ' SelectOthersTables_8 is called with only the key fields set on the entity.
            Dim lista As Object = repUcFaturamento.SelectOthersTables_8(objUcFaturamento)
            If lista.Count > 0 Then
                For Each objUcFaturamento In lista
                    If vTipoUc = "M" Then
                        txtNomeM.Text = IIf(IsDBNull(objUcFaturamento.NOME), "", objUcFaturamento.NOME)
                        vUnidIdM = IIf(IsDBNull(objUcFaturamento.ID), 0, objUcFaturamento.ID)
                        vConsIdM = IIf(IsDBNull(objUcFaturamento.CONS_ID), 0, objUcFaturamento.CONS_ID)
                        txtZonaM.Text = astrZona
                        txtLivroM.Text = astrLivro
                        txtContaM.Text = astrConta
                        txtGrupoM.Text = astrGrupo
                        ' A missing TA gets the fixed default "01B100", and a missing class gets
                        ' "0".
                        txtTaM.Text = IIf(IsDBNull(objUcFaturamento.TA), "01B100", objUcFaturamento.TA)
                        txtClasseIdM.Text = Trim(IIf(IsDBNull(objUcFaturamento.CLAS), "0", objUcFaturamento.CLAS))
                        ' A non-numeric class id is looked up as 0 in the classe table.
                        txtClasseDsM.Text = GetValorTabela("classe", "descricao", "codigo = '" & IIf(IsNumeric(txtClasseIdM.Text), txtClasseIdM.Text, 0) & "'")
                    Else

                        txtNomeD.Text = IIf(IsDBNull(objUcFaturamento.NOME), "", objUcFaturamento.NOME)
                        vUnidIdD = IIf(IsDBNull(objUcFaturamento.ID), 0, objUcFaturamento.ID)
                        vConsIdD = IIf(IsDBNull(objUcFaturamento.CONS_ID), 0, objUcFaturamento.CONS_ID)
                        txtZonaD.Text = astrZona
                        txtLivroD.Text = astrLivro
                        txtContaD.Text = astrConta
                        txtGrupoD.Text = astrGrupo
                        txtTaD.Text = IIf(IsDBNull(objUcFaturamento.TA), "01B100", objUcFaturamento.TA)
                        txtClasseIdD.Text = Trim(IIf(IsDBNull(objUcFaturamento.CLAS), "0", objUcFaturamento.CLAS))
                        txtClasseDsD.Text = GetValorTabela("classe", "descricao", "codigo = '" & IIf(IsNumeric(txtClasseIdD.Text), txtClasseIdD.Text, 0) & "'")
                    End If
                Next
            Else
                MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Only a generator lookup refreshes the grid, so picking a beneficiary keeps the rows
            ' already added.
            If vTipoUc = "M" Then
                lAtualizaGrid()
            End If


        Catch excCatch As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Delete-then-insert: every stored row for this generator is removed first, and then each grid
    ''' row is inserted. The grid is therefore the complete distribution. An empty grid saves as a
    ''' deletion only and still returns True. All of it is one transaction: a failure rolls it back,
    ''' so the stored list stays as it was.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim lngRowAux As Integer
        Dim dblValorAux As Double
        Dim objMicrogeracaoDistribuida As New dalmera.ENTIDADE.entidadeMicrogeracaoDistribuida
        Dim repMicrogeracaoDistribuida As New dalmera.BLL.Repositorio.repositorioMicrogeracaoDistribuida
        Dim reprepositorioGDTipo As New dalmera.BLL.Repositorio.repositorioGDTipo
        Dim objGDTipo As New dalmera.ENTIDADE.entidadeGDTipo
        Dim objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            'Exclui registros anteriores
            With objMicrogeracaoDistribuida
                .CONS_ID = vConsIdM
                .UNID_ID = vUnidIdM
            End With

            ' The transaction is controlled by sending START TRANSACTION, COMMIT and ROLLBACK as
            ' plain statements through repositorioAtualizaBancoDados.
            objExecAtualizaBancoDados.QUERY_NAME = "START TRANSACTION"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            ' The delete is filtered by the generator's CONS_ID and UNID_ID, which were just set
            ' on the entity. A failure rolls back, warns, and returns the default False.
            If Not lDelete(objMicrogeracaoDistribuida) Then
                objExecAtualizaBancoDados.QUERY_NAME = "ROLLBACK"
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                MessageBox.Show("Micro Geração Distribuida não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If
            'Insere / Atualiza as informacoes de geração distribuída
            With mfgDados
                For lngRowAux = 1 To .Rows - 1
                    ' An empty percentage cell counts as 0. Text such as "12,50" converts to
                    ' Double under the current culture.
                    dblValorAux = IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 4)), 0, .get_TextMatrix(lngRowAux, 4))
                    dblValorAux = Convert.ToDouble(Convert.ToDecimal(dblValorAux))

                    objMicrogeracaoDistribuida.CONS_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vConsIdM), "0", vConsIdM)))
                    objMicrogeracaoDistribuida.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUnidIdM), "0", vUnidIdM)))
                    ' Single quotes in text fields are escaped with a backslash before being
                    ' stored, so a'b is saved as a\'b.
                    objMicrogeracaoDistribuida.ZONA = Trim(IIf(String.IsNullOrEmpty(txtZonaM.Text), " ", Replace(Trim(txtZonaM.Text), "'", "\'")))
                    objMicrogeracaoDistribuida.LIVRO = Trim(IIf(String.IsNullOrEmpty(txtLivroM.Text), " ", Replace(Trim(txtLivroM.Text), "'", "\'")))
                    objMicrogeracaoDistribuida.CONTA = Trim(IIf(String.IsNullOrEmpty(txtContaM.Text), " ", Replace(Trim(txtContaM.Text), "'", "\'")))
                    objMicrogeracaoDistribuida.GRUPO = Trim(IIf(String.IsNullOrEmpty(txtGrupoM.Text), " ", Replace(Trim(txtGrupoM.Text), "'", "\'")))
                    objMicrogeracaoDistribuida.NOME = Trim(IIf(String.IsNullOrEmpty(txtNomeM.Text), " ", Replace(Trim(txtNomeM.Text), "'", "\'")))
                    objMicrogeracaoDistribuida.ID_CLASSE = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtClasseIdM.Text), "0", txtClasseIdM.Text)))
                    objMicrogeracaoDistribuida.DESCRICAO_CLASSE = Trim(IIf(String.IsNullOrEmpty(txtClasseDsM.Text), " ", Replace(Trim(txtClasseDsM.Text), "'", "\'")))
                    ' Dots are removed because AddGridItem's grouping can produce "1.234". An
                    ' empty result becomes "0".
                    objMicrogeracaoDistribuida.SEQUENCIA_D = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(Replace(.get_TextMatrix(lngRowAux, 0), ".", "")), "0", Replace(.get_TextMatrix(lngRowAux, 0), ".", ""))))
                    objMicrogeracaoDistribuida.ZONA_D = Trim(IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 1)), " ", Replace(Trim(.get_TextMatrix(lngRowAux, 1)), "'", "\'")))
                    objMicrogeracaoDistribuida.LIVRO_D = Trim(IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 2)), " ", Replace(Trim(.get_TextMatrix(lngRowAux, 2)), "'", "\'")))
                    objMicrogeracaoDistribuida.CONTA_D = Trim(IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 3)), " ", Replace(Trim(.get_TextMatrix(lngRowAux, 3)), "'", "\'")))
                    objMicrogeracaoDistribuida.VALOR = dblValorAux
                    objMicrogeracaoDistribuida.CONS_ID_D = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(Replace(.get_TextMatrix(lngRowAux, 5), ".", "")), "0", Replace(.get_TextMatrix(lngRowAux, 5), ".", ""))))
                    objMicrogeracaoDistribuida.UNID_ID_D = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(Replace(.get_TextMatrix(lngRowAux, 6), ".", "")), "0", Replace(.get_TextMatrix(lngRowAux, 6), ".", ""))))
                    objMicrogeracaoDistribuida.GRUPO_D = Trim(IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 7)), " ", Replace(Trim(.get_TextMatrix(lngRowAux, 7)), "'", "\'")))
                    objMicrogeracaoDistribuida.NOME_D = Trim(IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 8)), " ", .get_TextMatrix(lngRowAux, 8)))
                    objMicrogeracaoDistribuida.ID_CLASSE_D = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 9)), "0", .get_TextMatrix(lngRowAux, 9))))
                    objMicrogeracaoDistribuida.DESCRICAO_CLASSE_D = Trim(IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 10)), " ", .get_TextMatrix(lngRowAux, 10)))
                    ' Column 11 holds "1" for a Supridora row and "0" otherwise.
                    objMicrogeracaoDistribuida.SUPRIDORA = Trim(IIf(String.IsNullOrEmpty(Replace(.get_TextMatrix(lngRowAux, 11), ".", "")), " ", Replace(.get_TextMatrix(lngRowAux, 11), ".", "")))

                    ' One stored row per grid row. Every row repeats the same generator fields and
                    ' differs only in the beneficiary columns.
                    Call repMicrogeracaoDistribuida.Insert(objMicrogeracaoDistribuida)

                    ' Atribuindo valores a objGDTipo
                    objGDTipo.ZONA = Trim(IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 1)), " ", Replace(Trim(.get_TextMatrix(lngRowAux, 1)), "'", "\'")))
                    objGDTipo.LIVRO = Trim(IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 2)), " ", Replace(Trim(.get_TextMatrix(lngRowAux, 2)), "'", "\'")))
                    objGDTipo.CONTA = Trim(IIf(String.IsNullOrEmpty(.get_TextMatrix(lngRowAux, 3)), " ", Replace(Trim(.get_TextMatrix(lngRowAux, 3)), "'", "\'")))
                    objGDTipo.CONS_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(Replace(.get_TextMatrix(lngRowAux, 5), ".", "")), "0", Replace(.get_TextMatrix(lngRowAux, 5), ".", ""))))
                    objGDTipo.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(Replace(.get_TextMatrix(lngRowAux, 6), ".", "")), "0", Replace(.get_TextMatrix(lngRowAux, 6), ".", ""))))
                    objGDTipo.DATA_CADASTRO = Date.Now
                    ' TIPO and PERFIL are cleared for each row; otherwise the labels would pile up
                    ' across rows.
                    objGDTipo.TIPO = ""
                    objGDTipo.PERFIL = ""

                    ' Any name equal to GDI, GDII or GDIII (case-insensitive) whose paired flag is
                    ' True adds its label. Example: with GDII and GDIII set, TIPO builds ", GD II,
                    ' GD III" and PERFIL ", 2, 3". The flags do not depend on the row, so every
                    ' beneficiary gets the same result.
                    For i As Double = LBound(blnValoresGeradora) To UBound(blnValoresGeradora)
                        If blnCamposGeradora(i).ToUpper = "GDI" Then
                            objGDTipo.TIPO &= If(blnValoresGeradora(i), "GD I", "")
                            objGDTipo.PERFIL &= If(blnValoresGeradora(i), "1", "")
                        End If

                        If blnCamposGeradora(i).ToUpper = "GDII" Then
                            objGDTipo.TIPO &= If(blnValoresGeradora(i), ", GD II", "")
                            objGDTipo.PERFIL &= If(blnValoresGeradora(i), ", 2", "")
                        End If

                        If blnCamposGeradora(i).ToUpper = "GDIII" Then
                            objGDTipo.TIPO &= If(blnValoresGeradora(i), ", GD III", "")
                            objGDTipo.PERFIL &= If(blnValoresGeradora(i), ", 3", "")
                        End If
                    Next

                    ' Only the GDI label has no leading separator, so this trim matters when GDI
                    ' is not set. The example above ends as "GD II, GD III" and "2, 3".
                    If objGDTipo.TIPO.StartsWith(", ") Then
                        objGDTipo.TIPO = objGDTipo.TIPO.Substring(", ".Length)
                    End If
                    If objGDTipo.PERFIL.StartsWith(", ") Then
                        objGDTipo.PERFIL = objGDTipo.PERFIL.Substring(", ".Length)
                    End If

                    'Insere / Atualiza as informacoes de GD_Tipo
                    Call reprepositorioGDTipo.Insert_Update(objGDTipo)

                Next lngRowAux
            End With
            ' The commit comes only after every row and GD record is written. Any exception in the
            ' loop goes to the Catch and rolls back.
            objExecAtualizaBancoDados.QUERY_NAME = "COMMIT"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            lInsert = True

        Catch excCatch As Exception
            objExecAtualizaBancoDados.QUERY_NAME = "ROLLBACK"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            lInsert = False
        End Try
    End Function
    ''' <summary>
    ''' Turns a repository exception into False, so lInsert can roll back and warn. The entity is
    ''' not modified here.
    ''' </summary>
    Private Function lDelete(ByRef objMicrogeracaoDistribuida As dalmera.ENTIDADE.entidadeMicrogeracaoDistribuida) As Boolean
        Dim repMicrogeracaoDistribuida As New dalmera.BLL.Repositorio.repositorioMicrogeracaoDistribuida

        Try

            Call repMicrogeracaoDistribuida.Delete(objMicrogeracaoDistribuida)

            lDelete = True

        Catch excCatch As Exception
            lDelete = False
        End Try

    End Function

    ''' <summary>
    ''' Checking Supridora disables manual entry of the beneficiary key and its locate button. Both
    ''' checking and unchecking clear every beneficiary text box, so cmdAdicionaGrade then sees a
    ''' blank key.
    ''' </summary>
    Private Sub chkSupridora_CheckedChanged(sender As Object, e As EventArgs) Handles chkSupridora.CheckedChanged
        txtZonaD.Enabled = Not sender.checked
        txtLivroD.Enabled = Not sender.checked
        txtContaD.Enabled = Not sender.checked
        cmdLocalizaZlcD.Enabled = Not sender.checked
        txtZonaD.Text = ""
        txtLivroD.Text = ""
        txtContaD.Text = ""
        txtNomeD.Text = ""
        txtClasseIdD.Text = ""
        txtClasseDsD.Text = ""
        txtGrupoD.Text = ""
        txtTaD.Text = ""
    End Sub
End Class
