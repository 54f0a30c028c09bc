' Both functions turn the form's current field values into a new medidores entity and pass it to a
' new repository instance, one to insert and one to update. Blank numeric text boxes default to
' "0", and blank text fields default to a space that the outer Trim reduces to "". The phase check
' boxes are joined into a letter code. Any exception, whether from a conversion or from the
' repository call, is caught, and the caller only receives False. The two functions must be kept
' in step because they read the same controls.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every field converts and the repository Insert call finishes without
    ''' throwing. No exception detail reaches the caller.
    ''' </summary>
    Private Function lInsert() As Boolean

        Dim objEntidadeMedidores As New entidadeMedidores
        Dim objRepositorioMedidores As New repositorioMedidores

        Try
            With objEntidadeMedidores
                ' For a blank box, IIf gives " " and the outer Trim turns it into "", so NUMERO is
                ' never Nothing. Text such as "  123 " is stored as "123".
                .NUMERO = Trim(IIf(String.IsNullOrEmpty(txtNumero.Text), " ", Trim(txtNumero.Text)))
                ' Only a truly empty box gets the "0" default. A box holding only spaces is
                ' trimmed to "", and Convert.ToInt32("") throws, so the function returns False.
                ' Non-numeric text such as "abc" also fails this way. The same applies to each
                ' Convert.ToInt32 line below.
                .IDTIPO_MEDIDOR = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTipoMedidor.Text), "0", txtIdTipoMedidor.Text)))
                .IDTRANSFORMADOR = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTransformador.Text), "0", txtIdTransformador.Text)))
                .IDFABRICANTES = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdFabricantes.Text), "0", txtIdFabricantes.Text)))
                .IDBOBINA_CORRENTE = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdBobinaCorrente.Text), "0", txtIdBobinaCorrente.Text)))
                .IDBOBINA_TENSAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdBobinaTensao.Text), "0", txtIdBobinaTensao.Text)))
                .IDTIPO_GRANDEZA_MEDIDA = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTipoGrandezaMedida.Text), "0", txtIdTipoGrandezaMedida.Text)))
                .IDTIPO_FASES = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTipoFases.Text), "0", txtIdTipoFases.Text)))
                .IDDISJUNTOR = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdDisjuntor.Text), "0", txtIdDisjuntor.Text)))
                ' The tested value is the literal "7", which is never empty, so a new record
                ' always gets IDSITUACAO 7. The form's own situation box is ignored here.
                .IDSITUACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty("7"), "0", "7")))
                .IDTIPO_PADRAO_MEDICAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTipoPadraoMedicao.Text), "0", txtIdTipoPadraoMedicao.Text)))
                ' Each checked box adds its letter in fixed A, B, C, N order. For example, A and C
                ' checked gives "AC", and no boxes checked gives "".
                .FASE_LIGACAO = Trim(IIf(chkFaseA.CheckState = CheckState.Checked, "A", "") & IIf(chkFaseB.CheckState = CheckState.Checked, "B", "") & IIf(chkFaseC.CheckState = CheckState.Checked, "C", "") & IIf(chkFaseN.CheckState = CheckState.Checked, "N", ""))
                .MODELO = Trim(IIf(String.IsNullOrEmpty(txtModelo.Text), " ", Trim(txtModelo.Text)))
                ' ToShortDateString of a DateTime is never empty, so the DateTime.Now branch is
                ' never taken. The picker value is converted to a string and parsed back with
                ' Convert.ToDateTime.
                .FABRICACAO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(dtpFabricacao.Value.ToShortDateString), DateTime.Now, Trim(dtpFabricacao.Value))))
                .NUMERO_DIGITOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(cmbDigitos.Text), "0", cmbDigitos.Text)))
                ' Decimal text is parsed with the current culture's separators. A value typed with
                ' the other separator may throw or be read differently. This applies to all nine
                ' constant fields.
                .CONST_KWH = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKWh.Text), "0", txtConstKWh.Text)))
                .CONST_KW = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKW.Text), "0", txtConstKW.Text)))
                .CONST_KVARH = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKVArh.Text), "0", txtConstKVArh.Text)))
                .CONST_KWH_P = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKWhP.Text), "0", txtConstKWhP.Text)))
                .CONST_KW_P = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKWP.Text), "0", txtConstKWP.Text)))
                .CONST_KVARH_P = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKVArhP.Text), "0", txtConstKVArhP.Text)))
                .CONST_KWH_FP = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKWhFP.Text), "0", txtConstKWhFP.Text)))
                .CONST_KW_FP = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKWFP.Text), "0", txtConstKWFP.Text)))
                .CONST_KVARH_FP = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKVArhFP.Text), "0", txtConstKVArhFP.Text)))
                ' The status text is fixed, not taken from any control.
                .SITUACAO = "Ativo"
                ' An empty user ID becomes 0 rather than failing the conversion.
                .IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))

                ' This call is inside the Try, so a failure in the repository gives the same False
                ' result as bad user input.
                objRepositorioMedidores.Insert(objEntidadeMedidores)

            End With

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' This mirrors lInsert. It differs only in that the situation ID comes from txtIdSituacao and
    ''' the record key comes from txtId. A change to one field mapping normally has to be repeated
    ''' in both functions.
    ''' </summary>
    Private Function lUpdate() As Boolean

        Dim objEntidadeMedidores As New entidadeMedidores
        Dim objRepositorioMedidores As New repositorioMedidores

        Try
            With objEntidadeMedidores

                .NUMERO = Trim(IIf(String.IsNullOrEmpty(txtNumero.Text), " ", Trim(txtNumero.Text)))
                .IDTIPO_MEDIDOR = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTipoMedidor.Text), "0", txtIdTipoMedidor.Text)))
                .IDTRANSFORMADOR = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTransformador.Text), "0", txtIdTransformador.Text)))
                .IDFABRICANTES = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdFabricantes.Text), "0", txtIdFabricantes.Text)))
                .IDBOBINA_CORRENTE = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdBobinaCorrente.Text), "0", txtIdBobinaCorrente.Text)))
                .IDBOBINA_TENSAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdBobinaTensao.Text), "0", txtIdBobinaTensao.Text)))
                .IDTIPO_GRANDEZA_MEDIDA = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTipoGrandezaMedida.Text), "0", txtIdTipoGrandezaMedida.Text)))
                .IDTIPO_FASES = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTipoFases.Text), "0", txtIdTipoFases.Text)))
                .IDDISJUNTOR = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdDisjuntor.Text), "0", txtIdDisjuntor.Text)))
                ' Unlike lInsert, this reads the situation from the form. A blank box stores 0.
                .IDSITUACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdSituacao.Text), "0", txtIdSituacao.Text)))
                .IDTIPO_PADRAO_MEDICAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTipoPadraoMedicao.Text), "0", txtIdTipoPadraoMedicao.Text)))
                .FASE_LIGACAO = Trim(IIf(chkFaseA.CheckState = CheckState.Checked, "A", "") & IIf(chkFaseB.CheckState = CheckState.Checked, "B", "") & IIf(chkFaseC.CheckState = CheckState.Checked, "C", "") & IIf(chkFaseN.CheckState = CheckState.Checked, "N", ""))
                .MODELO = Trim(IIf(String.IsNullOrEmpty(txtModelo.Text), " ", Trim(txtModelo.Text)))
                .FABRICACAO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(dtpFabricacao.Value.ToShortDateString), DateTime.Now, Trim(dtpFabricacao.Value))))
                .NUMERO_DIGITOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(cmbDigitos.Text), "0", cmbDigitos.Text)))
                .CONST_KWH = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKWh.Text), "0", txtConstKWh.Text)))
                .CONST_KW = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKW.Text), "0", txtConstKW.Text)))
                .CONST_KVARH = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKVArh.Text), "0", txtConstKVArh.Text)))
                .CONST_KWH_P = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKWhP.Text), "0", txtConstKWhP.Text)))
                .CONST_KW_P = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKWP.Text), "0", txtConstKWP.Text)))
                .CONST_KVARH_P = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKVArhP.Text), "0", txtConstKVArhP.Text)))
                .CONST_KWH_FP = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKWhFP.Text), "0", txtConstKWhFP.Text)))
                .CONST_KW_FP = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKWFP.Text), "0", txtConstKWFP.Text)))
                .CONST_KVARH_FP = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtConstKVArhFP.Text), "0", txtConstKVArhFP.Text)))
                ' The status is fixed here as well, so an update always writes "Ativo" whatever
                ' txtIdSituacao holds.
                .SITUACAO = "Ativo"
                .IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
                ' ID is the key that Update receives. A blank txtId gives 0, and a non-numeric
                ' value throws and returns False.
                .ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))

                ' Update runs inside the same Try as the field conversions, so no call is made if
                ' any earlier conversion failed.
                objRepositorioMedidores.Update(objEntidadeMedidores)

            End With

            ' True only means no exception was raised. The code does not check how many rows, if
            ' any, were changed.
            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

End Class
