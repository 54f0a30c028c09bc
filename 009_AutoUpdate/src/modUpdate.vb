Public Class modUpdate

#Region "VARIÁVEIS"
	Public Shared threadAutoUpdate As System.Threading.Thread
	Public Shared strVerificarPermissaoEmpresa As String = ""
	Public Shared strAtualizacaoDisponivel As String = ""
	Public Shared strMensagemErro As String = ""
	Public Shared bolVerificacaoInicial As Boolean = True
	' The file date of each update.dat line, written and read in the invariant culture.
	Public Const FormatoDataArquivo As String = "yyyy-MM-dd HH:mm:ss"
#End Region

	Private Shared Function IgnorarArquivo(ByVal pArquivo As String, ByVal pIgnorarArquivos As String(), ByVal pIgnorarExtensoes As String()) As Boolean

		' Varre o vetor que contem os arquivos que devem ser ignorados
		For Each strArquivo As String In pIgnorarArquivos
			If LCase(pArquivo) = LCase(strArquivo) Then
				Return True
			End If
		Next strArquivo

		' Varre o vetor que contem as extensões de arquivo que devem ser ignoradas
		For Each strExtensao As String In pIgnorarExtensoes
			If LCase(System.IO.Path.GetExtension(pArquivo)) = LCase("." & Replace(Replace(strExtensao, "*", ""), ".", "")) Then
				Return True
			End If
		Next strExtensao

		' Se não caiu em nenhuma hipotese de açementamento de arquivo, avisando a classe que o arquivo está livre para fazer a consulta
		Return False

	End Function

	Public Shared Sub IniciaVerificacao(Optional ByVal pVerificarPermissaoEmpresa As String = "S", Optional ByVal pTipoUpdate As modPrincipal.TipoUpdate = modPrincipal.TipoUpdate.Internet)

		strVerificarPermissaoEmpresa = pVerificarPermissaoEmpresa

		modPrincipal.mTipoUpdate = pTipoUpdate

		threadAutoUpdate = New System.Threading.Thread(AddressOf VerificaAtualizacao)
		threadAutoUpdate.IsBackground = True
		threadAutoUpdate.Start()

	End Sub


	Public Shared Sub MontaUpdateDat(ByVal pIgnorarArquivos As String, ByVal pIgnorarExtensoes As String)

		' Apaga o arquivo update.dat
		Try
			System.IO.File.Delete(My.Application.Info.DirectoryPath & "\update.dat")
		Catch ex As Exception
			' Caso tenha dado algum erro ao tentar excluir o arquivo, informar ao usuário o motivo
			MsgBox("Ocorreu um erro ao tentar excluir o arquivo `update.dat`!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
			Exit Sub
		End Try

		' Busca os arquivos
		Dim strArquivos As String() = Nothing
		ReDim strArquivos(-1)
		modPrincipal.ListarArquivosPasta(My.Application.Info.DirectoryPath, strArquivos)

		Dim strXML As String = ""

		Dim arquivo As IO.FileInfo

		' Adiciona os Arquivos
		For Each strItem As String In strArquivos

			arquivo = New IO.FileInfo(strItem)

			If Not IgnorarArquivo(arquivo.Name, Split(pIgnorarArquivos, ";"), Split(pIgnorarExtensoes, ";")) Then
				strXML &= Replace(arquivo.FullName, My.Application.Info.DirectoryPath & "\", "") & ";" & modPrincipal.GetFileVersion(arquivo.FullName) & ";" & arquivo.LastWriteTimeUtc.ToString(modUpdate.FormatoDataArquivo, Globalization.CultureInfo.InvariantCulture) & vbCrLf
			End If

		Next strItem

		' Adiciona uma linha em branco
		strXML &= vbCrLf

		' Adiciona a data
		strXML &= Replace(Space(Now.Day), " ", "D") & vbCrLf
		strXML &= Replace(Space(Now.Month), " ", "M") & vbCrLf
		strXML &= Replace(Space(Format(Now, "yy")), " ", "Y") & vbCrLf

		' Adiciona a hora
		strXML &= Replace(Space(Now.Hour), " ", "H") & vbCrLf
		strXML &= Replace(Space(Now.Minute), " ", "M") & vbCrLf
		strXML &= Replace(Space(Now.Second), " ", "S")

		If strXML <> "" Then
			' Tenta criar/atualizar o arquivo update.data com as informações fornecidas pelo XML
			Try
				System.IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\update.dat", strXML)
			Catch ex As Exception
				' Caso tenha dado algum erro ao tentar criar/atualizar o arquivo update.dat, informar ao usuário para que ele responda o motivo
				MsgBox("Ocorreu um erro ao tentar gravar o arquivo `update.dat`!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
				Exit Sub
			End Try
		End If

		' Apaga o arquivo version.dat
		Try
			System.IO.File.Delete(My.Application.Info.DirectoryPath & "\version.dat")
		Catch ex As Exception

		End Try

		MsgBox("Concluído!", MsgBoxStyle.Information)

	End Sub


	Public Shared Sub VerificaAtualizacao()

		' Cria uma variavel para guardar a informação do arquivo (FOUND / NOT FOUND)
		Dim boleanoFileFound As Boolean = False

		Dim arrUpdateLines() As String

		Dim strSingle As String = ""
		Dim extraSplit() As String
		Dim LastModified As DateTime

		' Verifica se é update via web ou via rede local
		If modPrincipal.mTipoUpdate = modPrincipal.TipoUpdate.Internet Then
			' Baixa o arquivo `updade.dat` da internet
			Dim arquivo As String = ""
			Dim arquivoOrigem As String = modPrincipal.strRemotePath & modPrincipal.strAssemblyName & "/update.dat"
			Dim arquivoDestino As String = My.Application.Info.DirectoryPath & "\update.dat"
			Dim progresso As ProgressBarEx = Nothing, arquivoLabel As Label = Nothing, progressoLabel As Label = Nothing
			' arquivo informa se realizou o download com sucesso ou nao
			'    se: vazio, foi concluido com sucesso
			'   senao: se aconteceu um erro no download
			arquivo = modPrincipal.DownloadFile(arquivoOrigem, arquivoDestino, progresso, arquivoLabel, progressoLabel, modPrincipal.GetProxyStatus(modPrincipal.strNomeSistema), modPrincipal.GetProxyHost(modPrincipal.strNomeSistema) & ":" & modPrincipal.GetProxyPort(modPrincipal.strNomeSistema), modPrincipal.GetProxyUser(modPrincipal.strNomeSistema), modPrincipal.GetProxyPass(modPrincipal.strNomeSistema))
			If arquivo <> "" Then
				strMensagemErro = "Detalhes do erro:" & vbCrLf & " - Não foi possível fazer o download do arquivo `update.dat`." & vbCrLf & vbCrLf & "Mensagem do sistema:" & vbCrLf & " - " & arquivo
				strAtualizacaoDisponivel = "E"
				' Sai da função
				Exit Sub
			End If
		Else
			' Baixa o arquivo `updade.dat` da LAN
			Try
				System.IO.File.Copy(modPrincipal.strRemotePath & modPrincipal.strAssemblyName & "/update.dat", My.Application.Info.DirectoryPath & "\update.dat", True)
			Catch ex As Exception
				strMensagemErro = "Detalhes do erro:" & vbCrLf & " - Não foi possível copiar o arquivo `update.dat`." & vbCrLf & vbCrLf & "Mensagem do sistema:" & vbCrLf & " - " & ex.Message
				strAtualizacaoDisponivel = "E"
				' Sai da função
				Exit Sub
			End Try
		End If

		' Cria uma variavel para pegar todas as linhas do arquivo .dat
		arrUpdateLines = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\update.dat")

		' Apagar o arquivo update.dat
		Try
			System.IO.File.Delete(My.Application.Info.DirectoryPath & "\update.dat")
		Catch ex As Exception

		End Try

		' Percorre cada linha do arquivo .dat até encontrar a linha em branco
		For Each strLine As String In arrUpdateLines
			If Trim(strLine) = "" Then
				Exit For
			Else
				extraSplit = strLine.Split(";")
				strSingle = extraSplit(0)

				Dim versionSplit() As String = extraSplit(1).Split(".")
				LastModified = Date.ParseExact(extraSplit(2), modUpdate.FormatoDataArquivo, Globalization.CultureInfo.InvariantCulture)

				If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & strSingle) Then
					If versionSplit(0) = "0" And versionSplit(1) = "0" And versionSplit(2) = "0" And versionSplit(3) = "0" Then
						' Compara a data de modificação dos arquivos
						If DateTime.Compare(LastModified, System.IO.File.GetLastWriteTimeUtc(My.Application.Info.DirectoryPath & "\" & strSingle)) > 0 Then
							' Se a data de modificação do arquivo for menor que a data de modificação do arquivo de update, configura para indicar uma atualização
							boleanoFileFound = True
						End If
					Else
						' Compara as versões
						If New Version(extraSplit(1)) > New Version(modPrincipal.GetFileVersion(My.Application.Info.DirectoryPath & "\" & strSingle)) Then
							boleanoFileFound = True
						End If
					End If
				Else
					boleanoFileFound = True
				End If
			End If
		Next strLine

		If boleanoFileFound Then
			If strVerificarPermissaoEmpresa = "N" Or modPrincipal.intIdUsuario = 0 Then
				strAtualizacaoDisponivel = "S"
			Else
				If modPrincipal.PermitirAtualizacao() Then
					' Retorna a informação e uma atualização disponível
					strAtualizacaoDisponivel = "S"
				Else
					' Retorna a informação e uma atualização NÃO disponível
					strAtualizacaoDisponivel = "N"
				End If
			End If
		Else
			' Retorna a informação e uma atualização NÃO disponível
			strAtualizacaoDisponivel = "N"
		End If

	End Sub

End Class
