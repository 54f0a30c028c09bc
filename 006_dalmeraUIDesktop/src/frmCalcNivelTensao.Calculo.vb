' Fills the voltage-level form from one billing unit's record and prices measured consumption
' against tariff tables. SetaCodigo looks up the unit by zone, book and account, fills the text
' boxes and form fields, and calls BuscaTensao with the unit's voltage to set KEI and the voltage
' type. It then rebuilds and refreshes the lists. CalcValorMedido is independent of the form
' state: it picks tariff codes from group, TA and class, and sums the charges. The two lInsert
' overloads save a record and report success as a Boolean instead of throwing.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports System

Partial Friend Class frmCalcNivelTensao
  Inherits System.Windows.Forms.Form

  Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)

    Dim objUCFaturamento As New entidadeUCFaturamento
    Dim objRepositorio As New dalmera.BLL.Repositorio.repositorioUCFaturamento

    Dim objRow As entidadeUCFaturamento

    Dim lshtTensao As Short
    Dim Retorno As Object

    Try

      ' Input is switched off for the whole lookup; the Finally block switches it back on even
      ' when a step throws.
      LigDes(False)

      txtNome.Text = String.Empty

      objUCFaturamento.ZONA = astrZona
      objUCFaturamento.LIVRO = astrLivro
      objUCFaturamento.CONTA = astrConta

      Retorno = objRepositorio.Select_4(objUCFaturamento)
      If Retorno.Count > 0 Then

        ' If several rows come back, each overwrites the fields, so the last row wins.
        For Each objRow In Retorno
          With objRow
            txtNome.Text = VB.IIf(IsDBNull(.NOME) = True, "", .NOME)
            ilngUnidId = VB.IIf(IsDBNull(.UNID_ID) = True, 0, .UNID_ID)
            ilngConsId = VB.IIf(IsDBNull(.CONS_ID) = True, 0, .CONS_ID)
            txtZona.Text = astrZona
            txtLivro.Text = astrLivro
            txtConta.Text = astrConta
            ' Takes two characters from position 3, so the default "01B100" shows "B1".
            txtTa.Text = Mid(VB.IIf(IsDBNull(.TA) = True, "01B100", .TA), 3, 2)
            txtGrupo.Text = astrGrupo
            txtTensao.Text = VB.IIf(IsDBNull(.TENSAO) = True, "220", .TENSAO)
            ' A non-numeric voltage falls back to 220; a numeric value outside the Short range
            ' throws and ends in the message box below.
            lshtTensao = VB.IIf(IsNumeric(txtTensao.Text) = True, txtTensao.Text, 220)
            Select Case VB.IIf(IsDBNull(.SITUACAO) = True, "I", .SITUACAO)
              Case "L"
                txtSituacao.Text = "LIGADO"
              Case "D"
                txtSituacao.Text = "DESLIGADO"
              Case "C"
                txtSituacao.Text = "SUSPENDIDO"
              Case "I"
                txtSituacao.Text = "DESATIVADO"
              Case Else
                txtSituacao.Text = "NÃO LIGADO"
            End Select
            ' A value other than U or R leaves the previous text in the box; the same holds for
            ' the phase box below.
            Select Case VB.IIf(IsDBNull(.REGIAO) = True, "U", .REGIAO)
              Case "U"
                txtRegiao.Text = "URBANA"
              Case "R"
                txtRegiao.Text = "RURAL"
            End Select
            Select Case VB.IIf(IsDBNull(.FASE) = True, "M", .FASE)
              Case "M"
                txtFase.Text = "MONOFÁSICO"
              Case "B"
                txtFase.Text = "BIFÁSICO"
              Case "T"
                txtFase.Text = "TRIFÁSICO"
            End Select
          End With
        Next

        ' Runs only when the unit was found, so with no rows KEI and the voltage type keep their
        ' earlier values.
        Call BuscaTensao(lshtTensao)

      End If

      ' The list steps run whether or not the unit was found, and in this order.
      lMontarList()
      lClear()
      lAtualizaListNivelTensao(astrGrupo, alngUnidId)

    Catch ex As Exception
      VB.MsgBox(ex.Message, VB.MsgBoxStyle.Critical)
    Finally
      LigDes(True)
    End Try

  End Sub

  ''' <summary>
  ''' Sets KEI and the voltage type from the voltage table row whose VALOR matches, or to 15 and
  ''' "BT" when none matches.
  ''' </summary>
  Private Sub BuscaTensao(ByVal aintTensao As Short)

    Dim objTensao As New entidadeTensao
    Dim objRepositorio As New dalmera.BLL.Repositorio.repositorioTensao

    Dim objRow As entidadeTensao
    Dim Retorno As Object

    Try

      objTensao.VALOR = aintTensao

      Retorno = objRepositorio.Select_2(objTensao)
      If Retorno.Count > 0 Then

        For Each objRow In Retorno
          With objRow
            txtKei.Text = VB.IIf(IsDBNull(.KEI) = True, 15, .KEI)
            ' The suffix turns a SIGLA of "M" into "MT", and a missing SIGLA into "BT".
            txtTipoTensao.Text = VB.IIf(IsDBNull(.SIGLA) = True, "B", .SIGLA) & "T"
          End With
        Next

      Else
        txtKei.Text = 15
        txtTipoTensao.Text = "BT"
      End If

    Catch ex As Exception
      ' The boxes are cleared before the error is re-thrown to SetaCodigo, which shows it.
      txtKei.Text = String.Empty
      txtTipoTensao.Text = String.Empty
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Returns 0 when the class is empty; otherwise group "B" uses tiered tariffs chosen by class,
  ''' and any other group uses rates built from the first four characters of the TA.
  ''' </summary>
  Public Function CalcValorMedido(ByVal astrGrupo As String, ByVal astrTa As String, ByVal astrClasse As String, ByVal adblConsumoP As Double, ByVal adblConsumoFP As Double, ByVal adteLeituraAtual As Date, ByVal adteLeituraAnterior As Date) As Double

    Dim dr As dalmera.ENTIDADE.entidadeTarifa

    Dim lstrTa As String
    Dim dblConsumoP As Double
    Dim dblConsumoFP As Double
    Dim dblValor As Double
    Dim dblValorTot As Double
    Dim dblTarifa As Double
    Dim lstrLimKWH1 As Double
    Dim dblKwh As Double
    Dim dblDif As Double
    Dim dblValor_1 As Double
    Dim lvntTarefas As String

    Dim objtarifa As New entidadeTarifa
    Dim objtarifaRepositorio As New dalmera.BLL.Repositorio.repositorioTarifa

    Dim Retorno As Object

    Try

      dblValorTot = 0

      If Len(astrClasse) > 0 Then
        dblKwh = 0
        dblDif = 0
        lstrLimKWH1 = 0
        dblConsumoP = adblConsumoFP
        dblValor = 0
        Select Case astrGrupo
          Case "B"
            ' A class whose first character is not a digit throws here; the exception is passed
            ' to the caller.
            Select Case CShort(VB.Left(astrClasse, 1))
              ' Only the first digit of the class is read here. For class "642", the branch for 6
              ' checks for "64" and a last character of "2", which gives "01B40212". A plain "9"
              ' ends in "9", so it gets "01B10112".
              Case Is < 4
                lvntTarefas = "01B31012"
              Case 4
                lvntTarefas = "01B33012"
              Case 5
                lvntTarefas = "01B20112"
              Case 6
                If VB.Left(astrClasse, 2) = "64" Then
                  If VB.Right(astrClasse, 1) = 2 Then
                    lvntTarefas = "01B40212"
                  Else
                    lvntTarefas = "01B40112"
                  End If
                Else
                  lvntTarefas = "01B35012"
                End If
              Case 7
                lvntTarefas = "01B32012"
              Case 8
                lvntTarefas = "01B34012"
              Case 9
                If VB.Right(astrClasse, 1) = "2" Or VB.Right(astrClasse, 1) = "3" Or VB.Right(astrClasse, 1) = "4" Or VB.Right(astrClasse, 1) = "5" Or VB.Right(astrClasse, 1) = "6" Then
                  lvntTarefas = "01B10212"
                Else
                  lvntTarefas = "01B10112"
                End If
              Case Else
                lvntTarefas = "01B10112"
            End Select

            objtarifa.NUM = lvntTarefas
            objtarifa.REFERENCIA = VB6.Format(adteLeituraAtual, "yyyy-MM-dd")

            Retorno = objtarifaRepositorio.Select_5(objtarifa)

            If Retorno.Count > 0 Then

              ' Each tariff row is one tier, and the remaining consumption is spent across the
              ' rows in order. With 150 kWh and row limits of 100 and 200, the first row charges
              ' 100 and leaves 50. The second row charges those 50 and leaves 0, so later rows add
              ' nothing.
              For Each dr In Retorno

                If dblConsumoP > 0 Then

                  lstrTa = Trim(VB.IIf(IsDBNull(dr.NUM) = True, "0000000000", dr.NUM))
                  lstrLimKWH1 = VB.IIf(IsDBNull(dr.LIMITKWH) = True, 0, dr.LIMITKWH)

                  ' The value from TarifaProporcional is divided by 1000 before it is multiplied
                  ' by kWh.
                  dblTarifa = TarifaProporcional(adteLeituraAnterior, adteLeituraAtual, lstrTa, 3, "", 0) / 1000

                  dblDif = lstrLimKWH1 - dblKwh

                  If dblConsumoP <= dblDif Then
                    dblConsumoFP = dblConsumoP
                    ' Each tier's charge passes through Truncate with 2 decimals before it is
                    ' added. The total is then passed once through Arredondar.
                    dblValor_1 = Truncate(dblConsumoP * dblTarifa, 2)
                    dblConsumoP = 0
                  Else
                    dblConsumoFP = dblDif
                    dblValor_1 = Truncate(dblDif * dblTarifa, 2)
                    dblConsumoP = dblConsumoP - dblDif
                  End If

                  dblValorTot = dblValorTot + dblValor_1

                End If

              Next

            End If

          Case Else

            ' These two TA prefixes use one rate code, applied only to the off-peak consumption.
            ' Every other TA prices peak and off-peak separately with codes ending "011201" and
            ' "011202".
            If VB.Left(astrTa, 4) = "01A4" Or VB.Left(astrTa, 4) = "01AS" Then

              lstrTa = VB.Left(astrTa, 4) + "011201"
              dblTarifa = TarifaProporcional(adteLeituraAnterior, adteLeituraAtual, lstrTa, 3, "", 0) / 1000

              dblValor_1 = Truncate(adblConsumoFP * dblTarifa, 2)
              dblValorTot = dblValorTot + dblValor_1

            Else

              lstrTa = VB.Left(astrTa, 4) + "011201"
              dblTarifa = TarifaProporcional(adteLeituraAnterior, adteLeituraAtual, lstrTa, 3, "", 0) / 1000

              dblValor_1 = Truncate(adblConsumoP * dblTarifa, 2)
              dblValorTot = dblValorTot + dblValor_1

              lstrTa = VB.Left(astrTa, 4) + "011202"
              dblTarifa = TarifaProporcional(adteLeituraAnterior, adteLeituraAtual, lstrTa, 3, "", 0) / 1000

              dblValor_1 = Truncate(adblConsumoFP * dblTarifa, 2)
              dblValorTot = dblValorTot + dblValor_1

            End If

        End Select

      End If

      CalcValorMedido = Arredondar(dblValorTot, 2)

    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Any exception from the repository is swallowed and reported as False, so the caller has to
  ''' check the result to learn that the insert failed.
  ''' </summary>
  Private Function lInsert(ByRef objConvenios As entidadeConvenios) As Boolean

    Dim objRepositorio As New dalmera.BLL.Repositorio.repositorioConvenios

    Try

      objRepositorio.Insert(objConvenios)
      lInsert = True

    Catch ex As System.Exception
      lInsert = False
    End Try

  End Function

  ''' <summary>
  ''' Same contract as the other overload: it returns True after the insert, or False on any
  ''' exception.
  ''' </summary>
  Private Function lInsert(ByRef objRessarcimentoNivelTensao As entidadeRessarcimentoNivelTensao) As Boolean

    Dim objRepositorio As New dalmera.BLL.Repositorio.repositorioRessarcimentoNivelTensao

    Try

      objRepositorio.Insert(objRessarcimentoNivelTensao)
      lInsert = True

    Catch ex As System.Exception
      lInsert = False
    End Try

  End Function

End Class
