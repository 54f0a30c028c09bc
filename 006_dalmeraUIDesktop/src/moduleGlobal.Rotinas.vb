' Shared helpers for the desktop UI. The lookups fill an entity with filter values, pass it to a
' BLL repository and keep a field from the last row returned. The config writers rewrite
' appSettings entries in the executable's config file from module-level connection variables and
' registry values. There are also WinForms helpers for keystrokes, Tab-on-Enter and progress bars,
' plus parsers for ';'-terminated items shaped prefix?value$reference. Most Try blocks catch
' everything and return whatever the result holds at that point; BuscaDescricaoCodido and
' BuscaBandeira rethrow instead. UpdateAppSettingsBD expects the vMySql* variables to be loaded
' before it is called.
Imports System.Configuration
Imports Microsoft.VisualBasic.Compatibility

Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Public Module moduleGlobal


#Region " Rotinas "
    ''' <summary>
    ''' Returns the trimmed NOME of the unit matching zone, book, account, unit id and consumer id.
    ''' If several rows match, the last one wins; no rows gives "". Any exception, such as a
    ''' consumer id beyond the Integer range in CInt, is swallowed and the result is Nothing.
    ''' </summary>
    Public Function BuscaNomeUC(ByVal alngConsId As Long, ByVal alngUnidId As Long, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String) As String
        Dim objUC As New entidadeUCFaturamento
        Dim objRepositorio As New repositorioUCFaturamento
        ' Untyped, so Count and enumeration are late-bound calls on whatever the repository
        ' returns.
        Dim oCollection
        Try
            Dim strNome As String = String.Empty

            objUC.ZONA = astrZona
            objUC.LIVRO = astrLivro
            objUC.CONTA = astrConta

            ' The round trip through a string keeps the numeric value; CInt on the next line
            ' throws OverflowException above 2147483647.
            objUC.ID = CLng(Convert.ToString(alngUnidId))
            objUC.CONS_ID = CInt(Convert.ToString(alngConsId))

            oCollection = objRepositorio.SelectOthersTables_24(objUC)
            If oCollection.Count > 0 Then
                ' Reuses objUC as the loop variable, so the filter entity is replaced by each
                ' result row.
                For Each objUC In oCollection
                    strNome = Trim(IIf(IsDBNull(objUC.NOME), "", objUC.NOME))
                Next
            End If

            BuscaNomeUC = strNome
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Same query as BuscaNomeUC, but yields True only when the last returned row has
    ''' ENVIO_EMAIL_FATURA exactly "S". No rows or any exception leaves False.
    ''' </summary>
    Public Function fRetornaFatEmail(ByVal alngConsId As Long, ByVal alngUnidId As Long, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String) As Boolean
        Dim objUC As New entidadeUCFaturamento
        Dim objRepositorio As New repositorioUCFaturamento
        Dim oCollection
        Dim blnFatEmail As Boolean
        Try
            objUC.ZONA = astrZona
            objUC.LIVRO = astrLivro
            objUC.CONTA = astrConta

            objUC.ID = CLng(Convert.ToString(alngUnidId))
            objUC.CONS_ID = CInt(Convert.ToString(alngConsId))

            oCollection = objRepositorio.SelectOthersTables_24(objUC)
            If oCollection.Count > 0 Then
                For Each objUC In oCollection
                    blnFatEmail = IIf(objUC.ENVIO_EMAIL_FATURA = "S", True, False)
                Next
            End If

            fRetornaFatEmail = blnFatEmail
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Looks up a code's description by NUM through Select_1 and keeps the trimmed DESCRI of the
    ''' last row, or "" when nothing matches. Unlike the two lookups above, errors propagate to the
    ''' caller.
    ''' </summary>
    Public Function BuscaDescricaoCodido(ByVal astrCodigo As String) As String
        Dim objCodigo As New entidadeCodigo
        Dim objRepositorio As New repositorioCodigo
        Dim oCollection
        Try
            Dim strDescricao As String = String.Empty

            objCodigo.NUM = astrCodigo

            oCollection = objRepositorio.Select_1(objCodigo)
            If oCollection.Count > 0 Then
                For Each objCodigo In oCollection
                    strDescricao = Trim(IIf(IsDBNull(objCodigo.DESCRI), "", objCodigo.DESCRI))
                Next
            End If

            BuscaDescricaoCodido = strDescricao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Replaces one appSettings key in the running executable's own .config file and reloads the
    ''' section, so later ConfigurationManager.AppSettings reads see the new value. Failures, for
    ''' example a read-only config file, are silently ignored.
    ''' </summary>
    Public Sub UpdateAppSettings(ByVal vChave As String, ByVal vValor As String)
        Dim vConfig As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        Try
            ' Removing first makes the key end up holding only the new value; Remove on a key that
            ' is absent does nothing.
            vConfig.AppSettings.Settings.Remove(vChave)
            vConfig.AppSettings.Settings.Add(vChave, vValor)
            vConfig.Save(ConfigurationSaveMode.Modified)
            ' Without this refresh the process would keep serving the cached appSettings section
            ' until restart.
            ConfigurationManager.RefreshSection("appSettings")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Maps a case-insensitive target name to a key suffix and writes five settings (u_, p_,
    ''' table_, server_, port_) from the module's current connection variables. An unrecognised name
    ''' writes nothing, and a Nothing name fails on ToUpper and is swallowed.
    ''' </summary>
    Public Sub UpdateAppSettingsBD(ByVal vChave As String)
        Try
            If vChave.ToUpper = "FAT" Then
                ' Host and port are re-read from the current user's registry key for
                ' vstrNomeSistema before writing, with "" when the value is absent. FAT_ONLINE and
                ' AGENCIA_VIRTUAL skip this and write whatever host and port the variables already
                ' hold.
                vMySqlHostName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlHostName", "")
                vMySqlPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlPort", "")
                UpdateAppSettings("u_fat", vMySqlUserName)
                UpdateAppSettings("p_fat", vMySqlPassWord)
                UpdateAppSettings("table_fat", vMySqlDataBase)
                UpdateAppSettings("server_fat", vMySqlHostName)
                UpdateAppSettings("port_fat", vMySqlPort)
            ElseIf vChave.ToUpper = "FAT_ONLINE" Then
                UpdateAppSettings("u_fatonline", vMySqlUserName)
                UpdateAppSettings("p_fatonline", vMySqlPassWord)
                UpdateAppSettings("table_fatonline", vMySqlDataBase)
                UpdateAppSettings("server_fatonline", vMySqlHostName)
                UpdateAppSettings("port_fatonline", vMySqlPort)
            ElseIf vChave.ToUpper = "AGENCIA_VIRTUAL" Then
                UpdateAppSettings("u_agenciavirtual", vMySqlUserName)
                UpdateAppSettings("p_agenciavirtual", vMySqlPassWord)
                UpdateAppSettings("table_agenciavirtual", vMySqlDataBase)
                UpdateAppSettings("server_agenciavirtual", vMySqlHostName)
                UpdateAppSettings("port_agenciavirtual", vMySqlPort)
            ElseIf vChave.ToUpper = "SELTEZA" Then
                vMySqlHostName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlHostName", "")
                vMySqlPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlPort", "")
                UpdateAppSettings("u_selteza", vMySqlUserName)
                UpdateAppSettings("p_selteza", vMySqlPassWord)
                UpdateAppSettings("table_selteza", vMySqlDataBase)
                UpdateAppSettings("server_selteza", vMySqlHostName)
                UpdateAppSettings("port_selteza", vMySqlPort)
            ElseIf vChave.ToUpper = "LINK_CENTER" Then
                vMySqlHostName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlHostName", "")
                vMySqlPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlPort", "")
                UpdateAppSettings("u_lc", vMySqlUserName)
                UpdateAppSettings("p_lc", vMySqlPassWord)
                UpdateAppSettings("table_lc", vMySqlDataBase)
                UpdateAppSettings("server_lc", vMySqlHostName)
                UpdateAppSettings("port_lc", vMySqlPort)
            ElseIf vChave.ToUpper = "CTB" Then
                vMySqlHostName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlHostName", "")
                vMySqlPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlPort", "")
                UpdateAppSettings("u_ctb", vMySqlUserName)
                UpdateAppSettings("p_ctb", vMySqlPassWord)
                UpdateAppSettings("table_ctb", vMySqlDataBase)
                UpdateAppSettings("server_ctb", vMySqlHostName)
                UpdateAppSettings("port_ctb", vMySqlPort)
            ElseIf vChave.ToUpper = "CTB_EMPRESA" Then
                vMySqlHostName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlHostName", "")
                vMySqlPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlPort", "")
                UpdateAppSettings("u_ctbempresa", vMySqlUserName)
                UpdateAppSettings("p_ctbempresa", vMySqlPassWord)
                UpdateAppSettings("table_ctbempresa", vMySqlDataBase)
                UpdateAppSettings("server_ctbempresa", vMySqlHostName)
                UpdateAppSettings("port_ctbempresa", vMySqlPort)
            ElseIf vChave.ToUpper = "DORVOLIA" Then
                vMySqlHostName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlHostName", "")
                vMySqlPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema, "MySqlPort", "")
                UpdateAppSettings("u_dorvolia", vMySqlUserName)
                UpdateAppSettings("p_dorvolia", vMySqlPassWord)
                UpdateAppSettings("table_dorvolia", vMySqlDataBase)
                UpdateAppSettings("server_dorvolia", vMySqlHostName)
                UpdateAppSettings("port_dorvolia", vMySqlPort)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Key is the typed character code, and Enter compares as 13. Marking the event handled stops
    ''' the Enter character reaching the control, and the queued TAB moves focus to the next control
    ''' in tab order.
    ''' </summary>
    Public Sub TabEnter(ByRef Key As Short, ByRef eventArgs As KeyPressEventArgs)
        If Key = System.Windows.Forms.Keys.Enter Then
            eventArgs.Handled = True
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' Keystroke filter for integer fields that rewrites pKeyChar in place. Digits and backspace
    ''' (Chr(8)) pass. A minus passes only when pNegativo is True and the box is still empty.
    ''' Anything else becomes Chr(0). For example, typing "-" into a box holding "12" is rejected.
    ''' </summary>
    Public Sub SomenteInteger(ByRef pKeyChar As Char, ByRef pTextBox As TextBox, ByVal pNegativo As Boolean)
        If pKeyChar < "0" Or pKeyChar > "9" Then
            If Not (pKeyChar = "-" Or pKeyChar = Chr(8)) Then
                pKeyChar = Chr(0)
            Else
                If pKeyChar = "-" Then
                    If pNegativo Then
                        If pTextBox.Text = "" Then
                            pKeyChar = Chr(45)
                        ElseIf pTextBox.Text.Length > 0 Then
                            pKeyChar = Chr(0)
                        End If
                    Else
                        pKeyChar = Chr(0)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Progress helper driven by aintTipo. 0 resets the bar to 0..alngReg. 1 advances one step and
    ''' updates both labels. 2 shows the final total. With Maximum 200 and Value reaching 50, the
    ''' percent label reads "25%". A step at Maximum, including Maximum 0, does nothing, which
    ''' avoids dividing by zero.
    ''' </summary>
    Public Sub BarraProgresso(ByRef apgbAuxiliar As System.Windows.Forms.ProgressBar, ByRef alblPercentual As System.Windows.Forms.Label, ByRef alblInformacao As System.Windows.Forms.Label, ByVal aintTipo As Short, Optional ByVal alngReg As Integer = 0, Optional ByVal astrMensagem As String = "")
        Try
            With apgbAuxiliar
                If aintTipo = 0 Then
                    .Minimum = 0
                    .Maximum = alngReg
                    .Value = 0
                ElseIf aintTipo = 1 Then
                    If .Value < .Maximum Then
                        .Value = .Value + 1
                        alblPercentual.Text = Format(Fix((.Value * 100) / .Maximum), "###0") & "%"
                        ' astrMensagem is appended directly after "Processando", so callers supply
                        ' their own leading space.
                        alblInformacao.Text = " Processando" & astrMensagem & ": " & .Value & " até " & .Maximum
                    End If
                ElseIf aintTipo = 2 Then
                    alblInformacao.Text = " Processado: " & .Maximum
                End If
            End With
            ' Pumps pending window messages so the bar and labels repaint during a long loop on
            ' the UI thread.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Truncates toward zero at aintCasas decimals by cutting the scaled value's text at the
    ''' decimal point. For example, 3.14159 with 2 gives 314.159, then "314", then 3.14; -2.567 with
    ''' 2 gives -2.56. Val parses with '.' regardless of culture, which is why commas are first
    ''' turned into dots.
    ''' </summary>
    Public Function Truncate(ByVal adblValor As Double, Optional ByVal aintCasas As Integer = 0) As Double
        Try
            Dim dblMult As Double = 10 ^ aintCasas
            Dim dblValorMultiplicado As Double = adblValor * dblMult
            Dim strValorString As String = Replace(CStr(dblValorMultiplicado), ",", ".")
            If InStr(1, strValorString, ".") > 0 Then
                strValorString = Left(strValorString, InStr(1, strValorString, ".") - 1)
            ElseIf InStr(1, strValorString, ",") > 0 Then
                strValorString = Left(strValorString, InStr(1, strValorString, ",") - 1)
            End If
            Dim dblValorTruncado As Double = Val(strValorString) / dblMult
            Truncate = dblValorTruncado
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Sums the values of every item whose text before '?' starts with astrBusca, scanning from
    ''' astrBusca's first occurrence. Items are terminated by ';' and shaped prefix?value or
    ''' prefix?value$ref. For "A?12.5$X;A?1$Y;" and "A", the result is 13.5.
    ''' </summary>
    Public Function BuscaVlrItem(ByVal astrTexto As String, ByVal astrBusca As String) As Double
        Try
            Dim lintInst As Integer
            Dim lintInstVir As Integer
            Dim lintInstInt As Integer
            Dim lintInstDol As Integer
            Dim dblVlr As Double
            Dim strItem As String
            Dim strItemSel As String

            lintInst = 1
            lintInst = InStr(lintInst, astrTexto, astrBusca) 'Procura no texto a string "ITEM: "
            If lintInst > 0 Then
                Do While lintInst <= Len(astrTexto) 'Começo teste pelo inicio do texto

                    ' Every item, including the last, must end with ';'. Otherwise InStr returns
                    ' 0, Mid gets a negative length, and the exception returns the sum gathered so
                    ' far.
                    lintInstVir = InStr(lintInst, astrTexto, ";")

                    strItem = Trim(Mid(astrTexto, lintInst, lintInstVir - lintInst)) 'strItem recebe todo o item com vlr e ref

                    lintInstInt = InStr(1, strItem, "?")
                    lintInstDol = InStr(1, strItem, "$")

                    If lintInstInt > 0 Then

                        strItemSel = Left(strItem, lintInstInt - 1)

                        If Left(strItemSel, Len(astrBusca)) = astrBusca Then

                            If lintInstDol > 0 Then

                                ' Takes the characters strictly between '?' and '$'. Dots become
                                ' commas because the implicit String-to-Double conversion uses the
                                ' current culture, so this expects a comma-decimal culture.
                                dblVlr = Replace(Mid(strItem, lintInstInt + 1, lintInstDol - 1 - lintInstInt), ".", ",")

                            Else

                                dblVlr = Replace(Mid(strItem, lintInstInt + 1, Len(strItem) - lintInstInt), ".", ",")

                            End If

                        End If

                        ' Matching prefixes of 11 or more characters are parsed but never added,
                        ' so such searches return 0.
                        If Len(astrBusca) < 11 Then

                            If Left(strItemSel, Len(astrBusca)) = astrBusca Then

                                BuscaVlrItem = BuscaVlrItem + dblVlr

                            End If

                        End If

                    End If

                    lintInst = lintInstVir + 1

                Loop
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns the IDTIPO_BANDEIRA for the given validity date and class, or 0 when no row matches;
    ''' the last row wins. adteBandeira receives that row's VIGENCIA, or 1900-01-01 when it is null,
    ''' and stays unchanged when nothing matches. Errors propagate.
    ''' </summary>
    Public Function BuscaBandeira(ByVal adteVigencia As Date, ByRef adteBandeira As Date, ByVal lintClasse As Integer) As Integer
        Dim objBandeira As New entidadeBandeira
        Dim objRepositorio As New repositorioBandeira
        Dim oCollection As Object
        Try
            Dim intBandeira As Integer = 0

            objBandeira.VIGENCIA = Convert.ToDateTime(adteVigencia)
            objBandeira.CLASSE = lintClasse
            oCollection = objRepositorio.Select(objBandeira)
            If oCollection.Count <> 0 Then
                For Each objBandeira In oCollection
                    intBandeira = IIf(IsDBNull(objBandeira.IDTIPO_BANDEIRA), 0, objBandeira.IDTIPO_BANDEIRA)
                    adteBandeira = IIf(IsDBNull(objBandeira.VIGENCIA), "1900-01-01", objBandeira.VIGENCIA)
                Next
            End If

            BuscaBandeira = intBandeira
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Queries tariff adjustments for a group and class. Both current-period bounds are set to
    ''' adteLAtual and both previous-period bounds to adteLAnterior, formatted yyyy-MM-dd. The last
    ''' row's VALOR is kept. A positive value yields a fixed notice quoting it to five decimals;
    ''' otherwise "" is returned. A non-numeric astrClasse fails in CInt and returns Nothing.
    ''' </summary>
    Public Function GetMensagemTarifaAjuste(ByVal astrGrupo As String, ByVal astrClasse As String, ByVal adteLAnterior As Date, ByVal adteLAtual As Date) As String
        Dim objTarifaAjustes As New entidadeTarifaAjustes
        Dim objRepositorio As New repositorioTarifaAjustes
        Dim oCollection
        Try
            Dim dblVlr As Double = 0
            Dim strDesvio As String = String.Empty

            objTarifaAjustes.REFERENCIA_INI = VB6.Format(adteLAtual, "yyyy-MM-dd")
            objTarifaAjustes.REFERENCIA_FIM = VB6.Format(adteLAtual, "yyyy-MM-dd")

            objTarifaAjustes.REFERENCIA_INI_OLD = VB6.Format(adteLAnterior, "yyyy-MM-dd")
            objTarifaAjustes.REFERENCIA_FIM_OLD = VB6.Format(adteLAnterior, "yyyy-MM-dd")

            objTarifaAjustes.GRUPO = astrGrupo
            objTarifaAjustes.CLASSE_INI = CInt(astrClasse)

            oCollection = objRepositorio.Select(objTarifaAjustes)
            If oCollection.Count <> 0 Then
                For Each objTarifaAjustes In oCollection
                    dblVlr = IIf(IsDBNull(objTarifaAjustes.VALOR), 0, objTarifaAjustes.VALOR)
                Next
            End If

            If dblVlr > 0 Then
                strDesvio = "Cfe.R.H.ANEEL n. 2.214/2017, de 1 a 30/04 a tarifa será reduzida em " & VB6.Format(dblVlr, "#,#####0.00000") & " R$/kWh para reverter a previsão do encargo de Energia de Reserva (EER) da Usina Angra III. O efeito na fatura se dará de acordo com seu ciclo de leitura. Mais informações no site wwww.aneel.gov.br ou pelos canais convencionais de comunicação."
            End If

            GetMensagemTarifaAjuste = strDesvio

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns the reference after '$' of the last item whose text before '?' starts with
    ''' astrBusca. A later match without '$' resets it to "". Items are not trimmed here, so a space
    ''' after ';' prevents that item from matching.
    ''' </summary>
    Public Function BuscaRefItem(ByVal astrTexto As String, ByVal astrBusca As String) As String
        Try
            Dim intInst As Short
            Dim intInstVir As Short
            Dim intInstInt As Short
            Dim intInstDol As Short
            Dim strItemSel As String

            intInst = 1
            intInst = InStr(intInst, astrTexto, astrBusca) 'Procura no texto a string "ITEM: "
            If intInst > 0 Then
                Do While intInst <= Len(astrTexto) 'Começo teste pelo inicio do texto

                    intInstVir = InStr(intInst, astrTexto, ";")

                    Dim strItem As String
                    strItem = Mid(astrTexto, intInst, intInstVir - intInst) 'strItem recebe todo o item com vlr e ref

                    intInstInt = InStr(1, strItem, "?")
                    intInstDol = InStr(1, strItem, "$")
                    ' Every scanned item must contain '?'. Otherwise Left gets length -1 and the
                    ' exception ends the scan with the result found so far.
                    strItemSel = Left(strItem, intInstInt - 1)

                    If Left(strItemSel, Len(astrBusca)) = astrBusca Then

                        If intInstDol > 0 Then

                            ' The requested length always reaches past the item's end, and Mid
                            ' stops there, so this yields everything after '$' up to the ';'.
                            BuscaRefItem = Mid(strItem, intInstDol + 1, intInstVir - 1 - intInstInt)

                        Else

                            BuscaRefItem = String.Empty

                        End If

                    End If

                    intInst = intInstVir + 1

                Loop
            End If
        Catch ex As Exception
        End Try
    End Function


#End Region

End Module
