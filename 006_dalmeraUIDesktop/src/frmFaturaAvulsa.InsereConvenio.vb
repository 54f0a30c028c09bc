Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.Domain
Imports dalmera.ENTIDADE.Extensions
Imports dalmera.BLL.Extensions
Imports dalmera.BLL.Repositorio
Imports dalmera.Domain.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmFaturaAvulsa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one agreement row per consumer unit of the account for the next reading month, only
    ''' when that period has none yet.
    ''' </summary>
    Private Sub InsereConvenio(ByRef adblResto As Double, ByRef astrZona As String, ByRef astrLivro As String, _
        ByRef astrConta As String, ByRef astrConvenio As String, ByRef astrReferencia As String)

        'Esta rotina controla a inserção dos convênios

        Dim sDAT_INI As String
        Dim sDAT_FIM As String

        Dim Unid_ID As Short
        Dim Cons_ID As Short

        Dim data As DataTable

        ' ENTIDADE
        Dim objUC As New entidadeUCFaturamento
        Dim entConvenios As New entidadeConvenios

        ' BLL
        Dim repUC As New repositorioUCFaturamento
        Dim repConvenios As New repositorioConvenios

        ' ObjData
        Dim aux As Object

        ' Any exception ends the routine, with no further inserts, and is passed on to the caller.
        Try

            ' The last seven characters of the picker value, prefixed with "01/", give the first
            ' day of the reading month, so both dates start on day one.
            sDAT_FIM = VB6.Format("01/" & Microsoft.VisualBasic.Right(DTPProxLeit.Value, 7), "yyyy-MM-dd")
            sDAT_INI = VB6.Format("01/" & Microsoft.VisualBasic.Right(DTPProxLeit.Value, 7), "yyyy-MM-dd")

            ' Month and year come back out of the yyyy-MM-dd text. For month 2 of a leap year,
            ' UltimoDiaMes returns 29, so the end date becomes the 29th.
            sDAT_FIM = VB6.Format(UltimoDiaMes(CInt(Mid(sDAT_FIM, 6, 2)), CInt(Microsoft.VisualBasic.Left(sDAT_FIM, 4))) & "/" & VB6.Format("01/" & Microsoft.VisualBasic.Right(DTPProxLeit.Value, 7), "mm/yyyy"), "yyyy-MM-dd")

            objUC.ZONA = astrZona
            objUC.LIVRO = astrLivro
            objUC.CONTA = astrConta
            objUC.GRUPO = "B"

            aux = repUC.Select_11(objUC)

            If aux.Count > 0 Then
                For Each UC As entidadeUCFaturamento In aux
                    ' Null unit or consumer ids are stored as 0.
                    Unid_ID = IIf(IsDBNull(UC.UNID_ID) = True, 0, UC.UNID_ID)
                    Cons_ID = IIf(IsDBNull(UC.CONS_ID) = True, 0, UC.CONS_ID)

                    entConvenios.UNID_ID = Unid_ID
                    entConvenios.CONS_ID = Cons_ID
                    entConvenios.ZONA = astrZona
                    entConvenios.LIVRO = astrLivro
                    entConvenios.CONTA = astrConta
                    entConvenios.CONVENIO = astrConvenio
                    entConvenios.VALOR = adblResto
                    entConvenios.DT_INI = sDAT_INI
                    entConvenios.DT_FIM = sDAT_FIM
                    entConvenios.REF = astrReferencia

                    data = repConvenios.SelectCount(entConvenios)

                    ' The first cell holds the count for this period. Only zero allows the insert.
                    If Convert.ToInt32((data.Rows(0).ItemArray(0).ToString)) = 0 Then

                        entConvenios.UNID_ID = Unid_ID
                        entConvenios.CONS_ID = Cons_ID
                        entConvenios.ZONA = astrZona
                        entConvenios.LIVRO = astrLivro
                        entConvenios.CONTA = astrConta
                        entConvenios.CONVENIO = astrConvenio
                        entConvenios.VALOR = adblResto
                        entConvenios.DT_INI = sDAT_INI
                        entConvenios.DT_FIM = sDAT_FIM
                        entConvenios.REF = astrReferencia

                        lInsert(entConvenios)

                    End If

                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
