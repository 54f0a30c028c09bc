' Helper routines that look up consumer names and flags through the UC faturamento and consum
' repositories, build pipe-separated report headers, split item strings into module-level fields,
' pad fixed-width fields, strip accents, and write an update.dat manifest of the program folder.
' MontaUpdateDat relies on ListarArquivosPasta to collect files recursively and on IgnorarArquivo
' to filter them. BuscaCodItem returns nothing itself: it writes RefCodServ, CodServ, VlrCodServ
' and IndCodServ, which callers read afterwards. Most routines end in an empty Catch, so on an
' exception a Function returns its type's default, such as Nothing for a String.
Imports MetroFramework
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Module moduleGlobal

    ''' <summary>
    ''' Tries the UC faturamento query first and falls back to the consum table by CONS_ID only when
    ''' that gives no name. Where several rows come back, the last one wins. astrSituacao starts as
    ''' "L" and keeps the situation of the last UC row even when the name comes from the fallback.
    ''' </summary>
    Public Function RetornaNomeConsumidor(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngUnidId As Integer, ByVal alngConsId As Integer, ByVal astrGrupo As String, Optional ByRef astrSituacao As String = "") As String

        Dim lstrNomeConsumidor As String
        Dim lobjUCFaturamento As New entidadeUCFaturamento
        Dim lobjRepositorioUCFaturamento As New dalmera.BLL.Repositorio.repositorioUCFaturamento
        Dim lobjConsum As New entidadeConsum
        Dim lobjRepositorioConsum As New repositorioConsum
        Try
            astrSituacao = "L"
            lstrNomeConsumidor = ""

            lobjUCFaturamento.id = alngUnidId
            lobjUCFaturamento.CONS_ID = alngConsId
            lobjUCFaturamento.ZONA = astrZona
            lobjUCFaturamento.LIVRO = astrLivro
            lobjUCFaturamento.CONTA = astrConta
            ' Keeps only the first letter, upper-cased (LCase then ToUpper leaves it upper-case),
            ' so "comercial" becomes "C" and an empty group stays "".
            lobjUCFaturamento.GRUPO = LCase(Left(astrGrupo, 1)).ToUpper

            Dim drNomeConsumidor As Object = lobjRepositorioUCFaturamento.Select_14(lobjUCFaturamento)
            If drNomeConsumidor.Count > 0 Then
                For Each dalmeraTV As entidadeUCFaturamento In drNomeConsumidor
                    ' A Nothing or DBNull name becomes "EM BRANCO", which is not empty and so
                    ' skips the consum fallback below.
                    lstrNomeConsumidor = If(dalmeraTV.NOME Is Nothing OrElse IsDBNull(dalmeraTV.NOME), "EM BRANCO", dalmeraTV.NOME.Trim)
                    astrSituacao = Trim(IIf(IsDBNull(dalmeraTV.SITUACAO), "L", dalmeraTV.SITUACAO))
                Next
            End If
            ' Reached with an empty name when the query returned no rows or the last name trimmed
            ' to "".
            If Len(lstrNomeConsumidor) = 0 Then
                lobjConsum.CONSREG = alngConsId
                drNomeConsumidor = lobjRepositorioConsum.Select(lobjConsum)
                If drNomeConsumidor.Count > 0 Then
                    For Each dalmeraTV As entidadeConsum In drNomeConsumidor
                        lstrNomeConsumidor = If(dalmeraTV.NOME Is Nothing OrElse IsDBNull(dalmeraTV.NOME), "EM BRANCO", dalmeraTV.NOME.Trim)
                    Next
                Else
                    ' Only this path reports a missing consumer; a consum row with a null name
                    ' still gives "EM BRANCO".
                    lstrNomeConsumidor = "NOME NÃO ENCONTRADO"
                End If
            End If
            RetornaNomeConsumidor = lstrNomeConsumidor
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns "S" only when the last matching row has LIVREESPECIAL = 1. No rows or a DBNull value
    ''' leave the Short at 0, giving "".
    ''' </summary>
    Public Function BuscaLivreEspecial(ByVal alngUnidId As Integer) As String
        Dim lobjUCFaturamento As New entidadeUCFaturamento
        Dim lobjRepositorioUCFaturamento As New dalmera.BLL.Repositorio.repositorioUCFaturamento
        Dim intlivreespecial As Short
        Try
            lobjUCFaturamento.id = alngUnidId
            Dim drNomeConsumidor As Object = lobjRepositorioUCFaturamento.Select(lobjUCFaturamento)
            If drNomeConsumidor.Count > 0 Then
                For Each dalmeraTV As entidadeUCFaturamento In drNomeConsumidor
                    intlivreespecial = IIf(IsDBNull(dalmeraTV.LIVREESPECIAL), 0, dalmeraTV.LIVREESPECIAL)
                Next
            End If
            BuscaLivreEspecial = IIf(intlivreespecial = 1, "S", "")
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Builds the header as segments joined by "|". Type "1" gives "Title|Sub". Type "2" prefixes
    ''' the company name, "address - city - UF", and "phone - site" for five segments. Types "3" and
    ''' "4" both give "Title|Sub|Sub2". Any other type gives "".
    ''' </summary>
    Function Cabecalho_Relatorio(Optional ByRef TituCab As String = "", Optional ByRef SubTituCab As String = "", Optional ByRef TipoCab As String = "", Optional ByRef TipoPapel As Object = Nothing, Optional ByRef SubTituCab2 As String = "") As String

        Try
            Dim leitura As String = ""
            Select Case TipoCab
                Case "1"
                    leitura = leitura & TituCab
                    leitura = leitura & "|" & SubTituCab
                Case "2"
                    leitura = leitura & gstrEmpresa_Nome & "|"
                    leitura = leitura & GetConfig("EMPRESA_ENDERECO", Nothing, Nothing, "") & " - " & gstrEmpresa_Cidade & " - " & gstrEmpresa_UF & "|"
                    leitura = leitura & GetConfig("EMPRESA_FONE", Nothing, Nothing, "") & "     -    " & GetConfig("EMPRESA_SITE", Nothing, Nothing, "") & "|"
                    leitura = leitura & TituCab
                    leitura = leitura & "|" & SubTituCab
                Case "3"
                    leitura = leitura & TituCab
                    leitura = leitura & "|" & SubTituCab
                    leitura = leitura & "|" & SubTituCab2
                Case "4"
                    leitura = leitura & TituCab
                    leitura = leitura & "|" & SubTituCab
                    leitura = leitura & "|" & SubTituCab2
                Case Else
                    leitura = ""
            End Select
            Cabecalho_Relatorio = leitura
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Each row from SelectCount carries a COUNT and a NAME. A NAME of "C" stands for consumer
    ''' records, and any other NAME is reported as a group. Every row with a nonzero count adds a
    ''' sentence to the shared vMsg and makes the result True. An exception also returns True, so a
    ''' failed check is treated as in use.
    ''' </summary>
    Public Function VerificaSeEstaSendoUsado(ByRef objUCFaturamento As entidadeUCFaturamento) As Boolean

        Dim oRepositorioUCFaturamento As New dalmera.BLL.Repositorio.repositorioUCFaturamento
        Try
            vMsg = String.Empty
            VerificaSeEstaSendoUsado = False
            Dim dt As DataTable = oRepositorioUCFaturamento.SelectCount(objUCFaturamento)
            For Each row As DataRow In dt.Rows
                If Convert.ToInt32(row("COUNT")) > 0 Then
                    If Convert.ToString(row("NAME")) <> "C" Then
                        vMsg = vMsg & Convert.ToString(row("COUNT")) & " registro(s) de unidade(s) de consumidor(es) " & "Do  grupo " & Convert.ToString(row("NAME")) & ". "
                        VerificaSeEstaSendoUsado = True
                    Else
                        vMsg = vMsg & Convert.ToString(row("COUNT")) & " registro(s) de  consumidor(es). "
                        VerificaSeEstaSendoUsado = True
                    End If
                End If
            Next

        Catch ex As Exception
            VerificaSeEstaSendoUsado = True
        End Try

    End Function

    ''' <summary>
    ''' Takes the trimmed NOME of the last row from SelectOthersTables_3, or "" when there are no
    ''' rows or the name is DBNull. IIf evaluates both arms, so a Nothing NOME raises inside Trim
    ''' and the function returns Nothing through the empty Catch.
    ''' </summary>
    Public Function BuscaNomeUnidadeConsumidora(ByVal alngConsId As Long, ByVal alngUnidId As Long) As String
        Dim lobjUCFaturamento As New entidadeUCFaturamento
        Dim lobjRepositorioUCFaturamento As New dalmera.BLL.Repositorio.repositorioUCFaturamento
        Dim lstrNomeConsumidor As String
        Try
            lstrNomeConsumidor = String.Empty
            lobjUCFaturamento.UNID_ID = alngUnidId
            lobjUCFaturamento.CONS_ID = alngConsId
            Dim drNomeConsumidor As Object = lobjRepositorioUCFaturamento.SelectOthersTables_3(lobjUCFaturamento)
            If drNomeConsumidor.Count > 0 Then
                For Each dalmeraTV As entidadeUCFaturamento In drNomeConsumidor
                    lstrNomeConsumidor = IIf(IsDBNull(dalmeraTV.NOME), "", dalmeraTV.NOME.Trim)
                Next
            End If
            BuscaNomeUnidadeConsumidora = lstrNomeConsumidor
        Catch ex As Exception
        End Try
    End Function

    Public Function BuscaNomeConsum(ByVal alngConsId As Long) As String
        Dim lobjConsum As New entidadeConsum
        Dim lobjRepositorioConsum As New repositorioConsum
        Dim lstrNomeConsum As String
        Try
            lstrNomeConsum = String.Empty
            lobjConsum.CONSREG = alngConsId
            Dim drNomeConsumidor As Object = lobjRepositorioConsum.Select(lobjConsum)
            If drNomeConsumidor.Count > 0 Then
                For Each dalmeraTV As entidadeConsum In drNomeConsumidor
                    ' The null-conditional Trim lets a Nothing NOME pass through as Nothing
                    ' instead of raising, unlike BuscaNomeUnidadeConsumidora.
                    lstrNomeConsum = IIf(IsDBNull(dalmeraTV.NOME), "", dalmeraTV.NOME?.Trim)
                Next
            End If
            BuscaNomeConsum = lstrNomeConsum
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Reads one item starting at position I: the code runs up to "?", the value follows up to "$"
    ''' or ";", and an optional reference sits between "$" and ";". Example: "12?3,50$07;" with I =
    ''' 1 finds "?" at 3, "$" at 8 and ";" at 11. That gives CodServ "12", VlrCodServ "3.50",
    ''' RefCodServ "07" and IndCodServ 11.
    ''' </summary>
    Public Sub BuscaCodItem(ByRef I As Integer, ByVal itemNF As String)

        Try
            RefCodServ = ""
            Dim inic_ref As Integer
            Dim inic_vlr, inic_ind As Long
            Dim tam_num, tam_ref, tam_vlr As Long
            inic_ref = InStr(I, itemNF, "?")
            inic_vlr = InStr(inic_ref, itemNF, ";")
            inic_ind = InStr(inic_ref, itemNF, "$") 'Index de Data de Reativação
            ' Takes the reference only when "$" lies inside this item. A "$" found after the ";"
            ' belongs to a later item.
            If inic_vlr > inic_ind And inic_ind > 0 Then
                RefCodServ = Mid(itemNF, inic_ind + 1, inic_vlr - inic_ind - 1)
            End If
            tam_num = inic_ref - I
            tam_ref = inic_vlr - inic_ref - 1
            tam_vlr = inic_ind - inic_ref - 1
            ' Without "$", inic_ind is 0 and tam_vlr goes negative, so the value runs to ";". For
            ' "12?3,50;", tam_ref = 8-3-1 = 4, which gives "3,50".
            If tam_vlr <= 0 Then
                tam_vlr = tam_ref
            End If
            CodServ = Mid(itemNF, I, tam_num)
            ' Using the shorter length stops the value at whichever of "$" or ";" comes first,
            ' including when a later item's "$" makes tam_vlr longer than this item.
            VlrCodServ = Mid(itemNF, inic_ref + 1, IIf(tam_ref <= tam_vlr, tam_ref, tam_vlr))
            VlrCodServ = VlrCodServ.Replace(",", ".")
            ' Keeps the position of this item's closing ";", the point where the item ends.
            IndCodServ = inic_vlr
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Gives the Portuguese month name for 1 to 12. Any other value gives the empty string set
    ''' before the Select.
    ''' </summary>
    Public Function Retorna_Mes(ByRef mes As Byte) As String

        Try
            Retorna_Mes = String.Empty

            Select Case mes
                Case 1
                    Retorna_Mes = "Janeiro"
                Case 2
                    Retorna_Mes = "Fevereiro"
                Case 3
                    Retorna_Mes = "Março"
                Case 4
                    Retorna_Mes = "Abril"
                Case 5
                    Retorna_Mes = "Maio"
                Case 6
                    Retorna_Mes = "Junho"
                Case 7
                    Retorna_Mes = "Julho"
                Case 8
                    Retorna_Mes = "Agosto"
                Case 9
                    Retorna_Mes = "Setembro"
                Case 10
                    Retorna_Mes = "Outubro"
                Case 11
                    Retorna_Mes = "Novembro"
                Case 12
                    Retorna_Mes = "Dezembro"
            End Select

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Both comparisons ignore case. File names must match exactly. Extension patterns such as
    ''' "*.log", ".log" and "log" are all reduced to ".log". An empty pattern, as Split of ""
    ''' produces, reduces to "." and never matches a real extension.
    ''' </summary>
    Private Function IgnorarArquivo(ByVal pArquivo As String, ByVal pIgnorarArquivos() As String, ByVal pIgnorarExtensoes() As String) As Boolean

        Try
            For Each ignorar As String In pIgnorarArquivos

                If LCase(pArquivo) = LCase(ignorar) Then
                    IgnorarArquivo = True
                    Exit Function
                End If
            Next

            For Each ignorar As String In pIgnorarExtensoes

                ' Replace drops every dot, so a pattern like "tar.gz" becomes ".targz".
                If LCase(IO.Path.GetExtension(pArquivo)) = LCase("" & "." & Replace(Replace(ignorar, "*", ""), ".", "") & "") Then
                    IgnorarArquivo = True
                    Exit Function
                End If
            Next

            IgnorarArquivo = False

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Adds the files of pCaminho first, then descends into each subfolder depth-first. pArquivos
    ''' must already be an array, even an empty one, because its Length is read. If a folder raises
    ''' an exception, its remaining entries are skipped, but files already added stay.
    ''' </summary>
    Public Sub ListarArquivosPasta(ByVal pCaminho As String, ByRef pArquivos As String())

        Dim pastas() As String = Nothing

        Try
            pastas = IO.Directory.GetFiles(pCaminho)

            For Each pasta As String In pastas
                ' Raising the upper bound to the old Length adds exactly one slot at the end.
                ReDim Preserve pArquivos(pArquivos.Length)
                pArquivos(pArquivos.Length - 1) = pasta
            Next

            pastas = IO.Directory.GetDirectories(pCaminho)

            For Each pasta As String In pastas
                ListarArquivosPasta(pasta, pArquivos)
            Next

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds update.dat from every file under the program folder, then deletes version.dat and
    ''' shows "Concluído!". Both ignore lists are ";"-separated strings.
    ''' </summary>
    Public Sub MontaUpdateDat(ByVal pIgnorarArquivos As String, ByVal pIgnorarExtensoes As String)

        Dim ignorarPastas = New String() {"Logomarca_Empresa", "log"}

        Try
            Try
                ' Deleting first keeps the old update.dat out of the listing below. File.Delete
                ' does not raise when the file is absent.
                IO.File.Delete(My.Application.Info.DirectoryPath & "\update.dat")
            Catch ex As Exception
                MessageBox.Show("Ocorreu um erro ao tentar excluir o arquivo `update.dat`!" & vbCrLf & vbCrLf & ex.Message, "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            Dim arquivos As String() = Nothing
            ' A zero-length array rather than Nothing, so ListarArquivosPasta can read Length.
            ReDim arquivos(-1)
            ListarArquivosPasta(My.Application.Info.DirectoryPath, arquivos)

            Dim strArquivos As String = ""

            For Each arquivo As String In arquivos
                Dim fi As New IO.FileInfo(arquivo)

                ' Only the immediate parent folder is checked, so files in subfolders below "log"
                ' are still listed.
                If ignorarPastas.Contains(fi.Directory.Name) Then
                    Continue For
                End If

                If Not IgnorarArquivo(fi.Name, Split(pIgnorarArquivos, ";"), Split(pIgnorarExtensoes, ";")) Then
                    ' Each line holds the path relative to the program folder, the file version
                    ' and the last write time in UTC (yyyy-MM-dd HH:mm:ss, whatever the culture), separated by ";".
                    strArquivos &= Replace(fi.FullName, My.Application.Info.DirectoryPath & "\", "") & ";" & GetFileVersion(fi.FullName) & ";" & fi.LastWriteTimeUtc.ToString(AutoUpdate.modUpdate.FormatoDataArquivo, Globalization.CultureInfo.InvariantCulture) & vbCrLf
                End If
            Next

            ' After a blank line, the write time is stored as runs of letters whose length is the
            ' value. For example, minute 5 becomes "MMMMM", and hour 0 becomes an empty line. The
            ' year uses its two-digit form.
            strArquivos &= vbCrLf
            strArquivos &= Replace(Space(Now.Day), " ", "D") & vbCrLf
            strArquivos &= Replace(Space(Now.Month), " ", "M") & vbCrLf
            strArquivos &= Replace(Space(CInt(Format(Now, "yy"))), " ", "Y") & vbCrLf
            strArquivos &= Replace(Space(Now.Hour), " ", "H") & vbCrLf
            strArquivos &= Replace(Space(Now.Minute), " ", "M") & vbCrLf
            strArquivos &= Replace(Space(Now.Second), " ", "S")

            If strArquivos <> "" Then
                Try
                    IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\update.dat", strArquivos)
                Catch ex As Exception
                    MessageBox.Show("Ocorreu um erro ao tentar gravar o arquivo `update.dat`!" & vbCrLf & vbCrLf & ex.Message, "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            End If

            Try
                ' Failure to delete version.dat is ignored, and the completion message is still
                ' shown.
                IO.File.Delete(My.Application.Info.DirectoryPath & "\version.dat")
            Catch ex As Exception
            End Try

            MessageBox.Show("Concluído!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Reads the time from the database server's NOW() rather than from the local clock. The result
    ''' is untyped, and on error it is Nothing.
    ''' </summary>
    Public Function BuscaDataBD()
        Try
            BuscaDataBD = GetValorTabela("configuracoes", "NOW()", "TRUE GROUP BY NOW()", "", "", "SELECT NOW()")
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Type 0 removes "," and "." and left-pads with the first character of Caracter. For example,
    ''' "1.234,5" with comp 8 and "0" gives "00012345". Type 1 right-pads text. In both types, input
    ''' longer than comp keeps its leftmost comp characters. Any other type returns Nothing.
    ''' </summary>
    Public Function PreparaCampo(ByVal Campo As String, ByVal tipo_campo As Integer, ByVal comp As Integer, ByVal Caracter As String) As String
        Try
            Campo = Trim(Campo)
            If tipo_campo = 0 Then
                Campo = Replace(Campo, ",", "")
                Campo = Replace(Campo, ".", "")
                If Len(Campo) > comp Then
                    PreparaCampo = Left(Campo, comp)
                Else
                    PreparaCampo = New String(Caracter, comp - Len(Campo)) & Campo
                End If
            End If
            If tipo_campo = 1 Then
                If Len(Campo) > comp Then
                    PreparaCampo = Left(Campo, comp)
                Else
                    PreparaCampo = Campo & New String(Caracter, comp - Len(Campo))
                End If
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Same as PreparaCampo, except type 1 also pads on the left: "AB" with comp 4 and " " gives "
    ''' AB".
    ''' </summary>
    Public Function PreparaCampo_Aneel(ByVal Campo As String, ByVal tipo_campo As Integer, ByVal comp As Integer, ByVal Caracter As String) As String
        Try
            Campo = Trim(Campo)
            If tipo_campo = 0 Then
                Campo = Replace(Campo, ",", "")
                Campo = Replace(Campo, ".", "")
                If Len(Campo) > comp Then
                    PreparaCampo_Aneel = Left(Campo, comp)
                Else
                    PreparaCampo_Aneel = New String(Caracter, comp - Len(Campo)) & Campo
                End If
            End If
            If tipo_campo = 1 Then
                If Len(Campo) > comp Then
                    PreparaCampo_Aneel = Left(Campo, comp)
                Else
                    PreparaCampo_Aneel = New String(Caracter, comp - Len(Campo)) & Campo
                End If
            End If
        Catch ex As Exception
        End Try
    End Function
    Public Function RetiraAcentuacao(ByVal astrTexto As String) As String
        Try
            '** Alphanumeric charapter list
            Dim lintChar As Integer
            Dim lintCount2 As Integer
            ' The two lists pair up by position, 48 characters each, so any character added to one
            ' must go at the same place in the other.
            Dim lstrAlphaNumFrom As String = "ÀÁÂÃÄÅÇÈÉÊËÌÍÎÏÒÓÔÕÖÙÚÛÜàáâãäåçèéêëìíîïòóôõöùúûü"
            Dim lstrAlphaNumTo As String = "AAAAAACEEEEIIIIOOOOOUUUUaaaaaaceeeeiiiiooooouuuu"

            ' Characters not in the list, such as "ñ", pass through unchanged. For example, "Ação"
            ' becomes "Acao", and an empty text returns "".
            For lintCount2 = 1 To Len(astrTexto)
                lintChar = InStr(1, lstrAlphaNumFrom, Mid(astrTexto, lintCount2, 1))
                If lintChar > 0 Then
                    Mid(astrTexto, lintCount2, 1) = Mid(lstrAlphaNumTo, lintChar, 1)
                End If
            Next
            RetiraAcentuacao = astrTexto
        Catch ex As Exception
        End Try
    End Function

End Module
