' Loads bank records from the banco repository into lvwBancos and moves one selected bank between
' that list and the edit controls. CarregarGrid rebuilds the list, and AddListItem stores every
' bank field as a positional subitem. PreencherValoresList later reads those subitems back by
' index into the text boxes, check boxes and masked boxes, so the order of adds in AddListItem and
' the indices read there must stay in step. The methods share form state: vCodigo for the selected
' key, vNew for new versus existing records, and vresultCredito/vresultDebito to tell SetaCodigo
' which account a plan-of-accounts lookup fills. Each routine catches its own exceptions and shows
' Err.Description with the routine name, so a failure in an inner call does not reach its caller.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadastroBancos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the list and selects, focuses and scrolls to the first row, so an edit or keyboard
    ''' action can start at once.
    ''' </summary>
    Private Sub lAtualizaList()
        Dim xObjBanco As entidadeBanco

        Try
            ' xObjBanco is passed without being assigned, so the repository's Select receives
            ' Nothing as its filter argument.
            CarregarGrid(xObjBanco)

            ' On an empty result nothing is selected, and Items(0) is never touched.
            If lvwBancos.Items.Count <> 0 Then
                lvwBancos.Focus()
                lvwBancos.Items(0).Selected = True
                lvwBancos.FocusedItem = lvwBancos.Items(0)
                lvwBancos.Items(0).EnsureVisible()
            End If

        Catch Ex As Exception
            ' Inside a Catch the Err object is set from the caught exception, so Err.Description
            ' holds Ex's message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Public Sub PrepararListView()
        Try
            lvwBancos.Items.Clear()
            lvwBancos.Columns.Clear()
            ' Only two headers exist, for the bank number and the name. The other subitems
            ' AddListItem adds have no column and are not shown, but they stay on each item for
            ' PreencherValoresList to read.
            lvwBancos.Columns.Add(String.Empty, "Nr.", 50)
            lvwBancos.Columns.Add(String.Empty, "Nome", 400)
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Clears and re-creates the columns first, so repeated calls never duplicate headers or rows.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objBanco As entidadeBanco)
        Try
            PrepararListView()

            Dim objRepBanco As New dalmera.BLL.Repositorio.repositorioBanco
            'Preenche a grade
            For Each objItemBanco As entidadeBanco In objRepBanco.Select(objBanco)
                ' mItem is passed ByRef, so after the loop it refers to the last row added, or
                ' keeps its old value when Select returns nothing. AddListItem catches its own
                ' errors, so one bad record shows a message and the loop goes on to the next bank.
                AddListItem(mItem, objItemBanco)
            Next
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row for a bank and returns it through xItem. The row's Name is BAN_ID, its Text is
    ''' NRBCO, and SubItems(1) to SubItems(24) run from the display name through to
    ''' ID_CONTA_CREDITO. SubItems(0) is the item text itself.
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objBanco As entidadeBanco)
        Try
            ' The key argument of Items.Add becomes the item's Name, which PreencherValoresList
            ' compares with vCodigo to find the row.
            xItem = lvwBancos.Items.Add(objBanco.BAN_ID.ToString(), objBanco.NRBCO, String.Empty)
            If String.IsNullOrEmpty(objBanco.NMBCO) Then
                ' An empty field still gets a one-space subitem, so every later field keeps its
                ' index. The readers use Trim, which turns the space back into empty text.
                xItem.SubItems.Add(Space(1))
            Else
                ' The display name gets " (Débito)" appended when TPMOVTO is exactly "D". For
                ' example, NMBCO "Caixa" with TPMOVTO "D" is shown as "Caixa (Débito)". This
                ' decorated text is what sits in SubItems(1).
                xItem.SubItems.Add(objBanco.NMBCO & IIf(objBanco.TPMOVTO = "D", " (Débito)", ""))
            End If
            If String.IsNullOrEmpty(objBanco.NRAG) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.NRAG)
            End If
            If String.IsNullOrEmpty(objBanco.ENDER) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.ENDER)
            End If
            If String.IsNullOrEmpty(objBanco.BAIRRO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.BAIRRO)
            End If
            If String.IsNullOrEmpty(objBanco.CIDADE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.CIDADE)
            End If
            If String.IsNullOrEmpty(objBanco.UF) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.UF)
            End If
            If String.IsNullOrEmpty(objBanco.CEP) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.CEP)
            End If
            If String.IsNullOrEmpty(objBanco.DDDTEL) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.DDDTEL)
            End If
            If String.IsNullOrEmpty(objBanco.TEL) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.TEL)
            End If
            ' TIPO lands in SubItems(10) and GRUPO in SubItems(16). PreencherValoresList reads
            ' neither of them, but they must stay so the indices after them do not shift.
            If String.IsNullOrEmpty(objBanco.TIPO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.TIPO)
            End If
            If String.IsNullOrEmpty(objBanco.CONVENIO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.CONVENIO)
            End If
            If String.IsNullOrEmpty(objBanco.SEQUENCIAL) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.SEQUENCIAL)
            End If
            If String.IsNullOrEmpty(objBanco.NMARQUIVO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.NMARQUIVO)
            End If
            If String.IsNullOrEmpty(objBanco.NMARQEXTESAO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.NMARQEXTESAO)
            End If
            If String.IsNullOrEmpty(objBanco.TPMOVTO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.TPMOVTO)
            End If
            If String.IsNullOrEmpty(objBanco.GRUPO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.GRUPO)
            End If
            If String.IsNullOrEmpty(objBanco.MASC_CONTA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.MASC_CONTA)
            End If
            If String.IsNullOrEmpty(objBanco.CONTA_DEBITO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.CONTA_DEBITO)
            End If
            If String.IsNullOrEmpty(objBanco.CONTA_CREDITO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.CONTA_CREDITO)
            End If
            If String.IsNullOrEmpty(objBanco.ATIVO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.ATIVO)
            End If
            If String.IsNullOrEmpty(objBanco.COMERCIO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.COMERCIO)
            End If
            If String.IsNullOrEmpty(objBanco.CONTABILIZA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.CONTABILIZA)
            End If

            ' The two account IDs are the last subitems, 23 and 24, and they are read back in that
            ' order.
            If String.IsNullOrEmpty(objBanco.ID_CONTA_DEBITO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.ID_CONTA_DEBITO)
            End If

            If String.IsNullOrEmpty(objBanco.ID_CONTA_CREDITO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBanco.ID_CONTA_CREDITO)
            End If

        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the row whose Name equals Items into the edit controls. It relies on the subitem
    ''' layout built by AddListItem.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        Dim xItem As ListViewItem
        Dim strTpMovto As String
        Dim strConta As String
        Dim strCredito As String
        Dim strDebito As String
        Dim i As Integer
        Dim strAtivo As String
        Dim strComercio As String
        Dim strContabiliza As String
        Dim strContaCred As String
        Dim strContaDeb As String
        Dim strCep As String

        ' vCodigo keeps the selected key for the rest of the form after this routine returns.
        vCodigo = Items       'Captura o Código do Item
        Try
            For Each xItem In lvwBancos.Items
                ' The loop does not stop at the first match. If two rows share a BAN_ID, the
                ' controls end up holding the last one.
                If xItem.Name = vCodigo Then
                    txtBanId.Text = IIf(String.IsNullOrEmpty(xItem.Name), "0", xItem.Name)
                    ' The bank number is padded to three digits, so "1" becomes "001" and "341"
                    ' stays "341". Text that is not numeric makes Convert.ToInt64 throw, which
                    ' ends in the Catch below with the later fields left unfilled.
                    txtNrBco.Text = Format(Convert.ToInt64(Trim(IIf(String.IsNullOrEmpty(xItem.Text), "0", xItem.Text))), "000")
                    txtAgencia.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(2).Text), "0", xItem.SubItems(2).Text))
                    ' SubItems(1) holds the name as displayed, so a debit bank's name comes back
                    ' with its " (Débito)" suffix.
                    txtNmBco.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(1).Text), "", xItem.SubItems(1).Text))
                    txtEndereco.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(3).Text), "", xItem.SubItems(3).Text))
                    txtBairro.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(4).Text), "", xItem.SubItems(4).Text))
                    txtCidade.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(5).Text), "", xItem.SubItems(5).Text))
                    txtUf.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(6).Text), "", xItem.SubItems(6).Text))
                    ' Dashes are removed before the CEP goes into the masked box, so "01310-100"
                    ' becomes "01310100". This value is not trimmed.
                    strCep = IIf(String.IsNullOrEmpty(xItem.SubItems(7).Text), "", xItem.SubItems(7).Text)
                    strCep = Replace(strCep, "-", "")
                    mskcep.Text = strCep

                    ' Both phone parts fall back to "0" only when the subitem is truly empty. A
                    ' one-space placeholder trims to empty text first.
                    txtDddTel.Text = VB6.Format(Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(8).Text), "0", xItem.SubItems(8).Text)), "00")
                    txtTelefone.Text = VB6.Format(Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(9).Text), "0", xItem.SubItems(9).Text)), "00000000")
                    txtConvenio.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(11).Text), "", xItem.SubItems(11).Text))
                    ' This value is trimmed, so an empty sequence arrives here as empty text.
                    txtSequencial.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(12).Text), "", xItem.SubItems(12).Text))
                    txtNmArquivo.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(13).Text), "", xItem.SubItems(13).Text))
                    txtNmArqExtensao.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(14).Text), "", xItem.SubItems(14).Text))
                    ' The "N" fallbacks here and for the three flags below apply only to empty
                    ' subitems. A placeholder trims to "", which leaves the matching check box
                    ' cleared just as "N" would.
                    strTpMovto = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(15).Text), "N", xItem.SubItems(15).Text))
                    ' SubItems(17) holds MASC_CONTA, which is split one character per box below.
                    strConta = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(17).Text), "", xItem.SubItems(17).Text))

                    strAtivo = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(20).Text), "N", xItem.SubItems(20).Text))
                    strComercio = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(21).Text), "N", xItem.SubItems(21).Text))
                    strContabiliza = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(22).Text), "N", xItem.SubItems(22).Text))

                    ' These two IDs are trimmed too, so an empty ID arrives as empty text.
                    txtcoddeb.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(23).Text), "", xItem.SubItems(23).Text))    'Codigo Conta Débito
                    txtcodcred.Text = Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(24).Text), "", xItem.SubItems(24).Text))   'Codigo Conta Credito

                    ' Fills txtB04(0) onward with one character each. For example, "9.99" puts
                    ' "9", ".", "9" and "9" into boxes 0 to 3. An empty mask skips the loop, and a
                    ' mask longer than the box array throws into the Catch.
                    For i = 1 To Len(strConta)
                        txtB04(i - 1).Text = Mid$(strConta, i, 1)
                    Next i

                    strCredito = IIf(String.IsNullOrEmpty(xItem.SubItems(19).Text), "", xItem.SubItems(19).Text)
                    ' Dots are removed before the masked box gets the value, so "1.01.02" becomes
                    ' "10102". RetornaConta below also receives this dot-free text.
                    strCredito = Replace(strCredito, ".", "")
                    mskContaCredito.Text = strCredito
                    ' SubItems(18) is CONTA_DEBITO and SubItems(19) is CONTA_CREDITO, so debit
                    ' comes after credit here even though it comes first in the row.
                    strDebito = IIf(String.IsNullOrEmpty(xItem.SubItems(18).Text), "", xItem.SubItems(18).Text)
                    strDebito = Replace(strDebito, ".", "")
                    mskContaDebito.Text = strDebito

                    ' An ID of "0" or a blank ID triggers a lookup of the ID from the account
                    ' text.
                    If (txtcoddeb.Text = "0" Or txtcoddeb.Text = "") And Trim(strDebito) <> "" Then
                        txtcoddeb.Text = RetornaConta(strDebito)
                    End If

                    If (txtcodcred.Text = "0" Or txtcodcred.Text = "") And Trim(strCredito) <> "" Then
                        txtcodcred.Text = RetornaConta(strCredito)
                    End If


                    ' Only an exact "D" or "S" checks a box. Any other text, including lowercase,
                    ' leaves it unchecked.
                    chkDebito.Checked = IIf(strTpMovto = "D", True, False)
                    chkAtivo.Checked = IIf(strAtivo = "S", True, False)
                    chkComercio.Checked = IIf(strComercio = "S", True, False)
                    chkContabiliza.Checked = IIf(strContabiliza = "S", True, False)

                    ' Marks the loaded record as an existing one. lNew sets this flag back to
                    ' True.
                    vNew = False

                End If
            Next
            xItem = Nothing
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Sets vCodigo and then loads the row. PreencherValoresList sets vCodigo to the same value
    ''' again.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo)
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Calls LigDesFrame with True, then reloads the list and selects its first row.
    ''' </summary>
    Private Sub lLocalize()
        Try
            LigDesFrame(True)
            lAtualizaList()
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lLocalize" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the form to new-record mode before clearing, so vNew is already True when the
    ''' controls are emptied.
    ''' </summary>
    Private Sub lNew()
        Try
            vNew = True
            ' The ampersand makes C the keyboard access key of the relabelled button.
            cmdSair.Text = "&Cancelar"
            lClear()
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lNew" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every control PreencherValoresList fills. txtBanId gets "0" rather than empty text.
    ''' </summary>
    Private Sub lClear()
        Try
            txtBanId.Text = "0"
            txtNrBco.Text = vbNullString
            txtAgencia.Text = vbNullString
            txtNmBco.Text = vbNullString
            txtEndereco.Text = vbNullString
            txtBairro.Text = vbNullString
            ' The masked boxes are emptied with "": Mono's MaskedTextBox throws on Nothing once it has a mask.
            mskcep.Text = String.Empty
            txtCidade.Text = vbNullString
            txtUf.Text = vbNullString
            txtConvenio.Text = vbNullString
            txtDddTel.Text = vbNullString
            txtTelefone.Text = vbNullString
            chkDebito.Checked = False

            txtSequencial.Text = vbNullString
            txtNmArquivo.Text = vbNullString
            txtNmArqExtensao.Text = vbNullString

            Dim i As Short
            ' txtB04 is a compatibility control array. UBound is its last index, so the loop
            ' clears every box, including the last one.
            For i = 0 To txtB04.UBound
                txtB04(i).Text = vbNullString
            Next i

            mskContaCredito.Text = String.Empty
            mskContaDebito.Text = String.Empty
            txtcoddeb.Text = String.Empty
            txtcodcred.Text = String.Empty
            chkAtivo.Checked = False
            chkComercio.Checked = False
            chkContabiliza.Checked = False

        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub lClose()
        Try
            Close()
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps a reference to the calling form in vfrmOld and disables that form, so it takes no
    ''' input while this one is in use.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As Form)
        Try
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaParametros" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the credit or debit account fields from a plan-of-accounts record whose ID is
    ''' alngId_A. The other ID arguments are not used here. The caller must set vresultCredito or
    ''' vresultDebito first to choose the target.
    ''' </summary>
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional alngId_B As Integer = 0, Optional alngId_C As Integer = 0, Optional alngId_D As Integer = 0)
        Dim xObjPlanoContas As New entidadePlanoContas
        Dim objRepPlanoContas As New repositorioPlanoContas
        Try
            ' The table name is compared in uppercase, so "plano_contas" also matches. Any other
            ' name does nothing and leaves both flags as they were.
            If astrTabela.ToUpper() = "PLANO_CONTAS" Then     'Plano de Contas
                xObjPlanoContas.ID = alngId_A
                xObjPlanoContas.CONTA = String.Empty
                ' The filter asks for the given ID with an empty CONTA and ATIVO 0. How Select
                ' reads these values is decided by the repository.
                xObjPlanoContas.ATIVO = 0

                Dim vCollPlanoContas As Object = objRepPlanoContas.Select(xObjPlanoContas)
                ' The result is late-bound through Object, so Count and For Each are resolved at
                ' run time.
                If vCollPlanoContas.Count > 0 Then
                    For Each xObjPlanoContas In vCollPlanoContas
                        ' Credit is checked before debit, so if both flags are True only the
                        ' credit fields are filled. If neither is set, matching records change
                        ' nothing.
                        If vresultCredito = True Then
                            'Pesquisa por Crédito
                            txtcodcred.Text = Convert.ToInt64(IIf(IsDBNull(xObjPlanoContas.ID), 0, xObjPlanoContas.ID))
                            Dim strConta1 As String = Trim(IIf(IsDBNull(xObjPlanoContas.CONTA), String.Empty, xObjPlanoContas.CONTA))
                            strConta1 = Replace(strConta1, ".", "")
                            mskContaCredito.Text = strConta1
                        ElseIf vresultDebito = True Then
                            txtcoddeb.Text = Convert.ToInt64(IIf(IsDBNull(xObjPlanoContas.ID), 0, xObjPlanoContas.ID))
                            Dim strConta1 As String = Trim(IIf(IsDBNull(xObjPlanoContas.CONTA), String.Empty, xObjPlanoContas.CONTA))
                            strConta1 = Replace(strConta1, ".", "")
                            mskContaDebito.Text = strConta1
                        End If
                    Next
                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                ' Both flags are cleared after the lookup, whether or not a record was found, so
                ' each new lookup must set its flag again. If an exception is thrown first, the
                ' flags are left as they were.
                vresultCredito = False
                vresultDebito = False
            End If
        Catch Ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub


End Class
