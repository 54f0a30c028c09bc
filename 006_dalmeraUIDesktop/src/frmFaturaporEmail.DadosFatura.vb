' Helpers for the invoice-by-email form. They compute consumption statistics from past invoices,
' build the overdue-notice text while storing its deadline, make sure temporary invoice-item rows
' exist for group A or B, and build a one-row bank payment-slip table from configuration. Each
' routine is called on its own and none relies on another having run first. They share only
' outside state: the gstrReaviso_na_fatura flag, the istrTabela field, configuration keys and the
' form's controls. Most routines catch errors and show a message box, but FaturaBanco lets
' exceptions reach its caller.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.DAL.DAOGen

Partial Public Class frmFaturaporEmail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the highest, lowest and average consumption of a unit's past invoices through its
    ''' ByRef parameters. For example, with a current value of 100 and records of 120, 90, 150 and
    ''' 80, the highest is 150, the lowest is 80 and the average is 120, taken from the first three
    ''' records only. astrMesMa and astrMesMe are not assigned here.
    ''' </summary>
    Private Sub MaiorMenorMediaConsumos(ByVal alngUnidId As Integer, ByVal alngConsId As Integer, ByVal adblConsumoAtual As Double, ByRef adblMaior As Double, ByRef adblMenor As Double, ByRef adblMedia As Double, ByRef astrMesMa As String, ByRef astrMesMe As String)
        Dim oParNf As New ENTIDADE.entidadeNf
        Dim oRepNf As New BLL.Repositorio.repositorioNf
        Dim llngSoma As Double
        Dim lintConta As Short
        Dim llngConsumo As Double
        Dim lstrItensServ As String
        Dim oRegs As Object

        ' The highest and lowest start at the current consumption, so it takes part in both even
        ' though it is never added to the average.
        adblMaior = adblConsumoAtual
        adblMenor = adblConsumoAtual
        lintConta = 0
        llngSoma = 0
        Try
            With oParNf
                .UNID_ID = alngUnidId
                .CONS_ID = alngConsId
                ' Records come back in whatever order Select_6 returns them. The "first three"
                ' used for the average depend on that order.
                oRegs = oRepNf.Select_6(oParNf)
                If oRegs.Count <> 0 Then
                    For Each oNF As ENTIDADE.entidadeNf In oRegs
                        ' An invoice with a null item list is treated as an empty string, so
                        ' BuscaVlrItem gets text to search instead of DBNull.
                        lstrItensServ = IIf(IsDBNull(oNF.ITENSSERV) = True, String.Empty, oNF.ITENSSERV)
                        ' Only the value of service item "030201008" in the record's item list
                        ' counts as its consumption.
                        llngConsumo = BuscaVlrItem(lstrItensServ, "030201008")
                        If llngConsumo > adblMaior Then adblMaior = llngConsumo
                        If llngConsumo < adblMenor Then adblMenor = llngConsumo
                        lintConta = lintConta + 1
                        ' Every record updates the highest, lowest and count, but only the first
                        ' three are summed for the average.
                        If lintConta <= 3 Then llngSoma = llngSoma + llngConsumo
                    Next
                    ' Divided by the number of records summed. For example, 120, 90 and 150 sum to
                    ' 360, and 360 / 3 gives 120; 90 and 120 give 210 / 2 = 105. With no records this
                    ' line is skipped and adblMedia keeps the caller's value.
                    adblMedia = Arredondar(llngSoma / Math.Min(lintConta, 3), 0)
                End If
            End With
        Catch ex As Exception
            ' After an error, the ByRef outputs keep whatever values were set before the failure.
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: MaiorMenorMediaConsumos" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns six fields for the overdue notice, separated by "; ". When there is no notice,
    ''' placeholders fill the fields. An exception is shown and the result is Nothing.
    ''' </summary>
    Private Function MontaReaviso(ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrCodClas As String, ByVal adteApresentacao As Date, ByVal adblNumNf As Double, ByVal aintAnoMesFat As Integer) As String
        Dim lstrTexto As String
        Dim oRegs As Object
        Dim loPar As New ENTIDADE.entidadeConcorte
        Dim loRepo As New BLL.Repositorio.repositorioConcorte

        Dim ldtePrazoReav As Date
        Dim ldteVenc As Date
        Dim lstrPeriodo As String
        Dim ldblNumNf As Double
        Dim ldblVlrItem As Double
        Dim lstrMesAno As String
        Dim lstrSit As String

        Try
            lstrTexto = String.Empty

            ' The notice is filled from data only when the global flag is "S". Otherwise fixed
            ' placeholders are returned.
            If gstrReaviso_na_fatura = "S" Then
                ' OADate counts in days, so this adds 15 days to the presentation date. Each
                ' record found keeps its own due date in ldteVenc.
                ldtePrazoReav = System.DateTime.FromOADate(adteApresentacao.ToOADate + 15)
                With loPar
                    .CONS_ID = alngConsId
                    .UNID_ID = alngUnidId
                    .ZONA = astrZona
                    .LIVRO = astrLivro
                    .CONTA = astrConta
                    .FAT_NUMNF = adblNumNf
                    .FAT_ANOMES_FAT = aintAnoMesFat

                    ' The query is filtered by consumer, unit, zone, book, account, invoice number
                    ' and billing month taken from the parameters.
                    oRegs = loRepo.Select(loPar)
                    If oRegs.Count() <> 0 Then
                        For Each oNews As ENTIDADE.entidadeConcorte In oRegs
                            ldblNumNf = IIf(IsDBNull(oNews.NUMNF), 0, oNews.NUMNF)
                            lstrMesAno = Trim(IIf(IsDBNull(oNews.MESANO), String.Empty, oNews.MESANO))
                            ldblVlrItem = IIf(IsDBNull(oNews.VALOR), 0, oNews.VALOR)
                            ' A null due date becomes 1951-01-01, so the formatted text always has
                            ' a real date in place of an empty one.
                            ldteVenc = IIf(IsDBNull(oNews.DATAVENC), "1951-01-01", oNews.DATAVENC)
                            lstrSit = Trim(IIf(IsDBNull(oNews.SIT), String.Empty, oNews.SIT))
                            ' loPar is reused after the query. Its fields are overwritten with
                            ' each record's keys, and lUpdate stores the 15-day deadline against
                            ' that record.
                            With loPar
                                .PRAZOREAV = VB6.Format(ldtePrazoReav, "yyyy-MM-dd")
                                .CONS_ID = alngConsId
                                .UNID_ID = alngUnidId
                                .ZONA = astrZona
                                .LIVRO = astrLivro
                                .CONTA = astrConta
                                .MESANO = lstrMesAno
                                .NUMNF = ldblNumNf
                                .SIT = lstrSit
                                lUpdate(loPar)
                            End With
                            ' The class code is compared as a number. Codes 9102 and 9105 get a
                            ' 30-day regularisation period and all others get 15 days.
                            If astrCodClas = 9102 Or astrCodClas = 9105 Then
                                lstrPeriodo = "APÓS O RECEBIMENTO DESTE REAVISO DE VENCIMENTO, FICA CONCEDIDO O PRAZO DE 30 DIAS PARA REGULARIZAÇÃO."
                            Else
                                lstrPeriodo = "APÓS O RECEBIMENTO DESTE REAVISO DE VENCIMENTO, FICA CONCEDIDO O PRAZO DE 15 DIAS PARA REGULARIZAÇÃO."
                            End If
                            ' The text is rebuilt on each pass, so with several records only the
                            ' last one's fields are returned.
                            lstrTexto = String.Empty

                            lstrTexto = lstrTexto + "'" & VB6.Format(ldteVenc, "yyyy-MM-dd") & "'; " 'Data Vencimento
                            lstrTexto = lstrTexto + " " & CStr(ldblNumNf) & "; "
                            ' The value is converted to text first, so under a culture that writes
                            ' 45,5 this produces 45.5, with a point as the decimal mark.
                            lstrTexto = lstrTexto + " " & Replace(ldblVlrItem, ",", ".") & "; "
                            lstrTexto = lstrTexto + "'" & lstrMesAno & "'; " 'MESANO referencia
                            lstrTexto = lstrTexto + "'" & CStr(astrZona) & "." & CStr(astrLivro) & "." & CStr(astrConta) & "'; "
                            lstrTexto = lstrTexto + "'" & lstrPeriodo & "'; " 'Parametro4
                        Next

                    Else
                        lstrTexto = String.Empty
                        lstrTexto = lstrTexto + "0000-00-00; "
                        lstrTexto = lstrTexto + "0; "
                        lstrTexto = lstrTexto + "0.00; "
                        lstrTexto = lstrTexto + "''; "
                        lstrTexto = lstrTexto + "''; "
                        lstrTexto = lstrTexto + "''; "
                    End If
                End With
            Else
                lstrTexto = String.Empty
                ' With the flag off, the placeholder fields are separated by ", " rather than the
                ' "; " used in the other two branches.
                lstrTexto = lstrTexto + "0000-00-00, "
                lstrTexto = lstrTexto + "0, "
                lstrTexto = lstrTexto + "0.00, "
                lstrTexto = lstrTexto + "'', "
                lstrTexto = lstrTexto + "'', "
                lstrTexto = lstrTexto + "'', "
            End If

            MontaReaviso = lstrTexto

        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: MontaReaviso" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Inserts the temporary invoice-item rows for one invoice and month, but only when none exist
    ''' yet. This keeps repeated calls from adding duplicates. Groups "A" and "B" use separate
    ''' tables, and any other group does nothing.
    ''' </summary>
    Private Sub VerificaCriaTempItemFatura(ByVal adblNumNf As Double, ByVal astrMesAnoRef As String, ByVal aintAnoMes_Fat As Integer, ByVal astrGrupo As String)
        Dim oNew As New ENTIDADE.entidadeTempItemFatura
        Dim oReg As New BLL.Repositorio.repositorioTempItemFatura
        Dim oNewB As New ENTIDADE.entidadeTempItemFaturaB
        Dim oRegB As New BLL.Repositorio.repositorioTempItemFaturaB
        Dim oParNf As New ENTIDADE.entidadeNf
        Dim ORepNf As New BLL.Repositorio.repositorioNf

        Try
            Dim DtTable As DataTable
            If astrGrupo = "A" Then
                With oNew
                    .NUMNF = adblNumNf
                    .MESANO = astrMesAnoRef
                    .ANOMES_FAT = aintAnoMes_Fat
                End With
                DtTable = oReg.SelectCount(oNew)
                ' SelectCount returns the count in the first cell of the first row. It is read as
                ' text and then converted to an integer.
                If Convert.ToInt32(DtTable.Rows(0).ItemArray(0).ToString) = 0 Then
                    ' When istrTabela is "nf", the rows are produced through the invoice
                    ' repository (Execute for A, Execute_1 for B), with the billing month passed
                    ' as a string. Otherwise the temporary-table repository inserts them itself.
                    If istrTabela = "nf" = True Then
                        With oParNf
                            .NUMNF = adblNumNf
                            .MESANO_REF = astrMesAnoRef
                            .ANOMES_FAT = CStr(aintAnoMes_Fat)
                        End With
                        ORepNf.Execute(oParNf)
                    Else
                        With oNew
                            .NUMNF = adblNumNf
                            .MESANO = astrMesAnoRef
                            .ANOMES_FAT = aintAnoMes_Fat
                        End With
                        oReg.Execute(oNew)
                    End If

                End If

            ElseIf astrGrupo = "B" Then

                With oNewB
                    .NUMNF = adblNumNf
                    .MESANO = astrMesAnoRef
                    .ANOMES_FAT = aintAnoMes_Fat
                End With
                DtTable = oRegB.SelectCount(oNewB)
                If Convert.ToInt32(DtTable.Rows(0).ItemArray(0).ToString) = 0 Then
                    If istrTabela = "nf" = True Then
                        With oParNf
                            .NUMNF = adblNumNf
                            .MESANO_REF = astrMesAnoRef
                            .ANOMES_FAT = CStr(aintAnoMes_Fat)
                        End With
                        ORepNf.Execute_1(oParNf)
                    Else
                        With oNewB
                            .NUMNF = adblNumNf
                            .MESANO = astrMesAnoRef
                            .ANOMES_FAT = aintAnoMes_Fat
                        End With
                        oRegB.Execute(oNewB)
                    End If

                End If

            End If
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: VerificaCriaTempItemFatura" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a one-row DataTable of bank payment-slip data for an invoice. It is not wrapped in
    ''' Try, so a missing image file or configuration error goes up to the caller.
    ''' </summary>
    Private Function FaturaBanco(ByVal vNumNF As Integer, Optional ByVal sCodBarras As String = "") As DataTable

        Dim DtTable As DataTable
        Dim lbytImage() As Byte
        Dim sNossoNumero As String

        DtTable = New DataTable

        ' The bank image path comes from configuration. File.ReadAllBytes throws if the path is
        ' empty or the file does not exist.
        lbytImage = File.ReadAllBytes(moduleGlobal.GetConfig("imagem.banco.faturas.boleto", Nothing, Nothing, ""))

        ' The column order must match the argument order of the Rows.Add calls below, because the
        ' values are placed by position.
        DtTable.Columns.Add("NUMNF", GetType(Integer))
        DtTable.Columns.Add("ACEITE_BANCO", GetType(String))
        DtTable.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
        DtTable.Columns.Add("CARTEIRA_BANCO", GetType(String))
        DtTable.Columns.Add("ESPECIE_BANCO", GetType(String))
        DtTable.Columns.Add("ESPECIES_BANCO", GetType(String))
        DtTable.Columns.Add("IMAGE_BANCO", GetType(Byte()))
        DtTable.Columns.Add("NOME_BANCO", GetType(String))
        DtTable.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
        DtTable.Columns.Add("NUMERO_BANCO", GetType(String))

        If sCodBarras <> "" And sCodBarras <> "0" Then
            ' Takes 7 characters starting at position 22 (1-based). They are kept as text, so
            ' "0012345" stays "0012345" in the column.
            sNossoNumero = Mid(sCodBarras, 22, 7)
            DtTable.Rows.Add(vNumNF,
                            moduleGlobal.GetConfig("aceite.banco.faturas.boleto", Nothing, Nothing, ""),
                            moduleGlobal.GetConfig("agencia.codbeneficiario.banco.faturas.boleto", Nothing, Nothing, ""),
                            moduleGlobal.GetConfig("carteira.banco.faturas.boleto", Nothing, Nothing, ""),
                            moduleGlobal.GetConfig("especie.banco.faturas.boleto", Nothing, Nothing, ""),
                            moduleGlobal.GetConfig("especies.banco.faturas.boleto", Nothing, Nothing, ""),
                            lbytImage,
                            moduleGlobal.GetConfig("nome.banco.faturas.boleto", Nothing, Nothing, ""),
                            sNossoNumero,
                            moduleGlobal.GetConfig("numero.banco.faturas.boleto", Nothing, Nothing, ""))
        Else
            ' With no barcode, or a barcode of "0", the bank number comes from configuration
            ' instead of being taken from the barcode.
            DtTable.Rows.Add(vNumNF,
                            moduleGlobal.GetConfig("aceite.banco.faturas.boleto", Nothing, Nothing, ""),
                            moduleGlobal.GetConfig("agencia.codbeneficiario.banco.faturas.boleto", Nothing, Nothing, ""),
                            moduleGlobal.GetConfig("carteira.banco.faturas.boleto", Nothing, Nothing, ""),
                            moduleGlobal.GetConfig("especie.banco.faturas.boleto", Nothing, Nothing, ""),
                            moduleGlobal.GetConfig("especies.banco.faturas.boleto", Nothing, Nothing, ""),
                            lbytImage,
                            moduleGlobal.GetConfig("nome.banco.faturas.boleto", Nothing, Nothing, ""),
                            moduleGlobal.GetConfig("nosso.numero.banco.faturas.boleto", Nothing, Nothing, ""),
                            moduleGlobal.GetConfig("numero.banco.faturas.boleto", Nothing, Nothing, ""))
        End If

        FaturaBanco = DtTable

    End Function

    ''' <summary>
    ''' Turns the zone, book and account inputs and the locate and generate buttons on or off
    ''' together, for example while a long operation is running.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            txtZona.Enabled = ablnModo
            txtLivro.Enabled = ablnModo
            txtConta.Enabled = ablnModo
            cmdLocalizar.Enabled = ablnModo
            cmdGerar.Enabled = ablnModo

            ' Processes pending window messages so the new enabled state is redrawn before the
            ' caller continues its work.
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
