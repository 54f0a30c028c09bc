' Turns the meter form's fields into a billing-unit entity for group A or group B and sends it to
' its repository for update. Two thin wrappers pass a meter entity to its repository for update or
' delete. Each of the three methods catches every exception and returns False. The caller
' therefore gets only a success flag and never the error.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Partial Friend Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vTable picks which set of fields is filled. Any value other than "A" or "B" still reaches
    ''' Update_3 with a fresh, unfilled entity. The result is True only when Update_3 returns
    ''' without throwing.
    ''' </summary>
    Private Function lUpdate(ByVal vTable As String) As Boolean
        Dim objUc As New entidadeUCFaturamento
        Dim objBoRepositorios As New repositorioUCFaturamento
        Try
            If vTable = "A" Then
                ' Non-numeric transformer text falls back to 0. The number is then zero-padded to
                ' at least four digits, so "7" gives "0007" and a blank gives "0000".
                objUc.INSTAL = VB6.Format(CInt(IIf(IsNumeric(txtIdTransformador.Text), txtIdTransformador.Text, 0)), "0000")
                ' The single-space fallback is removed again by Trim, so an empty box ends up
                ' stored as an empty string.
                objUc.MARCA = Trim(IIf(String.IsNullOrEmpty(txtDsFabricantes.Text), " ", txtDsFabricantes.Text))
                objUc.MODELO = Trim(IIf(String.IsNullOrEmpty(txtModelo.Text), " ", txtModelo.Text))
                objUc.DISJUNTOR = Trim(IIf(String.IsNullOrEmpty(txtDsDisjuntor.Text), " ", txtDsDisjuntor.Text))
                ' The letters of the checked phases are joined in the fixed order A, B, C, N. For
                ' example, A, C and N checked gives "ACN", and nothing checked gives "".
                objUc.FASELIG = Trim(IIf(chkFaseA.CheckState = CheckState.Checked, "A", "") &
                    IIf(chkFaseB.CheckState = CheckState.Checked, "B", "") &
                    IIf(chkFaseC.CheckState = CheckState.Checked, "C", "") &
                    IIf(chkFaseN.CheckState = CheckState.Checked, "N", ""))

                ' Only an empty box becomes 0. Non-numeric text makes Convert throw, which lands
                ' in the Catch, so nothing is saved and False is returned.
                objUc.IDTIPO_MEDIDOR = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTipoMedidor.Text), "0", txtIdTipoMedidor.Text)))
                objUc.ELETR = Trim(IIf(String.IsNullOrEmpty(txtNumero.Text), " ", txtNumero.Text))
                objUc.MEDKW = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtNumero.Text), "0", txtNumero.Text)))
                objUc.MEDKVARK = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtNumero.Text), "0", txtNumero.Text)))

                objUc.CONST_CONSUMO = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtConstKWh.Text), "0", txtConstKWh.Text)))
                objUc.CONST_DEMANDA = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtConstKW.Text), "0", txtConstKW.Text)))
                objUc.CONST_KVARH = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtConstKVArh.Text), "0", txtConstKVArh.Text)))
                ' Const KWh Inclusos P
                objUc.CONST_CONS_P = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtConstKWhP.Text), "0", txtConstKWhP.Text)))
                ' Const KWh Inclusos FP
                objUc.CONST_CONS_FP = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtConstKWhFP.Text), "0", txtConstKWhFP.Text)))
                ' Const kW Maximo P: when given it takes the place of the kW constant (as in frmImportaMelreLia)
                If Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtConstKWP.Text), "0", txtConstKWP.Text))) > 0 Then objUc.CONST_DEMANDA = Convert.ToDouble(Trim(txtConstKWP.Text))
                ' Const kW Maximo FP
                objUc.CONST_DEMANDA_FP = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtConstKWFP.Text), "0", txtConstKWFP.Text)))
                ' Const KVArh Inclusos P
                objUc.CONST_KVARH_P = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtConstKVArhP.Text), "0", txtConstKVArhP.Text)))
                ' Const KVArh Inclusos FP
                objUc.CONST_KVARH_FP = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtConstKVArhFP.Text), "0", txtConstKVArhFP.Text)))
                ' IDMEDIDOR comes from the hidden id box, and a blank id becomes 0.
                objUc.IDMEDIDOR = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
                ' GRUPO records which branch built the entity.
                objUc.GRUPO = "A"
            ElseIf vTable = "B" Then
                ' The group B branch fills the same identification fields as group A. Its
                ' measurement values go into NUM, MEDKVARH and a single CONST instead of the
                ' separate constants used for group A.
                objUc.INSTAL = VB6.Format(CInt(IIf(IsNumeric(txtIdTransformador.Text), txtIdTransformador.Text, 0)), "0000")
                objUc.MARCA = Trim(IIf(String.IsNullOrEmpty(txtDsFabricantes.Text), " ", txtDsFabricantes.Text))
                objUc.MODELO = Trim(IIf(String.IsNullOrEmpty(txtModelo.Text), " ", txtModelo.Text))
                objUc.DISJUNTOR = Trim(IIf(String.IsNullOrEmpty(txtDsDisjuntor.Text), " ", txtDsDisjuntor.Text))
                objUc.FASELIG = Trim(IIf(chkFaseA.CheckState = CheckState.Checked, "A", "") &
                    IIf(chkFaseB.CheckState = CheckState.Checked, "B", "") &
                    IIf(chkFaseC.CheckState = CheckState.Checked, "C", "") &
                    IIf(chkFaseN.CheckState = CheckState.Checked, "N", ""))
                objUc.IDTIPO_MEDIDOR = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdTipoMedidor.Text), "0", txtIdTipoMedidor.Text)))
                objUc.NUM = Trim(IIf(String.IsNullOrEmpty(txtNumero.Text), " ", txtNumero.Text))
                objUc.MEDKVARH = Trim(IIf(String.IsNullOrEmpty(txtNumero.Text), "0", txtNumero.Text))
                ' The kWh constant box is the only constant group B keeps.
                objUc.CONST = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtConstKWh.Text), "0", txtConstKWh.Text)))
                objUc.IDMEDIDOR = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
                objUc.GRUPO = "B"
            End If
            ' Update_3 runs after either branch has filled the entity. An exception there is also
            ' caught below.
            objBoRepositorios.Update_3(objUc)
            lUpdate = True
        Catch ex As Exception
            lUpdate = False
        End Try
    End Function

    ''' <summary>
    ''' Hands the caller's meter entity unchanged to Update_1. It returns True if that call
    ''' completes and False on any exception.
    ''' </summary>
    Private Function lUpdate_1(ByRef objMedidores As entidadeMedidores) As Boolean
        Dim objBoRepositorios As New repositorioMedidores
        Try
            objBoRepositorios.Update_1(objMedidores)
            lUpdate_1 = True
        Catch ex As Exception
            lUpdate_1 = False
        End Try
    End Function

    ''' <summary>
    ''' Hands the meter entity to the repository's Delete. Any exception becomes False, so the
    ''' caller cannot tell a missing record from a failed connection.
    ''' </summary>
    Private Function lDelete(ByRef objMedidores As entidadeMedidores) As Boolean
        Dim objBoRepositorios As New repositorioMedidores
        Try
            objBoRepositorios.Delete(objMedidores)
            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try
    End Function

End Class
