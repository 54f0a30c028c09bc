' Backs the consumer registration form. It loads one consumer record from the repository into the
' consumer text boxes, turning database nulls into empty strings or defaults and formatting names,
' documents, phones and postal codes. It also fills the units grid for a consumer and takes values
' handed back by other screens, such as the address picker and the parameter and reading-field
' selections, into form-level state. The address code variables, vUnidade and the vCampos*
' structures are read and written here and shared with the rest of the form. Each routine catches
' its own exceptions and shows a message naming the routine instead of passing the error on.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.Facade
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a filter entity holding only CONSREG and loads every match into the form. The loop
    ''' assigns the same controls each time, so if several rows come back the last one stays on
    ''' screen. An empty result leaves the controls as they were.
    ''' </summary>
    Private Sub CarregaDadosConsumidor(ByVal alngConsId As Integer)
        Dim ConsumidoresC As New dalmera.ENTIDADE.entidadeConsum 'ENTIDADE
        Dim ConsumidoresR As New dalmera.BLL.Repositorio.repositorioConsum 'BLL
        Dim TmpC As Object
        Dim cpfC As String
        Dim telContatoC As String
        Dim DDDTelContatoC As String
        Dim TelCont As String
        Dim cmboItem As Short
        Dim f600RetFonte As String
        Try
            ConsumidoresC.CONSREG = alngConsId
            TmpC = ConsumidoresR.Select(ConsumidoresC)

            If (TmpC.Count > 0) Then
                For Each ConsumidoresC In TmpC
                    txtConsRegC.Text = IIf(IsDBNull(ConsumidoresC.CONSREG), 0, ConsumidoresC.CONSREG)
                    txtMatriculaC.Text = IIf(IsDBNull(ConsumidoresC.MATRICULA), "", ConsumidoresC.MATRICULA)
                    ' The registration date box is editable only when no date is stored, so an
                    ' existing date cannot be changed from here.
                    txtDtCadastroC.Text = Trim(ValidaData(IIf(IsDBNull(ConsumidoresC.DT_CADASTRO), "", ConsumidoresC.DT_CADASTRO)))
                    With txtDtCadastroC
                        If Len(.Text) = 0 Then
                            .ReadOnly = False
                        Else
                            .ReadOnly = True
                        End If
                    End With
                    txtNomeC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.NOME), "", ConsumidoresC.NOME)))
                    ' vEndCodC keeps the consumer's address code; SetaCamposEndereco overwrites it
                    ' when a new address is picked.
                    vEndCodC = IIf(IsDBNull(ConsumidoresC.CODEND), "", ConsumidoresC.CODEND)
                    txtEndC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.END), "", ConsumidoresC.END)))
                    txtNumeroC.Text = Trim(IIf(IsDBNull(ConsumidoresC.NUMERO), "", ConsumidoresC.NUMERO))
                    txtComplementC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.COMPLEMENT), "", ConsumidoresC.COMPLEMENT)))
                    txtQuadraC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.QUADRA), "", ConsumidoresC.QUADRA)))
                    txtLoteC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.LOTE), "", ConsumidoresC.LOTE)))
                    txtCidadeC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.CIDADE), "", ConsumidoresC.CIDADE)))
                    txtDistritoC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.DISTRITO), "", ConsumidoresC.DISTRITO)))
                    txtUfC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.UF), "", ConsumidoresC.UF)))
                    txtCepC.Text = FormataCep(IIf(IsDBNull(ConsumidoresC.CEP), "", ConsumidoresC.CEP))
                    txtBairroC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.BAIRRO), "", ConsumidoresC.BAIRRO)))
                    txtDDDTelC.Text = IIf(IsDBNull(ConsumidoresC.DDDTEL), "", ConsumidoresC.DDDTEL)
                    txtTelefoneC.Text = FormataTel(IIf(IsDBNull(ConsumidoresC.TELEFONE), "", ConsumidoresC.TELEFONE))
                    txtDDDFaxC.Text = IIf(IsDBNull(ConsumidoresC.DDDFAX), "", ConsumidoresC.DDDFAX)
                    txtFaxC.Text = FormataTel(IIf(IsDBNull(ConsumidoresC.FAX), "", ConsumidoresC.FAX))
                    txtEmailC.Text = IIf(IsDBNull(ConsumidoresC.EMAIL), "", ConsumidoresC.EMAIL)
                    txtRgC.Text = IIf(IsDBNull(ConsumidoresC.RG), "", ConsumidoresC.RG)
                    cpfC = Trim(IIf(IsDBNull(ConsumidoresC.CGC), "", ConsumidoresC.CGC))
                    txtCpfC.Text = FormataCPF(IIf(Len(cpfC) <= 11, cpfC, ""))
                    txtCtpsC.Text = IIf(IsDBNull(ConsumidoresC.CTPS), "", ConsumidoresC.CTPS)
                    txtProfissaoC.Text = IIf(IsDBNull(ConsumidoresC.PROFISSAO), "", ConsumidoresC.PROFISSAO)
                    txtConjuge.Text = IIf(IsDBNull(ConsumidoresC.NOME_CONJUGE), "", ConsumidoresC.NOME_CONJUGE)
                    txtNomePaiC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.NOMEPAI), "", ConsumidoresC.NOMEPAI)))
                    txtNomeMaeC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.NOMEMAE), "", ConsumidoresC.NOMEMAE)))
                    txtDtNasctoC.Text = ValidaData(IIf(IsDBNull(ConsumidoresC.DT_NASCTO), "", ConsumidoresC.DT_NASCTO))
                    txtDDDCelC.Text = IIf(IsDBNull(ConsumidoresC.DDDCEL), "", ConsumidoresC.DDDCEL)
                    txtCelC.Text = FormataTel(IIf(IsDBNull(ConsumidoresC.CEL), "", ConsumidoresC.CEL))
                    txtCgcC.Text = FormataCNPJ(IIf(Len(cpfC) > 11, cpfC, ""))
                    txtInscC.Text = IIf(IsDBNull(ConsumidoresC.INSC), "", ConsumidoresC.INSC)
                    txtNomeContatoC.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.NOMECONTATO), "", ConsumidoresC.NOMECONTATO)))
                    ' TELCONTATO stores area code and number as one value. It is zero-padded to 10
                    ' digits, with null becoming "0000000000". For example, 1133334444 splits into
                    ' DDD "11" and number "33334444". The value 33334444 pads to "0033334444",
                    ' whose leading "00" gives an empty DDD.
                    TelCont = VB6.Format(Trim(IIf(IsDBNull(ConsumidoresC.TELCONTATO), "0", ConsumidoresC.TELCONTATO)), "0000000000")
                    DDDTelContatoC = Trim(Strings.Left(IIf(Strings.Left(TelCont, 2) <> "00", TelCont, "  "), 2))
                    ' An all-zero number part becomes blanks and then empty after Trim, so a null
                    ' contact phone shows both boxes empty.
                    TelCont = Trim(Strings.Right(IIf(Strings.Right(TelCont, 8) <> "00000000", TelCont, "        "), 8))
                    txtDDDTelContatoC.Text = DDDTelContatoC
                    txtTelContatoC.Text = FormataTel(TelCont)
                    ' A null flag counts as "N"; any stored value other than "N" shows "SIM".
                    f600RetFonte = IIf(IsDBNull(ConsumidoresC.F600RETFONTE), "N", ConsumidoresC.F600RETFONTE)
                    cmbf600.Text = IIf(f600RetFonte = "N", "NÃO", "SIM")
                    txtObsCons.Text = UCase(Trim(IIf(IsDBNull(ConsumidoresC.OBSERVACAO), "", ConsumidoresC.OBSERVACAO)))
                    ' The record is treated as a natural person when a CPF is present or when
                    ' neither document is filled. It is treated as a company only when the CPF is
                    ' empty and a CNPJ is present.
                    If Len(Trim(txtCpfC.Text)) > 0 Or Len(Trim(txtCgcC.Text)) < 1 Then
                        opbFisicaC.Checked = True
                    Else
                        opbJuridicaC.Checked = True
                    End If
                    ' Marital status is matched by comparing the first character of each trimmed
                    ' combo item with the stored code. If nothing matches, the previous selection
                    ' is kept.
                    Dim vTmp As String = IIf(IsDBNull(ConsumidoresC.ESTADO_CIVIL), "", ConsumidoresC.ESTADO_CIVIL)
                    With cmbEstCivilC
                        For cmboItem = 0 To .Items.Count - 1
                            If Strings.Left(Trim(VB6.GetItemString(cmbEstCivilC, cmboItem)), 1) = vTmp Then
                                cmbEstCivilC.SelectedIndex = cmboItem
                                ' Setting the counter to the last index makes Next end the loop
                                ' after the first match.
                                cmboItem = .Items.Count - 1
                            End If
                        Next
                    End With
                    ' Runs after the radio buttons are set, so it receives the final person-type
                    ' choice for this record.
                    LigDesFisJur((opbFisicaC.Checked), (opbJuridicaC.Checked), "C", "")
                Next
            End If
        Catch exc As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaDadosConsumidor", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Retorna Campos Utilizados"
    ''' <summary>
    ''' Key filter for typed input. For type "N" only Enter (13), backspace (8), comma (44) and
    ''' digits 48–57 pass. Any other key is set to 0 through the ByRef argument; for example, 65
    ''' becomes 0. Type "A" and any other type leave the key unchanged.
    ''' </summary>
    Private Function ControleTecla(ByRef aKeyAscii As Short, ByRef astrTipo As String)
        Try

            If astrTipo = "N" Then
                If aKeyAscii = 13 Then ' <ENTER>
                ElseIf aKeyAscii <> 8 And aKeyAscii <> 44 And (aKeyAscii < 48 Or aKeyAscii > 57) Then
                    aKeyAscii = 0
                End If
            ElseIf astrTipo = "A" Then
                If aKeyAscii = 13 Then ' <ENTER>
                End If
            End If
        Catch exc As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ControleTecla", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' When abTira is true, the text is first passed through Str_Retira with the characters ".-/ ".
    ''' The whole remaining text is then selected. Selection is set after the text is replaced,
    ''' because assigning Text moves the caret.
    ''' </summary>
    Private Function SelTodoCampo(ByRef aObjeto As TextBox, ByRef abTira As Boolean)
        Try
            With aObjeto
                .Text = IIf(abTira, Str_Retira(.Text, ".-/ ", ""), .Text)
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch exc As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SelTodoCampo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Copies each element into vCamposParametros.VALOR at the same index, following the passed
    ''' array's own bounds. VALOR must reach at least UBound, or the handler below reports the
    ''' error.
    ''' </summary>
    Public Sub RetornoCamposParametros(ByRef blnValores() As Boolean)
        Try
            Dim Ind As Short

            For Ind = LBound(blnValores) To UBound(blnValores)
                vCamposParametros.VALOR(Ind) = blnValores(Ind)
            Next
        Catch exc As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornoCamposParametros", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same index-by-index copy as RetornoCamposParametros, into the group B reading fields.
    ''' </summary>
    Public Sub RetornoCamposLeituraGrupoB(ByRef strValores() As String)
        Try
            Dim Ind As Short

            For Ind = LBound(strValores) To UBound(strValores)
                vCamposLeiturasGrupoB.VALOR(Ind) = strValores(Ind)
            Next
        Catch exc As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornoCamposLeituraGrupoB", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same index-by-index copy, into the group A reading fields.
    ''' </summary>
    Public Sub RetornoCamposLeituraGrupoA(ByRef strValores() As String)
        Try
            Dim Ind As Short

            For Ind = LBound(strValores) To UBound(strValores)
                vCamposLeiturasGrupoA.VALOR(Ind) = strValores(Ind)
            Next
        Catch exc As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornoCamposLeituraGrupoA", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the units grid for a consumer. It clears the grid, resets it to LastGridRowNumber
    ''' rows, then appends one row per unit returned by Select_1 for that CONS_ID. vUnidade records
    ''' whether any unit was found.
    ''' </summary>
    Private Sub listaUnidades(ByVal alngConsReg As Integer)
        Dim consumidoresC As dalmera.ENTIDADE.entidadeUCFaturamento 'ENTIDADE
        Dim consumidoresR As dalmera.BLL.Repositorio.repositorioUCFaturamento 'BLL
        Dim zonaC As String
        Dim livroC As String
        Dim contaC As String
        Dim idC As Integer
        Dim grupoC As String
        Dim Tmp As Object

        Try
            With gridUnid
                .Clear()
                .Rows = LastGridRowNumber
            End With
            consumidoresC = New dalmera.ENTIDADE.entidadeUCFaturamento
            consumidoresR = New dalmera.BLL.Repositorio.repositorioUCFaturamento

            consumidoresC.CONS_ID = alngConsReg

            Tmp = consumidoresR.Select_1(consumidoresC)

            If (Tmp.Count > 0) Then
                For Each consumidoresC In Tmp
                    ' Codes are zero-padded to fixed widths. For example, ZONA 5 gives "005",
                    ' LIVRO 3 gives "03" and CONTA 123 gives "000123". Null values become all
                    ' zeros.
                    zonaC = VB6.Format(Trim(IIf(IsDBNull(consumidoresC.ZONA), "0", consumidoresC.ZONA)), "000")
                    livroC = VB6.Format(Trim(IIf(IsDBNull(consumidoresC.LIVRO), "0", consumidoresC.LIVRO)), "00")
                    contaC = VB6.Format(Trim(IIf(IsDBNull(consumidoresC.CONTA), "0", consumidoresC.CONTA)), "000000")
                    idC = IIf(IsDBNull(consumidoresC.ID), 0, consumidoresC.ID)
                    ' Only the group's first letter is shown; a null group defaults to "B1", which
                    ' shows as "B".
                    grupoC = Strings.Left(Trim(IIf(IsDBNull(consumidoresC.GRUPO), "B1", consumidoresC.GRUPO)), 1)
                    With gridUnid
                        ' Grows the grid by one row and writes the five columns into that new last
                        ' row.
                        .Rows = .Rows + 1
                        .set_TextMatrix(.Rows - 1, 0, zonaC)
                        .set_TextMatrix(.Rows - 1, 1, livroC)
                        .set_TextMatrix(.Rows - 1, 2, contaC)
                        .set_TextMatrix(.Rows - 1, 3, CStr(idC))
                        .set_TextMatrix(.Rows - 1, 4, grupoC)
                    End With
                Next
                ' The status counts against gridUnid.Rows, which includes the rows set by
                ' LastGridRowNumber as well as the added units.
                labelStatus.Text = "Registro " & gridUnid.Row + 1 & " de " & gridUnid.Rows & "."
                vUnidade = True
            Else
                vUnidade = False
                labelStatus.Text = String.Empty
            End If

        Catch exc As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & "" & " - Rotina: listaUnidades", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Receives the chosen address and closes frmPreencherEnderecos first. It then uses vModConsEnd
    ''' to decide which fields get the address: "C" fills the consumer fields, "UC" fills the unit
    ''' fields and "UE" fills the delivery fields. Any other value only closes the address form, so
    ''' vModConsEnd must be set before the address screen calls back.
    ''' </summary>
    Public Sub SetaCamposEndereco(ByVal astrUf As String, ByVal astrCidade As String, ByVal astrDistrito As String, ByVal astrBairro As String, ByVal astrEnd As String, ByVal astrCep As String, ByVal astrCodigo As String)
        Try
            Dim cmboItem As Short
            frmPreencherEnderecos.Close()

            If vModConsEnd = "C" Then
                vEndCodC = astrCodigo
                txtUfC.Text = astrUf
                txtCepC.Text = FormataCep(astrCep)
                txtCidadeC.Text = astrCidade
                txtDistritoC.Text = astrDistrito
                txtBairroC.Text = astrBairro
                txtEndC.Text = astrEnd
            ElseIf vModConsEnd = "UC" Then
                vEndCodUC = astrCodigo
                txtUfU.Text = astrUf
                txtCepU.Text = FormataCep(astrCep)
                txtCidadeU.Text = astrCidade
                txtDistritoU.Text = astrDistrito
                txtBairroU.Text = astrBairro
                txtEndU.Text = astrEnd
            ElseIf vModConsEnd = "UE" Then
                vEndCodEn = astrCodigo
                ' The delivery state is a combo box rather than a text box, so the item equal to
                ' the trimmed, uppercased state is selected. Item text is compared as it stands,
                ' without trimming.
                With cmbUfEntregaU
                    For cmboItem = 0 To .Items.Count - 1
                        If VB6.GetItemString(cmbUfEntregaU, cmboItem) = UCase(Trim(astrUf)) Then
                            .SelectedIndex = cmboItem
                            ' Setting the counter to Count pushes it past the last index so the
                            ' loop stops at the first match.
                            cmboItem = .Items.Count
                        End If
                    Next
                End With
                txtCepEntregaU.Text = FormataCep(astrCep)
                txtCidEntregaU.Text = astrCidade
                txtDisEntregaU.Text = astrDistrito
                txtBaiEntregaU.Text = astrBairro
                txtEndEntregaU.Text = astrEnd
            End If
        Catch exc As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCamposEndereco", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
