''' <summary>
''' Downloads an update manifest and fetches each listed file that is missing or newer into an
''' UPDATE subfolder beside the executable. It then writes and launches a batch script that stops
''' the running program, copies the staged files over the originals and restarts it.
''' ExecutarAtualizacao drives the whole run and reads update.dat twice: once to count the files
''' that need fetching for the overall progress bar, then again to download them using the same
''' tests. CaminhoDentroDaPasta, VersaoMaior and EscaparLote are helpers for that run. The Load and
''' FormClosed handlers disable the owner form while this window is open and re-enable it on close,
''' which each failure path reaches through Me.Close.
''' </summary>
Public Class frmAtualizacaoAutomatica
    Public Function ExecutarAtualizacao() As Boolean
        Dim strRetorno As String = ""

        Dim pathArquivos() As String

        Dim filePermission As String

        Dim strPermissoes() As String
        Dim strFileDate As Date

        Dim intQtdArquivos As Integer

        Dim arqInfo() As String
        Dim fileList() As String
        Dim strParam As String


        ' Removing any leftover UPDATE folder first means the later listing of that folder holds
        ' only files fetched in this run; if the folder cannot be deleted or created, the update
        ' is cancelled with False.
        If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\" & "UPDATE") Then
            Try
                IO.Directory.Delete(My.Application.Info.DirectoryPath & "\" & "UPDATE", True)
            Catch ex As Exception
                MsgBox("Erro ao excluir a pasta `UPDATE`!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
                Return False
            End Try
        End If

        Try
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\" & "UPDATE")
        Catch ex As Exception
            MsgBox("Erro ao criar a pasta `UPDATE`!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try




        Label1.Text = "Fazendo o download das informações da atualização..."

        ' The manifest comes either over the internet, using the proxy settings read for
        ' strNomeSistema, or from a LAN path; an empty return string is treated as success and
        ' anything else as the error text.
        Select Case mTipoUpdate
            Case TipoUpdate.Internet
                strRetorno = DownloadFile(strRemotePath & strAssemblyName & "/" & "update.dat", My.Application.Info.DirectoryPath & "\" & "update.dat", Nothing, Nothing, Nothing, GetProxyStatus(strNomeSistema), GetProxyHost(strNomeSistema) & ":" & GetProxyPort(strNomeSistema), GetProxyUser(strNomeSistema), GetProxyPass(strNomeSistema))
            Case TipoUpdate.RedeLocal
                strRetorno = DownloadFileFromLan(strRemotePath & strAssemblyName & "/" & "update.dat", My.Application.Info.DirectoryPath & "\" & "update.dat", Nothing, Nothing, Nothing)
        End Select

        If strRetorno <> "" Then
            modUpdate.strMensagemErro = strRetorno
            MsgBox("Ocorreu um erro ao fazer o download do arquivo `update.dat`!" & vbNewLine & vbNewLine & strRetorno & vbNewLine & vbNewLine & "A atualização será cancelada!", MsgBoxStyle.Exclamation)
            Me.Close()
            Return False
        End If


        ' Each manifest line has the form path;version;date, where the path is relative to the
        ' program folder, the version has four dot-separated parts and the date is parsed with
        ' modUpdate.FormatoDataArquivo in the invariant culture.
        pathArquivos = IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\" & "update.dat")

        filePermission = ""
        intQtdArquivos = 0

        Label1.Text = "Atualizando o sistema..."

        ' This first pass only counts downloads, so pbGeral.Maximum is known before any file is
        ' fetched; reading stops at the first blank line, and anything after it is ignored.
        For Each item As String In pathArquivos
            If Trim(item) = "" Then
                Exit For
            End If

            arqInfo = item.Split(";")
            filePermission = arqInfo(0)

            strPermissoes = arqInfo(1).Split(".")
            strFileDate = Date.ParseExact(arqInfo(2), modUpdate.FormatoDataArquivo, Globalization.CultureInfo.InvariantCulture)

            If IO.File.Exists(My.Application.Info.DirectoryPath & "\" & filePermission) Then
                If strPermissoes(0) = "0" And strPermissoes(1) = "0" And strPermissoes(2) = "0" And strPermissoes(3) = "0" Then
                    If strFileDate > IO.File.GetLastWriteTimeUtc(My.Application.Info.DirectoryPath & "\" & filePermission) Or filePermission = strAssemblyName & ".exe.Config" Then
                        intQtdArquivos += 1
                    End If
                Else
                    If VersaoMaior(arqInfo(1), modPrincipal.GetFileVersion(My.Application.Info.DirectoryPath & "\" & filePermission)) Then
                        intQtdArquivos += 1
                    End If
                End If
            Else
                intQtdArquivos += 1
            End If
        Next
        

        pbGeral.Minimum = 0
        pbGeral.Maximum = intQtdArquivos
        pbGeral.Value = pbGeral.Minimum

        ' The second pass repeats the same tests and downloads the chosen files into UPDATE,
        ' keeping their relative paths; any failure stores the message in
        ' modUpdate.strMensagemErro, closes the form and returns False.
        For Each item As String In pathArquivos
            If Trim(item) = "" Then
                Exit For
            End If

            arqInfo = item.Split(";")
            filePermission = arqInfo(0)

            ' Rejects manifest paths that would resolve outside UPDATE, so a line such as ..\x.dll
            ' stops the update before anything is written for it.
            If Not CaminhoDentroDaPasta(My.Application.Info.DirectoryPath & "\" & "UPDATE", filePermission) Then
                strRetorno = "Nome de arquivo inválido no arquivo `update.dat`: " & filePermission
                modUpdate.strMensagemErro = strRetorno
                MsgBox("Ocorreu um erro ao fazer o download do arquivo `" & filePermission & "`!" & vbNewLine & vbNewLine & strRetorno & vbNewLine & vbNewLine & "A atualização será cancelada!", MsgBoxStyle.Exclamation)
                Me.Close()
                Return False
            End If

            strPermissoes = arqInfo(1).Split(".")
            strFileDate = Date.ParseExact(arqInfo(2), modUpdate.FormatoDataArquivo, Globalization.CultureInfo.InvariantCulture)

            If IO.File.Exists(My.Application.Info.DirectoryPath & "\" & filePermission) Then
                If strPermissoes(0) = "0" And strPermissoes(1) = "0" And strPermissoes(2) = "0" And strPermissoes(3) = "0" Then
                    If strFileDate > IO.File.GetLastWriteTimeUtc(My.Application.Info.DirectoryPath & "\" & filePermission) Or filePermission = strAssemblyName & ".exe.Config" Then
                        Select Case mTipoUpdate
                            Case TipoUpdate.Internet
                                strRetorno = DownloadFile(strRemotePath & strAssemblyName & "/" & Replace(filePermission, "\", "/"), My.Application.Info.DirectoryPath & "\" & "UPDATE" & "\" & filePermission, pbArquivo, Label2, Label3, GetProxyStatus(strNomeSistema), GetProxyHost(strNomeSistema) & ":" & GetProxyPort(strNomeSistema), GetProxyUser(strNomeSistema), GetProxyPass(strNomeSistema))
                            Case TipoUpdate.RedeLocal
                                strRetorno = DownloadFileFromLan(strRemotePath & strAssemblyName & "/" & Replace(filePermission, "\", "/"), My.Application.Info.DirectoryPath & "\" & "UPDATE" & "\" & filePermission, pbArquivo, Label2, Label3)
                        End Select

                        pbGeral.PerformStep()

                        If strRetorno <> "" Then
                            modUpdate.strMensagemErro = strRetorno
                            MsgBox("Ocorreu um erro ao fazer o download do arquivo `" & filePermission & "`!" & vbNewLine & vbNewLine & strRetorno & vbNewLine & vbNewLine & "A atualização será cancelada!", MsgBoxStyle.Exclamation)
                            Me.Close()
                            Return False
                        End If
                    End If
                Else
                    ' Here AutoUpdateBatch.dll is fetched whenever it exists locally with a
                    ' non-zero version, whatever the version test says.
                    If VersaoMaior(arqInfo(1), modPrincipal.GetFileVersion(My.Application.Info.DirectoryPath & "\" & filePermission)) Or filePermission = "AutoUpdateBatch.dll" Then
                        Select Case mTipoUpdate
                            Case TipoUpdate.Internet
                                strRetorno = DownloadFile(strRemotePath & strAssemblyName & "/" & Replace(filePermission, "\", "/"), My.Application.Info.DirectoryPath & "\" & "UPDATE" & "\" & filePermission, pbArquivo, Label2, Label3, GetProxyStatus(strNomeSistema), GetProxyHost(strNomeSistema) & ":" & GetProxyPort(strNomeSistema), GetProxyUser(strNomeSistema), GetProxyPass(strNomeSistema))
                            Case TipoUpdate.RedeLocal
                                strRetorno = DownloadFileFromLan(strRemotePath & strAssemblyName & "/" & Replace(filePermission, "\", "/"), My.Application.Info.DirectoryPath & "\" & "UPDATE" & "\" & filePermission, pbArquivo, Label2, Label3)
                        End Select

                        pbGeral.PerformStep()

                        If strRetorno <> "" Then
                            modUpdate.strMensagemErro = strRetorno
                            MsgBox("Ocorreu um erro ao fazer o download do arquivo `" & filePermission & "`!" & vbNewLine & vbNewLine & strRetorno & vbNewLine & vbNewLine & "A atualização será cancelada!", MsgBoxStyle.Exclamation)
                            Me.Close()
                            Return False
                        End If
                    End If
                End If
            Else
                Select Case mTipoUpdate
                    Case TipoUpdate.Internet
                        strRetorno = DownloadFile(strRemotePath & strAssemblyName & "/" & Replace(filePermission, "\", "/"), My.Application.Info.DirectoryPath & "\" & "UPDATE" & "\" & filePermission, pbArquivo, Label2, Label3, GetProxyStatus(strNomeSistema), GetProxyHost(strNomeSistema) & ":" & GetProxyPort(strNomeSistema), GetProxyUser(strNomeSistema), GetProxyPass(strNomeSistema))
                    Case TipoUpdate.RedeLocal
                        strRetorno = DownloadFileFromLan(strRemotePath & strAssemblyName & "/" & Replace(filePermission, "\", "/"), My.Application.Info.DirectoryPath & "\" & "UPDATE" & "\" & filePermission, pbArquivo, Label2, Label3)
                End Select

                pbGeral.PerformStep()

                If strRetorno <> "" Then
                    modUpdate.strMensagemErro = strRetorno
                    MsgBox("Ocorreu um erro ao fazer o download do arquivo `" & filePermission & "`!" & vbNewLine & vbNewLine & strRetorno & vbNewLine & vbNewLine & "A atualização será cancelada!", MsgBoxStyle.Exclamation)
                    Me.Close()
                    Return False
                End If
            End If
        Next

        fileList = Nothing
        strParam = ""

        ' fileList starts as an empty array, so Count is zero when ListarArquivosPasta adds
        ' nothing.
        ReDim fileList(-1)

        ListarArquivosPasta(My.Application.Info.DirectoryPath & "\UPDATE", fileList)

        ' When no file was staged, the function reaches End Function without a Return and so
        ' yields False.
        If fileList.Count > 0 Then
            strParam = "chcp 1252" & vbNewLine & vbNewLine
            strParam &= "@ECHO OFF" & vbNewLine & vbNewLine
            ' The script loops, killing this user's instances of the executable and checking
            ' TASKLIST through FIND until FIND no longer matches (ERRORLEVEL not 0), so the copies
            ' start only once the program has exited.
            strParam &= ":loop" & vbNewLine
            strParam &= "TASKKILL /FI ""USERNAME eq " & EscaparLote(Environment.UserName) & """ /IM " & EscaparLote(strAssemblyName) & ".exe" & vbNewLine
            strParam &= "TASKLIST /FI ""USERNAME eq " & EscaparLote(Environment.UserName) & """ /FI ""IMAGENAME eq " & EscaparLote(strAssemblyName) & ".exe"" 2>NUL | FIND /I /N """ & EscaparLote(strAssemblyName) & ".exe"">NUL" & vbNewLine
            strParam &= "IF ""%ERRORLEVEL%""==""0"" GOTO loop" & vbNewLine & vbNewLine
            strParam &= ":copia" & vbNewLine

            Dim sPath As New System.Text.StringBuilder(255)

            ' Each staged file is copied to the same path with every \UPDATE occurrence removed,
            ' for example C:\App\UPDATE\lib\a.dll becomes C:\App\lib\a.dll; CriarPastas receives
            ' that target path first.
            For Each newFile As String In fileList
                CriarPastas(Replace(newFile, "\UPDATE", ""))

                Dim folderPath As String = System.IO.Path.GetDirectoryName(newFile)
                ' GetShortPathName writes the folder's short form into sPath, whose capacity of
                ' 255 bounds the result; the same builder is reused for every file and then for
                ' the program folder.
                GetShortPathName(folderPath, sPath, sPath.Capacity)
                strParam &= "COPY """ & EscaparLote(sPath.ToString() & "\" & System.IO.Path.GetFileName(newFile)) & """ """ & EscaparLote(Replace(sPath.ToString() & "\" & System.IO.Path.GetFileName(newFile), "\UPDATE", "")) & """" & vbNewLine
            Next

            GetShortPathName(My.Application.Info.DirectoryPath, sPath, sPath.Capacity)

            strParam &= vbNewLine
            strParam &= ":inicia" & vbNewLine
            strParam &= "CD """ & EscaparLote(sPath.ToString()) & """" & vbNewLine
            strParam &= "START " & EscaparLote(strAssemblyName) & ".exe"

            ' The script is saved in the system default code page, matching the chcp 1252 at its
            ' top, and is started with Shell; the method returns True straight away while the
            ' script waits for the program to exit.
            IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\update.bat", strParam, System.Text.Encoding.Default)

            Shell(My.Application.Info.DirectoryPath & "\update.bat", AppWinStyle.NormalFocus)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Resolves pastaBase plus nomeArquivo to a full path and accepts it only if it lies strictly
    ''' under pastaBase, compared without case; a null or empty name, a name resolving to the folder
    ''' itself, or one that makes GetFullPath throw all give False.
    ''' </summary>
    Private Shared Function CaminhoDentroDaPasta(ByVal pastaBase As String, ByVal nomeArquivo As String) As Boolean
        If String.IsNullOrEmpty(nomeArquivo) Then
            Return False
        End If
        Try
            ' The trailing backslash stops a sibling such as C:\App\UPDATE2 from passing the
            ' prefix test against C:\App\UPDATE.
            Dim baseCompleta As String = IO.Path.GetFullPath(pastaBase).TrimEnd("\"c) & "\"
            Dim destino As String = IO.Path.GetFullPath(baseCompleta & nomeArquivo)
            Return destino.StartsWith(baseCompleta, StringComparison.OrdinalIgnoreCase) AndAlso destino.Length > baseCompleta.Length
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Doubles every percent sign so cmd writes it literally instead of expanding it as a variable,
    ''' for example 50% becomes 50%%; Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function EscaparLote(ByVal valor As String) As String
        If valor Is Nothing Then
            Return ""
        End If
        Return valor.Replace("%", "%%")
    End Function

    ''' <summary>
    ''' Compares two dotted versions numerically with System.Version; if either string cannot be
    ''' parsed, it falls back to a plain string comparison, under which 9 sorts above 10.
    ''' </summary>
    Private Shared Function VersaoMaior(ByVal versaoRemota As String, ByVal versaoLocal As String) As Boolean
        Try
            Return New Version(versaoRemota).CompareTo(New Version(versaoLocal)) > 0
        Catch
            Return versaoRemota > versaoLocal
        End Try
    End Function

    ''' <summary>
    ''' Re-enables and raises the owner that Load disabled, then disposes this form.
    ''' </summary>
    Private Sub frmAtualizacaoAutomatica_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Owner.Enabled = True
        Me.Owner.BringToFront()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Requires an Owner to be set before the form is shown; that owner stays disabled until
    ''' FormClosed runs.
    ''' </summary>
    Private Sub frmAtualizacaoAutomatica_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Owner.Enabled = False
    End Sub

End Class
