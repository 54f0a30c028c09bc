Public Class modPrincipal

#Region "VARIÁVEIS"
	Public Shared mTipoUpdate As TipoUpdate
	Public Shared intIdEmpresa As Integer
	Public Shared intIdUsuario As Integer
#End Region

	Public Enum TipoUpdate
		Internet
		RedeLocal
		' The names 006 gives the two sources: Sistema is the menu's check, read from the configured folder.
		Http = Internet
		Local = RedeLocal
		Sistema = RedeLocal
	End Enum

	Public Declare Unicode Function GetShortPathName Lib "kernel32.dll" _
	  Alias "GetShortPathNameW" ( _
	  ByVal longPath As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal ShortPath As System.Text.StringBuilder, _
	  <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U4)> ByVal bufferSize As Integer) As Integer

	Public Shared strRemotePath As String = "http://www.vendor.example/update/"
	Public Shared strAssemblyName As String = ""
	Public Shared strNomeSistema As String = ""

	Public Shared Sub CriarPastas(ByVal pCaminho As String)
		Dim strCaminhoAcumulado As String = ""
		For Each strNomeStep As String In Split(System.IO.Path.GetDirectoryName(pCaminho), "\")
			strCaminhoAcumulado &= strNomeStep & "\"
			If Not IO.Directory.Exists(strCaminhoAcumulado) Then
				IO.Directory.CreateDirectory(strCaminhoAcumulado)
			End If
		Next strNomeStep
	End Sub

	Public Shared Function Crypt(ByVal Texto As String) As String
		Dim Cript As String = ""
		Dim Tamanho As Integer = Len(Texto)
		Dim Contador As Integer = 1
		Do While Contador <= Tamanho
			If Asc(Mid(Texto, Contador, 1)) < 128 Then
				Cript = Asc(Mid(Texto, Contador, 1)) + 128
			Else
				If Asc(Mid(Texto, Contador, 1)) > 128 Then
					Cript = Asc(Mid(Texto, Contador, 1)) - 128
				End If
			End If
			Mid(Texto, Contador, 1) = Chr(Cript)
			Contador = Contador + 1
		Loop
		Return Texto
	End Function

	Public Shared Function DownloadFile(ByVal pArquivoOrigem As String, Optional ByVal pProxyStatus As Integer = 0, Optional ByVal pProxyHost As String = "", Optional ByVal pProxyUser As String = "", Optional ByVal pProxyPass As String = "") As System.IO.Stream
		Try
			' Cria um novo HttpWebRequest com base na URL do arquivo
			Dim mRequest As Net.HttpWebRequest = Net.WebRequest.Create(pArquivoOrigem)
			' Atribui um valor nulo as credenciais de proxy
			Select Case pProxyStatus
				Case 0
					mRequest.Proxy = Nothing
				Case 1
					Dim mProxy As Net.IWebProxy = Net.WebRequest.GetSystemWebProxy
					mProxy.Credentials = Net.CredentialCache.DefaultCredentials
					mRequest.Proxy = mProxy
				Case 2
					' Configura o Proxy
					Dim mProxy As New System.Net.WebProxy(pProxyHost, True)
					' Atribui as credenciais de proxy
					Dim mCredentials As New Net.NetworkCredential(pProxyUser, pProxyPass)
					mProxy.Credentials = mCredentials
					mRequest.Proxy = mProxy
			End Select
			' Limpa o cache
			mRequest.Headers.Set("pragma", "no-cache")
			mRequest.Headers.Add("cache-control", "no-cache")
			' Cria um HttpWebResponse com base no HttpWebRequest
			Using mResponse As Net.HttpWebResponse = mRequest.GetResponse
			' Cria e ajusta um Stream para ler a resposta do websever
			Dim mResponseStream As System.IO.Stream = mResponse.GetResponseStream
			mResponseStream.ReadTimeout = 10000
			' Sem tamanho informado pelo servidor, lê a resposta inteira para a memória
			If mResponse.ContentLength < 0 Then
				Dim mMemoryStream As New System.IO.MemoryStream
				mResponseStream.CopyTo(mMemoryStream)
				mMemoryStream.Position = 0
				Return mMemoryStream
			End If
			' Cria um vetor de bytes para receber os bytes de dados do arquivo
			Dim buffer As Byte() = New Byte(mResponse.ContentLength) {}
			' Configura as variáveis de leitura e download
			Dim count As Integer = buffer.Length
			Dim read As Integer = 0
			While count > 0
				' Lê porções do arquivo
				Dim n As Integer = mResponseStream.Read(buffer, read, count)
				If n = 0 Then Exit While
				read += n
				count -= n
				'usado para evitar que o sistema fique parado durante o download
				System.Windows.Forms.Application.DoEvents()
			End While
			' Retorna um MemoryStream contendo os dados baixados do arquivo
			Return New System.IO.MemoryStream(buffer, 0, read)
			End Using
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	Public Shared Function DownloadFile(ByVal pArquivoOrigem As String, ByVal pArquivoDestino As String, Optional ByRef pProgressBar As ProgressBarEx = Nothing, Optional ByRef pLabelArquivo As System.Windows.Forms.Label = Nothing, Optional ByRef pLabelProgresso As System.Windows.Forms.Label = Nothing, Optional ByVal pProxyStatus As Integer = 0, Optional ByVal pProxyHost As String = "", Optional ByVal pProxyUser As String = "", Optional ByVal pProxyPass As String = "") As String
		Try
			' Define o protocolo de segurança em Tls12
			System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

			' Cria um novo HttpWebRequest com base na URL do arquivo
			Dim mRequest As Net.HttpWebRequest = Net.WebRequest.Create(pArquivoOrigem)
			' Atribui um valor nulo as credenciais de proxy
			Select Case pProxyStatus
				Case 0
					mRequest.Proxy = Nothing
				Case 1
					Dim mProxy As Net.IWebProxy = Net.WebRequest.GetSystemWebProxy
					mProxy.Credentials = Net.CredentialCache.DefaultCredentials
					mRequest.Proxy = mProxy
				Case 2
					' Configura o Proxy
					Dim mProxy As New System.Net.WebProxy(pProxyHost, True)
					' Atribui as credenciais de proxy
					Dim mCredentials As New Net.NetworkCredential(pProxyUser, pProxyPass)
					mProxy.Credentials = mCredentials
					mRequest.Proxy = mProxy
			End Select
			' Limpa o cache
			mRequest.Headers.Set("pragma", "no-cache")
			mRequest.Headers.Add("cache-control", "no-cache")
			' Cria um HttpWebResponse com base no HttpWebRequest
			Using mResponse As Net.HttpWebResponse = mRequest.GetResponse
			' Cria e ajusta um Stream para ler a resposta do websever
			Dim mResponseStream As System.IO.Stream = mResponse.GetResponseStream
			mResponseStream.ReadTimeout = 10000
			' Sem tamanho informado pelo servidor, lê a resposta inteira para a memória
			If mResponse.ContentLength < 0 Then
				Dim mMemoryStream As New System.IO.MemoryStream
				mResponseStream.CopyTo(mMemoryStream)
				mMemoryStream.Position = 0
				mResponseStream = mMemoryStream
			End If
			' Cria um vetor de bytes para receber os bytes de dados do arquivo
			Dim buffer As Byte() = New Byte(If(mResponse.ContentLength < 0, mResponseStream.Length, mResponse.ContentLength)) {}
			' Configura as variáveis de leitura e download
			Dim count As Integer = buffer.Length
			Dim read As Integer = 0
			' Configura a ProgressBar
			If Not pProgressBar Is Nothing Then
				pProgressBar.Minimum = read
				pProgressBar.Maximum = count - 1
			End If
			' Exibe no Label do arquivo o nome do arquivo que está baixando
			If Not pLabelArquivo Is Nothing Then
				pLabelArquivo.Text = "Baixando arquivo '" & System.IO.Path.GetFileName(pArquivoDestino) & "'..."
			End If
			' Exibe no Label de progresso o progresso atual
			If Not pLabelProgresso Is Nothing Then
				pLabelProgresso.Text = "Progresso: " & Format(read, "###,###,###,###") & " de " & Format(read + count - 1, "###,###,###,###") & " bytes."
			End If
			While count > 0
				' Lê porções do arquivo
				Dim n As Integer = mResponseStream.Read(buffer, read, count)
				If n = 0 Then Exit While
				read += n
				count -= n
				' Atualiza a posição da ProgessBar
				If Not pProgressBar Is Nothing Then
					pProgressBar.Value = read
				End If
				' Exibe no Label do arquivo o nome do arquivo que está baixando
				If Not pLabelArquivo Is Nothing Then
					pLabelArquivo.Text = "Baixando arquivo '" & System.IO.Path.GetFileName(pArquivoDestino) & "'..."
				End If
				' Atualiza o progresso atual no Label de progresso
				If Not pLabelProgresso Is Nothing Then
					pLabelProgresso.Text = "Progresso: " & Format(read, "###,###,###,###") & " de " & Format(read + count - 1, "###,###,###,###") & " bytes."
				End If
				'usado para evitar que o sistema fique parado durante o download
				System.Windows.Forms.Application.DoEvents()
			End While
			' Salva o arquivo
			CriarPastas(pArquivoDestino)
			Using mFileStream As New System.IO.FileStream(pArquivoDestino, IO.FileMode.Create, IO.FileAccess.Write)
				mFileStream.Write(buffer, 0, read)
				' Fecha os streams
				mResponseStream.Close()
				mFileStream.Close()
			End Using
			' Retorna string vazio para informar que o download foi realizado com sucesso
			Return ""
			End Using
		Catch ex As Exception
			' Retorna o erro que aconteceu durante o download
			Return ex.Message
		End Try
	End Function

	Public Shared Function DownloadFileFromLan(ByVal pArquivoOrigem As String, ByVal pArquivoDestino As String, Optional ByRef pProgressBar As ProgressBarEx = Nothing, Optional ByRef pLabelArquivo As System.Windows.Forms.Label = Nothing, Optional ByRef pLabelProgresso As System.Windows.Forms.Label = Nothing) As String
		Try
			Dim mRequest As Net.FileWebRequest = Net.WebRequest.Create(pArquivoOrigem)
			Using mResponse As Net.FileWebResponse = mRequest.GetResponse
			' Cria um Stream para ler o arquivo
			Dim mResponseStream As System.IO.Stream = mResponse.GetResponseStream
			' Cria um vetor de bytes para receber os bytes de dados do arquivo
			Dim buffer As Byte() = New Byte(mResponse.ContentLength) {}
			' Configura as variáveis de leitura e download
			Dim count As Integer = buffer.Length
			Dim read As Integer = 0
			' Configura a ProgressBar
			If Not pProgressBar Is Nothing Then
				pProgressBar.Minimum = read
				pProgressBar.Maximum = count - 1
			End If
			' Exibe no Label do arquivo o nome do arquivo que está baixando
			If Not pLabelArquivo Is Nothing Then
				pLabelArquivo.Text = "Baixando arquivo '" & System.IO.Path.GetFileName(pArquivoDestino) & "'..."
			End If
			' Exibe no Label de progresso o progresso atual
			If Not pLabelProgresso Is Nothing Then
				pLabelProgresso.Text = "Progresso: " & Format(read, "###,###,###,###") & " de " & Format(read + count - 1, "###,###,###,###") & " bytes."
			End If
			While count > 0
				' Lê porções do arquivo
				Dim n As Integer = mResponseStream.Read(buffer, read, count)
				If n = 0 Then Exit While
				read += n
				count -= n
				' Atualiza a posição da ProgessBar
				If Not pProgressBar Is Nothing Then
					pProgressBar.Value = read
				End If
				' Exibe no Label do arquivo o nome do arquivo que está baixando
				If Not pLabelArquivo Is Nothing Then
					pLabelArquivo.Text = "Baixando arquivo '" & System.IO.Path.GetFileName(pArquivoDestino) & "'..."
				End If
				' Atualiza o progresso atual no Label de progresso
				If Not pLabelProgresso Is Nothing Then
					pLabelProgresso.Text = "Progresso: " & Format(read, "###,###,###,###") & " de " & Format(read + count - 1, "###,###,###,###") & " bytes."
				End If
				'usado para evitar que o sistema fique parado durante o download
				System.Windows.Forms.Application.DoEvents()
			End While
			' Salva o arquivo
			CriarPastas(pArquivoDestino)
			Using mFileStream As New System.IO.FileStream(pArquivoDestino, IO.FileMode.Create, IO.FileAccess.Write)
				mFileStream.Write(buffer, 0, read)
				' Fecha os streams
				mResponseStream.Close()
				mFileStream.Close()
			End Using
			' Retorna string vazio para informar que o download foi realizado com sucesso
			Return ""
			End Using
		Catch ex As Exception
			' Retorna o erro que aconteceu durante o download
			Return ex.Message
		End Try
	End Function

	Public Shared Function DownloadString(ByVal pArquivoOrigem As String, Optional ByVal pProxyStatus As Integer = 0, Optional ByVal pProxyHost As String = "", Optional ByVal pProxyUser As String = "", Optional ByVal pProxyPass As String = "") As String
		Dim result As String = ""
		Try
			' Cria um novo HttpWebRequest com base na URL do arquivo
			Dim Request As Net.HttpWebRequest = Net.WebRequest.Create(pArquivoOrigem)
			Request.Method = "GET"
			Request.Accept = "*/*"
			Request.AllowAutoRedirect = True
			Request.UserAgent = "http_requester/0.1"
			Request.Timeout = 60000

			' Cria um HttpWebResponse com base no HttpWebRequest
			Using Response As Net.HttpWebResponse = Request.GetResponse
			If Response.StatusCode = Net.HttpStatusCode.OK Then
				Dim receiveStream As IO.StreamReader = New IO.StreamReader(Response.GetResponseStream)
				result = receiveStream.ReadToEnd
			End If
			End Using
		Catch ex As Exception
			Return ""
		End Try
		' Retorna o resultado
		Return result
	End Function

	Public Shared Function GetFileVersion(ByVal pArquivo As String) As String
		Dim tVersionInfo As FileVersionInfo
		tVersionInfo = FileVersionInfo.GetVersionInfo(pArquivo)
		Return tVersionInfo.FileMajorPart & "." & tVersionInfo.FileMinorPart & "." & tVersionInfo.FileBuildPart & "." & tVersionInfo.FilePrivatePart
	End Function

	Public Shared Function GetProxyStatus(ByVal pNomeSistema As String) As Integer
		Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & pNomeSistema & "\Proxy", "ProxyStatus", "0")
	End Function

	Public Shared Function GetProxyHost(ByVal pNomeSistema As String) As String
		Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & pNomeSistema & "\Proxy", "ProxyHostname", "")
	End Function

	Public Shared Function GetProxyPort(ByVal pNomeSistema As String) As String
		Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & pNomeSistema & "\Proxy", "ProxyPort", "")
	End Function

	Public Shared Function GetProxyUser(ByVal pNomeSistema As String) As String
		Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & pNomeSistema & "\Proxy", "ProxyUsername", "")
	End Function

	Public Shared Function GetProxyPass(ByVal pNomeSistema As String) As String
		Return Crypt(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & pNomeSistema & "\Proxy", "ProxyPassword", ""))
	End Function

	Public Shared Sub ListarArquivosPasta(ByVal pCaminho As String, ByRef pArquivos As String())
		Dim strArquivos As String() = Nothing
		' Adiciona os arquivos
		strArquivos = System.IO.Directory.GetFiles(pCaminho)
		For Each strArquivo As String In strArquivos
			ReDim Preserve pArquivos(pArquivos.Length)
			pArquivos(pArquivos.Length - 1) = strArquivo
		Next strArquivo
		' Adiciona os sub-diretórios
		strArquivos = System.IO.Directory.GetDirectories(pCaminho)
		For Each strArquivo As String In strArquivos
			ListarArquivosPasta(strArquivo, pArquivos)
		Next strArquivo
	End Sub

	Public Shared Function PermitirAtualizacao() As Boolean
		Dim xmlPermission As New System.Xml.XmlDocument
		Dim dtsPermission As New System.Data.DataSet
		xmlPermission.XmlResolver = Nothing

		' Carrega as informações do webservice para dentro do xml e passa para o dataset
		Try
			xmlPermission.LoadXml(DownloadString(strRemotePath & "webservice/ws_update_permission.php?id_cliente=" & intIdEmpresa & "&assembly=" & LCase(strAssemblyName)))
			dtsPermission.ReadXml(New System.Xml.XmlNodeReader(xmlPermission))
		Catch ex As Exception

		End Try

		If dtsPermission.Tables.Count = 0 Then
			Return False
		Else
			If dtsPermission.Tables("permission").Rows(0)("value") = 0 Then
				Return False
			Else
				Return True
			End If
		End If
	End Function

End Class
