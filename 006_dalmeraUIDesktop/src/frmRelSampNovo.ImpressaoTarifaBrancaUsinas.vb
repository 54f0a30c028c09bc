' Two routines fill auxiliary print tables by querying the table named in istrTabela twice, first
' for refaturado = 0 and then for refaturado = 1, and inserting one row per result group with that
' pass value in REFATURAMENTO. GeraImpressaoGrupoBTarifaBranca sums group B rows with
' tarifa_branca = 1 per class, splitting kWh and values into the ponta, inter and forap columns.
' GeraImpressaoUsinas sums the must_ columns of rows with usinas = 1 per com_classe. Both share
' the form's dt, objAtualizaBancoDados and objExecAtualizaBancoDados fields: reads go through
' Consultar and each insert through its own Execute call. Any exception ends the routine with a
' message box, and inserts already executed before it are not undone here.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports MSFlexGridLib
Imports MetroFramework
Imports dalmera.BLL

Partial Friend Class frmRelSampNovo
    Inherits Form

    ''' <summary>
    ''' Runs the group B tarifa_branca aggregation for both refaturado values and writes one
    ''' AUX_SAMP_NOVO_IMPRESSAOB_TB row per class group, also adding each group into three
    ''' per-bucket totals chosen by ord_classe.
    ''' </summary>
    Private Sub GeraImpressaoGrupoBTarifaBranca()

        ' Holds first the SELECT text and then, inside the row loop, each INSERT text, so the
        ' query has to be rebuilt at the top of every pass.
        Dim ds_detalhe As String = ""

        Dim ord_classe As Int16 = 0
        Dim ds_classe As String = ""
        Dim ncons As Double = 0
        Dim qkwh_fat As Double = 0
        Dim vkwh_fat As Double = 0
        Dim vkwh_fat_ban As Double = 0
        Dim qkwh_p_fat As Double = 0
        Dim qkwh_i_fat As Double = 0
        Dim qkwh_f_fat As Double = 0
        Dim vkwh_p_fat As Double = 0
        Dim vkwh_p_fat_ban As Double = 0
        Dim vkwh_i_fat As Double = 0
        Dim vkwh_i_fat_ban As Double = 0
        Dim vkwh_f_fat As Double = 0
        Dim vkwh_f_fat_ban As Double = 0
        Dim icms As Double = 0
        Dim pis As Double = 0
        Dim cofins As Double = 0

        ' Arrays declared with upper bound 2 have three slots, indexed 0 to 2 by iUf.
        Dim Qt_Contratada(2) As Double
        Dim KwhFat(2) As Double
        Dim KwhRs(2) As Double
        Dim BanRs(2) As Double
        Dim KwhPonta(2) As Double
        Dim KwhRsPonta(2) As Double
        Dim KwhBanPonta(2) As Double
        Dim KwhInter(2) As Double
        Dim KwhRsInter(2) As Double
        Dim KwhBanInter(2) As Double
        Dim KwhFora(2) As Double
        Dim KwhRsFora(2) As Double
        Dim KwhBanFora(2) As Double
        Dim ICMS_item(2) As Double
        Dim PIS_item(2) As Double
        Dim COFINS_item(2) As Double

        Dim uf As String
        Dim uaa As String
        Dim uab As String

        Dim bUf As Boolean
        Dim iUf As Short

        Try

            ' Pass 0 reads rows with refaturado = 0 and pass 1 rows with refaturado = 1; the same
            ' rr value is written to REFATURAMENTO so the printed rows can be told apart.
            For rr As Short = 0 To 1

                bUf = True

                If rr = 1 Then
                    For rk As Short = 1 To 3

                    Next
                End If

                ds_detalhe = ""
                ds_detalhe = ds_detalhe & "  SELECT " & vbCrLf
                ds_detalhe = ds_detalhe & "        `ord_classe`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        `ds_classe`, " & vbCrLf
                ' In MySQL, IF returns its third argument when the condition is true and its
                ' second otherwise, so ncons counts rows with qkwh_fat not negative, including
                ' rows where qkwh_fat is NULL; rows with negative qkwh_fat are left out of the
                ' count but still add to every SUM.
                ds_detalhe = ds_detalhe & "        SUM(if(qkwh_fat<0,0,1)) `ncons`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(qkwh_fat) `qkwh_fat`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(vkwh_fat) `vkwh_fat`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(vkwh_fat_ban) `vkwh_fat_ban`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(qtarbranca_kwh_ponta) `qkwh_p_fat`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(qtarbranca_kwh_inter) `qkwh_i_fat`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(qtarbranca_kwh_forap) `qkwh_f_fat`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(vtarbranca_kwh_ponta) `vkwh_p_fat`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(vtarbranca_kwh_ponta_ban) `vkwh_p_fat_ban`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(vtarbranca_kwh_inter) `vkwh_i_fat`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(vtarbranca_kwh_inter_ban) `vkwh_i_fat_ban`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(vtarbranca_kwh_forap) `vkwh_f_fat`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(vtarbranca_kwh_forap_ban) `vkwh_f_fat_ban`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(icms) `icms`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(pis) `pis`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(cofins) `cofins` " & vbCrLf
                ' istrTabela is concatenated into the SQL as it stands, so it must already hold a
                ' valid table name.
                ds_detalhe = ds_detalhe & "    FROM " & Me.istrTabela & " " & vbCrLf
                ds_detalhe = ds_detalhe & "   WHERE `grupo` = 'B' " & vbCrLf
                ds_detalhe = ds_detalhe & "     AND `refaturado` = " & rr & " " & vbCrLf
                ds_detalhe = ds_detalhe & "     AND `tarifa_branca` = 1 " & vbCrLf
                ' Grouping by both columns means one ord_classe with two different ds_classe texts
                ' yields two rows and two inserts.
                ds_detalhe = ds_detalhe & "GROUP BY `ord_classe`, `ds_classe` " & vbCrLf
                ds_detalhe = ds_detalhe & "ORDER BY `ord_classe` ASC, `ds_classe` ASC "

                objAtualizaBancoDados.QUERY_NAME = ds_detalhe
                ' dt is a form-level field and is replaced on each pass.
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' When a pass finds no rows, nothing is inserted for that refaturado value.
                If (dt.Rows.Count > 0) Then

                    For Each dr As DataRow In dt.Rows

                        ' IIf maps NULL to 0 or an empty string; the returned Object is then
                        ' converted implicitly, so an ord_classe outside the Int16 range raises an
                        ' overflow and lands in the Catch.
                        ord_classe = IIf(IsDBNull(dr("ord_classe")), 0, dr("ord_classe"))
                        ds_classe = IIf(IsDBNull(dr("ds_classe")), "", dr("ds_classe"))
                        ncons = IIf(IsDBNull(dr("ncons")), 0, dr("ncons"))
                        qkwh_fat = IIf(IsDBNull(dr("qkwh_fat")), 0, dr("qkwh_fat"))
                        vkwh_fat = IIf(IsDBNull(dr("vkwh_fat")), 0, dr("vkwh_fat"))
                        vkwh_fat_ban = IIf(IsDBNull(dr("vkwh_fat_ban")), 0, dr("vkwh_fat_ban"))
                        qkwh_p_fat = IIf(IsDBNull(dr("qkwh_p_fat")), 0, dr("qkwh_p_fat"))
                        vkwh_p_fat = IIf(IsDBNull(dr("vkwh_p_fat")), 0, dr("vkwh_p_fat"))
                        vkwh_p_fat_ban = IIf(IsDBNull(dr("vkwh_p_fat_ban")), 0, dr("vkwh_p_fat_ban"))
                        qkwh_i_fat = IIf(IsDBNull(dr("qkwh_i_fat")), 0, dr("qkwh_i_fat"))
                        vkwh_i_fat = IIf(IsDBNull(dr("vkwh_i_fat")), 0, dr("vkwh_i_fat"))
                        vkwh_i_fat_ban = IIf(IsDBNull(dr("vkwh_i_fat_ban")), 0, dr("vkwh_i_fat_ban"))
                        qkwh_f_fat = IIf(IsDBNull(dr("qkwh_f_fat")), 0, dr("qkwh_f_fat"))
                        vkwh_f_fat = IIf(IsDBNull(dr("vkwh_f_fat")), 0, dr("vkwh_f_fat"))
                        vkwh_f_fat_ban = IIf(IsDBNull(dr("vkwh_f_fat_ban")), 0, dr("vkwh_f_fat_ban"))
                        icms = IIf(IsDBNull(dr("icms")), 0, dr("icms"))
                        pis = IIf(IsDBNull(dr("pis")), 0, dr("pis"))
                        cofins = IIf(IsDBNull(dr("cofins")), 0, dr("cofins"))

                        ' Bucket choice: ord_classe 10 goes to slot 1, 20 through 29 to slot 0,
                        ' and anything else, including 0 from a NULL, to slot 2. For example 25
                        ' goes to slot 0 and 30 to slot 2.
                        If ord_classe = 10 Then
                            iUf = 1
                        ElseIf (ord_classe >= 20 And ord_classe < 30) Then
                            iUf = 0
                        Else
                            iUf = 2
                        End If

                        ' The arrays are not reset between passes, so each slot ends up holding
                        ' the sum over both refaturado values.
                        Qt_Contratada(iUf) += ncons
                        KwhFat(iUf) += qkwh_fat
                        KwhRs(iUf) += vkwh_fat
                        BanRs(iUf) += vkwh_fat_ban
                        KwhPonta(iUf) += qkwh_p_fat
                        KwhRsPonta(iUf) += vkwh_p_fat
                        KwhBanPonta(iUf) += vkwh_p_fat_ban
                        KwhInter(iUf) += qkwh_i_fat
                        KwhRsInter(iUf) += vkwh_i_fat
                        KwhBanInter(iUf) += vkwh_i_fat_ban
                        KwhFora(iUf) += qkwh_f_fat
                        KwhRsFora(iUf) += vkwh_f_fat
                        KwhBanFora(iUf) += vkwh_f_fat_ban
                        ICMS_item(iUf) += icms
                        PIS_item(iUf) += pis
                        COFINS_item(iUf) += cofins

                        ' INSERT ... SET is MySQL syntax; every value is written as a quoted
                        ' string and converted by the server into the column type.
                        ds_detalhe = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOB_TB SET "
                        ' Backslashes are doubled so MySQL does not read them as escape
                        ' characters, and single quotes are doubled so the class text cannot end
                        ' the literal.
                        ds_detalhe = ds_detalhe + "CLASSE = '" & ds_classe.Replace("\", "\\").Replace("'", "''") & "' ,"
                        ds_detalhe = ds_detalhe + "NCONS = '" & ncons & "',"
                        ds_detalhe = ds_detalhe + "KWHFAT = '" & qkwh_fat & "',"
                        ds_detalhe = ds_detalhe + "KWHRS = '" & vkwh_fat & "',"
                        ds_detalhe = ds_detalhe + "BANRS = '" & vkwh_fat_ban & "',"
                        ds_detalhe = ds_detalhe + "KWHPONTA = '" & qkwh_p_fat & "',"
                        ds_detalhe = ds_detalhe + "BANPONTA = '" & vkwh_p_fat_ban & "',"
                        ds_detalhe = ds_detalhe + "KWHRSPONTA = '" & vkwh_p_fat & "',"
                        ' Addition binds tighter than &, so the two values are summed before being
                        ' concatenated: 100 and 20 give '120'. The inter and forap RECEITA columns
                        ' follow the same rule.
                        ds_detalhe = ds_detalhe + "RECEITAPONTA = '" & vkwh_p_fat + vkwh_p_fat_ban & "',"
                        ds_detalhe = ds_detalhe + "KWHINTER = '" & qkwh_i_fat & "',"
                        ds_detalhe = ds_detalhe + "BANINTER = '" & vkwh_i_fat_ban & "',"
                        ds_detalhe = ds_detalhe + "KWHRSINTER = '" & vkwh_i_fat & "',"
                        ds_detalhe = ds_detalhe + "RECEITAINTER = '" & vkwh_i_fat + vkwh_i_fat_ban & "',"
                        ds_detalhe = ds_detalhe + "KWHFORAP = '" & qkwh_f_fat & "',"
                        ds_detalhe = ds_detalhe + "BANFORAP = '" & vkwh_f_fat_ban & "',"
                        ds_detalhe = ds_detalhe + "KWHRSFORAP = '" & vkwh_f_fat & "',"
                        ds_detalhe = ds_detalhe + "RECEITAFORAP = '" & vkwh_f_fat + vkwh_f_fat_ban & "',"
                        ds_detalhe = ds_detalhe + "ICMS = '" & icms & "',"
                        ds_detalhe = ds_detalhe + "PIS = '" & pis & "',"
                        ds_detalhe = ds_detalhe + "COFINS = '" & cofins & "',"
                        ' REFATURAMENTO is the last assignment and so carries no trailing comma.
                        ds_detalhe = ds_detalhe + "REFATURAMENTO = '" & rr & "'"

                        objExecAtualizaBancoDados.QUERY_NAME = ds_detalhe
                        ' Each class group is inserted on its own; a failure here skips the
                        ' remaining groups and the second pass.
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    Next

                End If

            Next

            ' Releases the form-level table reference once both passes finish; on error this line
            ' is skipped.
            dt = Nothing

        Catch ex As Exception
            ' Err.Description holds the message of the exception just caught, so the dialog shows
            ' the same text as ex.Message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraImpressaoGrupoBTarifaBranca" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Runs the usinas aggregation for both refaturado values and writes one
    ''' AUX_SAMP_NOVO_IMPRESSAO_USINAS row per com_classe, also adding each group into running
    ''' scalar totals.
    ''' </summary>
    Private Sub GeraImpressaoUsinas()

        Dim ds_detalhe As String = ""

        Dim com_classe As String = ""
        Dim ncons As Double = 0
        Dim must_qtd As Double = 0
        Dim must_vlr As Double = 0
        Dim must_des As Double = 0
        Dim must_enc As Double = 0

        ' These totals are never reset, so they add up groups from both passes.
        Dim Qt_Contratada As Double
        Dim Must_Rs As Double
        Dim Desconto As Double
        Dim Receita As Double
        Dim Encargo As Double

        Dim uf As String
        Dim uaa As String
        Dim uab As String

        Try

            For rr As Short = 0 To 1

                If rr = 1 Then
                    For rk As Short = 1 To 3

                    Next
                End If

                ds_detalhe = ""
                ds_detalhe = ds_detalhe & "  SELECT " & vbCrLf
                ds_detalhe = ds_detalhe & "        `com_classe`, " & vbCrLf
                ' COUNT(*) counts every row in the class, unlike the group B routine, which leaves
                ' out rows with negative qkwh_fat.
                ds_detalhe = ds_detalhe & "        COUNT(*) `ncons`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(`must_qtd`) `must_qtd`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(`must_vlr`) `must_vlr`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(`must_des`) `must_des`, " & vbCrLf
                ds_detalhe = ds_detalhe & "        SUM(`must_enc`) `must_enc` " & vbCrLf
                ds_detalhe = ds_detalhe & "    FROM " & Me.istrTabela & " " & vbCrLf
                ' rr is concatenated as 0 or 1, matching the REFATURAMENTO value inserted below.
                ds_detalhe = ds_detalhe & "   WHERE `refaturado` = " & rr & " " & vbCrLf
                ds_detalhe = ds_detalhe & "     AND `usinas` = 1 " & vbCrLf
                ds_detalhe = ds_detalhe & "GROUP BY `com_classe` " & vbCrLf
                ds_detalhe = ds_detalhe & "ORDER BY `com_classe` ASC "

                objAtualizaBancoDados.QUERY_NAME = ds_detalhe
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If (dt.Rows.Count > 0) Then

                    For Each dr As DataRow In dt.Rows

                        ' A NULL com_classe becomes an empty string, so the rows grouped under
                        ' NULL are stored with an empty CLASSE.
                        com_classe = IIf(IsDBNull(dr("com_classe")), "", dr("com_classe"))
                        ncons = IIf(IsDBNull(dr("ncons")), 0, dr("ncons"))
                        must_qtd = IIf(IsDBNull(dr("must_qtd")), 0, dr("must_qtd"))
                        must_vlr = IIf(IsDBNull(dr("must_vlr")), 0, dr("must_vlr"))
                        must_des = IIf(IsDBNull(dr("must_des")), 0, dr("must_des"))
                        must_enc = IIf(IsDBNull(dr("must_enc")), 0, dr("must_enc"))

                        ' The totals take the columns as written: Must_Rs adds must_qtd, Desconto
                        ' adds must_vlr and Receita adds must_des.
                        Qt_Contratada += ncons
                        Must_Rs += must_qtd
                        Desconto += must_vlr
                        Receita += must_des
                        Encargo += must_enc

                        ds_detalhe = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAO_USINAS SET "
                        ds_detalhe = ds_detalhe + "CLASSE = '" & com_classe.Replace("\", "\\").Replace("'", "''") & "' ,"
                        ds_detalhe = ds_detalhe + "NCONS = '" & ncons & "',"
                        ' CONTRATADO receives must_qtd and MUSTRS receives must_vlr.
                        ds_detalhe = ds_detalhe + "CONTRATADO = '" & must_qtd & "',"
                        ds_detalhe = ds_detalhe + "MUSTRS = '" & must_vlr & "',"
                        ds_detalhe = ds_detalhe + "DESCONTORS = '" & must_des & "',"
                        ' Subtraction binds tighter than &, so RECEITARS is must_vlr minus
                        ' must_des: 500 and 50 give '450'.
                        ds_detalhe = ds_detalhe + "RECEITARS = '" & must_vlr - must_des & "',"
                        ds_detalhe = ds_detalhe + "ENCARGORS = '" & must_enc & "',"
                        ds_detalhe = ds_detalhe + "REFATURAMENTO = '" & rr & "'"
                        objExecAtualizaBancoDados.QUERY_NAME = ds_detalhe
                        ' One Execute per class; an exception stops the remaining inserts and the
                        ' message box below reports it.
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    Next

                End If

            Next

            dt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraImpressaoUsinas" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
