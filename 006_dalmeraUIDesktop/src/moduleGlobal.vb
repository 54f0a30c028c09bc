' Holds application-wide state as public module fields: company data, database names, MySQL
' connection settings, and update and licensing fields. It also provides helpers built on that
' state. DownloadString and DownloadFile fetch text or files over HTTP. PermitirAtualizacao calls
' DownloadString with vstrRemotePath and vintIdEmpresa to ask whether an update is allowed.
' IniciaVerificacao stores its options in module fields before starting the update check on a
' background thread. Proxy settings are stored per system name under HKEY_CURRENT_USER, and the
' password goes through Crypt on both write and read, so the parameterless accessors need
' vstrNomeSistema to be set first.
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports dalmera.BLL.Repositorio
Imports System.Threading
Imports Microsoft.Win32

Partial Public Module moduleGlobal

#Region "Implementacoes para a nova tela de cadastro de cliente"
    Public vMsg As String

    Public vfrmNew As Object
    Public vfrmOld As Object
    Public vfrmCodigo As String

    Public gDtBcoDados As Date
    Public vValidacaoBandeira As Boolean

    ''' <summary>
    ''' Company identification and per-company option strings, shared by every form that reads them
    ''' from this module.
    ''' </summary>
    Public gintEmpresa_Codigo As Short
    Public gstrEmpresa_Nome_Sel As String
    Public gstrEmpresa_Nome As String
    Public gstrEmpresa_0800 As String
    Public gstrEmpresa_EMAIL As String
    Public gstrEmpresa_Cidade As String
    Public gstrEmpresa_Endereco As String
    Public gstrEmpresa_Fone As String
    Public gstrEmpresa_Site As String
    Public gstrEmpresa_Sigla As String
    Public gstrEmpresa_UF As String
    Public gstrEmpresa_CNPJ As String
    Public gstrEmpresa_CodRes89 As String
    Public gstrSistemaSocios As String
    Public gstrDataBaseSocios As String
    Public gstrProcessa_Desligado As String
    Public gstrPesquisaZona999 As String
    Public gstrEmpresa_Modelo2 As String
    Public gstrEmpresa_ModItens As String
    Public gstrEmpresa_DevDuplPgtoAuto As String
    Public gstrEmpresa_CapSocialAutomatic As String
    Public gstrEmpresa_Conjunto As String
    Public gstrEmpresaUsarNovoCalIlum As String
    Public gstrReaviso_na_fatura As String

    Public gdteDataBandeiraInicio As Date

    'UFIR 2013
    Public gdblUfir As Double
    Public gdblUfita As Double

    Public gstrNomeTabelaTemp As String

    ''' <summary>
    ''' Schema, column, view and mask names kept as strings for building database queries elsewhere.
    ''' </summary>
    Public gstrDBEsquema As String
    Public gstrDBColunas As String
    Public gstrDBVisao As String
    Public gstrZlcMask As String
    Public gstrBDCMelreLia As String

    'FatWin
    Public gstrDBFatwin As String

    Public gstrBDMMelreLia As String

    Public gstrREN_863_2019_12_GRUPO_A As String

    Public gstrREN_863_2019_12_GRUPO_B_IP As String

    Public gstrPIS_COFINS_SEM_ICMS As String

    Public glngPortaria_Sef_344_2019 As Long
    Public gstrEmpresaSistemaComercial As String

    Public gstrMsgFatLocalVotacao As String
    Public gstrMsgTexLocalVotacao As String

    Public gstrBDCEPNSS As String

    'Registry
    Public Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer
    ''' <summary>
    ''' The three RegQueryValueEx declarations alias the same ANSI function and differ only in how
    ''' lpData is passed. The first passes a string buffer, the second passes an Integer by
    ''' reference to receive a DWORD, and the third passes an Integer by value so a zero can stand
    ''' for no buffer.
    ''' </summary>
    Public Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
    Public Declare Function RegQueryValueExString Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
    Public Declare Function RegQueryValueExLong Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As Integer, ByRef lpcbData As Integer) As Integer
    Public Declare Function RegQueryValueExNULL Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As Integer, ByRef lpcbData As Integer) As Integer
    Public Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    ''' <summary>
    ''' CreateProcessA fills STARTUPINFO and PROCESS_INFORMATION by reference. WaitForSingleObject
    ''' and CloseHandle take handles as Integer, matching these declarations.
    ''' </summary>
    Public Declare Function CreateProcessA Lib "kernel32" (ByVal lpApplicationName As Integer, ByVal lpCommandLine As String, ByVal lpProcessAttributes As Integer, ByVal lpThreadAttributes As Integer, ByVal bInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As Integer, ByVal lpCurrentDirectory As Integer, ByRef lpStartupInfo As STARTUPINFO, ByRef lpProcessInformation As PROCESS_INFORMATION) As Integer
    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    ''' <summary>
    ''' REG_SZ and REG_DWORD are the registry value type codes returned in lpType. ERROR_NONE is the
    ''' zero success result of the registry calls.
    ''' </summary>
    Public Const REG_SZ As Integer = 1
    Public Const REG_DWORD As Integer = 4
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const KEY_ALL_ACCESS As Integer = &H3F
    Public Const ERROR_NONE As Short = 0
    Public Const NORMAL_PRIORITY_CLASS As Integer = &H20
    ''' <summary>
    ''' Passed as dwMilliseconds to WaitForSingleObject, -1 means wait with no timeout.
    ''' </summary>
    Public Const INFINITE As Short = -1

    Public RefCodServ As String
    Public CodServ As String
    Public VlrCodServ As String
    Public IndCodServ As Long

    Public gstrSmotivo As String 'Motivo de Desligação
    Public dValorCodServ As Double

    Public Const NUMERICO As Short = 0

    'Textos e titulos de mensagens
    Public Const gstrTituloMensagem As String = "Mensagem do Sistema"
    Public gFormularioParaLog As String

    Public gintIdReimpressaoManual As Integer

    ''' <summary>
    ''' Declared with CharSet.Unicode so both string arguments are marshalled as UTF-16, which is
    ''' what the uxtheme entry point expects.
    ''' </summary>
    <DllImport("uxtheme.dll", CharSet:=CharSet.Unicode)>
    Public Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal textSubAppName As String, ByVal textSubIdList As String) As Integer
    End Function

#End Region
    'Controle de Licenças
    Public vTipoUpdate As TipoUpdate
    'Gerencia as licencas dos sistemas da Suite Unificada
    Public vUsuario As DadosUsuario

    ''' <summary>
    ''' Private to the module, so only code inside moduleGlobal can reach these field-layout
    ''' objects.
    ''' </summary>
    Private vCamposParametros As lanranoCadConsumidorCamposParametros
    Private vCamposLeiturasGrupoB As lanranoCadConsumidorCamposLeituras
    Private vCamposLeiturasGrupoA As lanranoCadConsumidorCamposLeituras
    Public vintIdSistema As Integer
    '*****************************************
    '*************** Declarações *************
    '*****************************************

    Public vstrBD_Almox As String = String.Empty

    Public vstrBD_Compras As String = String.Empty

    Public vstrBD_Orcamento As String = String.Empty

    Public vstrBD_ArquivamentoEletronico As String = String.Empty

    Public vstrBD_Contab As String = String.Empty

    Public vstrBD_Fiscal As String = String.Empty

    Public vstrBD_FatWin As String = String.Empty

    Public vstrBD_Imob As String = String.Empty
    Public vstrBD_MelreLia As String = String.Empty

    Public vstrBD_Socios As String = String.Empty

    Public vstrBD_FatD As String = String.Empty
    Public vstrBD_Medicao As String = String.Empty
    Public vstrBD_Veiculos As String = String.Empty
    Public vstrBD_Vida As String = String.Empty
    Public vstrBD_Fornecedor As String = String.Empty
    Public vstrBD_PlanoContas As String = String.Empty

    Public vstrBD_Dda_Selteza As String = String.Empty
    Public vstrBD_Mcpse_Selteza As String = String.Empty
    Public vstrBD_DorvoLia As String = String.Empty
    Public vstrBD_Cbo_Selteza As String = String.Empty
    Public vstrBD_Cnae_Selteza As String = String.Empty
    Public vstrBD_Audit_Selteza As String = String.Empty

    Public vstrBD_Bdgd As String = String.Empty

    Public vstrBD_Faturamento As String = String.Empty
    Public vstrBD_FatTransmissao As String = String.Empty
    Public vstrBD_FatGeracao As String = String.Empty

    Public vstrBD_Falcon As String = String.Empty

    Public vstrBD_Folha As String = String.Empty
    Public vstrBD_Financeiro As String = String.Empty
    Public vstrBD_Site As String = String.Empty

    Public launchedByLauncher As Boolean = True

    Public ldblIlum_DiasAtual As Double = 0
    Public ldblIlum_DiasAnter As Double = 0

    Public vintIdEmpresa As Integer = 0
    Public vstrNomeEmpresa As String = String.Empty
    Public vstrRazaoSocial As String = String.Empty
    Public vstrTelefoneEmpresa As String = String.Empty
    Public vstrNomeSistema As String = String.Empty
    ''' <summary>
    ''' MySQL connection settings, stored as plain strings, including the port.
    ''' </summary>
    Public vMySqlHostName As String = String.Empty
    Public vMySqlDataBase As String = String.Empty
    Public vMySqlUserName As String = String.Empty
    Public vMySqlPassWord As String = String.Empty
    Public vMySqlPort As String = String.Empty
    Public vSenha_admin As String = "<ADMIN_PASSWORD>"
    Public vSenha_selteza As String = "selteza" & Now.Year & "*"

    ''' <summary>
    ''' Base address. PermitirAtualizacao appends the permission web-service path and query string
    ''' to it.
    ''' </summary>
    Public vstrRemotePath As String = "http://www.updates.example/update/"
    Public vstrAtualizacaoDisponivel As String = String.Empty
    Public vstrVerificarPermissaoEmpresa As String = String.Empty
    Public vbolVerificacaoInicial As Boolean = True
    ''' <summary>
    ''' Holds the thread started by IniciaVerificacao. Each call replaces the reference with a new
    ''' thread.
    ''' </summary>
    Public vthreadAutoUpdate As Thread
    ''' <summary>
    ''' Returns True only when the Install value under the .NET 3.5 setup key compares equal to "1".
    ''' Otherwise it returns False, after optionally asking whether to open the download page
    ''' through the Windows shell. Any exception, such as missing registry access, also yields
    ''' False.
    ''' </summary>
    Public Function IsDotNet35Installed(Optional ByVal pExibirMensagem As Boolean = True) As Boolean
        Try
            ' GetValue returns the default "" when the value is absent, and Nothing when the key
            ' itself is absent. Neither matches "1".
            If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v3.5", "Install", "") = "1" Then
                Return True
            Else
                If pExibirMensagem Then
                    If MsgBox("O Microsoft .NET Framework 3.5, necessário para a execução deste programa, não está instalado." & vbCrLf & vbCrLf & "Deseja visitar a página de download do Microsoft .NET Framework 3.5 agora?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Dim IE
                        IE = CreateObject("Wscript.Shell")
                        IE.Run("http://www.microsoft.com/downloads/details.aspx?FamilyID=333325fd-ae52-4e35-b531-508d977d32a6&displaylang=pt-br")
                    End If
                End If
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Centres pForm on pOwner. For example, an owner at Left 100 and Width 800 and a form of Width
    ''' 200 gives 800/2 - 200/2 + 100 = 400. Errors, such as a disposed form, are swallowed and
    ''' leave the position unchanged.
    ''' </summary>
    Public Sub CenterFormByOwner(ByRef pForm As System.Windows.Forms.Form, ByRef pOwner As System.Windows.Forms.Form)
        Try
            pForm.Left = (pOwner.Width / 2 - pForm.Width / 2) + pOwner.Left
            pForm.Top = (pOwner.Height / 2 - pForm.Height / 2) + pOwner.Top
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Flips each character across code 128: below 128 adds 128, above 128 subtracts 128. For
    ''' example, "A" (65) becomes Chr(193), and Chr(193) becomes "A" again. Applying the function
    ''' twice restores such text, which is what the proxy password setters and getters rely on.
    ''' </summary>
    Public Function Crypt(ByVal Texto As String) As String
        Dim sTemp As String = String.Empty
        For i As Integer = 1 To Len(Texto)
            If Asc(Mid$(Texto, i, 1)) < 128 Then
                sTemp = Asc(Mid$(Texto, i, 1)) + 128
            ElseIf Asc(Mid$(Texto, i, 1)) > 128 Then
                sTemp = Asc(Mid$(Texto, i, 1)) - 128
            End If
            ' Mid$ used as a statement overwrites the character in place in the local copy of
            ' Texto.
            Mid$(Texto, i, 1) = Chr(sTemp)
        Next i
        Return Texto
    End Function

    ''' <summary>
    ''' Delegates to repositorioGlobal.ConnectionGlobal and turns any exception into False, so
    ''' callers see only success or failure.
    ''' </summary>
    Public Function ConectarMySQL() As Boolean
        Dim mGlobal As New repositorioGlobal
        Try
            Return mGlobal.ConnectionGlobal
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one string of all network interfaces that are up and have a physical address, each
    ''' formatted and bracketed with a trailing space. Two interfaces give "[00:1A:2B:3C:4D:5E] [..]
    ''' ". No match gives "".
    ''' </summary>
    Public Function GetMacAddress() As String
        Dim interfaces As Net.NetworkInformation.NetworkInterface()
        interfaces = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        Dim pMacAddress As String = ""
        For Each interf As Net.NetworkInformation.NetworkInterface In interfaces
            If interf.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up And interf.GetPhysicalAddress().ToString <> "" Then
                pMacAddress = pMacAddress & "[" & FormatMacAddress(interf.GetPhysicalAddress().ToString) & "] "
            End If
        Next
        Return pMacAddress
    End Function

    ''' <summary>
    ''' Splits a 12-hex-digit address into pairs. "001A2B3C4D5E" becomes "00:1A:2B:3C:4D:5E". A
    ''' shorter input still gets five colons, with empty pairs at the end.
    ''' </summary>
    Public Function FormatMacAddress(ByVal pMacAddress As String) As String
        Return Mid(pMacAddress, 1, 2) & ":" & Mid(pMacAddress, 3, 2) & ":" & Mid(pMacAddress, 5, 2) & ":" & Mid(pMacAddress, 7, 2) & ":" & Mid(pMacAddress, 9, 2) & ":" & Mid(pMacAddress, 11, 2)
    End Function

    ''' <summary>
    ''' GETs the URL with a 60-second timeout and returns the body only for HTTP 200. Any other
    ''' outcome returns "", including errors thrown by GetResponse for non-success codes, so callers
    ''' cannot tell an empty body from a failure.
    ''' </summary>
    Public Function DownloadString(ByVal pArquivoOrigem As String, Optional ByVal pProxyStatus As Integer = 0, Optional ByVal pProxyHost As String = "", Optional ByVal pProxyUser As String = "", Optional ByVal pProxyPass As String = "") As String
        Dim conteudo As String = ""
        Try
            Dim response As Net.HttpWebResponse
            Dim request As Net.HttpWebRequest = Net.HttpWebRequest.Create(pArquivoOrigem)
            request.Accept = "*/*"
            request.AllowAutoRedirect = True
            request.UserAgent = "http_requester/0.1"
            request.Timeout = 60000
            request.Method = "GET"
            response = CType(request.GetResponse(), Net.HttpWebResponse)
            Try
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Using responseStream As StreamReader = New StreamReader(response.GetResponseStream)
                        conteudo = responseStream.ReadToEnd
                    End Using
                End If
            Finally
                ' Closes the response in Finally, so the connection is released even if reading
                ' the body throws.
                response.Close()
            End Try
        Catch ex As Exception
            Return ""
        End Try
        Return conteudo
    End Function

    ''' <summary>
    ''' Downloads the whole body into memory, then writes it to pArquivoDestino. It returns
    ''' String.Empty on success, or the exception message on any failure, which callers must test
    ''' for. The optional controls are refreshed on every read.
    ''' </summary>
    Public Function DownloadFile(ByVal pArquivoOrigem As String, ByVal pArquivoDestino As String, Optional ByRef pProgressBar As System.Windows.Forms.ProgressBar = Nothing, Optional ByRef pLabelArquivo As Label = Nothing, Optional ByRef pLabelProgresso As Label = Nothing, Optional ByVal pProxy As Boolean = False, Optional ByVal pProxyHost As String = "", Optional ByVal pProxyUser As String = "", Optional ByVal pProxyPass As String = "") As String
        Try
            'pProgressBar -----------Barra de progresso que será utilizada como referência
            'pLabelArquivo ----------Label que informará o nome do arquivo que está sendo baixado
            'pLabelProgresso --------Label que informará o progresso da baixa em bytes
            Dim mWebRequest As HttpWebRequest = HttpWebRequest.Create(pArquivoOrigem)
            If pProxy Then
                ' The second argument, True, makes requests to local addresses bypass this proxy.
                ' The credentials come from the given user and password.
                Dim proxyObj As New WebProxy(pProxyHost, True, Nothing, New System.Net.NetworkCredential(pProxyUser, pProxyPass))
                mWebRequest.Proxy = proxyObj
            End If
            Using mWebResponse As HttpWebResponse = mWebRequest.GetResponse
            Dim mStreamRemoto As Stream = mWebResponse.GetResponseStream
            ' Each Read on the remote stream may wait up to 10 seconds before raising an error,
            ' which ends up as the returned message.
            mStreamRemoto.ReadTimeout = 10000
            ' When the server sends no Content-Length, the body is first copied to memory so its
            ' Length can size the buffer.
            If mWebResponse.ContentLength < 0 Then mStreamRemoto = LerParaMemoria(mStreamRemoto)
            ' The size is converted to Integer, so a body larger than Integer.MaxValue raises an
            ' overflow, which is returned as the message.
            Dim mBuffer(CType(If(mWebResponse.ContentLength < 0, mStreamRemoto.Length, mWebResponse.ContentLength), Integer)) As Byte
            Dim mBytesThatWeHaveToRead As Integer = mBuffer.Length
            Dim mTotalBytesReaded As Integer = 0
            If Not pProgressBar Is Nothing Then : pProgressBar.Minimum = mTotalBytesReaded : pProgressBar.Maximum = mBytesThatWeHaveToRead - 1 : End If
            If Not pLabelArquivo Is Nothing Then : pLabelArquivo.Text = "Baixando arquivo '" & pArquivoOrigem & "'..." : End If
            If Not pLabelProgresso Is Nothing Then : pLabelProgresso.Text = "Progresso: " & Format(mTotalBytesReaded, "###,###,###,###") & " de " & Format(mTotalBytesReaded + (mBytesThatWeHaveToRead) - 1, "###,###,###,###") & " bytes." : End If
            ' Reads until the buffer is full or Read returns 0 at end of stream. Only
            ' mTotalBytesReaded bytes are written afterwards.
            While mBytesThatWeHaveToRead > 0
                Dim mBytesReadedOnThisLoop As Integer = mStreamRemoto.Read(mBuffer, mTotalBytesReaded, mBytesThatWeHaveToRead)
                If mBytesReadedOnThisLoop = 0 Then Exit While
                mTotalBytesReaded += mBytesReadedOnThisLoop
                mBytesThatWeHaveToRead -= mBytesReadedOnThisLoop
                If Not pProgressBar Is Nothing Then : pProgressBar.Value = mTotalBytesReaded : End If
                If Not pLabelArquivo Is Nothing Then : pLabelArquivo.Text = "Baixando arquivo '" & pArquivoOrigem & "'..." : End If
                If Not pLabelProgresso Is Nothing Then : pLabelProgresso.Text = "Progresso: " & Format(mTotalBytesReaded, "###,###,###,###") & " de " & Format(mTotalBytesReaded + (mBytesThatWeHaveToRead) - 1, "###,###,###,###") & " bytes." : End If
                ' Lets the form process pending messages between reads, so the progress controls
                ' repaint during a download run on the UI thread.
                System.Windows.Forms.Application.DoEvents()
            End While
            Using mStreamLocal As New FileStream(pArquivoDestino, FileMode.Create, FileAccess.Write)
            mStreamLocal.Write(mBuffer, 0, mTotalBytesReaded)
            mStreamRemoto.Close()
            mStreamLocal.Close()
            End Using
            End Using
            Return String.Empty
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' CopyTo leaves the memory stream at its end. Resetting Position to 0 is what lets
    ''' DownloadFile read the data back; without it the first Read returns 0 and an empty file is
    ''' written.
    ''' </summary>
    Private Function LerParaMemoria(ByVal pStream As Stream) As MemoryStream
        Dim mMemoria As New MemoryStream
        pStream.CopyTo(mMemoria)
        mMemoria.Position = 0
        Return mMemoria
    End Function

    Public Function GetProxyHost() As String
        ' Each parameterless accessor builds its registry path from vstrNomeSistema, so that field
        ' must be assigned before any proxy setting is read or written.
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema & "\Proxy", "ProxyHostname", "")
    End Function

    Public Function GetProxyPass() As String
        ' The stored password has been through Crypt in SetProxyPass, and Crypt applied again
        ' turns it back into the plain text.
        Return Crypt(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema & "\Proxy", "ProxyPassword", ""))
    End Function

    Public Function GetProxyPort() As String
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema & "\Proxy", "ProxyPort", "")
    End Function

    Public Function GetProxyStatus() As Boolean
        ' Reads the ProxyAtivo value written by SetProxyStatus as a DWord and converts it to
        ' Boolean. When the value is absent, the default "0" gives False.
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema & "\Proxy", "ProxyAtivo", "0")
    End Function

    Public Function GetProxyUser() As String
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema & "\Proxy", "ProxyUsername", "")
    End Function

    ''' <summary>
    ''' The overloads taking pNomeSistema read another system's Proxy key. This one reads the value
    ''' named ProxyStatus, not ProxyAtivo, and returns it as Integer.
    ''' </summary>
    Public Function GetProxyStatus(ByVal pNomeSistema As String) As Integer
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & pNomeSistema & "\Proxy", "ProxyStatus", "0")
    End Function

    Public Function GetProxyHost(ByVal pNomeSistema As String) As String
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & pNomeSistema & "\Proxy", "ProxyHostname", "")
    End Function

    Public Function GetProxyPort(ByVal pNomeSistema As String) As String
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & pNomeSistema & "\Proxy", "ProxyPort", "")
    End Function

    Public Function GetProxyUser(ByVal pNomeSistema As String) As String
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & pNomeSistema & "\Proxy", "ProxyUsername", "")
    End Function

    Public Function GetProxyPass(ByVal pNomeSistema As String) As String
        Return Crypt(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & pNomeSistema & "\Proxy", "ProxyPassword", ""))
    End Function

    Public Sub SetProxyHost(ByVal pHost As String)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema & "\Proxy", "ProxyHostname", pHost)
    End Sub

    Public Sub SetProxyPass(ByVal pPass As String)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema & "\Proxy", "ProxyPassword", Crypt(pPass))
    End Sub

    Public Sub SetProxyPort(ByVal pPort As String)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema & "\Proxy", "ProxyPort", pPort)
    End Sub

    Public Sub SetProxyStatus(ByVal pStatus As Boolean)
        ' The Boolean is written as a DWord so that GetProxyStatus can convert it back.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema & "\Proxy", "ProxyAtivo", pStatus, RegistryValueKind.DWord)
    End Sub

    Public Sub SetProxyUser(ByVal pUser As String)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & vstrNomeSistema & "\Proxy", "ProxyUsername", pUser)
    End Sub

    ''' <summary>
    ''' Copies the options into module fields before Start, so they already hold these values when
    ''' VerificaAtualizacao begins on the new thread. As a background thread, it does not keep the
    ''' process alive when the application exits.
    ''' </summary>
    Public Sub IniciaVerificacao(Optional ByVal pVerificarPermissaoEmpresa As String = "S", Optional ByVal pTipoUpdate As TipoUpdate = TipoUpdate.RedeLocal)
        vstrVerificarPermissaoEmpresa = pVerificarPermissaoEmpresa
        vTipoUpdate = pTipoUpdate
        vthreadAutoUpdate = New Thread(AddressOf VerificaAtualizacao)
        vthreadAutoUpdate.IsBackground = True
        vthreadAutoUpdate.Start()
    End Sub

    ''' <summary>
    ''' Asks the permission web service whether this company may update the running program,
    ''' identified by the entry assembly name in lower case. It returns False when the download or
    ''' XML parse fails, which leaves the DataSet empty, or when the first row's value is 0.
    ''' </summary>
    Public Function PermitirAtualizacao() As Boolean

        Dim xmlPermissao As New Xml.XmlDocument
        Dim dsetPermissao As New DataSet
        Try
            ' An empty result from DownloadString makes LoadXml throw. The Catch then leaves
            ' dsetPermissao with no tables.
            xmlPermissao.LoadXml(DownloadString(vstrRemotePath & "webservice/ws_update_permission.php?id_cliente=" & vintIdEmpresa & "&assembly=" & LCase(System.Reflection.Assembly.GetEntryAssembly.GetName.Name.ToLower)))

            dsetPermissao.ReadXml(New Xml.XmlNodeReader(xmlPermissao))
        Catch ex As Exception
        End Try

        If dsetPermissao.Tables.Count = 0 Then
            Return False
        Else
            ' Only the first row of the table named permission is consulted. A value of 0 denies
            ' the update and any other value allows it.
            If dsetPermissao.Tables("permission").Rows(0).Item("value") = 0 Then
                Return False
            Else
                Return True
            End If
        End If

    End Function


End Module
