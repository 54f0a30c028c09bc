Partial Friend Class frmCadastroRamal
    Inherits System.Windows.Forms.Form

#Region "emptys"
    Private Sub lClear()

        ' txtId is reset to "0" rather than emptied, because
        ' VerificaUnidadeConsumidoraOutrosRamais treats "0" as a new connection. Errors are
        ' swallowed, so a failure leaves the remaining fields untouched.
        Try

            '1. Hidden, ID, descrição, etc.
            Me.txtId.Text = "0"
            Me.txtDescricao.Text = String.Empty

            '2. Formação
            Me.txtIdRamalFormacao.Text = String.Empty
            Me.txtDsRamalFormacao.Text = String.Empty

            '3. Isolação
            Me.txtIdRamalIsolacao.Text = String.Empty
            Me.txtDsRamalIsolacao.Text = String.Empty

            '4. Material do condutor
            Me.txtIdRamalMaterial.Text = String.Empty
            Me.txtDsRamalMaterial.Text = String.Empty

            '5. Tensão da isolação
            Me.txtIdRamalTensaoIsolacao.Text = String.Empty
            Me.txtDsRamalTensaoIsolacao.Text = String.Empty

            '6. Propreitário
            Me.txtIdProprietario.Text = String.Empty
            Me.txtDsProprietario.Text = String.Empty

            '7. Situação
            Me.txtIdSituacao.Text = String.Empty
            Me.txtDsSituacao.Text = String.Empty

            '8. Fase A,B,C, N
            Me.chkFaseA.CheckState = CheckState.Unchecked
            Me.chkFaseB.CheckState = CheckState.Unchecked
            Me.chkFaseC.CheckState = CheckState.Unchecked
            Me.chkFaseN.CheckState = CheckState.Unchecked

            '9. Área
            Me.opbArea.Checked = True

            '10. Bitola
            Me.txtBitola.Text = String.Empty

            '11. Comprimento
            Me.txtComprimento.Text = String.Empty

            '12. Situação
            Me.lblSituacao.Text = String.Empty

            '13. Zona
            Me.txtZona.Text = String.Empty

            '14. Livro
            Me.txtLivro.Text = String.Empty

            '15. Conta
            Me.txtConta.Text = String.Empty

            '16. Unidade Consumidora
            Me.txtNomeUnidadeConsumidora.Text = String.Empty
            Me.txtIdUnidadeConsumidora.Text = String.Empty

            '17. Tipo Padrão de Medição
            Me.txtIdTipoPadraoMedicao.Text = String.Empty
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "close"
    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "flag"
    Private Function VerificaUnidadeConsumidoraOutrosRamais() As Boolean

        Try
            Dim qtd As Integer
            Dim qtdValida As Short
            Dim entRamalEmpresa As New dalmera.ENTIDADE.entidadeRamalUnidadeConsumidora
            Dim repRamalEmpresa As New dalmera.BLL.Repositorio.repositorioRamalUnidadeConsumidora
            Dim objRet As Object

            ' "0" marks a new connection. Non-numeric text is also sent as 0.
            If Me.txtId.Text <> "0" Then
                entRamalEmpresa.IDRAMAL = IIf(IsNumeric(Me.txtId.Text), Me.txtId.Text, 0)
            Else
                entRamalEmpresa.IDRAMAL = 0
            End If

            ' Non-numeric consumer unit text is sent as 0 rather than raising an error.
            entRamalEmpresa.IDUNIDADE_CONSUMIDORA = IIf(IsNumeric(Me.txtIdUnidadeConsumidora.Text), Me.txtIdUnidadeConsumidora.Text, 0)

            objRet = repRamalEmpresa.Select_1(entRamalEmpresa)

            'Criterio para identificar se o ramal está ligado a uma Unidade Consumidora
            qtdValida = 0
            If objRet.Count > 0 Then
                For Each Obj As dalmera.ENTIDADE.entidadeRamalUnidadeConsumidora In objRet

                    ' A null status counts as 0 and is neither live (1) nor disconnected (3), so
                    ' that row is skipped.
                    qtd = IIf(IsDBNull(Obj.IDSITUACAO), 0, Obj.IDSITUACAO)

                    'RAMAL LIGADO
                    If qtd = 1 Then
                        qtdValida = qtdValida + 1

                        'RAMAL DESLIGADO
                    ElseIf qtd = 3 Then
                        ' The decrement is floored at zero, so a disconnect with no live count
                        ' before it is ignored and order matters: statuses 3 then 1 give 1 (True),
                        ' while 1 then 3 give 0 (False).
                        qtdValida = qtdValida - IIf(qtdValida > 0, 1, 0)
                    End If

                Next

            End If

            VerificaUnidadeConsumidoraOutrosRamais = qtdValida > 0

        Catch ex As Exception
            ' Any failure, including in Select_1, is passed on to the caller rather than
            ' read as "not live on another connection".
            Throw
        End Try

    End Function

    Private Function GradeVerificaDuplicidade() As Boolean

        Try

            Dim strChave As String
            Dim qt As Short
            Dim objItem As System.Windows.Forms.ListViewItem

            ' With no focused item this throws, and the Catch returns False, the same as "no
            ' duplicate".
            strChave = Me.lvwUnidadesConsumidoras.FocusedItem.Name.Trim()
            qt = 0

            For Each objItem In Me.lvwUnidadesConsumidoras.Items

                'SE ESTIVER SENDO ADICIONA OU ALTERADA A SELEÇÃO DE UMA UNIDADE CONSUMIDORA, 
                'VERIFICA SE O ITEM A INCLUIR NA GRADE JA NÃO CONSTA NA MESMA
                'E SE NÃO É UMA TROCA DE ITEM SELECIONADO NA GRADE
                If objItem.Name = strChave Then
                    ' Column 3 is compared as text, so "012" and "12" do not match.
                    If objItem.SubItems(3).Text = Me.txtIdUnidadeConsumidora.Text Then
                        ' Column 11 holds the status. Non-numeric text makes Convert.ToInt32
                        ' throw, and the function then returns False.
                        If Convert.ToInt32(objItem.SubItems(11).Text) = 1 Then
                            'Ramal Ligado
                            qt = qt + 1
                        ElseIf Convert.ToInt32(objItem.SubItems(11).Text) = 3 Then
                            'Ramal Desligado
                            qt = qt - IIf(qt > 0, 1, 0)
                        End If
                    End If
                End If

            Next
            objItem = Nothing

            ' True only when the net live count for the focused key and this unit is above zero.
            GradeVerificaDuplicidade = qt > 0

        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "parameter"
    ''' <summary>
    ''' The opener is kept in vfrmOld and disabled. If frmOld is Nothing, vfrmOld becomes Nothing
    ''' and the error on Enabled is swallowed.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As Form)
        Try
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
