' Supports the desktop client's startup and screen code. It fetches an update.dat manifest over
' the internet or from a file path, compares each listed file with the local copy by version or
' timestamp, and publishes the outcome in vstrAtualizacaoDisponivel. Configuration values are read
' and written by name through the configuration repository with GetConfig, GetConfig_2 and
' SetConfig, which the other routines use as their shared store. validaVersaoExecutavel keeps the
' stored executable version in step with the running build. AtualizaBancoDeDados runs numbered SQL
' blocks from db_update.txt and saves the last block number, so each run resumes where the
' previous one stopped. The remaining routines toggle group box controls, check or uncheck list
' box items, and sum item values out of a semicolon-separated text.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports System.Security.Cryptography
Imports System.IO
Imports System.Drawing
Imports dalmera.FACADE
Imports dalmera.SuiteClient
Imports dalmera.Domain.Models.Integra
Imports dalmera.Domain.Models

Partial Public Module moduleGlobal
#Region "Global API"

    ''' <summary>
    ''' Leaves its result in vstrAtualizacaoDisponivel: "S" when an update exists and is allowed,
    ''' "N" when there is none or it is not allowed, and "E" when the manifest could not be fetched.
    ''' Only the fetch is guarded; exceptions raised while parsing the manifest are not caught here
    ''' and reach the caller.
    ''' </summary>
    Public Sub VerificaAtualizacao()
        ' VERIFICA ATUALIZAÇÕES
        Dim hasUpdate As Boolean = False
        If vTipoUpdate = TipoUpdate.Internet Then
            ' The manifest sits under vstrRemotePath, in a folder named after the lowercased entry
            ' assembly name, and is fetched into the application directory.
            Dim remoteFilePath As String = vstrRemotePath & System.Reflection.Assembly.GetEntryAssembly().GetName().Name.ToLower() & "/update.dat"
            Dim localFilePath As String = My.Application.Info.DirectoryPath & "\update.dat"
            Dim progressBar As ProgressBar = Nothing
            Dim lblDownloadSpeed As Label = Nothing
            Dim lblDownloadedSize As Label = Nothing
            ' Proxy status, host:port, user and password are looked up by system name; a non-empty
            ' returned string is treated as a failed download.
            Dim errorMessage As String = DownloadFile(remoteFilePath, localFilePath, progressBar, lblDownloadSpeed, lblDownloadedSize, GetProxyStatus(vstrNomeSistema), GetProxyHost(vstrNomeSistema) & ":" & GetProxyPort(vstrNomeSistema), GetProxyUser(vstrNomeSistema), GetProxyPass(vstrNomeSistema))
            If Not errorMessage = "" Then
                MessageBox.Show("Detalhes do erro:" & vbCrLf &
                                " - Não foi possível fazer o download do arquivo `update.dat`." & vbCrLf & vbCrLf &
                                "Mensagem do sistema:" & vbCrLf &
                                " - " & errorMessage,
                                "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                ' "E" lets callers tell a failed fetch apart from "no update" ("N").
                vstrAtualizacaoDisponivel = "E"
                Exit Sub
            End If
        Else
            ' Outside internet mode the remote path is used as a plain file path, and the copy
            ' overwrites any update.dat already in the application directory.
            Try
                File.Copy(vstrRemotePath &
                                  System.Reflection.Assembly.GetEntryAssembly().GetName().Name.ToLower() &
                                  "/update.dat", My.Application.Info.DirectoryPath & "\update.dat", True)
            Catch ex As Exception
                MessageBox.Show("Detalhes do erro:" & vbCrLf &
                                " - Não foi possível copiar o arquivo `update.dat`." & vbCrLf & vbCrLf &
                                "Mensagem do sistema:" & vbCrLf &
                                " - " & ex.Message,
                                "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                vstrAtualizacaoDisponivel = "E"
                Exit Sub
            End Try
        End If


        ' The whole manifest is read into memory before the file is deleted, so a failed delete is
        ' ignored without affecting the check below.
        Dim update_lines() As String = File.ReadAllLines(My.Application.Info.DirectoryPath & "\update.dat")
        Try
            File.Delete(My.Application.Info.DirectoryPath & "\update.dat")
        Catch ex As Exception

        End Try
        Dim arquivo As String = ""
        Dim versao() As String
        Dim partesVersao() As String
        Dim DataArquivo As Date
        If 1 = 1 Then
            ' Each line is "file;version;date", with the date in
            ' AutoUpdate.modUpdate.FormatoDataArquivo. Reading stops at the first blank line. A
            ' line with fewer than three fields, or a version with fewer than four dotted parts,
            ' throws. The loop does not stop at the first hit, so every line before the blank one
            ' is parsed.
            For Each linha As String In update_lines
                If Trim(linha) = "" Then Exit For
                versao = linha.Split(";")
                arquivo = versao(0)
                partesVersao = versao(1).Split(".")
                DataArquivo = Date.ParseExact(versao(2), AutoUpdate.modUpdate.FormatoDataArquivo, Globalization.CultureInfo.InvariantCulture)
                ' A listed file that is missing from the application directory always counts as an
                ' update.
                If File.Exists(My.Application.Info.DirectoryPath & "\" & arquivo) Then
                    If partesVersao(0) = "0" And partesVersao(1) = "0" And partesVersao(2) = "0" And partesVersao(3) = "0" Then
                        If DataArquivo > File.GetLastWriteTimeUtc(My.Application.Info.DirectoryPath & "\" & arquivo) Then
                            hasUpdate = True
                        End If
                    Else
                        ' Both sides are parsed as versions, so they are compared part by part as
                        ' numbers.
                        If New Version(versao(1)) > New Version(GetFileVersion(My.Application.Info.DirectoryPath & "\" & arquivo)) Then
                            hasUpdate = True
                        End If
                    End If
                Else
                    hasUpdate = True
                End If
            Next
        End If

        If hasUpdate = True Then
            ' No permission check is made when vstrVerificarPermissaoEmpresa is "N" or vUsuario.ID
            ' is 0. Otherwise PermitirAtualizacao decides whether the found update is reported as
            ' available.
            If vstrVerificarPermissaoEmpresa = "N" Or vUsuario.ID = 0 Then
                vstrAtualizacaoDisponivel = "S"
            Else
                If PermitirAtualizacao() Then
                    vstrAtualizacaoDisponivel = "S"
                Else
                    vstrAtualizacaoDisponivel = "N"
                End If
            End If
        Else
            vstrAtualizacaoDisponivel = "N"
        End If

    End Sub

    Public Function GetFileVersion(ByVal pArquivo As String) As String
        'This function returns the version of the file
        Dim fileVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo(pArquivo)
        Dim myVersion As String

        myVersion = fileVersion.FileMajorPart _
                    & "." & fileVersion.FileMinorPart _
                    & "." & fileVersion.FileBuildPart _
                    & "." & fileVersion.FilePrivatePart

        GetFileVersion = myVersion
    End Function

    ''' <summary>
    ''' Compares the executable version stored in configuration with Application.ProductVersion. A
    ''' newer stored version warns and returns False, a newer running build overwrites the stored
    ''' value, and an equal one returns True. Both strings go through CInt with only commas removed,
    ''' so a value CInt cannot convert throws to the caller.
    ''' </summary>
    Public Function validaVersaoExecutavel() As Boolean
        Dim strVersaoDb As String

        strVersaoDb = GetConfig("sistema.versaoExecutavel", "0.0.0.0")
        If strVersaoDb.Length() = 0 Then
            SetConfig("sistema.versaoExecutavel", "String", System.Windows.Forms.Application.ProductVersion, "0", "Versão do Executável")

            Return True
        Else
            If CInt(strVersaoDb.Replace(",", "")) > CInt(Application.ProductVersion.Replace(",", "")) Then
                MessageBox.Show("A versão mais recente utilizada na base de dados é " & strVersaoDb & ", a versão utilizada nesta máquina é " & Application.ProductVersion & "." & vbCrLf & vbCrLf &
                                "Atualize o sistema antes de continuar.",
                                "Versão incorreta", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return False
            ElseIf CInt(strVersaoDb.Replace(",", "")) < CInt(Application.ProductVersion.Replace(",", "")) Then
                SetConfig("sistema.versaoExecutavel", "String", System.Windows.Forms.Application.ProductVersion, "0", "Versão do Executável")

                Return True
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Enables or disables the group box together with each of its controls. Text boxes also switch
    ''' background between SystemColors.Window (enabled) and SystemColors.Control (disabled). Any
    ''' exception is swallowed, leaving the controls as far as the loop got.
    ''' </summary>
    Public Sub SetaStatusFrame(ByRef afmeAuxiliar As GroupBox, ByVal ablnModo As Boolean)
        Dim ctrlObjetoSetar As Control

        Try
            For Each ctrlObjetoSetar In afmeAuxiliar.Controls
                ' Only controls whose parent has the same name as the group box are changed.
                If ctrlObjetoSetar.Parent.Name = afmeAuxiliar.Name Then
                    ctrlObjetoSetar.Parent.Enabled = ablnModo
                    If TypeOf ctrlObjetoSetar Is TextBox Then
                        ctrlObjetoSetar.BackColor = ColorTranslator.FromOle(IIf(ablnModo, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                    End If
                    ctrlObjetoSetar.Enabled = ablnModo
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Public Function GetConfig(pParametro As String, Optional pRetornoPadrao As Object = Nothing, Optional pBanco_Dados As String = Nothing, Optional pTabela As String = "") As Object
        Dim Delivery As Object
        Dim Registros As New ENTIDADE.entidadeConfiguracoes
        Dim qdConfig As New BLL.Repositorio.repositorioConfiguracoes
        Dim Dados As Object

        Registros.NOME = pParametro
        Dados = qdConfig.Select(Registros)

        ' When no record exists, the caller's default is returned, or String.Empty when no default
        ' was given, so a missing key never yields Nothing.
        If Dados.Count() <> 0 Then
            For Each objetoDado As ENTIDADE.entidadeConfiguracoes In Dados
                Select Case objetoDado.TIPO
                    Case "String"
                        Delivery = objetoDado.VALOR
                    Case "Número Inteiro"
                        Delivery = Convert.ToInt32(objetoDado.VALOR)
                    Case "Número Real"
                        Delivery = Convert.ToDouble(objetoDado.VALOR)
                    Case "Boolean", "BOOLEAN"
                        Delivery = IIf(objetoDado.VALOR = "True" Or objetoDado.VALOR = "TRUE", True, False)
                    Case Else
                        Delivery = objetoDado.VALOR
                End Select
                Exit For
            Next
        Else
            If pRetornoPadrao IsNot Nothing Then
                Delivery = pRetornoPadrao
            Else
                Delivery = String.Empty
            End If
        End If

        'REM RETORNO
        Return Delivery
    End Function

    ''' <summary>
    ''' Inserts the entry when no row has this name, otherwise updates it. An update overwrites
    ''' TIPO, VALOR and DESCRICAO but leaves VALOR_PADRAO and ACESSO as stored. Errors are shown in
    ''' a message box and not rethrown, so the caller continues as if the value had been saved.
    ''' </summary>
    Public Sub SetConfig(pParametro As String, pTipo As String, pValor As String, Optional pValorPadrao As Object = "", Optional pDescricao As String = "", Optional pAcesso As Integer = 0)
        Dim dadosRetornados As DataTable = New DataTable
        Dim novoParametro As New ENTIDADE.entidadeConfiguracoes
        Dim qdConfig As New BLL.Repositorio.repositorioConfiguracoes

        Try
            ' tratamento para barra no caminho
            If pValor <> "" Then
                pValor = Replace(pValor, "\", "\\")
                pValor = Replace(pValor, "'", "''")
            End If

            novoParametro.NOME = pParametro
            ' The first cell of the returned table holds the number of rows with this name; zero
            ' or less leads to an insert.
            dadosRetornados = qdConfig.SelectCount(novoParametro)

            If Convert.ToInt32(dadosRetornados.Rows(0).ItemArray(0).ToString) <= 0 Then
                novoParametro.NOME = pParametro
                novoParametro.TIPO = pTipo
                novoParametro.VALOR = pValor
                novoParametro.VALOR_PADRAO = pValorPadrao
                novoParametro.DESCRICAO = pDescricao
                novoParametro.ACESSO = pAcesso
                qdConfig.Insert(novoParametro)
            Else
                novoParametro.TIPO = pTipo
                novoParametro.VALOR = pValor
                novoParametro.DESCRICAO = pDescricao
                novoParametro.NOME = pParametro
                qdConfig.Update(novoParametro)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "AtualizaBancoDeDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup, first-record rule, type conversion and defaults as GetConfig, but the query
    ''' goes through the repository's Select_2.
    ''' </summary>
    Public Function GetConfig_2(pParametro As String, Optional pRetornoPadrao As Object = Nothing, Optional pBanco_Dados As String = Nothing, Optional pTabela As String = "") As Object
        Dim Delivery As Object
        Dim Registros As New ENTIDADE.entidadeConfiguracoes
        Dim qdConfig As New BLL.Repositorio.repositorioConfiguracoes
        Dim Dados As Object

        Registros.NOME = pParametro
        Dados = qdConfig.Select_2(Registros)

        If Dados.Count() <> 0 Then
            For Each objetoDado As ENTIDADE.entidadeConfiguracoes In Dados
                Select Case objetoDado.TIPO
                    Case "String"
                        Delivery = objetoDado.VALOR
                    Case "Número Inteiro"
                        Delivery = Convert.ToInt32(objetoDado.VALOR)
                    Case "Número Real"
                        Delivery = Convert.ToDouble(objetoDado.VALOR)
                    Case "Boolean", "BOOLEAN"
                        Delivery = IIf(objetoDado.VALOR = "True" Or objetoDado.VALOR = "TRUE", True, False)
                    Case Else
                        Delivery = objetoDado.VALOR
                End Select
                Exit For
            Next
        Else
            If pRetornoPadrao IsNot Nothing Then
                Delivery = pRetornoPadrao
            Else
                Delivery = String.Empty
            End If
        End If

        'REM RETORNO
        Return Delivery
    End Function
    ''' <summary>
    ''' Applies pending SQL from db_update.txt in the application directory and records progress in
    ''' sistema.versaoBancoDados; nothing happens when the file is absent. Blocks open with "--- BEG
    ''' #" and close with "--- END". Inside a block, a line holding only "/" ends one statement, so
    ''' a block may run several.
    ''' </summary>
    Public Sub AtualizaBancoDeDados()
        Dim hndArquivo As Integer = FreeFile()
        Dim diretorio As String = My.Application.Info.DirectoryPath & "\db_update.txt"
        Dim String_Lida As String = ""
        Dim lido As Boolean = False
        Dim Query As String = ""
        Dim versao_banco As String = GetConfig("sistema.versaoBancoDados", "")
        Dim versao_script As Integer
        Dim atualizaBancoDadosEntidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim qdAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            ' On first run the version is stored as 0, so every block numbered above 0 is applied.
            If versao_banco = "" Then
                versao_banco = "0"
                SetConfig("sistema.versaoBancoDados", "Número Inteiro", 0, 0, "Última atualização do banco de dados")
            End If

            If Dir(diretorio) <> "" Then
                FileOpen(hndArquivo, diretorio, OpenMode.Input)
                Do While Not EOF(hndArquivo) = True
                    String_Lida = LineInput(hndArquivo)
                    String_Lida = Trim(String_Lida)
                    If Len(String_Lida) > 0 Then
                        ' The block number is read from the four characters starting at position
                        ' 11, so "--- BEG # 0042" gives 42. Lines before the first header see
                        ' number 0 and are skipped.
                        If Left(String_Lida, 9) = "--- BEG #" Then
                            versao_script = Convert.ToInt32(Mid(String_Lida, 11, 4))
                        ElseIf versao_script > versao_banco Then
                            If Left(String_Lida, 7) = "--- END" Then
                                ' The version is saved whenever "--- END" is reached, including a
                                ' block whose last statement ended with "/".
                                If Trim(Query) <> "" Then
                                    ' Execution errors are swallowed, so a block whose statement
                                    ' failed still has its number saved below and is not retried
                                    ' on the next run.
                                    Try
                                        ' TRATAMENTO PARA CONFIGURAR PLACEHOLDERS
                                        'Configuration Integração
                                        If Query.Contains("{arquivamento_eletronico}") Then
                                            ' Each placeholder is replaced with the matching
                                            ' integracao.bd.* setting; a missing setting replaces
                                            ' it with an empty string.
                                            Query = Replace(Query, "{arquivamento_eletronico}", GetConfig("integracao.bd.arquivamento_eletronico"))
                                        End If
                                        If Query.Contains("{fatwin}") Then
                                            Query = Replace(Query, "{fatwin}", GetConfig("integracao.bd.fatwin"))
                                        End If
                                        If Query.Contains("{medicao}") Then
                                            Query = Replace(Query, "{medicao}", GetConfig("integracao.bd.medicao"))
                                        End If

                                        atualizaBancoDadosEntidade.QUERY_NAME = Query
                                        qdAtualizaBancoDados.Execute(atualizaBancoDadosEntidade)
                                    Catch ex As Exception

                                    End Try
                                End If
                                ' The in-memory version advances too. For example, a block
                                ' numbered 5 placed after block 7 in the same file is skipped.
                                versao_banco = versao_script
                                SetConfig("sistema.versaoBancoDados", "Número Inteiro", versao_script, "", "")
                                lido = False
                                Query = ""
                            ElseIf String_Lida = "/" And Trim(Query) <> "" Then
                                Try
                                    'Configuration Integração
                                    If Query.Contains("{arquivamento_eletronico}") Then
                                        Query = Replace(Query, "{arquivamento_eletronico}", GetConfig("integracao.bd.arquivamento_eletronico"))
                                    End If
                                    If Query.Contains("{fatwin}") Then
                                        Query = Replace(Query, "{fatwin}", GetConfig("integracao.bd.fatwin"))
                                    End If
                                    If Query.Contains("{medicao}") Then
                                        Query = Replace(Query, "{medicao}", GetConfig("integracao.bd.medicao"))
                                    End If

                                    atualizaBancoDadosEntidade.QUERY_NAME = Query
                                    qdAtualizaBancoDados.Execute(atualizaBancoDadosEntidade)
                                Catch ex As Exception

                                End Try
                                Query = ""
                            Else
                                ' Lines were trimmed above, so indentation is lost; each line is
                                ' joined with a trailing newline.
                                Query = Query & String_Lida & vbNewLine
                            End If
                        End If

                    End If
                Loop
                FileClose(hndArquivo)
            End If
        Catch ex As Exception
            ' On error the file handle is still closed. Blocks already saved stay recorded, and
            ' the next run resumes after them.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "AtualizaBancoDeDados" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            FileClose(hndArquivo)
        End Try
    End Sub

    ''' <summary>
    ''' Any exception while checking items shows a generic error message instead of propagating.
    ''' </summary>
    Public Sub checkAllListBoxItens(ByRef clbListBox As CheckedListBox)
        Try
            Dim inCont As Integer
            For inCont = 0 To clbListBox.Items.Count - 1
                clbListBox.SetItemChecked(inCont, True)
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub unCheckAllListBoxItens(ByRef clbListBox As CheckedListBox)
        Try
            Dim inCont As Integer
            For inCont = 0 To clbListBox.Items.Count - 1
                clbListBox.SetItemChecked(inCont, False)
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sums the values of ";"-terminated entries shaped "code?value$" or "code?value" whose code
    ''' starts with astrBusca. A non-empty astrTarifa also requires that the code's first three
    ''' characters and last three characters (only the first two of those when astrTarifa contains
    ''' "B") match the same spots in astrTarifa. Any exception, such as a last entry with no closing
    ''' ";" or a code shorter than three characters, makes the function return 0.
    ''' </summary>
    Public Function BuscaValorItem(ByVal astrTexto As String, ByVal astrBusca As String, Optional ByVal astrTarifa As String = "") As Double
        ' Positions are Short, so text longer than 32767 characters overflows and the result is 0.
        Dim intPosIncial As Short
        Dim intPosFinal As Short
        Dim intPosAuxiliar As Short
        Dim intPosAuxiliar2 As Short
        Dim strTextoAuxiliar As String
        Dim strTextoAuxiliar2 As String
        Dim dblValorAEnviar As Double
        Dim dblValorCalculado As Double

        Try
            ' Scanning starts at the first occurrence of astrBusca. Every later entry is visited
            ' and then filtered by code prefix before it is added.
            intPosIncial = 1
            intPosIncial = InStr(intPosIncial, astrTexto, astrBusca)
            dblValorCalculado = 0
            If (intPosIncial > 0) Then
                Do While Not intPosIncial > Len(astrTexto)
                    intPosFinal = InStr(intPosIncial, astrTexto, ";")
                    strTextoAuxiliar = Trim(Mid(astrTexto, intPosIncial, intPosFinal - intPosIncial))
                    intPosAuxiliar = InStr(1, strTextoAuxiliar, "?")
                    intPosAuxiliar2 = InStr(1, strTextoAuxiliar, "$")
                    If (intPosAuxiliar > 0) Then
                        ' Resetting here makes an excluded or empty entry add 0 instead of the
                        ' previous entry's value.
                        dblValorAEnviar = 0
                        strTextoAuxiliar2 = Left(strTextoAuxiliar, intPosAuxiliar - 1)
                        If (intPosAuxiliar2 > 0) Then
                            ' Code "0302080099" always contributes 0.
                            If (Not strTextoAuxiliar2 = "0302080099") Then
                                ' A "?" directly followed by "$" means the entry carries no value.
                                If (intPosAuxiliar + 1 = intPosAuxiliar2) Then
                                    dblValorAEnviar = 0
                                Else
                                    If Not astrTarifa = "" Then
                                        If strTextoAuxiliar2.Substring(0, 3) = astrTarifa.Substring(0, 3) And strTextoAuxiliar2.Substring(strTextoAuxiliar2.Length - 3).Substring(0, IIf(astrTarifa.Contains("B"), 2, 3)) = astrTarifa.Substring(astrTarifa.Length - 3).Substring(0, IIf(astrTarifa.Contains("B"), 2, 3)) Then
                                            dblValorAEnviar = Replace(Mid(strTextoAuxiliar, intPosAuxiliar + 1, IIf(intPosAuxiliar2 - 1 - intPosAuxiliar <= 0, 1, intPosAuxiliar2 - 1 - intPosAuxiliar)), ".", ",")
                                        Else
                                            dblValorAEnviar = 0
                                        End If
                                    Else
                                        ' Example: entry "0101?2.5$" has "?" at 5 and "$" at 9, so
                                        ' three characters "2.5" are taken and become "2,5". That
                                        ' converts to 2.5 under a culture whose decimal separator
                                        ' is a comma.
                                        dblValorAEnviar = Replace(Mid(strTextoAuxiliar, intPosAuxiliar + 1, IIf(intPosAuxiliar2 - 1 - intPosAuxiliar <= 0, 1, intPosAuxiliar2 - 1 - intPosAuxiliar)), ".", ",")
                                    End If
                                End If
                            End If
                        Else
                            If Not strTextoAuxiliar2 = "0302080099" Then
                                ' Without "$" the value runs to the end of the entry, and an entry
                                ' ending in "?" gives 0.
                                If intPosAuxiliar + 1 > Len(strTextoAuxiliar) Then
                                    dblValorAEnviar = 0
                                Else
                                    If Not astrTarifa = "" Then
                                        If strTextoAuxiliar2.Substring(0, 3) = astrTarifa.Substring(0, 3) And strTextoAuxiliar2.Substring(strTextoAuxiliar2.Length - 3).Substring(0, IIf(astrTarifa.Contains("B"), 2, 3)) = astrTarifa.Substring(astrTarifa.Length - 3).Substring(0, IIf(astrTarifa.Contains("B"), 2, 3)) Then
                                            dblValorAEnviar = Replace(Mid(strTextoAuxiliar, intPosAuxiliar + 1, IIf(Len(strTextoAuxiliar) - intPosAuxiliar <= 0, 1, Len(strTextoAuxiliar) - intPosAuxiliar)), ".", ",")
                                        Else
                                            dblValorAEnviar = 0
                                        End If
                                    Else
                                        dblValorAEnviar = Replace(Mid(strTextoAuxiliar, intPosAuxiliar + 1, IIf(Len(strTextoAuxiliar) - intPosAuxiliar <= 0, 1, Len(strTextoAuxiliar) - intPosAuxiliar)), ".", ",")
                                    End If
                                End If
                            End If
                        End If
                        ' Example: astrTexto "0101?2.5$;0102?1$;" with astrBusca "01" adds 2.5 and
                        ' 1, giving 3.5 under a comma-decimal culture.
                        If Left(strTextoAuxiliar2, Len(astrBusca)) = astrBusca Then
                            dblValorCalculado = dblValorCalculado + dblValorAEnviar
                        End If
                    End If
                    ' The next entry begins just after the ";", and the loop ends once that
                    ' position passes the end of the text.
                    intPosIncial = intPosFinal + 1
                Loop
            End If
            BuscaValorItem = dblValorCalculado
        Catch ex As Exception

        End Try
    End Function
#End Region
End Module
