' Holds the shared lookup and formatting helpers. Repository lookups fetch a situation description
' or a meter's standard measurement type by ID. Registry wrappers read string or DWORD values, and
' a process launcher waits for the launched program to exit. MontarQueryDados builds a SELECT
' statement that GetValorTabela and VerificaExisteRegistro run. UltimoDiaMes feeds the day
' clamping in FormataData. The text formatters turn typed digits into month/year or day/month/year
' dates, phone numbers, postal codes and CNPJ numbers. Most methods catch exceptions and then
' return their type's default value.
Imports System.Runtime.InteropServices.Marshal
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.Compatibility

Public Module moduleGlobal

    ''' <summary>
    ''' An ID of 0 returns an empty string without querying. Otherwise it selects by ID, and a
    ''' DBNull description becomes "".
    ''' </summary>
    Public Function BuscaDescricaoSituacao(ByVal alngIdSituacao As Long) As String
        Dim objSit As New ENTIDADE.entidadeSituacao
        Dim objRepSit As New BLL.Repositorio.repositorioSituacao

        Dim lstrDescricao As String
        Dim lobjColection As Object

        Try
            If alngIdSituacao = 0 Then
                lstrDescricao = String.Empty
                Return lstrDescricao
            End If
            objSit.ID = alngIdSituacao
            lobjColection = objRepSit.Select(objSit)

            If lobjColection.Count > 0 Then
                ' Each row overwrites the value, so with several matches the last one is returned.
                ' With no match the variable is never assigned and Nothing comes back.
                For Each objSit In lobjColection
                    lstrDescricao = IIf(IsDBNull(objSit.DESCRICAO), "", objSit.DESCRICAO)
                Next
            End If
            Return lstrDescricao

        Catch Ex As Exception
            ' A bare Throw passes the original exception up with its stack intact, unlike the
            ' helpers below that swallow errors.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Follows the same pattern as BuscaDescricaoSituacao, but an ID of 0, a DBNull type or any
    ''' exception all give 0.
    ''' </summary>
    Public Function BuscaTipoPadraoMedidor_Medidores(ByVal alngIdMedidor As Long) As Long
        Dim objMed As New ENTIDADE.entidadeMedidores
        Dim objRepSit As New BLL.Repositorio.repositorioMedidores

        Dim lngTipoMedidor As Long
        Dim lobjColection As Object

        Try
            If alngIdMedidor = 0 Then
                lngTipoMedidor = 0
                Return lngTipoMedidor
            End If
            objMed.ID = alngIdMedidor
            lobjColection = objRepSit.Select(objMed)

            If lobjColection.Count > 0 Then
                For Each objMed In lobjColection
                    lngTipoMedidor = IIf(IsDBNull(objMed.IDTIPO_PADRAO_MEDICAO), 0, objMed.IDTIPO_PADRAO_MEDICAO)
                Next
            End If
            Return lngTipoMedidor

        Catch Ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Opens the key, delegates the typed read to QueryValueEx, then closes the key. The return
    ''' codes are not inspected. If the open or the read fails, vValue stays Nothing and that is the
    ''' result.
    ''' </summary>
    Public Function QueryValue(ByRef lPredefinedKey As Integer, ByRef sKeyName As String, ByRef sValueName As String) As Object
        Dim lRetVal As Integer, hKey As Integer, vValue As Object

        Try
            ' Open the key.
            lRetVal = RegOpenKeyEx(lPredefinedKey, sKeyName, 0, KEY_ALL_ACCESS, hKey)

            ' Get the value.
            lRetVal = QueryValueEx(hKey, sValueName, vValue)
            ' Return the value stored in the registry.
            ' Close the key and return.
            QueryValue = vValue
            RegCloseKey(hKey)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Reads a value in two calls. The first passes no buffer to learn the value's type and size,
    ''' and the second reads into a buffer of the matching kind. It returns the last API code, or -1
    ''' for unsupported types.
    ''' </summary>
    Public Function QueryValueEx(ByVal lhKey As Integer, ByVal szValueName As String, ByRef vValue As Object) As Integer

        Dim cch As Integer, lrc As Integer, lType As Integer, lBuffer As Integer, sBuffer As String
        Try
            ' Determine the size and type of data to be read.

            lrc = RegQueryValueExNULL(lhKey, szValueName, 0, lType, 0, cch)

            ' A failed size query returns its code at once and leaves vValue as the caller passed
            ' it.
            If lrc <> ERROR_NONE Then Return lrc

            Select Case lType
                ' For strings:
                Case REG_SZ
                    ' The buffer is cch NUL characters. After the read, Left keeps at most cch
                    ' characters and trailing NULs, such as the string terminator, are trimmed
                    ' off.
                    sBuffer = New String(Chr(0), cch)
                    lrc = RegQueryValueExString(lhKey, szValueName, 0, lType, sBuffer, cch)
                    If lrc = ERROR_NONE Then
                        vValue = Left(sBuffer, cch).TrimEnd(Chr(0))
                    Else
                        vValue = Nothing
                    End If
                    ' For DWORDS:
                Case REG_DWORD
                    ' DWORD values are read straight into an Integer. vValue is set only when the
                    ' call succeeds.
                    lrc = RegQueryValueExLong(lhKey, szValueName, 0, lType, lBuffer, cch)
                    If lrc = ERROR_NONE Then vValue = lBuffer
                ' Any other registry type yields -1 and leaves vValue unchanged.
                Case Else
                    'all other data types not supported
                    lrc = -1
            End Select

            QueryValueEx = lrc

            Return QueryValueEx
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Starts the command line as a new process at normal priority with handle inheritance on. It
    ''' then blocks the calling thread with an infinite wait until that process exits, and
    ''' afterwards closes both returned handles.
    ''' </summary>
    Public Sub ExecuteCmd(ByVal cmdline As String)
        Dim nHandle As Integer, nRc As Integer, bytes As Integer
        Dim proc As PROCESS_INFORMATION
        Dim StartInfo As STARTUPINFO

        Try
            ' STARTUPINFO must carry its own size in cb before CreateProcessA reads it.
            StartInfo.cb = Len(StartInfo)

            'Start the shelled application:
            nHandle = CreateProcessA(0, cmdline, 0, 0, 1, NORMAL_PRIORITY_CLASS, 0, 0, StartInfo, proc)

            ' Wait for the shelled application to finish:
            nRc = WaitForSingleObject(proc.hProcess, INFINITE)

            bytes = CloseHandle(proc.hThread)
            bytes = CloseHandle(proc.hProcess)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Takes the first of the month, adds a month and steps back one day. For mes 2 and ano 2024
    ''' this gives 29. DateSerial rolls overflowing months forward, so mes 13 of 2023 gives January,
    ''' 31. An exception gives 0.
    ''' </summary>
    Public Function UltimoDiaMes(ByVal mes As Integer, ByVal ano As Integer) As Integer
        Dim lDataTemp As Date

        Try
            lDataTemp = DateAdd("m", 1, DateSerial(ano, mes, 1))
            lDataTemp = DateAdd("d", -1, lDataTemp)

            Return Convert.ToInt32(lDataTemp.Day)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Builds the statement as text: a column list, FROM, an optional WHERE and an ORDER BY. For
    ''' table clientes, column nome, filter "id = 5" and no order, it yields "SELECT
    ''' `clientes`.`nome`", a line break, "  FROM `clientes` ", a line break, and " WHERE id = 5
    ''' ORDER BY 1 ASC ".
    ''' </summary>
    Public Function MontarQueryDados(ByVal pFiltro As String, ByVal pTabela As String, ByVal pColumn As String, ByVal pOrdena As String) As String
        Dim lstrSQL As String
        Dim objFields As New ENTIDADE.entidadeLocalizadorGeral
        Dim objRepPag As New BLL.Repositorio.repositorioLocalizadorGeral

        Dim lobjColection As Object, lobjField As ENTIDADE.entidadeLocalizadorGeral
        Try

            lstrSQL = String.Empty

            lstrSQL = lstrSQL & "SELECT "
            ' The USUARIOS table is looked up in the schema named by an app setting. Every other
            ' table uses the schema held in the banco.faturamento configuration value.
            If pTabela.ToUpper = "USUARIOS" Then
                objFields.TABLE_SCHEMA = System.Configuration.ConfigurationManager.AppSettings("table_selteza")
                objFields.TABLE_NAME = pTabela
            Else
                objFields.TABLE_SCHEMA = GetConfig("banco.faturamento", Nothing, Nothing, "")
                objFields.TABLE_NAME = pTabela
            End If

            If pColumn <> "" Then
                lstrSQL = lstrSQL & "`" & pTabela & "`.`" & pColumn & "`, "
            Else
                ' With no column given, every column the repository lists for that schema and
                ' table is selected.
                lobjColection = objRepPag.Select(objFields)

                For Each lobjField In lobjColection
                    lstrSQL = lstrSQL & "`" & pTabela & "`.`" & lobjField.COLUMN_NAME & "`, "
                Next
            End If

            ' Drops the final ", " left by the column loop.
            lstrSQL = Left(lstrSQL, Len(lstrSQL) - 2) & vbCrLf

            lstrSQL = lstrSQL & "  FROM `" & pTabela & "` " & vbCrLf
            ' pFiltro is inserted as raw SQL after WHERE, so callers pass a complete condition
            ' text.
            If Len(pFiltro) > 0 Then
                lstrSQL = lstrSQL & " WHERE " & pFiltro
            End If

            ' pOrdena is appended with no separator, so it must start with a space and carry its
            ' own ORDER BY. The default sorts on the first selected column.
            If pOrdena <> "" Then
                lstrSQL = lstrSQL & pOrdena
            Else
                lstrSQL = lstrSQL & " ORDER BY 1 ASC "
            End If


            Return lstrSQL
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the first cell of the first row as text, or astrValorPadrao when no row or column
    ''' comes back or anything fails. A non-empty queryNow is run as given, and MontarQueryDados is
    ''' skipped.
    ''' </summary>
    Public Function GetValorTabela(ByVal astrTabela As String, ByVal astrCampo As String, Optional ByVal astrCriterio As String = "", Optional ByRef astrValorPadrao As String = "", Optional astrOrdenacao As String = "", Optional queryNow As String = "") As String
        Dim objClient As New ENTIDADE.entidadeLocalizadorGeral
        Dim objRepClient As New BLL.Repositorio.repositorioLocalizadorGeral
        Dim lDta As DataTable
        Dim lStr As String
        Dim lstrValor As String

        Try
            lstrValor = astrValorPadrao

            If queryNow = "" Then
                lStr = MontarQueryDados(astrCriterio, astrTabela, astrCampo, astrOrdenacao)

                objClient.QUERY_NAME = lStr
                objClient.TABLE_NAME = astrTabela
            Else
                objClient.QUERY_NAME = queryNow
                objClient.TABLE_NAME = astrTabela
            End If

            lDta = objRepClient.Select_1(objClient)

            If lDta.Rows.Count > 0 Then
                If lDta.Columns.Count > 0 Then
                    ' The cell is already a String after ToString, and a NULL cell reads as an
                    ' empty string because DBNull.ToString yields one.
                    lstrValor = IIf(IsDBNull(lDta.Rows(0).ItemArray(0).ToString), String.Empty, lDta.Rows(0).ItemArray(0).ToString)
                End If
            End If

            Return lstrValor

        Catch ex As Exception
            Return astrValorPadrao
        End Try
    End Function

    ''' <summary>
    ''' Selects every column of the table under the given condition and reports whether at least one
    ''' row came back. Errors are rethrown to the caller.
    ''' </summary>
    Public Function VerificaExisteRegistro(ByVal astrTabela As String, ByVal astrCondicao As String) As Boolean
        Dim objClient As New ENTIDADE.entidadeLocalizadorGeral
        Dim objRepClient As New BLL.Repositorio.repositorioLocalizadorGeral
        Dim lDta As DataTable
        Dim lstrQuery As String
        Dim lblnRetorno As Boolean

        Try
            lblnRetorno = False
            lstrQuery = MontarQueryDados(astrCondicao, astrTabela, "", "")

            objClient.QUERY_NAME = lstrQuery
            objClient.TABLE_NAME = astrTabela

            lDta = objRepClient.Select_1(objClient)

            If lDta.Rows.Count > 0 Then
                lblnRetorno = True
            End If

            Return lblnRetorno
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' With formato 1 it builds "MM/yyyy", and with formato 2 it builds "dd/MM/yyyy", filling
    ''' missing parts from today. Only the returned string carries the result, and t.Text is changed
    ''' only when it is cleared.
    ''' </summary>
    Public Function FormataData(ByVal t As TextBox, ByVal formato As Short) As String
        Dim msDia As Short
        Dim msMes As Short
        Dim msAno As Short
        Dim mdBarDat As String
        Dim mdAno As String
        Dim dia As String
        Dim STR As String
        Dim lstrValor As String

        Try
            ' Any formato other than 1 or 2 returns Nothing and leaves the box as typed.
            If formato < 1 Or formato > 2 Then

                Exit Function
            End If

            ' Slashes, dashes, dots and spaces are removed, so "07/25" is handled as "0725".
            STR = Replace(t.Text, "/", "")
            STR = Replace(STR, "-", "")
            STR = Replace(STR, ".", "")
            STR = Replace(STR, " ", "")

            ' These default to the current year and month and are used wherever the input omits
            ' them.
            msAno = VB6.Format(Today, "yyyy")
            msMes = VB6.Format(Today, "mm")

            ' Non-numeric text, including text left empty after stripping, clears the box and
            ' returns Nothing.
            If Not IsNumeric(STR) Then ' se coloco palavras ou caracteres
                t.Text = ""
                Exit Function
            End If

            Dim odValDat As Integer
            If STR = "" Then
                odValDat = 0
            Else
                odValDat = Val(STR)
            End If

            If formato = 1 Then

                Select Case Len(STR)
                    Case 1
                        If Val(STR) <= 12 And Val(STR) >= 1 Then
                            lstrValor = VB6.Format(STR, "00") & "/" & VB6.Format(Today, "yyyy")
                        Else
                            lstrValor = ""
                        End If

                    Case 2
                        If Val(STR) <= 12 And Val(STR) >= 1 Then
                            lstrValor = VB6.Format(STR, "00") & "/" & VB6.Format(Today, "yyyy")
                        Else
                            lstrValor = ""
                        End If

                    Case 4
                        msMes = Val(Mid(STR, 1, 2))
                        ' Two-digit years above 49 go to the 1900s and the rest to the 2000s, so
                        ' "0795" gives "07/1995" and "0725" gives "07/2025".
                        If Val(Mid(STR, 3, 2)) > 49 Then
                            msAno = Val("19" & Mid(STR, 3, 2))
                        Else
                            msAno = Val("20" & Mid(STR, 3, 2))
                        End If
                        If msMes <= 12 And msMes >= 1 Then
                            lstrValor = VB6.Format(msMes, "00") & "/" & VB6.Format(msAno, "0000")
                        Else
                            lstrValor = ""
                        End If

                    Case 6
                        msMes = Val(Mid(STR, 1, 2))
                        If msMes >= 1 And msMes <= 12 Then
                            ' Six digits are read as a month and a four-digit year, so "072025"
                            ' gives "07/2025".
                            lstrValor = VB6.Format(msMes, "00") & "/" & VB6.Format(Mid(STR, 3), "0000")
                        Else
                            lstrValor = ""
                        End If

                    ' Lengths of 3, 5 or more than 6 digits give an empty string.
                    Case Else
                        lstrValor = ""

                End Select
            Else

                Select Case Len(STR)
                    Case 1
                        ' A single digit is read as a day of the current month. A lone 0 is
                        ' rejected.
                        If Val(STR) <= 12 And Val(STR) >= 1 Then
                            lstrValor = VB6.Format(STR, "00") & "/" & VB6.Format(Today, "mm/yyyy")
                        Else
                            lstrValor = ""
                        End If

                    Case 2
                        If Val(STR) >= 1 And Val(STR) <= 30 Then
                            lstrValor = VB6.Format(STR, "00") & "/" & VB6.Format(Today, "mm/yyyy")
                        Else
                            If Val(STR) > 0 Then
                                ' A two-digit day above 30 becomes the last day of the current
                                ' month, so "45" in February gives 28 or 29. "00" gives an empty
                                ' string.
                                lstrValor = VB6.Format(UltimoDiaMes(msMes, msAno), "00") & "/" & VB6.Format(Today, "mm/yyyy")
                            Else
                                lstrValor = ""
                            End If
                        End If
                    Case 4
                        msDia = Val(Mid(STR, 1, 2))
                        msMes = Val(Mid(STR, 3, 2))

                        ' Four digits are ddmm in the current year. An invalid month becomes the
                        ' current one, day 00 becomes today's day, and a day above 30 becomes the
                        ' month's last day, so "3102" gives the end of February.
                        If msMes < 1 Or msMes > 12 Then
                            msMes = Val(VB6.Format(Today, "mm"))
                        End If
                        If msDia = 0 Then
                            msDia = Val(VB6.Format(Today, "dd"))
                        Else
                            If msDia > 30 Then
                                msDia = UltimoDiaMes(msMes, msAno)
                            End If
                        End If
                        lstrValor = VB6.Format(msDia, "00") & "/" & VB6.Format(msMes, "00") & "/" & VB6.Format(msAno, "0000")
                    Case 6
                        msDia = Val(Mid(STR, 1, 2))
                        msMes = Val(Mid(STR, 3, 2))
                        msAno = Val(Mid(STR, 5))

                        ' Here the pivot is below 49 rather than above 49, so "49" becomes 1949,
                        ' whereas in the formato 1 branch "0749" gives 2049.
                        If msAno < 49 Then
                            mdBarDat = "20" & Mid(STR, 5)
                        Else
                            mdBarDat = "19" & Mid(STR, 5)
                        End If

                        If msMes < 1 Or msMes > 12 Then
                            mdAno = VB6.Format(Today, "mm")
                        Else
                            mdAno = VB6.Format(msMes, "00")
                        End If

                        If msDia < 1 Or msDia > 30 Then
                            If msDia = 0 Then
                                dia = VB6.Format(Today, "dd")
                            Else
                                dia = VB6.Format(UltimoDiaMes(Val(mdAno), Val(mdBarDat)), "00")
                            End If
                        Else
                            dia = VB6.Format(msDia, "00")
                        End If
                        lstrValor = dia & "/" & mdAno & "/" & mdBarDat
                    Case 8
                        msDia = Val(Mid(STR, 1, 2))
                        msMes = Val(Mid(STR, 3, 2))
                        ' Eight digits are ddmmyyyy, and the year text is kept as typed.
                        mdBarDat = Mid(STR, 5)
                        If msMes < 1 Or msMes > 12 Then
                            mdAno = VB6.Format(Today, "mm")
                        Else
                            mdAno = VB6.Format(msMes, "00")
                        End If

                        If msDia < 1 Or msDia > 30 Then
                            If msDia = 0 Then
                                dia = VB6.Format(Today, "dd")
                            Else
                                dia = VB6.Format(UltimoDiaMes(Val(mdAno), Val(mdBarDat)), "00")
                            End If
                        Else
                            dia = VB6.Format(msDia, "00")
                        End If
                        lstrValor = dia & "/" & mdAno & "/" & mdBarDat
                        ' Only this eight-digit branch checks the result with IsDate. It warns the
                        ' user and returns an empty string when the date does not exist.
                        If Not IsDate(lstrValor) Then
                            MessageBox.Show("Data inválida", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            lstrValor = ""
                        End If
                    Case Else
                        lstrValor = ""

                End Select

            End If

            Return lstrValor
        Catch ex As Exception

        End Try

    End Function

    Public Function FormataTel(ByVal astrTel As String) As String
        Try
            ' Separators are removed by Str_Retira and the digits are zero-padded to eight. The
            ' first eight are kept, so "12345" becomes "0001-2345" and "1234567890" becomes
            ' "1234-5678".
            astrTel = Left(VB6.Format(Str_Retira(astrTel, ".-/ ", ""), "00000000"), 8)

            If Len(Trim(astrTel)) > 0 Then
                astrTel = Left(astrTel, 4) & "-" & Right(astrTel, 4)
            Else
                astrTel = String.Empty
            End If
            Return astrTel
        Catch ex As Exception

        End Try
    End Function

    Public Function FormataCep(ByVal astrCep As String) As String
        Dim lintTamanho As Short

        Try
            ' Keeps at most eight characters, pads on the right with zeros to eight, and splits
            ' them as NN.NNN-NNN. So "12345" gives "12.345-000".
            astrCep = Left(Str_Retira(astrCep, ".-/ ", ""), 8)

            lintTamanho = Len(Trim(astrCep))

            If lintTamanho > 0 Then
                Select Case lintTamanho
                    Case 1
                        astrCep = astrCep & "0000000"
                    Case 2
                        astrCep = astrCep & "000000"
                    Case 3
                        astrCep = astrCep & "00000"
                    Case 4
                        astrCep = astrCep & "0000"
                    Case 5
                        astrCep = astrCep & "000"
                    Case 6
                        astrCep = astrCep & "00"
                    Case 7
                        astrCep = astrCep & "0"
                    Case 8
                        astrCep = astrCep
                End Select

                astrCep = Left(astrCep, 2) & "." & Mid(astrCep, 3, 3) & "-" & Right(astrCep, 3)
            Else
                astrCep = String.Empty
            End If
            Return astrCep
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Left-pads the number with zeros to fourteen digits and splits it as NN.NNN.NNN/NNNN-NN, so
    ''' "191" gives "00.000.000/0001-91". Blank input gives an empty string.
    ''' </summary>
    Public Function FormataCNPJ(ByVal astrCNPJ As String) As String

        Try
            If Len(Trim(astrCNPJ)) > 0 Then
                astrCNPJ = VB6.Format(astrCNPJ, "00000000000000")
                astrCNPJ = Mid(astrCNPJ, 1, 2) & "." & Mid(astrCNPJ, 3, 3) & "." & Mid(astrCNPJ, 6, 3) & "/" & Mid(astrCNPJ, 9, 4) & "-" & Mid(astrCNPJ, 13, 2)
            Else
                astrCNPJ = String.Empty
            End If

            Return astrCNPJ
        Catch ex As Exception

        End Try

    End Function

End Module
