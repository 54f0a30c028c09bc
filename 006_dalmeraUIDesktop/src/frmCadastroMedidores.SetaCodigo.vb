' Loads a record by id into the meter registration form, choosing which lookup table or the meter
' table itself to read from a table name. Each lookup branch fills one id/description text-box
' pair, while the meter branch resets the form and fills every field from the stored meter. The
' meter branch then runs the lookup fields' Leave handlers so their descriptions follow the ids it
' wrote. It finishes by loading consumer-unit data, toggling the constant fields and enabling the
' buttons. Any exception in any branch is reported in one error message box, so fields filled
' before the failure keep their new values.
Imports MetroFramework
Imports System.Drawing.Printing
Imports dalmera.UI.Desktop.modTabelasDominio
Imports Microsoft.Office.Interop
Imports System.Data.Common
Imports dalmera.BLL
Imports dalmera.Domain.Interfaces.Repositorios
Imports dalmera.DAL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Data.OleDb
Imports System.IO.Compression
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Looks up one row by alngId_A in the table named by astrTabela and shows it on the form; no
    ''' value is returned. The name is compared after ToUpper, so "fabricantes" and "FABRICANTES"
    ''' pick the same branch. A name matching no branch changes nothing and shows no message. A
    ''' Nothing name throws on ToUpper, which the Catch reports as an error.
    ''' </summary>
    Public Sub SetaCodigo(astrTabela As String, alngId_A As Integer, Optional alngId_B As Integer = Nothing, Optional alngId_C As Integer = Nothing, Optional alngId_D As Integer = Nothing)
        Dim vDigito As Int16
        Dim vFaseTeste As String
        Dim vContadorLocal As Int16
        ' Declared as Object, so the later .Count and For Each over the Select result are
        ' late-bound and resolved only at run time.
        Dim listaDadosTabelaBasica As Object
        ' Each table has an entity used as the search filter, with only its ID set, and a
        ' repository whose Select takes that filter. All the pairs are created on every call,
        ' whichever branch runs.
        Dim tipo_medidor As New ENTIDADE.entidadeTipoMedidor
        Dim tipo_medidorModel As New BLL.Repositorio.repositorioTipoMedidor
        Dim fabricantes As New ENTIDADE.entidadeFabricante
        Dim fabricantesModel As New BLL.Repositorio.repositorioFabricante
        Dim bobina_corrente As New ENTIDADE.entidadeBobinaCorrente
        Dim bobina_correnteModel As New BLL.Repositorio.repositorioBobinaCorrente
        Dim bobina_tensao As New ENTIDADE.entidadeBobinaTensao
        Dim bobina_tensaoModel As New BLL.Repositorio.repositorioBobinaTensao
        Dim Tipo_Fases As New ENTIDADE.entidadeTipoFase
        Dim Tipo_FasesModel As New BLL.Repositorio.repositorioTipoFase
        Dim TipoGrandezaMedida As New ENTIDADE.entidadeTipoGrandezaMedida
        Dim TipoGrandezaMedidaModel As New BLL.Repositorio.repositorioTipoGrandezaMedida
        Dim transformador As New ENTIDADE.entidadeTransformador
        Dim transformadorModel As New BLL.Repositorio.repositorioTransformador
        Dim tipo_padrao_medicao As New ENTIDADE.entidadeTipoPadraoMedicao
        Dim tipo_padrao_medicaoModel As New BLL.Repositorio.repositorioTipoPadraoMedicao
        Dim disjuntor As New ENTIDADE.entidadeDisjuntor
        Dim disjuntorModel As New BLL.Repositorio.repositorioDisjuntor
        Dim situacao As New ENTIDADE.entidadeSituacao
        Dim situacaoModel As New BLL.Repositorio.repositorioSituacao
        Dim oMedidores As New entidadeMedidores
        Dim oMedidoresModel As New repositorioMedidores
        Try

            ' An id of zero or below skips the lookup with no message and leaves the form as it
            ' was.
            If alngId_A > 0 Then


                If astrTabela.ToUpper = "TIPO_MEDIDOR" Then
                    tipo_medidor.ID = alngId_A
                    ' The filter carries only the id, so the result normally holds one entity or
                    ' none.
                    listaDadosTabelaBasica = tipo_medidorModel.Select(tipo_medidor)
                    If listaDadosTabelaBasica.Count > 0 Then
                        ' If more than one row comes back, each pass overwrites the same two boxes
                        ' and the last row wins.
                        For Each objetoTipoMedidor As ENTIDADE.entidadeTipoMedidor In listaDadosTabelaBasica

                            ' A DBNull id falls back to 0. The id is shown with group separators
                            ' under the current culture, so 1234 becomes "1.234" in pt-BR or
                            ' "1,234" in en-US.
                            txtIdTipoMedidor.Text = Format(Convert.ToInt64(IIf(IsDBNull(objetoTipoMedidor.ID), 0, objetoTipoMedidor.ID)), "#,##0")
                            txtDsTipoMedidor.Text = Trim(IIf(IsDBNull(objetoTipoMedidor.DESCRICAO), "", objetoTipoMedidor.DESCRICAO))
                        Next
                    Else
                        ' mensagem de erro
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The typed id is left in place and only the description is cleared, so
                        ' the user can correct the id where the focus lands.
                        txtDsTipoMedidor.Text = String.Empty
                        txtIdTipoMedidor.Focus()
                    End If

                ElseIf astrTabela.ToUpper = "FABRICANTES" Then
                    fabricantes.ID = alngId_A
                    listaDadosTabelaBasica = fabricantesModel.Select(fabricantes)
                    If listaDadosTabelaBasica.Count > 0 Then
                        For Each objetoFabricantes As ENTIDADE.entidadeFabricante In listaDadosTabelaBasica

                            txtIdFabricantes.Text = Format(Convert.ToInt64(IIf(IsDBNull(objetoFabricantes.ID), 0, objetoFabricantes.ID)), "#,##0")
                            txtDsFabricantes.Text = Trim(IIf(IsDBNull(objetoFabricantes.DESCRICAO), "", objetoFabricantes.DESCRICAO))
                        Next
                    Else
                        ' mensagem de erro
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The same not-found handling as the other lookups: clear the description,
                        ' keep the id and return focus to the id box.
                        txtDsFabricantes.Text = String.Empty
                        txtIdFabricantes.Focus()
                    End If

                ElseIf astrTabela.ToUpper = "BOBINA_CORRENTE" Then
                    bobina_corrente.ID = alngId_A
                    listaDadosTabelaBasica = bobina_correnteModel.Select(bobina_corrente)
                    If listaDadosTabelaBasica.Count > 0 Then
                        For Each objetoBobinaCorrente As ENTIDADE.entidadeBobinaCorrente In listaDadosTabelaBasica

                            txtIdBobinaCorrente.Text = Format(Convert.ToInt64(IIf(IsDBNull(objetoBobinaCorrente.ID), 0, objetoBobinaCorrente.ID)), "#,##0")
                            txtDsBobinaCorrente.Text = Trim(IIf(IsDBNull(objetoBobinaCorrente.DESCRICAO), "", objetoBobinaCorrente.DESCRICAO))
                        Next
                    Else
                        ' mensagem de erro
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtDsBobinaCorrente.Text = String.Empty
                        txtIdBobinaCorrente.Focus()
                    End If

                ElseIf astrTabela.ToUpper = "BOBINA_TENSAO" Then
                    bobina_tensao.ID = alngId_A
                    listaDadosTabelaBasica = bobina_tensaoModel.Select(bobina_tensao)
                    If listaDadosTabelaBasica.Count > 0 Then
                        For Each objetoBobinaTensao As ENTIDADE.entidadeBobinaTensao In listaDadosTabelaBasica

                            txtIdBobinaTensao.Text = Format(Convert.ToInt64(IIf(IsDBNull(objetoBobinaTensao.ID), 0, objetoBobinaTensao.ID)), "#,##0")
                            txtDsBobinaTensao.Text = Trim(IIf(IsDBNull(objetoBobinaTensao.DESCRICAO), "", objetoBobinaTensao.DESCRICAO))
                        Next
                    Else
                        ' mensagem de erro
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtDsBobinaTensao.Text = String.Empty
                        txtIdBobinaTensao.Focus()
                    End If

                ElseIf astrTabela.ToUpper = "TIPO_FASES" Then
                    Tipo_Fases.ID = alngId_A
                    listaDadosTabelaBasica = Tipo_FasesModel.Select(Tipo_Fases)
                    If listaDadosTabelaBasica.Count > 0 Then
                        For Each objetoTipoFases As ENTIDADE.entidadeTipoFase In listaDadosTabelaBasica

                            txtIdTipoFases.Text = Format(Convert.ToInt64(IIf(IsDBNull(objetoTipoFases.ID), 0, objetoTipoFases.ID)), "#,##0")
                            txtDsTipoFases.Text = Trim(IIf(IsDBNull(objetoTipoFases.DESCRICAO), "", objetoTipoFases.DESCRICAO))
                        Next
                    Else
                        ' mensagem de erro
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtDsTipoFases.Text = String.Empty
                        txtIdTipoFases.Focus()
                    End If


                ElseIf astrTabela.ToUpper = "TIPO_GRANDEZA_MEDIDA" Then
                    TipoGrandezaMedida.ID = alngId_A
                    listaDadosTabelaBasica = TipoGrandezaMedidaModel.Select(TipoGrandezaMedida)
                    ' This branch alone goes on to toggle the constant fields, because the
                    ' measured-quantity type decides them.
                    If listaDadosTabelaBasica.Count > 0 Then
                        For Each objetoTipoGrandezaMedida As ENTIDADE.entidadeTipoGrandezaMedida In listaDadosTabelaBasica
                            txtIdTipoGrandezaMedida.Text = Format(Convert.ToInt64(IIf(IsDBNull(objetoTipoGrandezaMedida.ID), 0, objetoTipoGrandezaMedida.ID)), "#,##0")
                            txtDsTipoGrandezaMedida.Text = Trim(IIf(IsDBNull(objetoTipoGrandezaMedida.DESCRICAO), "", objetoTipoGrandezaMedida.DESCRICAO))
                        Next

                        ' The id box was just filled with "#,##0" formatting. A non-numeric text
                        ' falls back to 0 before it reaches LigDesConstantes.
                        LigDesConstantes(IIf(IsNumeric(txtIdTipoGrandezaMedida.Text), txtIdTipoGrandezaMedida.Text, 0))

                    Else
                        ' mensagem de erro
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtDsTipoGrandezaMedida.Text = String.Empty
                        txtIdTipoGrandezaMedida.Focus()
                    End If


                ElseIf astrTabela.ToUpper = "TRANSFORMADOR" Then
                    transformador.ID = alngId_A
                    listaDadosTabelaBasica = transformadorModel.Select(transformador)
                    If listaDadosTabelaBasica.Count > 0 Then
                        For Each objetoTransformador As ENTIDADE.entidadeTransformador In listaDadosTabelaBasica

                            txtIdTransformador.Text = Format(Convert.ToInt64(IIf(IsDBNull(objetoTransformador.ID), 0, objetoTransformador.ID)), "#,##0")
                            txtDsTransformador.Text = Trim(IIf(IsDBNull(objetoTransformador.DESCRICAO), "", objetoTransformador.DESCRICAO))
                        Next
                    Else
                        ' mensagem de erro
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtDsTransformador.Text = String.Empty
                        txtIdTransformador.Focus()
                    End If


                ElseIf astrTabela.ToUpper = "TIPO_PADRAO_MEDICAO" Then
                    tipo_padrao_medicao.ID = alngId_A
                    listaDadosTabelaBasica = tipo_padrao_medicaoModel.Select(tipo_padrao_medicao)
                    If listaDadosTabelaBasica.Count > 0 Then
                        For Each objetoTipoPadraoMedicao As ENTIDADE.entidadeTipoPadraoMedicao In listaDadosTabelaBasica

                            txtIdTipoPadraoMedicao.Text = Format(Convert.ToInt64(IIf(IsDBNull(objetoTipoPadraoMedicao.ID), 0, objetoTipoPadraoMedicao.ID)), "#,##0")
                            txtDsTipoPadraoMedicao.Text = Trim(IIf(IsDBNull(objetoTipoPadraoMedicao.DESCRICAO), "", objetoTipoPadraoMedicao.DESCRICAO))
                        Next
                    Else
                        ' mensagem de erro
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtDsTipoPadraoMedicao.Text = String.Empty
                        txtIdTipoPadraoMedicao.Focus()
                    End If


                ElseIf astrTabela.ToUpper = "DISJUNTOR" Then
                    ' Like the other lookup branches, this one writes only the id/description pair
                    ' and leaves the rest of the form untouched.
                    disjuntor.ID = alngId_A
                    listaDadosTabelaBasica = disjuntorModel.Select(disjuntor)
                    If listaDadosTabelaBasica.Count > 0 Then
                        For Each objetoDisjuntor As ENTIDADE.entidadeDisjuntor In listaDadosTabelaBasica

                            txtIdDisjuntor.Text = Format(Convert.ToInt64(IIf(IsDBNull(objetoDisjuntor.ID), 0, objetoDisjuntor.ID)), "#,##0")
                            txtDsDisjuntor.Text = Trim(IIf(IsDBNull(objetoDisjuntor.DESCRICAO), "", objetoDisjuntor.DESCRICAO))
                        Next
                    Else
                        ' mensagem de erro
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtDsDisjuntor.Text = String.Empty
                        txtIdDisjuntor.Focus()
                    End If


                ElseIf astrTabela.ToUpper = "SITUACAO" Then
                    ' The status lookup fills only its id/description pair. The meter branch below
                    ' writes its own status line to lblSituacao.
                    situacao.ID = alngId_A
                    listaDadosTabelaBasica = situacaoModel.Select(situacao)
                    If listaDadosTabelaBasica.Count > 0 Then
                        For Each objetoSituacao As ENTIDADE.entidadeSituacao In listaDadosTabelaBasica

                            txtIdSituacao.Text = Format(Convert.ToInt64(IIf(IsDBNull(objetoSituacao.ID), 0, objetoSituacao.ID)), "#,##0")
                            txtDsSituacao.Text = Trim(IIf(IsDBNull(objetoSituacao.DESCRICAO), "", objetoSituacao.DESCRICAO))
                        Next
                    Else
                        ' mensagem de erro
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtDsSituacao.Text = String.Empty
                        txtIdSituacao.Focus()
                    End If

                ElseIf astrTabela.ToUpper = "MEDIDORES" Then

                    ' Loading a whole meter: the id filter selects the stored meter, and every
                    ' form field is rewritten from it.
                    oMedidores.ID = alngId_A
                    listaDadosTabelaBasica = oMedidoresModel.Select(oMedidores)
                    If listaDadosTabelaBasica.Count > 0 Then
                        For Each objeto As entidadeMedidores In listaDadosTabelaBasica
                            ' vNew is cleared and lClear runs before any field is written, so
                            ' nothing from a previously shown meter is left behind.
                            vNew = False
                            lClear()

                            ' The id is shown as plain digits, without group separators. A null id shows as 0.
                            txtId.Text = CStr(CInt(IIf(IsDBNull(objeto.ID), 0, objeto.ID)))

                            txtNumero.Text = Trim(IIf(IsDBNull(objeto.NUMERO), "", objeto.NUMERO))


                            ' A null manufacture date falls back to the string "1900-01-01", which
                            ' is converted to a Date when assigned to the picker's Value.
                            dtpFabricacao.Value = IIf(IsDBNull(objeto.FABRICACAO), "1900-01-01", objeto.FABRICACAO)

                            ' A null connection phase falls back to "ABCN", which checks all four
                            ' phase boxes.
                            vFaseTeste = Trim(IIf(IsDBNull(objeto.FASE_LIGACAO), "ABCN", objeto.FASE_LIGACAO))
                            ' InStr returns the 1-based position, or 0 when the letter is absent.
                            ' For "AN", A and N are checked and B and C are cleared.
                            chkFaseA.CheckState = IIf(InStr(1, vFaseTeste, "A") > 0, 1, 0)
                            chkFaseB.CheckState = IIf(InStr(1, vFaseTeste, "B") > 0, 1, 0)
                            chkFaseC.CheckState = IIf(InStr(1, vFaseTeste, "C") > 0, 1, 0)
                            chkFaseN.CheckState = IIf(InStr(1, vFaseTeste, "N") > 0, 1, 0)


                            ' A null digit count becomes 0. The combo is then searched for an item
                            ' whose text equals that number.
                            vDigito = IIf(IsDBNull(objeto.NUMERO_DIGITOS), 0, objeto.NUMERO_DIGITOS)
                            With cmbDigitos
                                For vContadorLocal = 0 To .Items.Count - 1
                                    ' Each item's text is converted with CShort, so an item that
                                    ' is not a number throws and ends the load through the Catch.
                                    If CShort(VB6.GetItemString(cmbDigitos, vContadorLocal)) = vDigito Then
                                        .SelectedIndex = vContadorLocal
                                        ' Setting the counter to the last index makes the
                                        ' following Next end the loop after the first match. For
                                        ' items "4","5","6" and a count of 5, index 1 is selected.
                                        ' With no match, the selection stays as lClear left it.
                                        vContadorLocal = .Items.Count - 1
                                    End If
                                Next
                            End With

                            txtModelo.Text = Trim(IIf(IsDBNull(objeto.MODELO), "", objeto.MODELO))

                            ' The Integer is converted to text without group separators, unlike
                            ' the "#,##0" form the lookup branches write into the same box. Null
                            ' foreign keys show as 0.
                            txtIdTipoMedidor.Text = CInt(IIf(IsDBNull(objeto.IDTIPO_MEDIDOR), 0, objeto.IDTIPO_MEDIDOR))

                            txtIdFabricantes.Text = CInt(IIf(IsDBNull(objeto.IDFABRICANTES), 0, objeto.IDFABRICANTES))

                            txtIdBobinaCorrente.Text = CInt(IIf(IsDBNull(objeto.IDBOBINA_CORRENTE), 0, objeto.IDBOBINA_CORRENTE))

                            txtIdBobinaTensao.Text = CInt(IIf(IsDBNull(objeto.IDBOBINA_TENSAO), 0, objeto.IDBOBINA_TENSAO))

                            txtIdTipoFases.Text = CInt(IIf(IsDBNull(objeto.IDTIPO_FASES), 0, objeto.IDTIPO_FASES))

                            txtIdTipoGrandezaMedida.Text = CInt(IIf(IsDBNull(objeto.IDTIPO_GRANDEZA_MEDIDA), 0, objeto.IDTIPO_GRANDEZA_MEDIDA))

                            txtIdTransformador.Text = CInt(IIf(IsDBNull(objeto.IDTRANSFORMADOR), 0, objeto.IDTRANSFORMADOR))

                            txtIdTipoPadraoMedicao.Text = CInt(IIf(IsDBNull(objeto.IDTIPO_PADRAO_MEDICAO), 0, objeto.IDTIPO_PADRAO_MEDICAO))

                            txtIdDisjuntor.Text = CInt(IIf(IsDBNull(objeto.IDDISJUNTOR), 0, objeto.IDDISJUNTOR))

                            txtIdSituacao.Text = CInt(IIf(IsDBNull(objeto.IDSITUACAO), 0, objeto.IDSITUACAO))

                            ' The constants are converted to Double and then to text in the
                            ' current culture, so the decimal separator follows the machine's
                            ' regional settings. Null constants show as 0.
                            txtConstKWh.Text = CDbl(IIf(IsDBNull(objeto.CONST_KWH), 0, objeto.CONST_KWH))

                            txtConstKW.Text = CDbl(IIf(IsDBNull(objeto.CONST_KW), 0, objeto.CONST_KW))

                            txtConstKVArh.Text = CDbl(IIf(IsDBNull(objeto.CONST_KVARH), 0, objeto.CONST_KVARH))

                            txtConstKWhP.Text = CDbl(IIf(IsDBNull(objeto.CONST_KWH_P), 0, objeto.CONST_KWH_P))

                            txtConstKWP.Text = CDbl(IIf(IsDBNull(objeto.CONST_KW_P), 0, objeto.CONST_KW_P))

                            txtConstKVArhP.Text = CDbl(IIf(IsDBNull(objeto.CONST_KVARH_P), 0, objeto.CONST_KVARH_P))

                            txtConstKWhFP.Text = CDbl(IIf(IsDBNull(objeto.CONST_KWH_FP), 0, objeto.CONST_KWH_FP))

                            txtConstKWFP.Text = CDbl(IIf(IsDBNull(objeto.CONST_KW_FP), 0, objeto.CONST_KW_FP))

                            txtConstKVArhFP.Text = CDbl(IIf(IsDBNull(objeto.CONST_KVARH_FP), 0, objeto.CONST_KVARH_FP))

                            ' A null status shows as "Ativo". The last-access user name comes from
                            ' BuscaNomeUsuario, which receives 0 when the user id is null.
                            lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(objeto.SITUACAO), "Ativo", objeto.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(IIf(IsDBNull(objeto.IDUSUARIOS), 0, objeto.IDUSUARIOS))

                            ' Each lookup field's Leave handler is called directly, as if the user
                            ' had tabbed out of it. This happens after all the ids above are
                            ' written, so each description box is refreshed from its stored id.
                            txtIdTipoMedidor_Leave(txtIdTipoMedidor, New System.EventArgs)
                            txtIdFabricantes_Leave(txtIdFabricantes, New System.EventArgs)
                            txtIdBobinaCorrente_Leave(txtIdBobinaCorrente, New System.EventArgs)
                            txtIdBobinaTensao_Leave(txtIdBobinaTensao, New System.EventArgs)
                            txtIdTipoFases_Leave(txtIdTipoFases, New System.EventArgs)
                            txtIdTipoGrandezaMedida_Leave(txtIdTipoGrandezaMedida, New System.EventArgs)
                            txtIdTransformador_Leave(txtIdTransformador, New System.EventArgs)
                            txtIdTipoPadraoMedicao_Leave(txtIdTipoPadraoMedicao, New System.EventArgs)
                            txtIdDisjuntor_Leave(txtIdDisjuntor, New System.EventArgs)
                            txtIdSituacao_Leave(txtIdSituacao, New System.EventArgs)

                            ' Runs after txtId and the other fields hold the loaded meter's
                            ' values.
                            BuscaDadosUnidadeConsumidora()

                            ' Repeated here so the constant fields follow the measured-quantity
                            ' type of the loaded meter, using the id text written above.
                            LigDesConstantes(IIf(IsNumeric(txtIdTipoGrandezaMedida.Text), txtIdTipoGrandezaMedida.Text, 0))

                            ' With a meter loaded, all seven button flags are passed as True.
                            LigDesBotoes(True, True, True, True, True, True, True)
                        Next

                    Else
                        ' Not-found on the meter table resets the id box to "0" and moves focus
                        ' there. The buttons are set to a pattern with only the first, fourth and
                        ' seventh flags True.
                        Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        LigDesBotoes(True, False, False, True, False, False, True)
                        txtId.Text = "0"
                        txtId.Focus()

                    End If

                End If

            End If
        Catch ex As Exception
            ' The exception text is appended to the message. Fields already filled by the failing
            ' branch stay as they are.
            Call MessageBox.Show("Não foi possível carregar o registro: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
