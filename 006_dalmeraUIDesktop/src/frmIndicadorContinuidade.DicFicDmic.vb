' Reads continuity-indicator reference values through BLL repositories and returns them to the
' caller through ByRef parameters. BuscaTabDecFec filters reference rows by a year, a tension id
' and a region id, and returns DEC/FEC figures for three periods plus a table id. That table id
' and a code are the key BuscaDicFicDmic and BuscaDicFicDmic2 use to read DIC, FIC and DMIC values
' for the period chosen by a type letter. None of the methods resets its outputs first, and each
' reports failures in a message box instead of throwing.
Imports System.ComponentModel
Imports System.Data.SqlClient

Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.Util
Imports dalmera.ENTIDADE

Partial Friend Class frmIndicadorContinuidade
    Inherits Form


#Region "Metodos Friends"

    ''' <summary>
    ''' Each matching row overwrites all seven ByRef outputs, so with several rows the last one
    ''' wins. With no rows, the outputs keep whatever the caller passed in.
    ''' </summary>
    Private Sub BuscaTabDecFec(ByVal astrMesAno As String, ByVal alngIdTens As Integer, ByVal alngIdRegi As Integer, ByRef alngTabInd As Integer, ByRef adblMADec As Double, ByRef adblMAFec As Double, ByRef adblMMDec As Double, ByRef adblMMFec As Double, ByRef adblMTDec As Double, ByRef adblMTFec As Double)
        Dim nEntidadeICReferencia As New entidadeICReferencia
        Dim nRepositorioICReferencia As New repositorioICReferencia

        Try
            ' The year is the last four characters of astrMesAno. If they are not numeric,
            ' Convert.ToInt32 throws, nothing is assigned, and the Catch below reports the error.
            nEntidadeICReferencia.ANO = Convert.ToInt32(Microsoft.VisualBasic.Right(astrMesAno, 4))
            nEntidadeICReferencia.ID_TENSAO = alngIdTens
            nEntidadeICReferencia.ID_REGIAO = alngIdRegi

            ' The result is declared As Object, so Count and the For Each below are late-bound and
            ' resolved at run time.
            Dim lstnEntidadeICReferencia As Object = nRepositorioICReferencia.Select(nEntidadeICReferencia)

            If lstnEntidadeICReferencia.Count > 0 Then
                For Each itemICReferencia As entidadeICReferencia In lstnEntidadeICReferencia
                    ' A DBNull field becomes 0 instead of failing the conversion.
                    adblMADec = Convert.ToDouble(IIf(IsDBNull(itemICReferencia.ID_DEC), 0, itemICReferencia.ID_DEC))
                    adblMAFec = Convert.ToDouble(IIf(IsDBNull(itemICReferencia.ID_FEC), 0, itemICReferencia.ID_FEC))
                    adblMTDec = Convert.ToDouble(IIf(IsDBNull(itemICReferencia.DEC_TRIMESTRAL), 0, itemICReferencia.DEC_TRIMESTRAL))
                    adblMTFec = Convert.ToDouble(IIf(IsDBNull(itemICReferencia.FEC_TRIMESTRAL), 0, itemICReferencia.FEC_TRIMESTRAL))
                    adblMMDec = Convert.ToDouble(IIf(IsDBNull(itemICReferencia.DEC_MENSAL), 0, itemICReferencia.DEC_MENSAL))
                    adblMMFec = Convert.ToDouble(IIf(IsDBNull(itemICReferencia.FEC_MENSAL), 0, itemICReferencia.FEC_MENSAL))

                    ' The table id returned here has the same type as the alngTabInd parameter of
                    ' the two BuscaDicFicDmic methods.
                    alngTabInd = Convert.ToInt32(IIf(IsDBNull(itemICReferencia.ID_IC_DICFICDMIC), 0, itemICReferencia.ID_IC_DICFICDMIC))
                Next
            End If
        Catch ex As Exception
            ' Err.Description holds the caught exception's message. Outputs assigned before the
            ' failure stay assigned.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaTabDecFec" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills DIC and FIC for the period chosen by astrTipo, and DMIC from the monthly column, using
    ''' the rows that match the table id and code. When alngTabInd is 1, adblMDicri comes from those
    ''' same rows. Otherwise it is filled only when the type is "M", from a SelectMax query.
    ''' </summary>
    Private Sub BuscaDicFicDmic(ByVal alngTabInd As Integer, ByVal adblCodigo As Double, ByRef adblMDic As Double, ByRef adblMFic As Double, ByRef adblMDmic As Double, ByVal astrTipo As String, ByRef adblMDicri As Double)
        Dim lstrDic As String
        Dim lstrFic As String

        Dim nEntidadeICDicficdmic As New entidadeICDicficdmic
        Dim nRepositorioICDicficdmic As New repositorioICDicficdmic

        Try
            ' Maps the type letter to a period suffix: "A" gives anual, "T" gives trimestral, and
            ' any other value gives mensal. For example, "T" makes lstrDic "dic_trimestral", which
            ' the uppercase test below matches to DIC_TRIMESTRAL.
            lstrDic = "dic_" & IIf(astrTipo = "A", "anual", IIf(astrTipo = "T", "trimestral", "mensal"))    'DIC_MENSAL, FIC_MENSAL, DMIC_MENSAL
            lstrFic = "fic_" & IIf(astrTipo = "A", "anual", IIf(astrTipo = "T", "trimestral", "mensal"))
            nEntidadeICDicficdmic.ID = alngTabInd
            nEntidadeICDicficdmic.ID_CODIGO = adblCodigo

            Dim lstnEntidadeICDicficdmic As Object = nRepositorioICDicficdmic.Select(nEntidadeICDicficdmic)


            If lstnEntidadeICDicficdmic.Count > 0 Then
                For Each itemICDic As entidadeICDicficdmic In lstnEntidadeICDicficdmic
                    ' The names are compared in uppercase, so exactly one branch of each If chain
                    ' matches the suffix built above.
                    If lstrDic.ToUpper = "DIC_ANUAL" Then
                        adblMDic = Convert.ToDouble(IIf(IsDBNull(itemICDic.DIC_ANUAL), 0, itemICDic.DIC_ANUAL))
                    ElseIf lstrDic.ToUpper = "DIC_TRIMESTRAL" Then
                        adblMDic = Convert.ToDouble(IIf(IsDBNull(itemICDic.DIC_TRIMESTRAL), 0, itemICDic.DIC_TRIMESTRAL))
                    ElseIf lstrDic.ToUpper = "DIC_MENSAL" Then
                        adblMDic = Convert.ToDouble(IIf(IsDBNull(itemICDic.DIC_MENSAL), 0, itemICDic.DIC_MENSAL))
                    End If

                    If lstrFic.ToUpper = "FIC_ANUAL" Then
                        adblMFic = Convert.ToDouble(IIf(IsDBNull(itemICDic.FIC_ANUAL), 0, itemICDic.FIC_ANUAL))
                    ElseIf lstrFic.ToUpper = "FIC_TRIMESTRAL" Then
                        adblMFic = Convert.ToDouble(IIf(IsDBNull(itemICDic.FIC_TRIMESTRAL), 0, itemICDic.FIC_TRIMESTRAL))
                    ElseIf lstrFic.ToUpper = "FIC_MENSAL" Then
                        adblMFic = Convert.ToDouble(IIf(IsDBNull(itemICDic.FIC_MENSAL), 0, itemICDic.FIC_MENSAL))
                    End If

                    ' DMIC is always taken from the monthly column, whatever the type letter.
                    adblMDmic = Convert.ToDouble(IIf(IsDBNull(itemICDic.DMIC_MENSAL), 0, itemICDic.DMIC_MENSAL))

                    ' For table id 1, DICRI simply mirrors the DMIC just read, and the second
                    ' query below is skipped.
                    If alngTabInd = 1 Then 'Estado de alerta
                        adblMDicri = adblMDmic
                    End If
                Next
            End If

            ' Only an exact "M" triggers this lookup. A different letter that fell through to the
            ' monthly columns above does not, and adblMDicri then keeps the caller's value.
            If astrTipo = "M" And alngTabInd <> 1 Then
                nEntidadeICDicficdmic.ID = alngTabInd

                ' ID_CODIGO is still set on the same entity from the first query. If several rows
                ' come back, the last row's DMIC_MENSAL is kept.
                lstnEntidadeICDicficdmic = nRepositorioICDicficdmic.SelectMax(nEntidadeICDicficdmic)

                If lstnEntidadeICDicficdmic.Count > 0 Then
                    For Each itemICDic2 As entidadeICDicficdmic In lstnEntidadeICDicficdmic
                        adblMDicri = Convert.ToDouble(IIf(IsDBNull(itemICDic2.DMIC_MENSAL), 0, itemICDic2.DMIC_MENSAL))
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDicFicDmic" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same flow as BuscaDicFicDmic but uses the entidadeICDicficdmic2 repository. Its
    ''' monthly lookup for table ids other than 1 uses Select_1 and reads DICRI_MENSAL instead of
    ''' DMIC_MENSAL.
    ''' </summary>
    Private Sub BuscaDicFicDmic2(ByVal alngTabInd As Integer, ByVal adblCodigo As Double, ByRef adblMDic As Double, ByRef adblMFic As Double, ByRef adblMDmic As Double, ByVal astrTipo As String, ByRef adblMDicri As Double)
        Dim lstrDic As String
        Dim lstrFic As String

        Dim nEntidadeICDicficdmic2 As New entidadeICDicficdmic2
        Dim nRepositorioICDicficdmic2 As New repositorioICDicficdmic2

        Try
            lstrDic = "dic_" & IIf(astrTipo = "A", "anual", IIf(astrTipo = "T", "trimestral", "mensal"))    'DIC_MENSAL, FIC_MENSAL, DMIC_MENSAL
            lstrFic = "fic_" & IIf(astrTipo = "A", "anual", IIf(astrTipo = "T", "trimestral", "mensal"))
            nEntidadeICDicficdmic2.ID = alngTabInd
            nEntidadeICDicficdmic2.ID_CODIGO = adblCodigo

            Dim lstnEntidadeICDicficdmic2 As Object = nRepositorioICDicficdmic2.Select(nEntidadeICDicficdmic2)

            If lstnEntidadeICDicficdmic2.Count > 0 Then
                For Each itemICDic As entidadeICDicficdmic2 In lstnEntidadeICDicficdmic2
                    If lstrDic.ToUpper = "DIC_ANUAL" Then
                        adblMDic = Convert.ToDouble(IIf(IsDBNull(itemICDic.DIC_ANUAL), 0, itemICDic.DIC_ANUAL))
                    ElseIf lstrDic.ToUpper = "DIC_TRIMESTRAL" Then
                        adblMDic = Convert.ToDouble(IIf(IsDBNull(itemICDic.DIC_TRIMESTRAL), 0, itemICDic.DIC_TRIMESTRAL))
                    ElseIf lstrDic.ToUpper = "DIC_MENSAL" Then
                        adblMDic = Convert.ToDouble(IIf(IsDBNull(itemICDic.DIC_MENSAL), 0, itemICDic.DIC_MENSAL))
                    End If

                    If lstrFic.ToUpper = "FIC_ANUAL" Then
                        adblMFic = Convert.ToDouble(IIf(IsDBNull(itemICDic.FIC_ANUAL), 0, itemICDic.FIC_ANUAL))
                    ElseIf lstrFic.ToUpper = "FIC_TRIMESTRAL" Then
                        adblMFic = Convert.ToDouble(IIf(IsDBNull(itemICDic.FIC_TRIMESTRAL), 0, itemICDic.FIC_TRIMESTRAL))
                    ElseIf lstrFic.ToUpper = "FIC_MENSAL" Then
                        adblMFic = Convert.ToDouble(IIf(IsDBNull(itemICDic.FIC_MENSAL), 0, itemICDic.FIC_MENSAL))
                    End If

                    adblMDmic = Convert.ToDouble(IIf(IsDBNull(itemICDic.DMIC_MENSAL), 0, itemICDic.DMIC_MENSAL))

                    If alngTabInd = 1 Then 'Estado de alerta
                        adblMDicri = adblMDmic
                    End If
                Next
            End If

            If astrTipo = "M" And alngTabInd <> 1 Then
                nEntidadeICDicficdmic2.ID = alngTabInd

                lstnEntidadeICDicficdmic2 = nRepositorioICDicficdmic2.Select_1(nEntidadeICDicficdmic2)

                If lstnEntidadeICDicficdmic2.Count > 0 Then
                    For Each itemICDic2 As entidadeICDicficdmic2 In lstnEntidadeICDicficdmic2
                        ' The last returned row decides adblMDicri, and a DBNull value gives 0.
                        adblMDicri = Convert.ToDouble(IIf(IsDBNull(itemICDic2.DICRI_MENSAL), 0, itemICDic2.DICRI_MENSAL))
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDicFicDmic2" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
