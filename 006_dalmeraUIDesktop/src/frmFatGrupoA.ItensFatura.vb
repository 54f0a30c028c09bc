' Computes the tax and tariff data for a Group A invoice from the form's month, dates and tariff
' group, the consumer and unit ids, and class-level arrays and fields. Grava_Itens_Tributados
' turns the ICMS, PIS and COFINS arrays into rows of nf_itens_tributados, which are written later
' by a one-time MySQL event. ComponentesFatura applies the composition percentages to the
' invoice's service items and appends seven totals to itensserv in nftransicao. TarifaConvencional
' fills the conventional tariff fields from the current and previous reading dates. Each statement
' is built by string concatenation and run through repositorioAtualizaBancoDados.Consultar, and
' each method passes any exception on to its caller.
Imports System.Data.SqlClient
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.Facade
Imports PdfSharp.Fonts
Imports dalmera.UI.Desktop.Padrao_industrial.util.fileUtil
Imports System.Security.Cryptography

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    '--- dados de tarifa convencional ----------------


    Private Sub Grava_Itens_Tributados(adbl_Id_NumNf As Double, astr_Id_MesAno As String, alng_Id_MesAnoRef As Integer,
                                     alng_Id_AnoMes_Fat As Integer)
        ' Builds one multi-row INSERT, puts it in a scheduled event body after a DELETE of the
        ' same invoice's rows, and creates that event. The arrays must be filled before this is
        ' called.
        Try

            Dim lintIni As Int16
            Dim lstrInsert As String
            Dim lstrSql1 As String
            Dim lstrSql2 As String
            Dim lstrIns_Item As String
            Dim lstrEvento As String

            Dim drConta As DataTable
            Dim objEntidade As New entidadeAtualizaBancoDados
            Dim objRepositorio As New repositorioAtualizaBancoDados
            '-------------------------------------------------------------------------------------
            ' deleta registros restantes de tentativas anteriores, inclusive de outro ano / mês
            '-------------------------------------------------------------------------------------

            ' --- agenda multiplos insert para serem executados depois 
            ' --- deste processamento
            '02-06-2016
            lstrInsert = "INSERT INTO `nf_itens_tributados` " &
                                "(`id_numnf`, `id_mesano`,`id_mesano_ref`,`id_anomes_fat`,`id_item`,`ds_item`,`rf_item`,`vl_item`) " &
                                "VALUES"
            ' This prefix is shared by every row. It opens the tuple and holds the four key
            ' values, each followed by a comma, so each item only adds its own four values and the
            ' closing parenthesis.
            lstrSql2 = "("

            ' The Double becomes text in the current culture, so a comma decimal separator is
            ' turned into a period. For example, 1234,5 becomes 1234.5.
            lstrSql2 = lstrSql2 & Replace(adbl_Id_NumNf, ",", ".") & ","
            lstrSql2 = lstrSql2 & "'" & EscapaSql(astr_Id_MesAno) & "',"
            lstrSql2 = lstrSql2 & alng_Id_MesAnoRef & ","
            lstrSql2 = lstrSql2 & alng_Id_AnoMes_Fat & ","


            lstrIns_Item = ""

            ' The bounds come from istr_Vlr_Icm, and every other array is read with the same
            ' index. Each index adds nine rows in a fixed order: item, base and value for ICMS,
            ' then PIS, then COFINS.
            For lintIni = LBound(istr_Vlr_Icm) To UBound(istr_Vlr_Icm)

                '---- inclui valor do ICMS ------------------------------------------------------------------------------------------------
                ' --- guarda na tabela de tributos o ICMS
                lstrSql1 = "'" & istr_Ite_Icm(lintIni) & "',"
                ' The description comes from codTodescri for the same code, and rf_item is stored
                ' as an empty string.
                lstrSql1 = lstrSql1 & "'" & codTodescri(istr_Ite_Icm(lintIni)) & "','',"
                lstrSql1 = lstrSql1 & Replace(idbl_Ite_Icm(lintIni), ",", ".")
                lstrSql1 = lstrSql1 & ")"
                ' Every row ends with a comma. The last one is cut off when the event body is
                ' built.
                lstrIns_Item = lstrIns_Item & lstrSql2 & lstrSql1 & ","

                lstrSql1 = "'" & istr_Bas_Icm(lintIni) & "',"
                lstrSql1 = lstrSql1 & "'" & codTodescri(istr_Bas_Icm(lintIni)) & "','',"
                lstrSql1 = lstrSql1 & Replace(idbl_Bas_Icm(lintIni), ",", ".")
                lstrSql1 = lstrSql1 & ")"
                lstrIns_Item = lstrIns_Item & lstrSql2 & lstrSql1 & ","

                lstrSql1 = "'" & istr_Vlr_Icm(lintIni) & "',"
                lstrSql1 = lstrSql1 & "'" & codTodescri(istr_Vlr_Icm(lintIni)) & "','',"
                lstrSql1 = lstrSql1 & Replace(idbl_Vlr_Icm(lintIni), ",", ".")
                lstrSql1 = lstrSql1 & ")"
                lstrIns_Item = lstrIns_Item & lstrSql2 & lstrSql1 & ","
                '----------------------------------------------------------------------------------------

                '---- inclui valor do PIS -------------------------------------------------------------
                ' --- guarda na tabela de tributos o PIS
                lstrSql1 = "'" & istr_Ite_Pis(lintIni) & "',"
                lstrSql1 = lstrSql1 & "'" & codTodescri(istr_Ite_Pis(lintIni)) & "','',"
                lstrSql1 = lstrSql1 & Replace(idbl_Ite_Pic(lintIni), ",", ".")
                lstrSql1 = lstrSql1 & ")"
                lstrIns_Item = lstrIns_Item & lstrSql2 & lstrSql1 & ","

                lstrSql1 = "'" & istr_Bas_Pis(lintIni) & "',"
                lstrSql1 = lstrSql1 & "'" & codTodescri(istr_Bas_Pis(lintIni)) & "','',"
                lstrSql1 = lstrSql1 & Replace(idbl_Bas_Pic(lintIni), ",", ".")
                lstrSql1 = lstrSql1 & ")"
                lstrIns_Item = lstrIns_Item & lstrSql2 & lstrSql1 & ","

                lstrSql1 = "'" & istr_Vlr_Pis(lintIni) & "',"
                lstrSql1 = lstrSql1 & "'" & codTodescri(istr_Vlr_Pis(lintIni)) & "','',"
                lstrSql1 = lstrSql1 & Replace(idbl_Vlr_Pis(lintIni), ",", ".")
                lstrSql1 = lstrSql1 & ")"
                lstrIns_Item = lstrIns_Item & lstrSql2 & lstrSql1 & ","
                '------------------------------------------------------------------------------------------

                '---- inclui valor do COFINS ----------------------------------------------------------------
                ' --- guarda na tabela de tributos o COFINS
                lstrSql1 = "'" & istr_Ite_Cof(lintIni) & "',"
                lstrSql1 = lstrSql1 & "'" & codTodescri(istr_Ite_Cof(lintIni)) & "','',"
                lstrSql1 = lstrSql1 & Replace(idbl_Ite_Pic(lintIni), ",", ".")
                lstrSql1 = lstrSql1 & ")"
                lstrIns_Item = lstrIns_Item & lstrSql2 & lstrSql1 & ","

                lstrSql1 = "'" & istr_Bas_Cof(lintIni) & "',"
                lstrSql1 = lstrSql1 & "'" & codTodescri(istr_Bas_Cof(lintIni)) & "','',"
                lstrSql1 = lstrSql1 & Replace(idbl_Bas_Pic(lintIni), ",", ".")
                lstrSql1 = lstrSql1 & ")"
                lstrIns_Item = lstrIns_Item & lstrSql2 & lstrSql1 & ","

                lstrSql1 = "'" & istr_Vlr_Cof(lintIni) & "',"
                lstrSql1 = lstrSql1 & "'" & codTodescri(istr_Vlr_Cof(lintIni)) & "','',"
                lstrSql1 = lstrSql1 & Replace(idbl_Vlr_Cof(lintIni), ",", ".")
                lstrSql1 = lstrSql1 & ")"
                lstrIns_Item = lstrIns_Item & lstrSql2 & lstrSql1 & ","
                '-------------------------------------------------------------------------------------------------

            Next

            lstrEvento = ""
            ' The event name joins the billing month and the invoice number. If an event with that
            ' name already exists, MySQL refuses CREATE EVENT and the error reaches the caller. An
            ' AT event with the default completion setting is dropped after it runs.
            lstrEvento = lstrEvento & "CREATE EVENT job_nf_itens_tributados" & alng_Id_AnoMes_Fat & "_" & adbl_Id_NumNf &
                        " ON SCHEDULE AT CURRENT_TIMESTAMP + INTERVAL 2 SECOND "

            lstrEvento = lstrEvento & "DO BEGIN "

            ' The DELETE runs before the INSERT inside the event, so saving the same invoice again
            ' replaces its rows instead of doubling them. The match is on numnf, mesano_ref and
            ' anomes_fat but not on id_mesano.
            lstrEvento = lstrEvento & " DELETE FROM `nf_itens_tributados` " &
                        "WHERE `id_numnf` = " & Replace(adbl_Id_NumNf, ",", ".") & " AND " &
                            "`id_mesano_ref` = " & alng_Id_MesAnoRef & " AND " &
                            "`id_anomes_fat` = " & alng_Id_AnoMes_Fat & ";"
            lstrEvento = lstrEvento & " ALTER TABLE `nf_itens_tributados` AUTO_INCREMENT = 1; "
            ' Left with length minus one drops the trailing comma. With an empty array range the
            ' list is empty, so the length is -1, Left throws, and the exception is passed on.
            lstrEvento = lstrEvento & lstrInsert & Microsoft.VisualBasic.Left(lstrIns_Item, Len(lstrIns_Item) - 1) & ";"

            lstrEvento = lstrEvento & "END;"

            objEntidade.QUERY_NAME = lstrEvento

            ' This call only creates the event. The DELETE and INSERT run on the server about two
            ' seconds later, and only if its event scheduler is on, so their errors never reach
            ' this method.
            drConta = objRepositorio.Consultar(objEntidade)
        Catch ex As Exception
            Throw
        Finally

        End Try


    End Sub

    Private Sub ComponentesFatura()
        ' Adds up tax bases and totals for the open invoice's service items, using the composition
        ' rules of its tariff group, and appends the results to that invoice's itensserv.
        Try
            Dim dblNumNf As Double
            Dim strTA As String
            Dim strItens As String
            Dim strQuery As String
            Dim dr As DataTable
            Dim objEntidade As New entidadeAtualizaBancoDados
            Dim objRepositorio As New repositorioAtualizaBancoDados

            Dim strCodigo As String
            Dim intReferencia As Integer
            Dim strRetorno As String
            Dim strMesAno As String
            Dim strCodigoNf As String

            Dim dblPerc_Icms As Double
            Dim dblPerc_Pic As Double
            Dim dblPerc_Cof As Double
            Dim dblPerc_Tot_Bas As Double
            Dim dblPerc_Tot_Icm As Double
            Dim dblPerc_Tot_Pic As Double
            Dim dblPerc_Tot_Cof As Double
            Dim lbl_Bas_Icm As Double
            Dim lbl_Bas_Pic As Double
            Dim lbl_Bas_Cof As Double
            Dim lbl_Tot_Bas As Double
            Dim lbl_Tot_Icm As Double
            Dim lbl_Tot_Pic As Double
            Dim lbl_Tot_Cof As Double

            Dim ldblVlrItem As Double


            ' Text shaped as MM...YYYY gives YYYYMM, for example "03/2024" gives 202403. Text that
            ' does not convert makes CInt throw.
            intReferencia = CInt(Microsoft.VisualBasic.Right(txtMesAno.Text, 4) &
                                 Microsoft.VisualBasic.Left(txtMesAno.Text, 2))

            lbl_Bas_Icm = 0
            lbl_Bas_Pic = 0
            lbl_Bas_Cof = 0
            lbl_Tot_Bas = 0
            lbl_Tot_Icm = 0
            lbl_Tot_Pic = 0
            lbl_Tot_Cof = 0


            ' The seven percentage variables passed here are the rates applied below, chosen by
            ' the current reading date.
            ModuloGlobal.GetTarifasComposicao(CDate(txtDt_Leit_Atual.Text), dblPerc_Icms, dblPerc_Pic, dblPerc_Cof,
                                              dblPerc_Tot_Bas, dblPerc_Tot_Icm, dblPerc_Tot_Pic, dblPerc_Tot_Cof)

            ' --- verifica se a conta foi reaberta e já existe na nftransicao

            strQuery = "SELECT * FROM `nftransicao` " &
                                                    "WHERE cons_id = " & idblConsId & " and unid_id = " & idblUnidId & " AND " &
                                                            "mesano='" & EscapaSql(txtMesAno.Text) & "' AND " &
                                                            "fatura_complementar =0"

            objEntidade.QUERY_NAME = strQuery
            ' For Each reads dr.Rows only once, so giving dr a new value inside the loop does not
            ' change the rows this outer loop walks.
            dr = objRepositorio.Consultar(objEntidade)
            If dr.Rows.Count <> 0 Then
                ' --- Recupera o Número da Nota Fiscal
                For Each rw As DataRow In dr.Rows
                    ' When several rows match, dblNumNf keeps the last one, and the UPDATE uses
                    ' it.
                    dblNumNf = IIf(IsDBNull(rw.Item("numnf")) = True, 0, rw.Item("numnf"))
                    strTA = IIf(IsDBNull(rw.Item("ta")) = True, "", rw.Item("ta"))
                    strItens = IIf(IsDBNull(rw.Item("itensserv")) = True, "", rw.Item("itensserv"))
                    ' This is reset for each invoice row, so each row picks its own newest
                    ' composition.
                    strMesAno = ""
                    strCodigoNf = ""
                    ' ---------------------------------------------------------------------
                    strQuery = ""
                    strQuery = strQuery & "  SELECT * "
                    strQuery = strQuery & "    FROM `composicao` "
                    strQuery = strQuery & "   WHERE `referencia` <= " & intReferencia & " "
                    strQuery = strQuery & "     AND `ta` = '" & strTA & "' "
                    ' Sorting referencia descending puts the newest composition that is not later
                    ' than the billing month first.
                    strQuery = strQuery & "ORDER BY `referencia` DESC, `codigo` ASC "
                    objEntidade.QUERY_NAME = strQuery
                    dr = objRepositorio.Consultar(objEntidade)
                    If dr.Rows.Count <> 0 Then
                        For Each nf As DataRow In dr.Rows
                            strMesAno = IIf(IsDBNull(nf.Item("mesano")) = True, "", nf.Item("mesano"))
                            ' The first row's mesano becomes the key, so only rows of that newest
                            ' composition count. If that mesano is blank, the next non-blank
                            ' mesano takes its place.
                            If Len(Trim(strCodigoNf)) = 0 Then
                                strCodigoNf = strMesAno
                            End If
                            If strMesAno = strCodigoNf Then
                                strCodigo = Trim(IIf(IsDBNull(nf.Item("codigo")) = True, "", nf.Item("codigo")))

                                ' BuscaVlrItem reads this code's value from itensserv. A value of
                                ' zero adds nothing to any total.
                                ldblVlrItem = BuscaVlrItem(strItens, strCodigo)

                                If ldblVlrItem = 0 Then
                                    ' nao faz nada
                                Else
                                    ' Each item value is multiplied by each of the seven
                                    ' percentages over 100. For example, a value of 200 at 18
                                    ' percent adds 36. The sums run across all codes and all
                                    ' invoice rows.
                                    lbl_Bas_Icm = lbl_Bas_Icm + (ldblVlrItem * (dblPerc_Icms / 100))
                                    lbl_Bas_Pic = lbl_Bas_Pic + (ldblVlrItem * (dblPerc_Pic / 100))
                                    lbl_Bas_Cof = lbl_Bas_Cof + (ldblVlrItem * (dblPerc_Cof / 100))
                                    lbl_Tot_Bas = lbl_Tot_Bas + (ldblVlrItem * (dblPerc_Tot_Bas / 100))
                                    lbl_Tot_Icm = lbl_Tot_Icm + (ldblVlrItem * (dblPerc_Tot_Icm / 100))
                                    lbl_Tot_Pic = lbl_Tot_Pic + (ldblVlrItem * (dblPerc_Tot_Pic / 100))
                                    lbl_Tot_Cof = lbl_Tot_Cof + (ldblVlrItem * (dblPerc_Tot_Cof / 100))
                                End If
                            Else
                                ' --- não faz nada 
                            End If
                        Next

                    End If

                Next
            End If

            ' When the seven totals add up to zero, for example because no invoice row matched or
            ' no code had a value, nothing is written.
            If lbl_Bas_Icm + lbl_Bas_Pic + lbl_Bas_Cof + lbl_Tot_Bas + lbl_Tot_Icm + lbl_Tot_Pic + lbl_Tot_Cof = 0 Then
            Else

                strRetorno = ""
                ' Each entry has the form code?value; with no $ part, and code 0302090005 is not
                ' written. Each total goes through moduleGlobal.Truncate with 2, then a comma
                ' becomes a period.
                strRetorno = strRetorno & "0302090001" & "?" & Replace(moduleGlobal.Truncate(lbl_Bas_Icm, 2), ",", ".") & ";"
                strRetorno = strRetorno & "0302090002" & "?" & Replace(moduleGlobal.Truncate(lbl_Bas_Pic, 2), ",", ".") & ";"
                strRetorno = strRetorno & "0302090003" & "?" & Replace(moduleGlobal.Truncate(lbl_Bas_Cof, 2), ",", ".") & ";"
                strRetorno = strRetorno & "0302090004" & "?" & Replace(moduleGlobal.Truncate(lbl_Tot_Bas, 2), ",", ".") & ";"
                strRetorno = strRetorno & "0302090006" & "?" & Replace(moduleGlobal.Truncate(lbl_Tot_Icm, 2), ",", ".") & ";"
                strRetorno = strRetorno & "0302090007" & "?" & Replace(moduleGlobal.Truncate(lbl_Tot_Pic, 2), ",", ".") & ";"
                strRetorno = strRetorno & "0302090008" & "?" & Replace(moduleGlobal.Truncate(lbl_Tot_Cof, 2), ",", ".") & ";"


                ' CONCAT appends, so running this twice for the same invoice stores the seven
                ' entries twice. The row is chosen by numnf and mesano only.
                strQuery = "UPDATE `nftransicao` SET `itensserv` = CONCAT(`itensserv`,'" & strRetorno & "') "
                strQuery = strQuery & " WHERE `numnf` = " & dblNumNf & " AND `mesano` = '" & EscapaSql(txtMesAno.Text) & "' "

                objEntidade.QUERY_NAME = strQuery
                dr = objRepositorio.Consultar(objEntidade)

            End If

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    Private Sub TarifaConvencional()
        ' Loads the conventional tariff fields from TarifaProporcional for the period between the
        ' two reading dates.
        Try


            Dim lstrCodigo As String
            Dim ldteLeit_Ant As Date
            Dim ldteLeit_Atu As Date

            ' CDate parses with the current culture. Text that does not parse throws here, before
            ' any field is set.
            ldteLeit_Ant = CDate(txtDt_Leit_Anterior.Text)
            ldteLeit_Atu = CDate(txtDt_Leit_Atual.Text)

            ' This code is fixed. Like the consumption and flag tariffs, the value is divided by
            ' 1000, while the two demand tariffs are kept as returned.
            idblTarTe_B1 = TarifaProporcional(ldteLeit_Ant, ldteLeit_Atu, "01B1011301", 3) / 1000

            ' The code is the first four characters of the tariff group followed by a fixed
            ' suffix.
            lstrCodigo = Microsoft.VisualBasic.Left(txtTA.Text, 4) & "011101"
            tarConsumo = TarifaProporcional(ldteLeit_Ant, ldteLeit_Atu, lstrCodigo, 3) / 1000

            tarConsumoSemDesconto = 0

            ' iintBanderiaVigente and idteBandeira must be set before this runs.
            tarConsumoBan = ModuloGlobal.TarifaProporcionalBandeira(ldteLeit_Ant, ldteLeit_Atu, iintBanderiaVigente, idteBandeira) / 1000

            lstrCodigo = Microsoft.VisualBasic.Left(txtTA.Text, 4) & "012101"
            tarDemanda = TarifaProporcional(ldteLeit_Ant, ldteLeit_Atu, lstrCodigo, 3)

            lstrCodigo = Microsoft.VisualBasic.Left(txtTA.Text, 4) & "012102"
            tarDemUltra = TarifaProporcional(ldteLeit_Ant, ldteLeit_Atu, lstrCodigo, 3)

            ' With the flag set to "S", the value read for tarDemUltra is replaced by twice the
            ' demand tariff, passed to Arredondar with 5. For example, a demand tariff of 10.5
            ' gives Arredondar(21, 5).
            If istrRes414_Art93 = "S" Then
                tarDemUltra = Arredondar(tarDemanda * 2, 5)
            End If
            '---------------------------------------------------------------------------------------
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
