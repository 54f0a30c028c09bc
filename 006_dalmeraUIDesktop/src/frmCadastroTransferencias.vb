''' <summary>
''' Moves every consumer unit and consumer that uses an origin address code onto a destination
''' address. The two search buttons share one picker form in vfrmNew and record in vfrmCodigo which
''' side ("Org" or "Des") is being chosen. SetaCamposEndereco receives the picked address, closes
''' the picker, fills the matching group of text boxes and clears the picker reference, so the next
''' search builds a fresh one. The process button reads the origin code and the destination fields
''' from those boxes, fetches matching records through the repositories and writes each one back
''' with the destination address. Every handler catches its own exceptions, shows the message in a
''' box and stops.
''' </summary>
Friend Class frmCadastroTransferencias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The picker is built up front here. The search buttons rebuild it after
    ''' SetaCamposEndereco has cleared it or after it was closed.
    ''' </summary>
    Private Sub frmManEndUc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            vfrmNew = New frmPreencherEnderecos()

        Catch erro As Exception
            ' Err.Description holds the caught exception's message, because Visual Basic fills the
            ' Err object on entering a Catch block; if construction fails, vfrmNew keeps its
            ' earlier value.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmManEndUc_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


    End Sub
    Private Sub cmdBusDes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBusDes.Click

        Try

            ' Nothing means SetaCamposEndereco has already cleared the picker, and IsDisposed
            ' means the user closed it; calling Show on a disposed form would throw, so either
            ' case builds a new one.
            If vfrmNew Is Nothing OrElse vfrmNew.IsDisposed Then
                vfrmNew = New frmPreencherEnderecos()
            End If

            ' This is set before the picker opens because SetaCamposEndereco chooses the group of
            ' boxes by this value; any value other than "Org" fills the destination group.
            vfrmCodigo = "Des"
            vfrmNew.Show()
            vfrmNew.SetaPreencherEnde(Me, True)


        Catch erro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBusDes_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


    End Sub
    Private Sub cmdBusOrg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBusOrg.Click

        Try


            If vfrmNew Is Nothing OrElse vfrmNew.IsDisposed Then
                vfrmNew = New frmPreencherEnderecos()
            End If

            ' Same flow as the destination button, but the mark "Org" sends the picked address to
            ' the origin boxes.
            vfrmCodigo = "Org"
            vfrmNew.Show()
            vfrmNew.SetaPreencherEnde(Me, True)


        Catch erro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBusOrg_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


    End Sub
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try
            ' Closing here relies on the base form's own close handling; a failure is only
            ' reported.
            Me.Close()
        Catch erro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Runs three passes in order: units by main address, units by delivery address, then
    ''' consumers. Nothing runs unless both address codes were picked. An exception stops every
    ''' later pass, and nothing here undoes the updates
    ''' already sent.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click

        ' Declared as Object, so the unit list and the consumer list can share one variable, and
        ' Count and For Each resolve late at run time.
        Dim AuxRegEnd As Object
        ' One instance serves as both the query filter and the payload of every update, so a field
        ' set in one iteration or pass keeps its value until something overwrites it.
        Dim objUcFaturamento As New dalmera.ENTIDADE.entidadeUCFaturamento
        Dim objUcFaturamentoRepositorio As New dalmera.BLL.Repositorio.repositorioUCFaturamento
        Dim objConsum As New dalmera.ENTIDADE.entidadeConsum
        Dim objConsumRepositorio As New dalmera.BLL.Repositorio.repositorioConsum


        Try

            ' Only the two codes are required; any other destination box may be empty, and the
            ' loops below then write "" for it.
            If String.IsNullOrEmpty(txtCodOrg.Text) OrElse String.IsNullOrEmpty(txtCodDes.Text) Then
                MessageBox.Show("Selecione os endereços de origem e destino.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Primeiro Começa Pelas UCs Origem.
            lblInfo.Text = " Buscando os endereços das unidades consumidoras... "
            ' The loops run on the UI thread, so Refresh repaints the label now; otherwise the new
            ' text would not appear until the handler returns.
            lblInfo.Refresh()
            ' The origin code is the filter for units whose main address matches it.
            objUcFaturamento.CODEND = txtCodOrg.Text
            AuxRegEnd = objUcFaturamentoRepositorio.SelectOthersTables(objUcFaturamento)
            For Each dr As dalmera.ENTIDADE.entidadeUCFaturamento In AuxRegEnd
                ' Each record calls the progress helper twice: with 0 and the list's total before
                ' the update, and with 1 and a label suffix after it.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, AuxRegEnd.Count, "")

                ' Each of these branches turns a null or empty box into "", so the entity never
                ' receives Nothing; txtCodDes cannot be empty here after the check above.
                If String.IsNullOrEmpty(txtCodDes.Text) Then
                    objUcFaturamento.CODEND = ""
                Else
                    objUcFaturamento.CODEND = txtCodDes.Text
                End If
                If String.IsNullOrEmpty(txtUfDes.Text) Then
                    objUcFaturamento.UF = ""
                Else
                    objUcFaturamento.UF = txtUfDes.Text
                End If
                If String.IsNullOrEmpty(txtCepDes.Text) Then
                    objUcFaturamento.CEP = ""
                Else
                    objUcFaturamento.CEP = txtCepDes.Text
                End If
                If String.IsNullOrEmpty(txtCidDes.Text) Then
                    objUcFaturamento.CIDADE = ""
                Else
                    objUcFaturamento.CIDADE = txtCidDes.Text
                End If
                If String.IsNullOrEmpty(txtDisDes.Text) Then
                    objUcFaturamento.DISTRITO = ""
                Else
                    objUcFaturamento.DISTRITO = txtDisDes.Text
                End If
                If String.IsNullOrEmpty(txtBaiDes.Text) Then
                    objUcFaturamento.BAIRRO = ""
                Else
                    objUcFaturamento.BAIRRO = txtBaiDes.Text
                End If
                If String.IsNullOrEmpty(txtEndDes.Text) Then
                    objUcFaturamento.END = ""
                Else
                    objUcFaturamento.END = txtEndDes.Text
                End If
                ' Convert.ToString of Nothing gives "", so a record without CONS_ID sends 0. For
                ' example, a null CONS_ID becomes "" and then 0, while 15 is copied as 15.
                If String.IsNullOrEmpty(Convert.ToString(dr.CONS_ID)) Then
                    objUcFaturamento.CONS_ID = 0
                Else
                    objUcFaturamento.CONS_ID = dr.CONS_ID
                End If
                If String.IsNullOrEmpty(Convert.ToString(dr.UNID_ID)) Then
                    objUcFaturamento.UNID_ID = 0
                Else
                    objUcFaturamento.UNID_ID = dr.UNID_ID
                End If
                ' ZONA, LIVRO and CONTA come from the fetched record, while the address fields
                ' come from the destination boxes.
                If String.IsNullOrEmpty(dr.ZONA) Then
                    objUcFaturamento.ZONA = ""
                Else
                    objUcFaturamento.ZONA = dr.ZONA
                End If
                If String.IsNullOrEmpty(dr.LIVRO) Then
                    objUcFaturamento.LIVRO = ""
                Else
                    objUcFaturamento.LIVRO = dr.LIVRO
                End If
                If String.IsNullOrEmpty(dr.CONTA) Then
                    objUcFaturamento.CONTA = ""
                Else
                    objUcFaturamento.CONTA = dr.CONTA
                End If

                ' Each row is written as soon as it is built, so rows already updated stay changed
                ' if a later one fails.
                objUcFaturamentoRepositorio.Update(objUcFaturamento)
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " unidades consumidora")

            Next dr

            'Agora Começa Pelas UCs Origem.
            lblInfo.Text = " Buscando os endereços de entrega das unidades consumidoras... "
            lblInfo.Refresh()
            ' CODEND is not reset for this query. If the first pass found rows, it now holds the
            ' destination code; if it found none, it still holds the origin code set before the
            ' first query.
            objUcFaturamento.CODEND_ENTREGA = txtCodOrg.Text
            AuxRegEnd = objUcFaturamentoRepositorio.SelectOthersTables_1(objUcFaturamento)
            For Each dr As dalmera.ENTIDADE.entidadeUCFaturamento In AuxRegEnd
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, AuxRegEnd.Count, "")


                ' In this pass the destination code and address go to the _ENTREGA fields, as the
                ' first pass wrote them to the main fields.
                If String.IsNullOrEmpty(txtCodDes.Text) Then
                    objUcFaturamento.CODEND_ENTREGA = ""
                Else
                    objUcFaturamento.CODEND_ENTREGA = txtCodDes.Text
                End If
                If String.IsNullOrEmpty(txtUfDes.Text) Then
                    objUcFaturamento.UF_ENTREGA = ""
                Else
                    objUcFaturamento.UF_ENTREGA = txtUfDes.Text
                End If
                If String.IsNullOrEmpty(txtCepDes.Text) Then
                    objUcFaturamento.CEP_ENTREGA = ""
                Else
                    objUcFaturamento.CEP_ENTREGA = txtCepDes.Text
                End If
                If String.IsNullOrEmpty(txtCidDes.Text) Then
                    objUcFaturamento.CID_ENTREGA = ""
                Else
                    objUcFaturamento.CID_ENTREGA = txtCidDes.Text
                End If
                If String.IsNullOrEmpty(txtDisDes.Text) Then
                    objUcFaturamento.DIS_ENTREGA = ""
                Else
                    objUcFaturamento.DIS_ENTREGA = txtDisDes.Text
                End If
                If String.IsNullOrEmpty(txtBaiDes.Text) Then
                    objUcFaturamento.BAI_ENTREGA = ""
                Else
                    objUcFaturamento.BAI_ENTREGA = txtBaiDes.Text
                End If
                If String.IsNullOrEmpty(txtEndDes.Text) Then
                    objUcFaturamento.END_ENTREGA = ""
                Else
                    objUcFaturamento.END_ENTREGA = txtEndDes.Text
                End If
                If String.IsNullOrEmpty(Convert.ToString(dr.CONS_ID)) Then
                    objUcFaturamento.CONS_ID = 0
                Else
                    objUcFaturamento.CONS_ID = dr.CONS_ID
                End If
                If String.IsNullOrEmpty(Convert.ToString(dr.UNID_ID)) Then
                    objUcFaturamento.UNID_ID = 0
                Else
                    objUcFaturamento.UNID_ID = dr.UNID_ID
                End If
                If String.IsNullOrEmpty(dr.ZONA) Then
                    objUcFaturamento.ZONA = ""
                Else
                    objUcFaturamento.ZONA = dr.ZONA
                End If
                If String.IsNullOrEmpty(dr.LIVRO) Then
                    objUcFaturamento.LIVRO = ""
                Else
                    objUcFaturamento.LIVRO = dr.LIVRO
                End If
                If String.IsNullOrEmpty(dr.CONTA) Then
                    objUcFaturamento.CONTA = ""
                Else
                    objUcFaturamento.CONTA = dr.CONTA
                End If

                ' Update_1 is the delivery-address counterpart of Update, matching the _ENTREGA
                ' fields filled above.
                objUcFaturamentoRepositorio.Update_1(objUcFaturamento)
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " unidades consumidora")

            Next dr


            'Depois Troca os Endereços da UC destino dos Consumidores.
            lblInfo.Text = " Buscando os endereços dos consumidores... "
            lblInfo.Refresh()
            ' Consumers use their own entity and repository, so none of the unit fields set above
            ' carry over into this pass.
            objConsum.CODEND = txtCodOrg.Text
            AuxRegEnd = objConsumRepositorio.SelectOthersTables(objConsum)
            For Each dr As dalmera.ENTIDADE.entidadeConsum In AuxRegEnd
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, AuxRegEnd.Count, "")


                If String.IsNullOrEmpty(txtCodDes.Text) Then
                    objConsum.CODEND = ""
                Else
                    objConsum.CODEND = txtCodDes.Text
                End If
                If String.IsNullOrEmpty(txtUfDes.Text) Then
                    objConsum.UF = ""
                Else
                    objConsum.UF = txtUfDes.Text
                End If
                If String.IsNullOrEmpty(txtCepDes.Text) Then
                    objConsum.CEP = ""
                Else
                    objConsum.CEP = txtCepDes.Text
                End If
                If String.IsNullOrEmpty(txtCidDes.Text) Then
                    objConsum.CIDADE = ""
                Else
                    objConsum.CIDADE = txtCidDes.Text
                End If
                If String.IsNullOrEmpty(txtDisDes.Text) Then
                    objConsum.DISTRITO = ""
                Else
                    objConsum.DISTRITO = txtDisDes.Text
                End If
                If String.IsNullOrEmpty(txtBaiDes.Text) Then
                    objConsum.BAIRRO = ""
                Else
                    objConsum.BAIRRO = txtBaiDes.Text
                End If
                If String.IsNullOrEmpty(txtEndDes.Text) Then
                    objConsum.END = ""
                Else
                    objConsum.END = txtEndDes.Text
                End If
                ' COMPLEMENT receives the origin code, so each moved consumer keeps a record of
                ' the address code it left; the "" branch cannot run here because of the check at
                ' the top.
                If String.IsNullOrEmpty(txtCodOrg.Text) Then
                    objConsum.COMPLEMENT = ""
                Else
                    objConsum.COMPLEMENT = txtCodOrg.Text
                End If

                ' A consumer whose CONSREG converts to "" is sent with 0, the same rule the unit
                ' passes apply to their ids.
                If String.IsNullOrEmpty(Convert.ToString(dr.CONSREG)) Then
                    objConsum.CONSREG = 0
                Else
                    objConsum.CONSREG = dr.CONSREG
                End If


                ' Each consumer update carries the full destination address plus the origin code
                ' in COMPLEMENT.
                objConsumRepositorio.Update(objConsum)
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " consumidores")

            Next dr

        Catch erro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


    End Sub
    ''' <summary>
    ''' Takes the address picked in the picker and writes it into the origin or destination group of
    ''' boxes.
    ''' </summary>
    Public Sub SetaCamposEndereco(ByVal astrUf As String, ByVal astrCidade As String, ByVal astrDistrito As String, ByVal astrBairro As String, ByVal astrEnd As String, ByVal astrCep As String, ByVal astrCodigo As String)
        Try
            ' The picker is closed first. If vfrmNew is already Nothing, the call throws, the
            ' Catch reports it, and no box is filled.
            vfrmNew.Close()

            ' Only the exact text "Org" fills the origin group, so "Des" or an unset mark fills
            ' the destination group.
            If vfrmCodigo = "Org" Then
                Me.txtUfOrg.Text = astrUf
                Me.txtCepOrg.Text = astrCep
                Me.txtCodOrg.Text = astrCodigo
                Me.txtCidOrg.Text = astrCidade
                Me.txtDisOrg.Text = astrDistrito
                Me.txtBaiOrg.Text = astrBairro
                Me.txtEndOrg.Text = astrEnd
            Else
                Me.txtUfDes.Text = astrUf
                Me.txtCepDes.Text = astrCep
                Me.txtCodDes.Text = astrCodigo
                Me.txtCidDes.Text = astrCidade
                Me.txtDisDes.Text = astrDistrito
                Me.txtBaiDes.Text = astrBairro
                Me.txtEndDes.Text = astrEnd
            End If

            ' Clearing the reference makes the next search button build a new picker through its
            ' Nothing check.
            vfrmNew = Nothing
            vfrmOld = Nothing


        Catch erro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCamposEndereco" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
End Class
