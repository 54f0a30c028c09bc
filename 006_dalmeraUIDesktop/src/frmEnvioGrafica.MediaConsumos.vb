' Builds the per-unit data and SQL text this form needs for its export. It produces a twelve-slot
' billing history with the highest, lowest and average base values, a debt-settlement declaration
' text, SQL filter fragments from the checked route and due-date lists and the grouping combo, and
' the reminder query and its auxiliary table. The history routine writes into the form-level
' istrHis array and overwrites all twelve columns on each call, so its caller must read the array
' before the next call. Every routine reports failures through a message box instead of throwing;
' ByRef outputs then keep their prior values and function results are Nothing. SQL runs through
' repositorioAtualizaBancoDados, with the statement text carried in QUERY_NAME of
' entidadeAtualizaBancoDados.
Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmEnvioGrafica
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns through the ByRef arguments the highest, lowest and rounded average of the base
    ''' value over the unit's latest bills, and fills istrHis one column per bill, newest first.
    ''' When no bill matches, the highest stays 0, the lowest stays 999999999 and the average is 0,
    ''' since the sum is 0 and the divisor is clamped to 1.
    ''' </summary>
    Private Sub MaiorMenorMediaConsumos(ByVal alngConId As Integer, ByVal alngUnidId As Integer, ByRef adblMaior As Double, ByRef adblMenor As Double, ByRef adblMedia As Double)
        Dim entCmd As New entidadeAtualizaBancoDados
        Dim reposCmd As New repositorioAtualizaBancoDados

        Try
            Dim lngQtd As Short
            Dim lngLoop As Short
            Dim lngMaior As Double
            Dim lngMenor As Double
            Dim lngMedia As Double
            Dim lngSomente As Double
            Dim strAnoMes As String
            Dim lngDias As Integer
            Dim lngValorTotal As Double
            Dim lngValorTotTexto As String
            Dim strDataPag As Date
            Dim strDataVenc As Date
            Dim strItensServ As String
            Dim sngBase As Double
            Dim strBase As String
            Dim lngCodLido As Short
            Dim lngBase2020 As Double
            Dim flgLiminar As Boolean

            flgLiminar = False


            ' lngQtd is the 1-based istrHis column for the next bill, so after the loop it is one
            ' more than the number of rows read. lngMenor starts high so that the first bill
            ' always replaces it.
            lngQtd = 1
            lngMaior = 0
            lngMenor = 999999999
            lngMedia = 0
            lngSomente = 0


            ' Resets all twelve columns to blank placeholders of the printed widths, so months
            ' without a bill still print as empty slots. Row 8 defaults to the base date.
            For lngLoop = 1 To 12
                istrHis(1, lngLoop) = "   /  "
                istrHis(2, lngLoop) = "  "
                istrHis(3, lngLoop) = "     "
                istrHis(4, lngLoop) = ""
                istrHis(5, lngLoop) = ""
                istrHis(6, lngLoop) = ""
                istrHis(7, lngLoop) = ""
                istrHis(8, lngLoop) = CDate(VB6.Format(dtpBase.Value, "dd/MM/yyyy"))
            Next

            Dim strSql As String

            strSql = ""
            ' Takes at most twelve group B bills for this consumer and unit, excluding status C
            ' and final bills. Only bills billed before the month in dtpMesAno are kept, compared
            ' as a yyyyMM number: 202403 keeps 202402 and earlier. Rows are sorted by reference
            ' month descending, so the first rows read are the newest and lngQtd never passes 12.
            strSql += " SELECT "
            strSql += "                `fh`.`mesano_ref` `fh_mesano_ref`, "
            strSql += "                `fh`.`mesano` `fh_mesano`, "
            strSql += "                `fh`.`dias` `fh_dias`, "
            strSql += "                `fh`.`valortot` `fh_valortot`, "
            strSql += "                `fh`.`itensserv` `fh_itensserv`, "
            strSql += "                `fh`.`datapag` `fh_datapag`, "
            strSql += "                `fh`.`datavenc` `fh_datavenc`, "
            strSql += "                `fh`.`cons_id` `fh_cons_id`, "
            strSql += "                `fh`.`unid_id` `fh_unid_id`, "
            strSql += "                `fh`.`grupo` `fh_grupo`, "
            strSql += "                `fh`.`flgst` `fh_flgst`, "
            strSql += "                `fh`.`fatura_final` `fh_fatura_final` "
            strSql += "           FROM `nf` `fh` USE INDEX(`keycons`, `keyunid`, `keygrupo`, `keyflgst`, `keymesanoref`) "
            strSql += "          WHERE `fh`.`cons_id` = " & alngConId & " AND "
            strSql += "                `fh`.`unid_id` = " & alngUnidId & " AND "
            strSql += "                `fh`.`grupo` = 'B' AND "
            strSql += "                `fh`.`flgst` <> 'C' AND "
            strSql += "                `fh`.`fatura_final` = 0 AND "
            strSql += "                `fh`.`anomes_fat` < " & Me.dtpMesAno.Value.ToString("yyyyMM")
            strSql += " ORDER BY `fh`.`mesano_ref` DESC LIMIT 0, 12 "

            entCmd.QUERY_NAME = strSql

            Dim dt As DataTable = reposCmd.Consultar(entCmd)


            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows


                    ' Null columns fall back to defaults. A null payment date becomes 0001-01-01,
                    ' which the test below treats as unpaid. A null due date becomes 1951-01-01,
                    ' which is earlier than any later base date.
                    strAnoMes = IIf(IsDBNull(dr("fh_mesano")), "   /  ", dr("fh_mesano"))
                    lngDias = IIf(IsDBNull(dr("fh_dias")), "0", dr("fh_dias"))
                    lngValorTotal = IIf(IsDBNull(dr("fh_valortot")), "0", dr("fh_valortot"))
                    ' Formats the total with grouping and two decimals and keeps only the
                    ' rightmost 10 characters. Under comma grouping, 1234.5 gives 1,234.50; longer
                    ' totals lose their leading characters.
                    lngValorTotTexto = Strings.Right(VB6.Format(lngValorTotal, "#,##0.00"), 10)
                    strDataPag = IIf(IsDBNull(dr("fh_datapag")), "0001-01-01", dr("fh_datapag"))
                    strDataVenc = IIf(IsDBNull(dr("fh_datavenc")), "1951-01-01", dr("fh_datavenc"))
                    strItensServ = IIf(IsDBNull(dr("fh_itensserv")), "", dr("fh_itensserv"))

                    ' The base value is what BuscaVlrItem returns for item code 030201008 in the
                    ' bill's item text. It drives the highest, lowest and average, and also
                    ' history row 5 after rounding to a whole number and cutting to its last six
                    ' digits.
                    sngBase = BuscaVlrItem(strItensServ, "030201008")
                    strBase = Strings.Right(CStr(CInt(Arredondar(sngBase, 0))), 6)

                    ' When this item code yields 1, history row 3 prints MEDIA; any other value
                    ' prints LIDO.
                    lngCodLido = BuscaVlrItem(strItensServ, "90410000")

                    ' The value for code 0302990039 goes through the same rounding and six-digit
                    ' cut as the base and fills history row 4.
                    lngBase2020 = Strings.Right(CStr(CInt(Arredondar(BuscaVlrItem(strItensServ, "0302990039"), 0))), 6)


                    ' The first two characters of mesano go to Retorna_Mes, and its result is cut
                    ' to three upper-case letters. A slash and the last two characters of mesano
                    ' follow.
                    istrHis(1, lngQtd) = Strings.Left(UCase(Retorna_Mes(Strings.Left(strAnoMes, 2))), 3) & "/" & Strings.Right(strAnoMes, 2)
                    istrHis(2, lngQtd) = VB6.Format(lngDias, "00")
                    istrHis(3, lngQtd) = IIf(lngCodLido = 1, "MEDIA", "LIDO ")
                    istrHis(4, lngQtd) = PreparaCampoGrafica(lngBase2020, 1, 6, " ", "E")
                    istrHis(5, lngQtd) = PreparaCampoGrafica(strBase, 1, 6, " ", "E")
                    istrHis(6, lngQtd) = PreparaCampoGrafica(lngValorTotTexto, 1, 10, " ", "E")

                    ' An unpaid bill, whose payment date is still the default, prints Pendente in
                    ' row 7 only when its due date is before the base date; otherwise row 7 is
                    ' blank. With a due date of 10/03/2024 and a base date of 15/03/2024 it prints
                    ' Pendente. A paid bill prints its payment date as dd/MM/yy.
                    If strDataPag = "01/01/0001" Then
                        If strDataVenc < VB6.Format(dtpBase.Value, "dd/MM/yyyy") Then
                            istrHis(7, lngQtd) = "Pendente"
                        Else
                            istrHis(7, lngQtd) = ""
                        End If
                    Else
                        istrHis(7, lngQtd) = VB6.Format(strDataPag, "dd/MM/yy")
                    End If

                    istrHis(8, lngQtd) = VB6.Format(strDataVenc, "dd/MM/yyyy")

                    ' Highest and lowest cover every bill read, up to twelve. Only the first three
                    ' bills, which are the newest, add to the sum used for the average.
                    If sngBase > lngMaior Then
                        lngMaior = sngBase
                    End If
                    If sngBase < lngMenor Then
                        lngMenor = sngBase
                    End If
                    If lngQtd <= 3 Then
                        lngSomente += sngBase
                    End If
                    lngQtd += 1
                Next
                dt = Nothing
            End If

            ' Divided by the number of rows summed: bases 150, 120 and 90 give 120, and a single
            ' bill of 150 gives 150.
            lngMedia = Arredondar(lngSomente / Math.Max(Math.Min(lngQtd - 1, 3), 1), 0)
            adblMaior = lngMaior
            adblMenor = lngMenor
            adblMedia = lngMedia

            ' Lets the form process pending window messages so the UI stays responsive while work
            ' continues.
            Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MaiorMenorMediaConsumos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Sets the enabled state of the filter and action controls together from ablnModo. A non-zero
    ''' aintTipo keeps the three list views enabled whatever the mode.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean, Optional ByRef aintTipo As Short = 0)
        Try
            Me.dtpMesAno.Enabled = ablnModo
            Me.dtpBase.Enabled = ablnModo
            Me.chkNfTrans.Enabled = ablnModo
            Me.cmdBuscar.Enabled = ablnModo

            Me.cmbAgrupa.Enabled = ablnModo

            Me.lvsRota.Enabled = IIf(aintTipo = 0, ablnModo, True)
            Me.lvsVenc.Enabled = IIf(aintTipo = 0, ablnModo, True)
            Me.lsvClasses.Enabled = IIf(aintTipo = 0, ablnModo, True)

            Me.btnArquivo.Enabled = ablnModo
            Me.chkDeclQuitDeb.Enabled = ablnModo
            ' The year picker for the declaration is enabled only when its checkbox is both
            ' enabled and checked, so it is disabled whenever ablnModo is False.
            Me.dtpAnoDecQuiDeb.Enabled = IIf(Me.chkDeclQuitDeb.Enabled, IIf(Me.chkDeclQuitDeb.CheckState = CheckState.Checked, True, False), False)

            Me.cmdMensagem.Enabled = ablnModo
            Me.cmdGerar.Enabled = ablnModo


            ' Repaints the list views so the new enabled state shows at once.
            Me.lvsRota.Refresh()
            Me.lvsVenc.Refresh()
            Me.lsvClasses.Refresh()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the debt-settlement declaration for year alngAno, naming the months of adteMenor and
    ''' adteMaior as the due-date span. A year of zero or less yields an empty string.
    ''' </summary>
    Private Function MontaMsgQuitacaoDebito(ByVal alngAno As Integer, ByVal adteMenor As Date, ByVal adteMaior As Date) As String


        Try
            Dim strDataMenor As String
            Dim strDataMaior As String
            Dim strMensagem As String

            If alngAno > 0 Then
                ' Month names are right-aligned in nine characters. The returned text trims them
                ' and keeps three lower-case letters: if Retorna_Mes gives MARÇO, the text shows
                ' mar.
                strDataMenor = Strings.Right(Space(9) & Retorna_Mes(VB6.Format(adteMenor, "MM")), 9)
                strDataMaior = Strings.Right(Space(9) & Retorna_Mes(VB6.Format(adteMaior, "MM")), 9)

                '04/01/2017 - DECLARACAO POR MEIO DO TOTAL E ITENS DA NOTA.
                strMensagem = ""

                strMensagem += "Atendendo ao §1º Art.2 e Art.4 Lei 12.007/2009 e Art.125 REN.414/2010-ANEEL,    "
                strMensagem += "declaramos quitadas e substituídas pela presente declaração as notas fiscais de "
                strMensagem += "energia elétrica desta unidade consumidora, com vencimento " & strDataMenor & " a " & strDataMaior
                strMensagem += alngAno & " e dos anos anteriores. Os casos de procedimento irregular (furto de energia"
                strMensagem += "ou fraude de qualquer natureza) sujeitos a revisão de consumo, débitos ajuizados"
                strMensagem += "ou eventuais cobranças previstas nos Arts.129 a 133 REN.414/2010, não constam   "
                strMensagem += "nesta declaração."

                strMensagem = ""

                strMensagem += "Atendendo ao §1º Art.2 e Art.4 Lei 12.007/2009 e Art.125 REN.414/2010-ANEEL, declaramos   "
                strMensagem += "quitadas e substituídas pela presente declaração as notas fiscais de energia elétrica     "
                strMensagem += "desta unidade consumidora,com vencimento " & strDataMenor & _
                               " a " & strDataMaior & " " & alngAno & " e dos anos anteriores."
                strMensagem += "Os casos de procedimento irregular (furto de energia ou fraude de qualquer natureza)      "
                strMensagem += "sujeitos a revisão de consumo, débitos ajuizados ou eventuais cobranças previstas nos     "
                strMensagem += "Arts.129 a 133 REN.414/2010, não constam nesta declaração."

                strMensagem = ""

                ' The literals are joined without separators, so the spaces inside each literal
                ' set the spacing of the returned text.
                strMensagem += "Conforme §1º Arts.2 e 4 Lei 12.007/2009 e Art.349 REN.ANEEL-1.000/2021, declaramos quita- "
                strMensagem += "das e substituídas pela presente declaração as notas fiscais de energia elétrica desta un."
                strMensagem += "consumidora(exclusivamente vinculadas a este titular), com vencimento de " & LCase(Strings.Left(Trim(strDataMenor), 3)) & " à " & LCase(Strings.Left(Trim(strDataMaior), 3)) & " de " & alngAno
                strMensagem += ", assim como de anos anteriores. Os casos de procedimento irregular(furto de energia ou   "
                strMensagem += "fraude de qualquer natureza) sujeitos a revisão de consumo, débitos ajuízados ou eventuais"
                strMensagem += "cobranças previstas nos Arts.589 à 598 REN.ANEEL-1.000/2021, não constam nesta declaração."

            Else
                strMensagem = ""
            End If


            MontaMsgQuitacaoDebito = strMensagem

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaMsgQuitacaoDebito", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds three WHERE fragments against the alias ft, one each for the checked routes, the
    ''' checked due dates and the grouping in cmbAgrupa. Each fragment starts with AND, or is empty
    ''' when that filter does not apply.
    ''' </summary>
    Private Sub MontaFiltros( _
        ByRef astrRota As String, _
        ByRef astrVecto As String, _
        ByRef astrAgrupa As String)

        Try
            Dim strRota As String
            Dim lngQtd As Integer
            Dim lngLoop As Integer
            Dim strVecto As String
            Dim strAgrupa As String

            strRota = ""
            lngQtd = 0

            With lvsRota
                If .Items.Count > 0 Then
                    ' An IN clause is only started when at least one item is checked, so an empty
                    ' list can never produce IN ().
                    If lvsRota.Items.Cast(Of ListViewItem)().Any(Function(item) item.Checked) Then
                        strRota += " AND `ft`.`rota_quatro` IN ( "
                        For lngLoop = 0 To .Items.Count - 1
                            If .Items(lngLoop).Checked Then
                                ' Route text is escaped by doubling backslashes and single quotes
                                ' before it is quoted. With 0101 and 0203 checked, the loop yields
                                ' IN ( '0101','0203', and the step below swaps the final comma for
                                ' a closing parenthesis.
                                strRota += "'" & .Items(lngLoop).Text.Replace("\", "\\").Replace("'", "''") & "',"
                                lngQtd += 1
                            End If
                        Next
                        If lngQtd > 0 Then
                            strRota = Strings.Left(strRota, Len(strRota) - 1) & ")"
                        Else
                            strRota = ""
                        End If
                    Else
                        strRota = ""
                    End If
                Else
                    strRota = ""
                End If
            End With
            strVecto = ""
            lngQtd = 0

            With Me.lvsVenc
                If .Items.Count > 0 Then
                    If lvsVenc.Items.Cast(Of ListViewItem)().Any(Function(item) item.Checked) Then
                        strVecto += " AND `ft`.`datavenc` IN ( "
                        For lngLoop = 0 To .Items.Count - 1
                            If .Items(lngLoop).Checked Then
                                ' Due-date text is reformatted as yyyy-MM-dd for comparison with
                                ' datavenc. Under a day-first culture, 05/03/2024 becomes
                                ' '2024-03-05'.
                                strVecto += "'" & VB6.Format(.Items(lngLoop).Text, "yyyy-MM-dd") & "',"
                                lngQtd += 1
                            End If
                        Next
                        If lngQtd > 0 Then
                            strVecto = Strings.Left(strVecto, Len(strVecto) - 1) & ")"
                        Else
                            strVecto = ""
                        End If
                    Else
                        strVecto = ""
                    End If
                Else
                    strVecto = ""
                End If
            End With
            If Me.cmbAgrupa.Text.Trim <> "Todos" Then
                strAgrupa = " AND `ft`.`agrupa` = " & Me.cmbAgrupa.SelectedValue & " "
            Else
                strAgrupa = ""
            End If

            astrRota = strRota
            astrVecto = strVecto
            astrAgrupa = strAgrupa

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaFiltros", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops and recreates Aux_reaviso_grafica so each run starts with an empty table holding
    ''' unid_id, cons_id and a free-text descricao. The drop must come first, because CREATE TABLE
    ''' fails when the table already exists.
    ''' </summary>
    Private Sub CriaTabAuxReaviso()
        Dim entCmd As New entidadeAtualizaBancoDados
        Dim reposCmd As New repositorioAtualizaBancoDados

        Try
            Dim strSql As String

            strSql = "DROP TABLE IF EXISTS `Aux_reaviso_grafica`"
            entCmd.QUERY_NAME = strSql
            reposCmd.Execute(entCmd)

            strSql = ""
            strSql += "CREATE TABLE `Aux_reaviso_grafica` ("
            strSql += " `unid_id` int(11) DEFAULT 0, "
            strSql += " `cons_id` int(11) DEFAULT 0, "
            strSql += " `descricao` TEXT); "
            entCmd.QUERY_NAME = strSql
            reposCmd.Execute(entCmd)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CriaTabAuxReaviso", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the SELECT over concorte for the month in dtpMesAno, excluding rows whose sit is P.
    ''' Each column sits on its own line joined with CRLF.
    ''' </summary>
    Private Function MontaSqlReaviso() As String

        Try
            Dim strSql As String
            Dim datInicio As Date
            Dim strFiltroRota As String
            Dim strFiltroVen As String
            Dim strFiltroAgruVencInapl As String

            datInicio = System.DateTime.Now()

            MontaFiltros(strFiltroRota, strFiltroVen, strFiltroAgruVencInapl)

            strSql = ""
            strSql += " SELECT `co`.`zona`, " & vbCrLf
            strSql += "        `co`.`livro`, " & vbCrLf
            strSql += "        `co`.`conta`, " & vbCrLf
            strSql += "        `co`.`unid_id`, " & vbCrLf
            strSql += "        `co`.`cons_id`, " & vbCrLf
            strSql += "        `co`.`mesano`, " & vbCrLf
            strSql += "        `co`.`nome`, " & vbCrLf
            strSql += "        `co`.`numnf`, " & vbCrLf
            strSql += "        `co`.`valor`, " & vbCrLf
            strSql += "        `co`.`prazoreav`, " & vbCrLf
            strSql += "        `co`.`datareav`, " & vbCrLf
            strSql += "        `co`.`datavenc`, " & vbCrLf
            strSql += "        `co`.`regnum`, " & vbCrLf
            strSql += "        `co`.`codbarra`, " & vbCrLf
            strSql += "        `co`.`dvcodbarra`, " & vbCrLf
            strSql += "        `co`.`sit` " & vbCrLf
            strSql += "  FROM `concorte` `co`  " & vbCrLf
            ' fat_anomes_fat is compared with the chosen month as a yyyyMM number: March 2024
            ' gives 202403.
            strSql += "  WHERE  `fat_anomes_fat` = " & VB6.Format(dtpMesAno.Value, "yyyyMM") & vbCrLf
            strSql += "    AND  `sit` NOT IN ('P')" & vbCrLf

            MontaSqlReaviso = strSql

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaSqlReaviso", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
