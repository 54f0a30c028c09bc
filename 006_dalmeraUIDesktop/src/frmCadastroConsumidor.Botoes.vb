' Button click handlers for a form that registers consumers and their consumer units. Every
' handler runs inside Try/Catch and reports any failure in a message box that names the routine.
' The lookup and address buttons open a helper form with Me, so the helper can write back into
' this form. Most of them also set a shared field, vLocaliza or vModConsEnd, which records which
' kind of search or which address block is waiting for a result. The two save handlers validate
' first, choose insert or update by whether the record's id text box is empty, and then refresh
' the buttons through LigDesBotoes.
Imports dalmera.BLL
Imports dalmera.ENTIDADE

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form


    Private Sub cmdGoogleMaps_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoogleMaps.Click
        Try
            ' Commas become dots so decimal-comma coordinates are read by the map query, and each
            ' part is escaped. "%2C" is the encoded comma between latitude and longitude. For
            ' example, latitude "-19,92" and longitude "-43,94" give q=-19.92%2C-43.94.
            Dim strPesquisar As String = "http://maps.google.com/maps?q=" & Uri.EscapeDataString(Replace(txtLatitude.Text, ",", ".")) & "%2C" & Uri.EscapeDataString(Replace(txtLongitude.Text, ",", "."))
            Dim strBrowser As String
            Dim strExec As String

            ' Reads the command stored for the http protocol's shell open verb, with an empty
            ' value name. A blank result is treated as having no default browser.
            strBrowser = QueryValue(&H80000000, "\http\shell\open\command", "")

            If Trim(strBrowser) <> vbNullString Then
                ' InStr returns the 1-based position, or 0 when there is no match, so any nonzero
                ' position counts as True. When the command has a "%1" placeholder the URL is put
                ' in its place. Otherwise the URL is appended after a space.
                If InStr(1, strBrowser, "%1") Then
                    strExec = Replace(strBrowser, "%1", strPesquisar)
                Else
                    strExec = strBrowser & " " & strPesquisar
                End If

                ExecuteCmd(strExec)
            Else
                MessageBox.Show("Você não possui navegador padrão!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' In VB.NET the Err object is filled from the caught exception, so Err.Description
            ' here is the same text as ex.Message. Every handler below uses this pattern with its
            ' own routine name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGoogleMaps_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdImpContrato_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImpContrato.Click
        Try
            lPrint()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImpContrato_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLeituras_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLeituras.Click
        Try

            ' The group option chosen decides which readings form opens. If neither group option
            ' is checked, the click does nothing. The form receives this form together with the
            ' VALOR, PRECISAO and HABILITADO members of that group's shared structure.
            If opbGrupoB.Checked Then
                frmCadastroConsumidorLeiturasGrupoB.SetaDados(Me, vCamposLeiturasGrupoB.VALOR, vCamposLeiturasGrupoB.PRECISAO, vCamposLeiturasGrupoB.HABILITADO)
                frmCadastroConsumidorLeiturasGrupoB.Show()
            ElseIf opbGrupoA.Checked Then
                frmCadastroConsumidorLeiturasGrupoA.SetaDados(Me, vCamposLeiturasGrupoA.VALOR, vCamposLeiturasGrupoA.PRECISAO, vCamposLeiturasGrupoA.HABILITADO)
                frmCadastroConsumidorLeiturasGrupoA.Show()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLeituras_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLimparAgrupamento_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLimparAgrupamento.Click
        Try
            ' Only the five grouping text boxes are emptied here. Nothing stored is changed until
            ' a save runs.
            txtAgrupaZona.Text = String.Empty
            txtAgrupaLivro.Text = String.Empty
            txtAgrupaConta.Text = String.Empty
            txtAgrupaNome.Text = String.Empty
            txtAgrupaRota.Text = String.Empty

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLimparAgrupamento_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizarMedidor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarMedidor.Click
        Try
            frmCadastroMedidores.SetaParametros(Me)
            ' IIf evaluates both branches and returns Object. Empty or non-numeric meter id text
            ' is passed as 0, and a numeric one is passed as the text itself.
            frmCadastroMedidores.SetaCodigo("medidores", IIf(IsNumeric(txtIdMedidor.Text), txtIdMedidor.Text, 0), 0, 0, 0)
            frmCadastroMedidores.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizarMedidor_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocCnae_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocCnae.Click
        Try
            frmLocalizaCnae.SetaLocalizaCnae(Me)
            frmLocalizaCnae.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocCnae_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocZlcAgrupa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocZlcAgrupa.Click
        Try
            ' This uses the same lookup form in the same "U" mode as cmdPesquisaUnidade_Click.
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
            frmLocalizaUnidade.Show()

            ' Show does not wait, so this runs as soon as the lookup form opens. Because the
            ' lookup mode is identical, "A" in vLocaliza is the only thing that marks the result
            ' as a grouping pick rather than a unit pick ("U") or consumer pick ("C").
            vLocaliza = "A"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocZlcAgrupa_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdMGSefaz_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMGSefaz.Click
        Try
            ' The SEFAZ agreement form needs a loaded or saved unit, so a blank or non-numeric
            ' unit id stops here with a notice.
            If IsNumeric(txtUnidIDU.Text) Then
                ' IIf sends "A" only when group A is checked. In every other case, including when
                ' no group is checked, it sends "B".
                frmCadastroMicroGeracaoConvenioSefaz.SetaParametros(Me, txtUnidIDU.Text, IIf(opbGrupoA.Checked, "A", "B"))
                frmCadastroMicroGeracaoConvenioSefaz.Show()
            Else
                MessageBox.Show("Você precisa estar com algum unidade consumidora informada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdMGSefaz_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdParametros_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdParametros.Click
        Try
            frmCadastroConsumidorParametros.SetaDados(Me, vCamposParametros.VALOR, vCamposParametros.NOMECAMPO)
            frmCadastroConsumidorParametros.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdParametros_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProximo.Click
        Try

            ' Row is zero-based and Rows is the row count. With Rows = 5 and Row = 3, the grid
            ' moves to row 4 and shows "Registro 5 de 5." On the next click Row is 4, which is not
            ' less than 4, so the last-record notice appears instead.
            If gridUnid.Row < gridUnid.Rows - 1 Then
                gridUnid.Row = gridUnid.Row + 1
                labelStatus.Text = "Registro " & (gridUnid.Row + 1) & " de " & gridUnid.Rows & "."

                ' The selected row's grid columns are passed to CarregaDadosUnidade in the order
                ' 3, 4, 0, 1, 2, matching its parameter order.
                CarregaDadosUnidade(gridUnid.TextMatrix(gridUnid.Row, 3), gridUnid.TextMatrix(gridUnid.Row, 4), _
                                    gridUnid.TextMatrix(gridUnid.Row, 0), gridUnid.TextMatrix(gridUnid.Row, 1), _
                                    gridUnid.TextMatrix(gridUnid.Row, 2))
            Else
                MessageBox.Show("Este é o último registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProximo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdBuscaEndCons_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaEndCons.Click
        Try
            frmPreencherEnderecos.SetaPreencherEnde(Me, False, "")
            frmPreencherEnderecos.Show()
            ' All three address buttons open the same form with identical arguments. Only
            ' vModConsEnd tells them apart: "C" for the consumer address, "UE" for the unit's
            ' delivery address and "UC" for the unit address.
            vModConsEnd = "C"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscaEndCons_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdBuscaEndEntrega_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaEndEntrega.Click
        Try
            frmPreencherEnderecos.SetaPreencherEnde(Me, False, "")
            frmPreencherEnderecos.Show()
            ' Set after Show like the others. This works because Show returns at once, before the
            ' user can choose an address.
            vModConsEnd = "UE"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscaEndEntrega_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdBuscaEndUnid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaEndUnid.Click
        Try
            frmPreencherEnderecos.SetaPreencherEnde(Me, False, "")
            frmPreencherEnderecos.Show()
            vModConsEnd = "UC"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscaEndUnid_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCarga_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCarga.Click
        Try
            ' Installed load is refused for group A. The ElseIf means nothing happens when neither
            ' group is checked.
            If opbGrupoA.Checked Then
                MessageBox.Show("Não se aplica às unidades consumidoras do grupo A.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf opbGrupoB.Checked Then
                ' This branch is reached only when opbGrupoA is unchecked, so the IIf here always
                ' yields "B".
                frmCargaInstalada.SetaCarga(txtZonaU.Text, txtLivroU.Text, txtContaU.Text, txtNomeU.Text, txtUnidIDU.Text, IIf(opbGrupoA.Checked, "A", "B"), Me)
                frmCargaInstalada.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCarga_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPesquisaConsumidor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPesquisaConsumidor.Click
        Dim uf As Integer

        Try
            ' Both tab controls go back to their first page before the lookup, so the loaded
            ' record's data appears on the main tabs.
            TabConsum.SelectedIndex = 0
            TabUnidCons.SelectedIndex = 0

            frmLocalizaUnidade.SetaLocalizaUnidade("C", Me, "")
            frmLocalizaUnidade.Show()

            vLocaliza = "C"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPesquisaConsumidor_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPesquisaUnidade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPesquisaUnidade.Click
        Try
            TabConsum.SelectedIndex = 0
            TabUnidCons.SelectedIndex = 0

            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
            frmLocalizaUnidade.Show()

            vLocaliza = "U"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPesquisaUnidade_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovoC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovoC.Click
        Try
            lNewC()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNovoC_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovoU_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovoU.Click
        Try
            lNewU()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNovoU_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvarC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvarC.Click
        Try
            ' VerifCons must pass first. A non-empty consumer id means the record exists and is
            ' updated with "U"; an empty one means it is inserted with "I".
            If VerifCons() Then
                If Len(Trim(txtConsRegC.Text)) > 0 Then
                    If GravaCons("U") Then
                        LigDesBotoes("SalvarC")
                        MessageBox.Show("Consumidor atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Consumidor não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ' After a new consumer is inserted, the unit is also inserted when VerifUnid
                    ' passes. The consumer success message and the button change follow whatever
                    ' the unit result was. If VerifUnid fails, no unit is created and nothing
                    ' about the unit is reported here.
                    If GravaCons("I") Then
                        If VerifUnid() Then
                            If GravaUnid("I") Then
                                MessageBox.Show("Unidade Consumidora criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                MessageBox.Show("Unidade Consumidora não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If

                        LigDesBotoes("SalvarC")
                        MessageBox.Show("Consumidor criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Else
                        MessageBox.Show("Consumidor não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvarC_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvarU_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvarU.Click
        Try
            ' aVai starts as True, so the save goes ahead unless a changed identifier is found to
            ' have dependents.
            Dim aVai As Boolean = True

            If VerifUnid() Then
                ' An empty unit id means a new unit, which skips the identifier check and goes
                ' straight to insert.
                If Len(Trim(txtUnidIDU.Text)) > 0 Then

                    ' vZona, vLivro and vConta hold the zone/book/account identifier as it was
                    ' loaded. A difference in any one of the three text boxes counts as a change
                    ' of identifier.
                    If vZona <> txtZonaU.Text Or vLivro <> txtLivroU.Text Or vConta <> txtContaU.Text Then
                        ' When the loaded identifier is exactly zone 999, book 99, account 999999,
                        ' the change is allowed without checking for dependents.
                        If vZona = "999" And vLivro = "99" And vConta = "999999" Then
                            aVai = True
                        Else
                            Dim verifDependent As Boolean
                            ' CInt throws on non-numeric text, and the Catch then reports a
                            ' generic error. The check uses the old identifier and vGrupo. For
                            ' example, changing a loaded 001/02/000123 to 001/02/000124 while this
                            ' returns True sets aVai to False.
                            verifDependent = VerificaDependenciasZLC(CInt(txtConsRegC.Text), CInt(txtUnidIDU.Text), vZona, vLivro, vConta, vGrupo)
                            aVai = Not verifDependent
                        End If
                    End If

                    If aVai Then
                        If GravaUnid("U") Then
                            LigDesBotoes("SalvarU")
                            MessageBox.Show("Unidade Consumidora atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("Unidade Consumidora não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        ' Nothing is written when dependents exist. The form keeps the edited
                        ' identifier, so the user must restore it or cancel.
                        MessageBox.Show("Você não pode alterar o identifcador! Porque Possue outros dados dependentes deste.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ' Insert path for a unit that has no id yet. LigDesBotoes runs only when
                    ' GravaUnid reports success.
                    If GravaUnid("I") Then
                        LigDesBotoes("SalvarU")
                        MessageBox.Show("Unidade Consumidora criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Unidade Consumidora não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvarU_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
