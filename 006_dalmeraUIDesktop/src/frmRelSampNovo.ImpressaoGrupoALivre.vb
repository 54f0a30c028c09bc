' Builds the "Grupo A Livre" report rows and handles a few form events: a folder picker, opening
' another form, and Enter/Esc key handling. GeraImpressaoGrupoALivre runs the same aggregate query
' twice, once with refaturado 0 and once with 1. It sums the class-level figures from the table
' named in istrTabela, filtered to the AL, ALP, ALS and ALV groups. For each returned class it
' writes one row into AUX_SAMP_NOVO_IMPRESSAOA_LIVRE, tagged with the flag. Queries and inserts go
' through the form's shared objAtualizaBancoDados/objExecAtualizaBancoDados objects and their
' repositories, and the result table is kept in the shared dt field. Every routine here catches
' runtime errors with On Error, shows a message box naming the routine and then returns normally.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports MetroFramework


Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

#Region "Grupo A Livre"


    ''' <summary>
    ''' Fills AUX_SAMP_NOVO_IMPRESSAOA_LIVRE with one row per class and refaturado flag. It does not
    ''' clear that table first, so whatever the table already holds stays beside the new rows.
    ''' </summary>
    Private Sub GeraImpressaoGrupoALivre()

        ' Any runtime error in the query, the conversions or an insert jumps to trata_erro. Rows
        ' inserted before the error stay in the table, because nothing here removes them.
        On Error GoTo trata_erro

        Dim i_descricao, i_descricao_slsuf, i_descricao_smun, i_descricao_aux, vHistorico As String
        Dim j_ordem As Short
        Dim idescr As String
        Dim idblncs, iqantp, iqantfp, ivlractp, ivlractfp, iqantban, ivlractban, iqantlivp, iqantlivfp, ivlractlivp, ivlractlivfp, iqdktp, iqdktfp, ivlrdktp, ivlrdktfp As Double
        Dim iqdkpu, iqdkfpu, ivlrdkpu, ivlrdkfpu, ivlrdsprov, ivlrdsreal, ivlrdsdev, ivlrdscob As Double
        Dim iqantkwhdsprov, iqantkwhdsreal, iqantkwhdsdev, iqantkwhdscob As Double
        Dim iavlrrectp, iavlrrecfp As Double
        Dim iavlrdemcontratadatp, iavlrdemcontratadafp, idtcontratada, idtreativa As Double
        Dim ireativaicms, ireativapis, ireativacofins As Double
        Dim itotalqkwhp, itotalqkwhfp, itotalvkwhp, itotalvkwhfp, itotalvkwhpban, itotalvkwhfpban, itotalvkwhpliv, itotalvkwhfpliv, itotalqkwp, itotalqkwfp, itotalvkwp, itotalvkwfp, itotalqkwup, itotalqkwufp, itotalvkwup, itotalvkwufp, itotalvkwprov, itotalvkwreal, itotalvkwdev, itotalvkwcob As Double
        Dim itotalkwhprov, itotalkwhreal, itotalkwhdev, itotalkwhcob As Double
        Dim itotalavlrrectp, itotalavlrrecfp, itotalavlrdemcontratadatp, itotalavlrdemcontratadafp, itotalreativaicms, itotalreativapis, itotalreativacofins As Double
        Dim itotaldemreatp, itotaldemreatfp, itotalicms, itotalpis, itotalcofins As Double

        ' j is both the refaturado filter and the REFATURAMENTO value written. All classes with
        ' refaturado 0 are inserted first, then those with refaturado 1. A class present under
        ' both flags gets two rows, for example one with REFATURAMENTO '0' and one with '1'.
        For j As Short = 0 To 1

            If j = 1 Then

                For k As Short = 1 To 3

                Next k

            End If

            ' The query text is rebuilt from empty on each pass, so only the refaturado value
            ' differs between the two queries.
            Dim vSqlAux As String = ""

            vSqlAux += "  SELECT " & vbNewLine
            vSqlAux += "        `parc_cativo`, " & vbNewLine
            vSqlAux += "        `ord_classe`, " & vbNewLine
            vSqlAux += "        `ds_classe`, " & vbNewLine
            ' ncons counts the source rows whose six billed quantities add up to zero or more; a
            ' row with a negative sum adds 0. Example: three rows in a class with sums 10, 0 and
            ' -2 give ncons = 2.
            vSqlAux += "        SUM(if((`qkwh_fat_p` + `qkwh_fat_fp` + `qkwh_fat_p_liv` + `qkwh_fat_fp_liv` + `qkw_fat_p` + `qkw_fat_fp`) < 0, 0, 1)) `ncons`, " & vbNewLine
            vSqlAux += "        SUM(`qkwh_fat_p`) `qkwh_fat_p`, " & vbNewLine
            vSqlAux += "        SUM(`qkwh_fat_fp`) `qkwh_fat_fp`, " & vbNewLine
            vSqlAux += "        SUM(`vkwh_fat_p`) `vkwh_fat_p`, " & vbNewLine
            vSqlAux += "        SUM(`vkwh_fat_fp`) `vkwh_fat_fp`, " & vbNewLine
            vSqlAux += "        SUM(`vkwh_fat_p_ban`) `vkwh_fat_p_ban`, " & vbNewLine
            vSqlAux += "        SUM(`vkwh_fat_fp_ban`) `vkwh_fat_fp_ban`, " & vbNewLine
            vSqlAux += "        SUM(`qkwh_fat_p_liv`) `qkwh_fat_p_liv`, " & vbNewLine
            vSqlAux += "        SUM(`qkwh_fat_fp_liv`) `qkwh_fat_fp_liv`, " & vbNewLine
            vSqlAux += "        SUM(`vkwh_fat_p_liv`) `vkwh_fat_p_liv`, " & vbNewLine
            vSqlAux += "        SUM(`vkwh_fat_fp_liv`) `vkwh_fat_fp_liv`, " & vbNewLine
            vSqlAux += "        SUM(`qkw_fat_p`) `qkw_fat_p`, " & vbNewLine
            vSqlAux += "        SUM(`qkw_fat_fp`) `qkw_fat_fp`, " & vbNewLine
            vSqlAux += "        SUM(`vkw_fat_p`) `vkw_fat_p`, " & vbNewLine
            vSqlAux += "        SUM(`vkw_fat_fp`) `vkw_fat_fp`, " & vbNewLine
            vSqlAux += "        SUM(`qkw_fatu_p`) `qkw_fatu_p`, " & vbNewLine
            vSqlAux += "        SUM(`qkw_fatu_fp`) `qkw_fatu_fp`, " & vbNewLine
            vSqlAux += "        SUM(`vkw_fatu_p`) `vkw_fatu_p`, " & vbNewLine
            vSqlAux += "        SUM(`vkw_fatu_fp`) `vkw_fatu_fp`, " & vbNewLine
            vSqlAux += "        SUM(`vkw_dsc_prov`) `vkw_dsc_prov`, " & vbNewLine
            vSqlAux += "        SUM(`vkw_dsc_real`) `vkw_dsc_real`, " & vbNewLine
            vSqlAux += "        SUM(`vkw_dev_ccee`) `vkw_dev_ccee`, " & vbNewLine
            vSqlAux += "        SUM(`vkw_cob_ccee`) `vkw_cob_ccee`, " & vbNewLine
            vSqlAux += "        SUM(`vkwh_dsc_prov`) `vkwh_dsc_prov`, " & vbNewLine
            vSqlAux += "        SUM(`vkwh_dsc_real`) `vkwh_dsc_real`, " & vbNewLine
            vSqlAux += "        SUM(`vkwh_dev_ccee`) `vkwh_dev_ccee`, " & vbNewLine
            vSqlAux += "        SUM(`vkwh_cob_ccee`) `vkwh_cob_ccee`, " & vbNewLine
            vSqlAux += "        SUM(`receita_p`) `vreceita_p`, " & vbNewLine
            vSqlAux += "        SUM(`receita_fp`) `vreceita_fp`, " & vbNewLine
            vSqlAux += "        SUM(`vconreat_p`) `vconreat_p`, " & vbNewLine
            vSqlAux += "        SUM(`vconreat_fp`) `vconreat_fp`, " & vbNewLine
            vSqlAux += "        SUM(`vdemreat_p`) `vdemreat_p`, " & vbNewLine
            vSqlAux += "        SUM(`vdemreat_fp`) `vdemreat_fp`, " & vbNewLine
            vSqlAux += "        SUM(`icms`) `icms`, " & vbNewLine
            vSqlAux += "        SUM(`pis`) `pis`, " & vbNewLine
            vSqlAux += "        SUM(`cofins`) `cofins` " & vbNewLine
            ' The table name comes from the form field istrTabela and is placed straight into the
            ' SQL text. That field must hold a valid table name before this routine runs.
            vSqlAux += "    FROM " & istrTabela & " " & vbNewLine
            ' Only these four group codes are read. Rows of any other group never reach the
            ' auxiliary table.
            vSqlAux += "   WHERE `grupo` IN( 'AL','ALP', 'ALS','ALV') " & vbNewLine
            vSqlAux += "     AND `refaturado` = " & j & " " & vbNewLine
            ' Results come out by ord_classe, then ds_classe. This fixes the order in which the
            ' INSERTs below are executed.
            vSqlAux += "GROUP BY `ord_classe`, `ds_classe` " & vbNewLine
            vSqlAux += "ORDER BY `ord_classe` ASC, `ds_classe` ASC "

            ' The SQL is handed over through the shared query object's QUERY_NAME property. The
            ' repository reads it from there.
            objAtualizaBancoDados.QUERY_NAME = vSqlAux

            ' The result replaces whatever the shared dt field held before.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' When a pass returns no rows, nothing is inserted for that refaturado value and the
            ' loop moves on to the next flag.
            If dt.Rows.Count > 0 Then

                For Each dr As DataRow In dt.Rows

                    ' Each IIf turns a database NULL into 0, or into "" for the description, so an
                    ' empty SUM still writes '0'. IIf evaluates both branches, which is harmless
                    ' here because reading a DBNull column does not throw. The Object result is
                    ' then converted implicitly to the local's type.
                    j_ordem = IIf(IsDBNull(dr("ord_classe")), 0, dr("ord_classe"))
                    i_descricao = IIf(IsDBNull(dr("ds_classe")), "", dr("ds_classe"))
                    idblncs = IIf(IsDBNull(dr("ncons")), 0, dr("ncons"))
                    iqantp = IIf(IsDBNull(dr("qkwh_fat_p")), 0, dr("qkwh_fat_p"))
                    iqantfp = IIf(IsDBNull(dr("qkwh_fat_fp")), 0, dr("qkwh_fat_fp"))
                    ivlractp = IIf(IsDBNull(dr("vkwh_fat_p")), 0, dr("vkwh_fat_p"))
                    ivlractfp = IIf(IsDBNull(dr("vkwh_fat_fp")), 0, dr("vkwh_fat_fp"))
                    ' The two "ban" locals hold the summed vkwh_fat_p_ban and vkwh_fat_fp_ban
                    ' columns. They are written later to BANDEIRAPONTA and BANDEIRAFORAP.
                    iqantban = IIf(IsDBNull(dr("vkwh_fat_p_ban")), 0, dr("vkwh_fat_p_ban"))
                    ivlractban = IIf(IsDBNull(dr("vkwh_fat_fp_ban")), 0, dr("vkwh_fat_fp_ban"))
                    iqantlivp = IIf(IsDBNull(dr("qkwh_fat_p_liv")), 0, dr("qkwh_fat_p_liv"))
                    iqantlivfp = IIf(IsDBNull(dr("qkwh_fat_fp_liv")), 0, dr("qkwh_fat_fp_liv"))
                    ivlractlivp = IIf(IsDBNull(dr("vkwh_fat_p_liv")), 0, dr("vkwh_fat_p_liv"))
                    ivlractlivfp = IIf(IsDBNull(dr("vkwh_fat_fp_liv")), 0, dr("vkwh_fat_fp_liv"))
                    iqdktp = IIf(IsDBNull(dr("qkw_fat_p")), 0, dr("qkw_fat_p"))
                    iqdktfp = IIf(IsDBNull(dr("qkw_fat_fp")), 0, dr("qkw_fat_fp"))
                    ivlrdktp = IIf(IsDBNull(dr("vkw_fat_p")), 0, dr("vkw_fat_p"))
                    ivlrdktfp = IIf(IsDBNull(dr("vkw_fat_fp")), 0, dr("vkw_fat_fp"))
                    iqdkpu = IIf(IsDBNull(dr("qkw_fatu_p")), 0, dr("qkw_fatu_p"))
                    iqdkfpu = IIf(IsDBNull(dr("qkw_fatu_fp")), 0, dr("qkw_fatu_fp"))
                    ivlrdkpu = IIf(IsDBNull(dr("vkw_fatu_p")), 0, dr("vkw_fatu_p"))
                    ivlrdkfpu = IIf(IsDBNull(dr("vkw_fatu_fp")), 0, dr("vkw_fatu_fp"))
                    ivlrdsprov = IIf(IsDBNull(dr("vkw_dsc_prov")), 0, dr("vkw_dsc_prov"))
                    ivlrdsreal = IIf(IsDBNull(dr("vkw_dsc_real")), 0, dr("vkw_dsc_real"))
                    ivlrdsdev = IIf(IsDBNull(dr("vkw_dev_ccee")), 0, dr("vkw_dev_ccee"))
                    ivlrdscob = IIf(IsDBNull(dr("vkw_cob_ccee")), 0, dr("vkw_cob_ccee"))
                    ' These locals receive the kWh-side sums that the query aliased as
                    ' vkwh_dsc_prov, vkwh_dsc_real, vkwh_dev_ccee and vkwh_cob_ccee. They go to
                    ' the *_KWH columns.
                    iqantkwhdsprov = IIf(IsDBNull(dr("vkwh_dsc_prov")), 0, dr("vkwh_dsc_prov"))
                    iqantkwhdsreal = IIf(IsDBNull(dr("vkwh_dsc_real")), 0, dr("vkwh_dsc_real"))
                    iqantkwhdsdev = IIf(IsDBNull(dr("vkwh_dev_ccee")), 0, dr("vkwh_dev_ccee"))
                    iqantkwhdscob = IIf(IsDBNull(dr("vkwh_cob_ccee")), 0, dr("vkwh_cob_ccee"))
                    iavlrrectp = IIf(IsDBNull(dr("vreceita_p")), 0, dr("vreceita_p"))
                    iavlrrecfp = IIf(IsDBNull(dr("vreceita_fp")), 0, dr("vreceita_fp"))
                    ' vconreat_p/fp feed ENCARGOPONTA/ENCARGOFORAP, and vdemreat_p/fp (the next
                    ' two lines) feed ENCARGORSPONTA/ENCARGORSFORAP.
                    iavlrdemcontratadatp = IIf(IsDBNull(dr("vconreat_p")), 0, dr("vconreat_p"))
                    iavlrdemcontratadafp = IIf(IsDBNull(dr("vconreat_fp")), 0, dr("vconreat_fp"))
                    idtcontratada = IIf(IsDBNull(dr("vdemreat_p")), 0, dr("vdemreat_p"))
                    idtreativa = IIf(IsDBNull(dr("vdemreat_fp")), 0, dr("vdemreat_fp"))
                    ireativaicms = IIf(IsDBNull(dr("icms")), 0, dr("icms"))
                    ireativapis = IIf(IsDBNull(dr("pis")), 0, dr("pis"))
                    ireativacofins = IIf(IsDBNull(dr("cofins")), 0, dr("cofins"))

                    'somatorio 
                    itotalqkwhp = itotalqkwhp + idblncs
                    itotalqkwhfp = itotalqkwhfp + iqantp
                    itotalvkwhp = itotalvkwhp + iqantfp
                    itotalvkwhfp = itotalvkwhfp + ivlractp
                    itotalvkwhpban = itotalvkwhpban + ivlractfp
                    itotalvkwhfpban = itotalvkwhfpban + iqantban
                    itotalvkwhpliv = itotalvkwhpliv + ivlractban
                    itotalvkwhfpliv = itotalvkwhfpliv + iqantlivp
                    itotalqkwp = itotalqkwp + iqantlivfp
                    itotalqkwfp = itotalqkwfp + ivlractlivp
                    itotalvkwp = itotalvkwp + ivlractlivfp
                    itotalvkwfp = itotalvkwfp + iqdktp
                    itotalqkwup = itotalqkwup + iqdktfp
                    itotalqkwufp = itotalqkwufp + ivlrdktp
                    itotalvkwup = itotalvkwup + ivlrdktfp
                    itotalvkwufp = itotalvkwufp + iqdkpu
                    itotalvkwprov = itotalvkwprov + iqdkfpu
                    itotalvkwreal = itotalvkwreal + ivlrdkpu
                    itotalvkwdev = itotalvkwdev + ivlrdkfpu
                    itotalvkwcob = itotalvkwcob + ivlrdsprov
                    itotalkwhprov = itotalkwhprov + ivlrdsreal
                    itotalkwhreal = itotalkwhreal + ivlrdsdev
                    itotalkwhdev = itotalkwhdev + ivlrdscob
                    itotalkwhcob = itotalkwhcob + iqantkwhdsprov
                    itotalavlrrectp = itotalavlrrectp + iqantkwhdsreal
                    itotalavlrrecfp = itotalavlrrecfp + iqantkwhdsdev
                    itotalavlrdemcontratadatp = itotalavlrdemcontratadatp + iqantkwhdscob
                    itotalavlrdemcontratadafp = itotalavlrdemcontratadafp + iavlrrectp
                    itotalreativaicms = itotalreativaicms + iavlrrecfp
                    itotalreativapis = itotalreativapis + iavlrdemcontratadatp
                    itotalreativacofins = itotalreativacofins + iavlrdemcontratadafp
                    itotaldemreatp = itotaldemreatp + idtcontratada
                    itotaldemreatfp = itotaldemreatfp + idtreativa
                    itotalicms = itotalicms + ireativaicms
                    itotalpis = itotalpis + ireativapis
                    itotalcofins = itotalcofins + ireativacofins

                    ' Uses the INSERT ... SET form of MySQL. Every value, numeric or not, is
                    ' written inside single quotes, and each Double is turned into text by the &
                    ' operator.
                    vHistorico = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOA_LIVRE SET "
                    ' Any single quote in the class description is doubled, so a name such as D'X
                    ' becomes D''X and stays inside the SQL literal.
                    vHistorico += "CLASSE = '" & Replace(i_descricao, "'", "''") & "' ,"
                    vHistorico += "NCONS = '" & idblncs & "',"
                    vHistorico += "DESCPROV = '" & ivlrdsprov & "',"
                    vHistorico += "DESCREAL = '" & ivlrdsreal & "',"
                    vHistorico += "DEVCCEE = '" & ivlrdsdev & "',"
                    vHistorico += "COBCCEE = '" & ivlrdscob & "',"
                    vHistorico += "DESCPROV_KWH = '" & iqantkwhdsprov & "',"
                    vHistorico += "DESCREAL_KWH = '" & iqantkwhdsreal & "',"
                    vHistorico += "DEVCCEE_KWH = '" & iqantkwhdsdev & "',"
                    vHistorico += "COBCCEE_KWH = '" & iqantkwhdscob & "',"
                    vHistorico += "KWHPONTA = '" & iqantp & "',"
                    vHistorico += "KWHFORAP = '" & iqantfp & "',"
                    vHistorico += "KWPONTA = '" & iqdktp & "',"
                    vHistorico += "KWFORAP = '" & iqdktfp & "',"
                    vHistorico += "KWULTPONTA = '" & iqdkpu & "',"
                    vHistorico += "KWULTFORAP = '" & iqdkfpu & "',"
                    vHistorico += "KWHRSPONTA = '" & ivlractp & "',"
                    vHistorico += "KWHRSFORAP = '" & ivlractfp & "',"
                    vHistorico += "BANDEIRAPONTA = '" & iqantban & "',"
                    vHistorico += "BANDEIRAFORAP = '" & ivlractban & "',"
                    vHistorico += "RECEITAPONTA = '" & iavlrrectp & "',"
                    vHistorico += "RECEITAFORAP = '" & iavlrrecfp & "',"
                    vHistorico += "KWRSPONTA = '" & ivlrdktp & "',"
                    vHistorico += "KWRSFORAP = '" & ivlrdktfp & "',"
                    vHistorico += "KWRSULTPONTA = '" & ivlrdkpu & "',"
                    vHistorico += "KWRSULTFORAP = '" & ivlrdkfpu & "',"
                    vHistorico += "ENCARGOPONTA = '" & iavlrdemcontratadatp & "',"
                    vHistorico += "ENCARGOFORAP = '" & iavlrdemcontratadafp & "',"
                    vHistorico += "ENCARGORSPONTA = '" & idtcontratada & "',"
                    vHistorico += "ENCARGORSFORAP = '" & idtreativa & "',"
                    vHistorico += "ICMS = '" & ireativaicms & "',"
                    vHistorico += "PIS = '" & ireativapis & "',"
                    vHistorico += "COFINS = '" & ireativacofins & "',"
                    ' This is the last assignment, so it has no trailing comma. It records which
                    ' pass, 0 or 1, produced the row.
                    vHistorico += "REFATURAMENTO = '" & j & "'"

                    ' One INSERT is executed per class row, each through the shared execution
                    ' object. A class with several rows therefore needs several round trips.
                    objExecAtualizaBancoDados.QUERY_NAME = vHistorico
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                Next

            End If

        Next

        ' Clears the shared dt field once both passes are done.
        dt = Nothing

        ' Keeps the normal path from falling into the error handler below.
        Exit Sub

trata_erro:
        ' Shows the error text and the routine name, then returns. The caller is not told that the
        ' generation stopped part way through.
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraImpressaoGrupoALivre", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Exit Sub
    End Sub

#End Region

    ''' <summary>
    ''' Selecionando Diretório para Salvar Planilha de Discrepâncias
    ''' </summary>
    ''' <history>
    ''' 31/07/2018 - criado
    ''' </history>
    Private Sub cmdPasta_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdPasta.Click

        ' Errors from the dialog or the text box assignment are shown in a message box instead of
        ' being thrown.
        On Error GoTo trata_erro

        ' The dialog's result is not checked. If the user cancels, SelectedPath keeps its previous
        ' value, and that value is still copied into txtDir.
        fbdSamp.ShowDialog()
        txtDir.Text = fbdSamp.SelectedPath

        Exit Sub

trata_erro:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPasta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Exit Sub
    End Sub

    Private Sub cmdSiase_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSiase.Click

        ' Shows the VB default instance of frmGerarDadosSiase as a non-modal window. Repeated
        ' clicks reuse that same instance.
        Call frmGerarDadosSiase.Show()

    End Sub

    ''' <summary>
    ''' Maps Enter to TabEnter and Esc to the close button's handler. All other keys pass through
    ''' unchanged.
    ''' </summary>
    Private Sub frmRelSampNovo_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles Me.KeyPress

        ' The character is converted to its code once, and the Select below works on that code.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        On Error GoTo trata_erro
        Select Case KeyAscii
            ' Enter (13) is zeroed before TabEnter is called. The zero makes the write-back below
            ' mark the key as handled, so the Enter character is not passed on.
            Case 13 : KeyAscii = 0 : Call TabEnter(KeyAscii, eventArgs)
            ' Esc (27) runs cmdFechar's click handler directly with a new EventArgs. KeyAscii
            ' stays 27, so the key is not marked handled.
            Case 27 : Call cmdFechar_Click(cmdFechar, New System.EventArgs())
        End Select

        ' Writes the possibly changed code back to KeyChar. A zero code (Enter) sets Handled so
        ' the form's default key processing is skipped.
        eventArgs.KeyChar = Chr(KeyAscii) : If KeyAscii = 0 Then eventArgs.Handled = True

        Exit Sub

trata_erro:
        ' Reports any error raised during key handling in the same format as the other routines,
        ' then returns.
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelSampNovo_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Exit Sub
    End Sub

End Class
