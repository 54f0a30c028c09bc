' Drives this form's record editing panel. lNew and the parameterless lEdit open Frame1 and lock
' Frame4, and lCancel reverses that. lInsert copies the panel's fields into an entidadeCodigo and
' passes it to repositorioCodigo.Insert. SetaCodigo and LocalizarContaDeb look up a
' plan-of-accounts row by ID and write its ID and dot-free account into one of five ID box/masked
' box pairs. The form-level vresult* flags pick that pair; they must be set before a lookup, and
' both lookups reset them to False afterwards. Every routine catches all exceptions and reports
' them in a message box instead of rethrowing.
Imports dalmera.Domain.Utility
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Imports dalmera.ENTIDADE
Imports dalmera.Facade
Imports dalmera.BLL


Imports dalmera.BLL.Repositorio

Partial Friend Class frmCadastroConvenios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mode 1 only makes the description, value, date and five account boxes read-only. Mode 2 does
    ''' the same and also repaints those boxes, plus txtCodigo, with OLE colour &amp;H80000004.
    ''' txtCodigo is recoloured, but its ReadOnly flag is never touched. Any other mode value
    ''' changes nothing.
    ''' </summary>
    Private Sub desativaCampos(ByRef modo As Short)
        Try
            If modo = 1 Then 'editar
                txtDescricao.ReadOnly = True
                txtValor.ReadOnly = True
                txtDataNova.ReadOnly = True
                mskCCArrecadacao.ReadOnly = True
                mskCCAssociado.ReadOnly = True
                mskCCNaoAssociado.ReadOnly = True
                mskCDArrecadacao.ReadOnly = True
                mskCDFaturamento.ReadOnly = True
            ElseIf modo = 2 Then 'novo
                txtDescricao.ReadOnly = True
                txtValor.ReadOnly = True
                txtDataNova.ReadOnly = True
                mskCCArrecadacao.ReadOnly = True
                mskCCAssociado.ReadOnly = True
                mskCCNaoAssociado.ReadOnly = True
                mskCDArrecadacao.ReadOnly = True
                mskCDFaturamento.ReadOnly = True

                txtCodigo.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                txtDescricao.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                txtValor.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                txtDataNova.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)

                mskCCArrecadacao.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                mskCCAssociado.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                mskCCNaoAssociado.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                mskCDArrecadacao.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                mskCDFaturamento.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
            End If
        Catch ex As Exception
            ' Inside a Catch block Err.Description carries the caught exception's message, so the
            ' dialog shows that text followed by the routine name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: desativaCampos" & vbNullString,
                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The key is stored in the form-level vCodigo before loading, so vCodigo keeps it even if
    ''' PreencherValoresList throws.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit" & vbNullString,
                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the panel in insert mode. vNew = True sets it apart from the parameterless lEdit, which
    ''' sets vNew False. Every action button except cmdSalvar stays disabled until lCancel
    ''' re-enables them.
    ''' </summary>
    Private Sub lNew()

        Try
            vNew = True

            Frame1.Visible = True
            Frame1.Enabled = True
            Frame4.Enabled = False

            ' Passes mode 2, the same number desativaCampos treats as the new-record case; lEdit
            ' passes 1.
            ativaCampos(2)

            cmdNovo.Enabled = False
            cmdSalvar.Enabled = True
            cmdEditar.Enabled = False
            cmdExcluir.Enabled = False
            ' lClear runs before codigolivre, so whatever codigolivre puts in the fields is not
            ' wiped by the clear.
            lClear()
            Call codigolivre()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lNew" & vbNullString,
                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Opens the same panel as lNew, but with vNew False and ativaCampos(1). It then loads the
    ''' focused list row through lEdit(Item).
    ''' </summary>
    Private Sub lEdit()
        Try

            vNew = False


            Frame1.Visible = True
            Frame1.Enabled = True
            Frame4.Enabled = False

            ativaCampos(1)

            cmdNovo.Enabled = False
            cmdEditar.Enabled = False
            cmdSalvar.Enabled = True
            cmdExcluir.Enabled = False

            txtDescricao.Focus()

            txtDescricao.SelectionStart = 0
            txtDescricao.SelectionLength = Len(txtDescricao.Text)

            ' The focused row's Name is used as the record key. An empty list or no focused row
            ' loads nothing and leaves the cleared edit state as it is.
            If lvwConvenios.Items.Count > 0 AndAlso lvwConvenios.FocusedItem IsNot Nothing Then
                lEdit(lvwConvenios.FocusedItem.Name.Trim)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit" & vbNullString,
                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the text and masked fields and unchecks chkIcms. The account ID boxes (txtCredAssoc,
    ''' txtDebFat and the rest) are not cleared here, so they keep what the last lookup wrote into
    ''' them.
    ''' </summary>
    Private Sub lClear()
        Try
            txtCodigo.Text = String.Empty
            txtDescricao.Text = String.Empty
            txtValor.Text = String.Empty
            txtDataNova.Text = String.Empty
            chkIcms.Checked = False

            mskCCAssociado.Text = String.Empty
            mskCCNaoAssociado.Text = String.Empty
            mskCCArrecadacao.Text = String.Empty
            mskCDArrecadacao.Text = String.Empty
            mskCDFaturamento.Text = String.Empty

            txtDescricao.Focus()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear" & vbNullString,
                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the browse state left by lNew or lEdit: Frame1 hidden, Frame4 usable, and every
    ''' button except cmdSalvar enabled. Field contents and vNew stay as they are.
    ''' </summary>
    Private Sub lCancel()
        Try
            Frame1.Visible = False
            Frame1.Enabled = False
            Frame4.Enabled = True
            cmdNovo.Enabled = True
            cmdEditar.Enabled = True
            cmdSalvar.Enabled = False
            cmdExcluir.Enabled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lCancel" & vbNullString,
                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & vbNullString,
                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when astrTabela equals PLANO_CONTAS, ignoring case. With any other name nothing
    ''' happens, and the vresult* flags stay set. The lookup key is alngId_A, sent with an empty
    ''' CONTA and ATIVO = 0.
    ''' </summary>
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer,
     Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)

        Dim Conta As String
        Dim vEntidadePlanoContas As New entidadePlanoContas
        Dim vrepositorioPlanoContas As New repositorioPlanoContas
        Dim vResult As Object

        Try
            If astrTabela.ToUpper = "PLANO_CONTAS" Then

                vEntidadePlanoContas.ID = alngId_A
                vEntidadePlanoContas.CONTA = String.Empty
                vEntidadePlanoContas.ATIVO = 0

                ' vResult is typed Object, so Count and the For Each below are bound late, at run
                ' time, to whatever Select returns.
                vResult = vrepositorioPlanoContas.Select(vEntidadePlanoContas)

                If vResult.Count > 0 Then
                    ' Each returned row goes to the pair chosen by the first True flag, checked in
                    ' the order vresultDebitoArrec, vresultCreditoArrec, vresultCreditoAssoc,
                    ' vresultCreditoNAssoc, vresultDebitoFat. If several rows come back, the last
                    ' row's values remain.
                    For Each vObj As entidadePlanoContas In vResult

                        If vresultDebitoArrec = True Then
                            ' A DBNull ID becomes 0, and the Int64 is converted implicitly to text
                            ' for the box.
                            txtDebArrec.Text = Convert.ToInt64(IIf(IsDBNull(vObj.ID), 0, vObj.ID))

                            Conta = Trim(IIf(IsDBNull(vObj.CONTA), String.Empty, vObj.CONTA))
                            ' Dots are removed before the value reaches the masked box; for
                            ' example, CONTA "1.2.03" becomes "1203".
                            Conta = Replace(Conta, ".", "")
                            mskCDArrecadacao.Text = Conta

                        ElseIf vresultCreditoArrec = True Then
                            txtCredArrec.Text = Convert.ToInt64(IIf(IsDBNull(vObj.ID), 0, vObj.ID))

                            Conta = Trim(IIf(IsDBNull(vObj.CONTA), String.Empty, vObj.CONTA))
                            Conta = Replace(Conta, ".", "")
                            mskCCArrecadacao.Text = Conta

                        ElseIf vresultCreditoAssoc = True Then
                            txtCredAssoc.Text = Convert.ToInt64(IIf(IsDBNull(vObj.ID), 0, vObj.ID))

                            Conta = Trim(IIf(IsDBNull(vObj.CONTA), String.Empty, vObj.CONTA))
                            Conta = Replace(Conta, ".", "")
                            mskCCAssociado.Text = Conta

                        ElseIf vresultCreditoNAssoc = True Then
                            txtCredNAssoc.Text = Convert.ToInt64(IIf(IsDBNull(vObj.ID), 0, vObj.ID))

                            Conta = Trim(IIf(IsDBNull(vObj.CONTA), String.Empty, vObj.CONTA))
                            Conta = Replace(Conta, ".", "")
                            mskCCNaoAssociado.Text = Conta

                        ElseIf vresultDebitoFat = True Then
                            txtDebFat.Text = Convert.ToInt64(IIf(IsDBNull(vObj.ID), 0, vObj.ID))

                            Conta = Trim(IIf(IsDBNull(vObj.CONTA), String.Empty, vObj.CONTA))
                            Conta = Replace(Conta, ".", "")
                            mskCDFaturamento.Text = Conta
                        End If
                    Next
                Else
                    MessageBox.Show("Não foi possível encontrar o registro!",
                     "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                ' The flags are reset whether or not a row was found, so each lookup serves one
                ' pending request. An exception jumps to Catch and skips this reset.
                vresultCreditoAssoc = False
                vresultCreditoNAssoc = False
                vresultCreditoArrec = False
                vresultDebitoArrec = False
                vresultDebitoFat = False

                vresultDebitoFat = False

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo" & vbNullString,
                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Does the same lookup as SetaCodigo, but without the table-name check, keyed by id and sent
    ''' with ATIVO = 1. When nothing is found, it empties the target masked box instead of showing a
    ''' message, and leaves the matching ID box untouched.
    ''' </summary>
    Public Sub LocalizarContaDeb(ByVal id As Double)

        Dim Conta As String
        Dim uf As String

        Dim vEntidadePlanoContas As New entidadePlanoContas
        Dim vrepositorioPlanoContas As New repositorioPlanoContas
        Dim vResult As Object

        Try

            vEntidadePlanoContas.CONTA = String.Empty
            vEntidadePlanoContas.ID = id
            vEntidadePlanoContas.ATIVO = 1

            vResult = vrepositorioPlanoContas.Select(vEntidadePlanoContas)

            If vResult.Count > 0 Then

                For Each vObj As entidadePlanoContas In vResult

                    If vresultDebitoArrec = True Then

                        txtDebArrec.Text = Convert.ToInt64(IIf(IsDBNull(vObj.ID), 0, vObj.ID))
                        Conta = Trim(IIf(IsDBNull(vObj.CONTA), String.Empty, vObj.CONTA))
                        Conta = Replace(Conta, ".", "")
                        mskCDArrecadacao.Text = Conta

                    ElseIf vresultCreditoArrec = True Then
                        txtCredArrec.Text = Convert.ToInt64(IIf(IsDBNull(vObj.ID), 0, vObj.ID))
                        Conta = Trim(IIf(IsDBNull(vObj.CONTA), String.Empty, vObj.CONTA))
                        Conta = Replace(Conta, ".", "")
                        mskCCArrecadacao.Text = Conta

                    ElseIf vresultCreditoAssoc = True Then
                        txtCredAssoc.Text = Convert.ToInt64(IIf(IsDBNull(vObj.ID), 0, vObj.ID))
                        Conta = Trim(IIf(IsDBNull(vObj.CONTA), String.Empty, vObj.CONTA))
                        Conta = Replace(Conta, ".", "")
                        mskCCAssociado.Text = Conta

                    ElseIf vresultCreditoNAssoc = True Then
                        txtCredNAssoc.Text = Convert.ToInt64(IIf(IsDBNull(vObj.ID), 0, vObj.ID))
                        Conta = Trim(IIf(IsDBNull(vObj.CONTA), String.Empty, vObj.CONTA))
                        Conta = Replace(Conta, ".", "")
                        mskCCNaoAssociado.Text = Conta

                    ElseIf vresultDebitoFat = True Then

                        txtDebFat.Text = Convert.ToInt64(IIf(IsDBNull(vObj.ID), 0, vObj.ID))
                        Conta = Trim(IIf(IsDBNull(vObj.CONTA), String.Empty, vObj.CONTA))
                        Conta = Replace(Conta, ".", "")

                        mskCDFaturamento.Text = Conta

                    End If

                Next

            Else
                ' Only the masked box of the first True flag is emptied, using the same flag order
                ' as the loop above.
                If vresultDebitoArrec = True Then
                    mskCDArrecadacao.Text = String.Empty
                ElseIf vresultCreditoArrec = True Then
                    mskCCArrecadacao.Text = String.Empty
                ElseIf vresultCreditoAssoc = True Then
                    mskCCAssociado.Text = String.Empty
                ElseIf vresultCreditoNAssoc = True Then
                    mskCCNaoAssociado.Text = String.Empty
                ElseIf vresultDebitoFat = True Then
                    mskCDFaturamento.Text = String.Empty
                End If

            End If

            ' As in SetaCodigo, all five flags are cleared after the lookup, whether found or not,
            ' unless an exception intervenes.
            vresultCreditoAssoc = False
            vresultCreditoNAssoc = False
            vresultCreditoArrec = False
            vresultDebitoArrec = False
            vresultDebitoFat = False

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LocalizarContaDeb" & vbNullString,
                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True once repositorioCodigo.Insert completes. Any exception is reported instead,
    ''' including date text that Convert.ToDateTime cannot parse. The function then ends with no
    ''' Return and gives the default False.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim vobjCodigo As New entidadeCodigo
        Dim vrepositorioCodigo As New repositorioCodigo

        Try
            ' IIf turns an empty Text into a single space, and Trim then reduces it to an empty
            ' string, so blank account boxes are passed on as empty strings.
            vobjCodigo.CTA_CRED_REC_ASS = Trim(IIf(String.IsNullOrEmpty(mskCCAssociado.Text), " ", Replace(mskCCAssociado.Text, "", ".")))
            vobjCodigo.CTA_CRED_REC_NASS = Trim(IIf(String.IsNullOrEmpty(mskCCNaoAssociado.Text), " ", Replace(mskCCNaoAssociado.Text, "", ".")))
            vobjCodigo.CTA_CRE_ARRE = Trim(IIf(String.IsNullOrEmpty(mskCCArrecadacao.Text), " ", Replace(mskCCArrecadacao.Text, "", ".")))
            vobjCodigo.CTA_DEB_ARRE = Trim(IIf(String.IsNullOrEmpty(mskCDArrecadacao.Text), " ", Replace(mskCDArrecadacao.Text, "", ".")))
            vobjCodigo.CTA_DEB_FAT = Trim(IIf(String.IsNullOrEmpty(mskCDFaturamento.Text), " ", Replace(mskCDFaturamento.Text, "", ".")))

            ' An empty ID box gives 0. Any other text is passed on without dots, after trimming.
            vobjCodigo.ID_CTA_CRED_REC_ASS = Trim(IIf(String.IsNullOrEmpty(txtCredAssoc.Text), 0, Replace(txtCredAssoc.Text, ".", "")))
            vobjCodigo.ID_CTA_CRED_REC_NASS = Trim(IIf(String.IsNullOrEmpty(txtCredNAssoc.Text), 0, Replace(txtCredNAssoc.Text, ".", "")))
            vobjCodigo.ID_CTA_CRE_ARRE = Trim(IIf(String.IsNullOrEmpty(txtCredArrec.Text), 0, Replace(txtCredArrec.Text, ".", "")))
            vobjCodigo.ID_CTA_DEB_ARRE = Trim(IIf(String.IsNullOrEmpty(txtDebArrec.Text), 0, Replace(txtDebArrec.Text, ".", "")))
            vobjCodigo.ID_CTA_DEB_FAT = Trim(IIf(String.IsNullOrEmpty(txtDebFat.Text), 0, Replace(txtDebFat.Text, ".", "")))

            ' NUM, DESCRI and VALOR follow the same space-then-Trim rule. VALOR is passed as
            ' trimmed text and is not parsed as a number here.
            vobjCodigo.NUM = Trim(IIf(String.IsNullOrEmpty(txtCodigo.Text), " ", txtCodigo.Text))
            vobjCodigo.DESCRI = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text))
            vobjCodigo.VALOR = Trim(IIf(String.IsNullOrEmpty(txtValor.Text), " ", txtValor.Text))

            ' A blank or whitespace-only date yields Nothing and leaves DATANOVA unset. Any other
            ' text is parsed by Convert.ToDateTime using the current culture's date format.
            If IIf(String.IsNullOrEmpty(Trim(txtDataNova.Text)), Nothing, txtDataNova.Text) = Nothing Then
                vobjCodigo.DATANOVA = Nothing
            Else
                vobjCodigo.DATANOVA = Convert.ToDateTime(txtDataNova.Text)
            End If

            ' Every record inserted here gets FLGCONV115 = "S". FLGCASC is "S" when chkIcms is
            ' checked or indeterminate, and "N" only when it is unchecked.
            vobjCodigo.FLGCONV115 = "S"
            vobjCodigo.FLGCASC = IIf(chkIcms.CheckState <> CheckState.Unchecked, "S", "N")

            vrepositorioCodigo.Insert(vobjCodigo)

            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert" & vbNullString,
                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
