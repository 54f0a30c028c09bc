' Holds the helper routines of the continuity-indicator form. One routine writes a timestamped CSV
' output name into the path textbox and another enables or blanks an input control. A third splits
' semicolon-separated lines while keeping quoted fields whole, and a fourth counts a file's lines.
' The rest query unit, voltage and region data through the repository classes. Each lookup sets a
' filter entity, runs one select and keeps the values of the last row returned. Voltage values
' flow from BuscaTensao to BuscaIdTensao, and the resulting ID feeds BuscaTensaoSigla,
' BuscaTensaoKei and BuscaTensaoKei2. Every routine catches its own errors and shows them in a
' message box.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Friend Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

    Private Sub NomeArquivoCsv()

        Try
            '20151210144911
            vstrNmArq = "ResIndCon_" & Date.Now.ToString("yyyyMMddHHmmss", System.Globalization.CultureInfo.InvariantCulture)
            ' Reversing the path lets InStr find the last backslash as the first one.
            Dim strString As String = StrReverse(Me.txtArqCsv.Text)

            If Trim(strString) <> "" Then
                ' Keeps the folder and swaps only the file name: "C:\dados\old.CSV" reversed is
                ' "VSC.dlo\sodad\:C", Mid from the first "\" gives "\sodad\:C", and reversing that
                ' back yields "C:\dados\" before the new name and ".CSV". A path with no backslash
                ' becomes just the new name; an empty or blank box is left unchanged.
                Me.txtArqCsv.Text = If(InStr(strString, "\") > 0, StrReverse(Mid(strString, InStr(strString, "\"))), "") & vstrNmArq & ".CSV"
            End If
            ' Lets the textbox repaint before control returns.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivoCsv", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enabling paints the control with the window colour and keeps its text; disabling paints it
    ''' with the inactive-border colour and clears its text.
    ''' </summary>
    Private Sub statusCampo(ByVal actlCampo As System.Windows.Forms.Control, ByVal ablnStatus As Boolean)
        Try
            With actlCampo
                .Enabled = ablnStatus
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnStatus = True, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.InactiveBorder)))
                .Text = IIf(ablnStatus = True, .Text, "")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: statusCampo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Splits a line on ";" but glues the pieces of a field that starts with a quote and ends in a
    ''' later piece, joining them with ",". Quotes are removed and "$$$" is the internal field
    ''' marker. Example: a;"b;c";d splits to a, "b, c", d and builds "$$$a$$$b,c$$$d", which returns
    ''' {"a","b,c","d"}. On an exception the result is Nothing.
    ''' </summary>
    Private Function TrataCSV(ByRef strLinha As String) As String()
        Try 'Aqui invoco o metodo Split()...
            Dim astrTexto() As String
            Dim strItem As String
            Dim i As Short
            Dim lblnItemDentroAspas As Boolean

            lblnItemDentroAspas = False
            strItem = String.Empty

            astrTexto = Split(strLinha, ";")

            For i = 0 To UBound(astrTexto)

                If Not lblnItemDentroAspas Then

                    ' A field that is fully quoted, or does not start with a quote, is complete in
                    ' itself.
                    If Strings.Left(astrTexto(i), 1) = """" And Strings.Right(astrTexto(i), 1) = """" Or Strings.Left(astrTexto(i), 1) <> """" Then
                        '1º e ultimo da Linha
                        strItem = strItem & "$$$" & Replace(astrTexto(i), """", "")

                    ElseIf Strings.Left(astrTexto(i), 1) = """" Then
                        'Strings com seaparador em algum registro
                        lblnItemDentroAspas = True
                        ' Opening piece of a quoted field that continues into the following
                        ' pieces.
                        strItem = strItem & "$$$" & Replace(astrTexto(i), """", "")

                    End If
                Else
                    ' A piece inside an open quoted field is added to the current field, not
                    ' started as a new one.
                    strItem = strItem & "," & Replace(astrTexto(i), """", "")
                    If Strings.Right(astrTexto(i), 1) = """" Then

                        lblnItemDentroAspas = False

                    End If
                End If
            Next i

            ' Drops the leading marker so the final split does not produce an empty first element.
            Return Split(IIf(Strings.Left(strItem, 3) = "$$$", Strings.Right(strItem, Len(strItem) - 3), ""), "$$$")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: TrataCSV", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Counts lines by reading the whole file with LineInput through a free file number, yielding
    ''' to the UI after each line. If an error occurs the result stays 0.
    ''' </summary>
    Private Function getNumRows(ByVal astrFile As String) As Integer
        Try
            Dim i As Short

            Dim lngCount As Integer = 0

            i = FreeFile()

            FileOpen(i, astrFile, OpenMode.Input)
            While Not EOF(i)
                Dim strLinha As String = LineInput(i)
                lngCount = lngCount + 1
                System.Windows.Forms.Application.DoEvents()
            End While
            FileClose((i))

            getNumRows = lngCount
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: getNumRows", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the unit by zone, book and account; astrGrupo is not used in the filter. Results
    ''' come back through the ByRef arguments, taken from the last row; with no rows they keep the
    ''' caller's values.
    ''' </summary>
    Private Sub BuscaConsIdUnidId(ByVal astrGrupo As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByRef alngConsId As Integer, ByRef alngUnidId As Integer, ByRef astrGruTar As String, ByRef astrRegiao As String, ByRef astrTensao As String)
        Dim rsCons As Object
        Dim entUC As New entidadeUCFaturamento
        Dim repUC As New repositorioUCFaturamento
        Try
            entUC.ZONA = astrZona
            entUC.LIVRO = astrLivro
            entUC.CONTA = astrConta
            rsCons = repUC.SelectOthersTables_4(entUC)

            If rsCons.Count > 0 Then
                For Each entUC In rsCons
                    alngConsId = Convert.ToInt32(IIf(IsDBNull(entUC.CONS_ID) = True, 0, entUC.CONS_ID))
                    alngUnidId = Convert.ToInt32(IIf(IsDBNull(entUC.UNID_ID) = True, 0, entUC.UNID_ID))
                    ' Null region defaults to "U" and null voltage to "220".
                    astrRegiao = Trim(IIf(IsDBNull(entUC.REGIAO) = True, "U", entUC.REGIAO))
                    astrTensao = Trim(IIf(IsDBNull(entUC.TENSAO) = True, "220", entUC.TENSAO))
                    astrGruTar = Trim(IIf(IsDBNull(entUC.TA) = True, "01B100", entUC.TA))
                    ' A blank tariff after trimming also falls back to the default.
                    astrGruTar = IIf(astrGruTar <> "", astrGruTar, "01B100")
                    ' Keeps only characters 3 and 4 of the tariff, so the default "01B100" gives
                    ' "B1".
                    astrGruTar = Mid(astrGruTar, 3, 2)
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaConsIdUnidId", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as BuscaConsIdUnidId but returns only the voltage text of the last row, "220"
    ''' when null. With no rows it returns Nothing.
    ''' </summary>
    Private Function BuscaTensao(ByVal astrGrupo As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String) As String
        Dim rsCons As Object
        Dim strTensao As String
        Dim entUC As New entidadeUCFaturamento
        Dim repUC As New repositorioUCFaturamento
        Try
            entUC.ZONA = astrZona
            entUC.LIVRO = astrLivro
            entUC.CONTA = astrConta
            rsCons = repUC.SelectOthersTables_4(entUC)

            If rsCons.Count > 0 Then
                For Each entUC In rsCons
                    strTensao = Trim(IIf(IsDBNull(entUC.TENSAO) = True, "220", entUC.TENSAO))
                Next
                BuscaTensao = strTensao
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaTensao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Maps a voltage value to its table ID. Non-numeric text is treated as 220, a null ID in the
    ''' row becomes 2, and with no rows the result is 0. A numeric string that Convert.ToInt32
    ''' cannot parse, such as "220.5", ends in the error message with result 0.
    ''' </summary>
    Private Function BuscaIdTensao(ByVal astrTensao As String) As Integer
        Dim rsCons As Object
        Dim lngId As Integer
        Dim entTensao As New entidadeTensao
        Dim repTensao As New repositorioTensao
        Try
            entTensao.ID = 0
            entTensao.VALOR = Convert.ToInt32(IIf(IsNumeric(astrTensao) = True, astrTensao, 220))
            rsCons = repTensao.Select_1(entTensao)

            If rsCons.Count > 0 Then
                For Each entTensao In rsCons
                    lngId = Convert.ToInt32(IIf(IsDBNull(entTensao.ID) = True, 2, entTensao.ID))
                Next
                BuscaIdTensao = lngId
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaIdTensao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reads the abbreviation for a voltage ID, with VALOR set to 0 and the ID as the key. A null
    ''' abbreviation yields "2", and with no rows the result is Nothing.
    ''' </summary>
    Private Function BuscaTensaoSigla(ByVal alngIdTensao As Integer) As String
        Dim rsCons As Object
        Dim strSigla As String
        Dim entTensao As New entidadeTensao
        Dim repTensao As New repositorioTensao
        Try
            entTensao.ID = alngIdTensao
            entTensao.VALOR = 0
            rsCons = repTensao.Select_1(entTensao)

            If rsCons.Count > 0 Then
                For Each entTensao In rsCons
                    strSigla = Trim(IIf(IsDBNull(entTensao.SIGLA) = True, 2, entTensao.SIGLA))
                Next
                BuscaTensaoSigla = strSigla
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaTensaoSigla", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reads the KEI factor for a voltage ID; a null factor gives 2 and no rows gives 0.
    ''' </summary>
    Private Function BuscaTensaoKei(ByVal alngIdTensao As Integer) As Integer
        Dim rsCons As Object
        Dim lngKei As Integer
        Dim entTensao As New entidadeTensao
        Dim repTensao As New repositorioTensao
        Try
            entTensao.ID = alngIdTensao
            entTensao.VALOR = 0
            rsCons = repTensao.Select_1(entTensao)

            If rsCons.Count > 0 Then
                For Each entTensao In rsCons
                    lngKei = Convert.ToInt32(IIf(IsDBNull(entTensao.KEI) = True, 2, entTensao.KEI))
                Next
                BuscaTensaoKei = lngKei
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaTensaoKei", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Like BuscaTensaoKei, but chkDicri picks the column: unchecked reads KEI1, and checked or
    ''' indeterminate reads KEI2. Null gives 2 and no rows gives 0.
    ''' </summary>
    Private Function BuscaTensaoKei2(ByVal alngIdTensao As Integer) As Integer
        Dim rsCons As Object
        Dim lngKei As Integer
        Dim entTensao As New entidadeTensao
        Dim repTensao As New repositorioTensao
        Try
            entTensao.ID = alngIdTensao
            entTensao.VALOR = 0
            rsCons = repTensao.Select_1(entTensao)

            If rsCons.Count > 0 Then
                For Each entTensao In rsCons
                    If chkDicri.CheckState = CheckState.Unchecked Then
                        lngKei = Convert.ToInt32(IIf(IsDBNull(entTensao.KEI1) = True, 2, entTensao.KEI1))
                    Else
                        lngKei = Convert.ToInt32(IIf(IsDBNull(entTensao.KEI2) = True, 2, entTensao.KEI2))
                    End If
                Next
                BuscaTensaoKei2 = lngKei
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaTensaoKei2", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns the region code of the last unit row matching zone, book and account, "U" when null.
    ''' With no rows it returns Nothing; astrGrupo is not used.
    ''' </summary>
    Private Function BuscaRegiao(ByVal astrGrupo As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String) As String
        Dim rsCons As Object
        Dim strRegiao As String
        Dim entUC As New entidadeUCFaturamento
        Dim repUC As New repositorioUCFaturamento
        Try
            entUC.ZONA = astrZona
            entUC.LIVRO = astrLivro
            entUC.CONTA = astrConta
            rsCons = repUC.SelectOthersTables_4(entUC)

            If rsCons.Count > 0 Then
                For Each entUC In rsCons
                    strRegiao = Trim(IIf(IsDBNull(entUC.REGIAO) = True, "U", entUC.REGIAO))
                Next
                BuscaRegiao = strRegiao
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaRegiao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The code is upper-cased before the lookup so lower-case input matches. A null ID becomes 2,
    ''' and with no rows the result is 0.
    ''' </summary>
    Private Function BuscaIdRegiao(ByVal astrRegiao As String) As Integer
        Dim rsCons As Object
        Dim lngId As Integer
        Dim entReg As New entidadeRegiao
        Dim repReg As New repositorioRegiao
        Try
            entReg.SIGLA = UCase(astrRegiao)
            rsCons = repReg.Select_1(entReg)

            If rsCons.Count > 0 Then
                For Each entReg In rsCons
                    lngId = Convert.ToInt32(IIf(IsDBNull(entReg.ID) = True, 2, entReg.ID))
                Next
                BuscaIdRegiao = lngId
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaIdRegiao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
