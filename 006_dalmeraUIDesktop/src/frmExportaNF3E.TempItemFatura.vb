' Ensures that the temporary invoice-item data for one invoice number, reference month and billing
' year-month exists for group A or group B, and creates it only when a count query reports none.
' Two parallel routines do this: one uses the plain temp repositories and the other uses the NF3e
' repositories. Each one counts first and creates second. The form field istrTabela, shared by
' both routines, picks the creator: any value other than "nf" uses the temp repository's Execute,
' while "nf" passes the same keys to a repositorioNf method chosen by group and variant.
' Exceptions go back to the caller.
Imports dalmera.Util
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports System.Data.SqlClient


Partial Public Class frmExportaNF3E
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the creation path in both routines: only the exact string "nf" sends creation
    ''' through repositorioNf, and every other value, including Nothing, uses the group's temp
    ''' repository.
    ''' </summary>
    Private istrTabela As String
    '-----------------------------------------------------------------------------------
    Private Sub VerificaCriaTempItemFatura(ByVal adblNumNf As Double, ByVal astrMesAnoRef As String, ByVal aintAnoMes_Fat As Integer, ByVal astrGrupo As String)
        '-----------------------------------------------------------------------------------
        'Verifica se já existe a tempItemFatura caso não exista ela é criada.
        '-----------------------------------------------------------------------------------
        Dim objentTempItemFaturaA As New entidadeTempItemFatura()
        ' Both groups' entities and repositories are built on every call, though only the pair for
        ' astrGrupo is used.
        Dim objrepTempItemFaturaA As New repositorioTempItemFatura()
        Dim objentTempItemFaturaB As New entidadeTempItemFaturaB()
        Dim objrepTempItemFaturaB As New repositorioTempItemFaturaB()
        Dim objentNf As New entidadeNf()
        Dim objRepNf As New repositorioNf()
        '----------------------------------------------------------------------------------------------------
        'DUPLICACAO NF
        '----------------------------------------------------------------------------------------------------		
        Dim dtbDadosTempItemFatura As DataTable
        '-----------------------------------------------------------------------------------
        Try
            ' Only "A" and "B" are handled; any other group value falls through both branches and
            ' the call does nothing.
            If astrGrupo = "A" Then
                objentTempItemFaturaA.NUMNF = adblNumNf
                objentTempItemFaturaA.MESANO = astrMesAnoRef
                objentTempItemFaturaA.ANOMES_FAT = aintAnoMes_Fat
                ' The same three keys identify the rows to count, and the count arrives as a
                ' DataTable rather than a scalar.
                dtbDadosTempItemFatura = objrepTempItemFaturaA.SelectCount(objentTempItemFaturaA)
                ' The first cell of the first row holds the count. For example, "0" leads to
                ' creation and "3" skips it, so repeated calls never create twice for the same
                ' keys. A result table with no rows throws here, and the Catch rethrows it.
                If Convert.ToInt32(dtbDadosTempItemFatura.Rows(0).ItemArray(0).ToString()) = 0 Then
                    If (istrTabela <> "nf") Then
                        objentTempItemFaturaA.NUMNF = adblNumNf
                        objentTempItemFaturaA.MESANO = astrMesAnoRef
                        objentTempItemFaturaA.ANOMES_FAT = aintAnoMes_Fat
                        objrepTempItemFaturaA.Execute(objentTempItemFaturaA)
                    Else
                        ' In the "nf" path the keys go into an entidadeNf instead, with the month
                        ' passed as MESANO_REF.
                        objentNf.NUMNF = adblNumNf
                        objentNf.MESANO_REF = astrMesAnoRef
                        objentNf.ANOMES_FAT = aintAnoMes_Fat
                        objRepNf.Execute(objentNf)
                    End If 'istrTabela = "nf"
                End If 'INT_ZERO
            ElseIf astrGrupo = "B" Then
                ' Group B repeats the count-then-create steps of group A against the B temp
                ' repository.
                objentTempItemFaturaB.NUMNF = adblNumNf
                objentTempItemFaturaB.MESANO = astrMesAnoRef
                objentTempItemFaturaB.ANOMES_FAT = aintAnoMes_Fat
                dtbDadosTempItemFatura = objrepTempItemFaturaB.SelectCount(objentTempItemFaturaB)
                If Convert.ToInt32(dtbDadosTempItemFatura.Rows(0).ItemArray(0).ToString()) = 0 Then
                    If (istrTabela <> "nf") Then
                        objentTempItemFaturaB.NUMNF = adblNumNf
                        objentTempItemFaturaB.MESANO = astrMesAnoRef
                        objentTempItemFaturaB.ANOMES_FAT = aintAnoMes_Fat
                        objrepTempItemFaturaB.Execute(objentTempItemFaturaB)
                    Else
                        ' The "nf" path for group B fills MESANO_REF from aintAnoMes_Fat and calls
                        ' Execute_1 rather than Execute.
                        objentNf.NUMNF = adblNumNf
                        objentNf.MESANO_REF = aintAnoMes_Fat
                        objentNf.ANOMES_FAT = aintAnoMes_Fat
                        objRepNf.Execute_1(objentNf)
                    End If 'istrTabela = "nf"
                End If 'INT_ZERO
            End If 'astrGrupo = "B"
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so callers see the repository's
            ' own failure.
            Throw
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------------
    'Verifica se já existe tempItemFaturaA_NF3e e tempItemFaturaB_NF3e caso não exista ela é criada.
    '----------------------------------------------------------------------------------------------------		
    '-----------------------------------------------------------------------------------
    Private Sub VerificaCriaTempItemFatura_NF3e(ByVal adblNumNf As Double, ByVal astrMesAnoRef As String, ByVal aintAnoMes_Fat As Integer, ByVal astrGrupo As String)
        '-----------------------------------------------------------------------------------
        'Verifica se já existe tempItemFaturaA_NF3e e tempItemFaturaB_NF3e caso não exista ela é criada.
        '-----------------------------------------------------------------------------------
        Dim objentTempItemFaturaA_NF3e As New entidadeTempItemFaturaA_NF3e()
        ' These entities and repositories are the NF3e counterparts of the ones used by
        ' VerificaCriaTempItemFatura, and this routine follows the same flow.
        Dim objrepTempItemFaturaA_NF3e As New repositorioTempItemFaturaA_NF3e()
        Dim objentTempItemFaturaB_NF3e As New entidadeTempItemFaturaB_NF3e()
        Dim objrepTempItemFaturaB_NF3e As New repositorioTempItemFaturaB_NF3e()
        Dim objentNf As New entidadeNf()
        Dim objRepNf As New repositorioNf()
        '----------------------------------------------------------------------------------------------------
        'DUPLICACAO NF
        '----------------------------------------------------------------------------------------------------		
        Dim dtbDadosTempItemFatura As DataTable
        '-----------------------------------------------------------------------------------
        Try
            ' For example, with group "A", istrTabela "nf" and a count of 0, the keys reach
            ' objRepNf.Execute_A_NF3e and the A_NF3e temp repository's Execute is not called.
            If astrGrupo = "A" Then
                objentTempItemFaturaA_NF3e.NUMNF = adblNumNf
                objentTempItemFaturaA_NF3e.MESANO = astrMesAnoRef
                objentTempItemFaturaA_NF3e.ANOMES_FAT = aintAnoMes_Fat
                ' The count is taken from the A_NF3e repository, so rows that already exist in the
                ' non-NF3e temp data do not prevent creation here.
                dtbDadosTempItemFatura = objrepTempItemFaturaA_NF3e.SelectCount(objentTempItemFaturaA_NF3e)
                If Convert.ToInt32(dtbDadosTempItemFatura.Rows(0).ItemArray(0).ToString()) = 0 Then
                    If (istrTabela <> "nf") Then
                        objentTempItemFaturaA_NF3e.NUMNF = adblNumNf
                        objentTempItemFaturaA_NF3e.MESANO = astrMesAnoRef
                        objentTempItemFaturaA_NF3e.ANOMES_FAT = aintAnoMes_Fat
                        objrepTempItemFaturaA_NF3e.Execute(objentTempItemFaturaA_NF3e)
                    Else
                        objentNf.NUMNF = adblNumNf
                        objentNf.MESANO_REF = astrMesAnoRef
                        objentNf.ANOMES_FAT = aintAnoMes_Fat
                        ' This differs from the non-NF3e routine only in calling the NF3e-specific
                        ' creator on repositorioNf.
                        objRepNf.Execute_A_NF3e(objentNf)
                    End If 'istrTabela = "nf"
                End If 'INT_ZERO
            ElseIf astrGrupo = "B" Then
                ' The group B keys are set on the B_NF3e entity before both the count and the
                ' create.
                objentTempItemFaturaB_NF3e.NUMNF = adblNumNf
                objentTempItemFaturaB_NF3e.MESANO = astrMesAnoRef
                objentTempItemFaturaB_NF3e.ANOMES_FAT = aintAnoMes_Fat
                dtbDadosTempItemFatura = objrepTempItemFaturaB_NF3e.SelectCount(objentTempItemFaturaB_NF3e)
                If Convert.ToInt32(dtbDadosTempItemFatura.Rows(0).ItemArray(0).ToString()) = 0 Then
                    If (istrTabela <> "nf") Then
                        objentTempItemFaturaB_NF3e.NUMNF = adblNumNf
                        objentTempItemFaturaB_NF3e.MESANO = astrMesAnoRef
                        objentTempItemFaturaB_NF3e.ANOMES_FAT = aintAnoMes_Fat
                        objrepTempItemFaturaB_NF3e.Execute(objentTempItemFaturaB_NF3e)
                    Else
                        objentNf.NUMNF = adblNumNf
                        objentNf.MESANO_REF = aintAnoMes_Fat
                        objentNf.ANOMES_FAT = aintAnoMes_Fat
                        ' As in the non-NF3e routine, group B's "nf" path fills MESANO_REF from
                        ' aintAnoMes_Fat before Execute_B_NF3e.
                        objRepNf.Execute_B_NF3e(objentNf)
                    End If 'istrTabela = "nf"
                End If 'INT_ZERO
            End If 'astrGrupo = "B"
        Catch ex As Exception
            ' Any failure from the count or the create propagates unchanged, and nothing is rolled
            ' back here.
            Throw
        End Try
    End Sub


End Class
