' Creates and alters Pix charges through the Sicoob API, and records newly created charges in the
' local database. Both functions follow the same order. They read the Sicoob settings through
' GetConfig, write the configured Pix key onto the caller's entity, and obtain a token with the
' given scope. Only then do they call the business rule that sends the request. GerarPixSicoob
' saves the returned QR code to one of two repositories, chosen by the public field
' blnUsarNFTransicao, which must be set before the call. Exceptions never escape either function;
' they are turned into a returned message.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.Encoding

Public Class classAPIPix

    ''' <summary>
    ''' Read only by GerarPixSicoob. False (the default) saves to repositorioNfPix; True saves to
    ''' repositorioNfTransicaoPix.
    ''' </summary>
    Public blnUsarNFTransicao As Boolean = False
    ''' <summary>
    ''' Returns an empty string on success and an error message otherwise. A record is saved only
    ''' when the API message is blank, transicao is False, STATUS is 200 and QRCODE is not blank.
    ''' With transicao True the charge is still created at Sicoob but nothing is stored locally.
    ''' </summary>
    Function GerarPixSicoob(ByRef objPix As ENTIDADE.entidadePix, ByRef intIdBanco As Integer, ByRef transicao As Boolean, ByRef typeScope As String) As String
        Dim mensagem As String = String.Empty
        Dim tokenUrl As String = String.Empty
        Dim clientId As String = String.Empty
        Dim pathCertificado As String = String.Empty
        Dim passwordCertificado As String = String.Empty
        Dim pathCertificadoTrustedServer As String = String.Empty
        Dim tokenGerado As String = String.Empty
        Dim urlAPIBoleto As String = String.Empty
        Dim chavePix As String = String.Empty

        Dim regraNegocioSicoob As BLL.RegraNegocio.regraNegocioSicoob = Nothing
        Dim resultRequestPix As ENTIDADE.entidadeIncluirPixSicoob
        Dim entityNf As ENTIDADE.entidadeNf = Nothing
        Dim repositorioNf As BLL.Repositorio.repositorioNf = Nothing
        Dim entityNfTransicao As ENTIDADE.entidadeNfTransicao = Nothing
        Dim repositorioNfTransicao As BLL.Repositorio.repositorioNfTransicao = Nothing
        Dim entityNfPix As ENTIDADE.entidadeNfPix = Nothing
        Dim repositorioNfPix As BLL.Repositorio.repositorioNfPix = Nothing
        Dim entityNfTransicaoPix As ENTIDADE.entidadeNfTransicaoPix = Nothing
        Dim repositorioNfTransicaoPix As BLL.Repositorio.repositorioNfTransicaoPix = Nothing

        Try

            regraNegocioSicoob = New BLL.RegraNegocio.regraNegocioSicoob
            resultRequestPix = New ENTIDADE.entidadeIncluirPixSicoob
            entityNf = New ENTIDADE.entidadeNf
            repositorioNf = New BLL.Repositorio.repositorioNf
            entityNfTransicao = New ENTIDADE.entidadeNfTransicao
            repositorioNfTransicao = New BLL.Repositorio.repositorioNfTransicao
            entityNfPix = New ENTIDADE.entidadeNfPix
            repositorioNfPix = New BLL.Repositorio.repositorioNfPix
            entityNfTransicaoPix = New ENTIDADE.entidadeNfTransicaoPix
            repositorioNfTransicaoPix = New BLL.Repositorio.repositorioNfTransicaoPix

            ' All settings are read again on every call; nothing is cached between calls.
            tokenUrl = GetConfig("URL.TOKEN.SICOOB", Nothing, Nothing, "")
            clientId = GetConfig("CLIENTID.SICOOB", Nothing, Nothing, "")
            pathCertificado = GetConfig("PATH.CERTIFICADO.SICOOB", Nothing, Nothing, "")
            passwordCertificado = GetConfig("PASSWORD.CERTIFICADO.SICOOB", Nothing, Nothing, "")
            pathCertificadoTrustedServer = GetConfig("PATH.CERTIFICADO.TRUSTEDSERVER.SICOOB", Nothing, Nothing, "")
            urlAPIBoleto = GetConfig("URL.GERARPIX.SICOOB", Nothing, Nothing, "")
            chavePix = GetConfig("CHAVE.PIX.SICOOB", Nothing, Nothing, "")

            ' The key is set before IncluirPix so the request carries it. Because objPix is passed
            ' ByRef, the caller's object keeps this CHAVEPIX afterwards.
            objPix.CHAVEPIX = chavePix

            ' A new token is requested on every call. The same typeScope is later stored in
            ' TYPESCOPE.
            tokenGerado = regraNegocioSicoob.GerarToken(tokenUrl, clientId, pathCertificado, passwordCertificado, pathCertificadoTrustedServer, typeScope)
            resultRequestPix = regraNegocioSicoob.IncluirPix(tokenGerado, clientId, pathCertificado, passwordCertificado, urlAPIBoleto, objPix)

            ' A blank MENSAGEM is treated as success. Any non-blank MENSAGEM goes to the error
            ' branch, whatever STATUS holds.
            If String.IsNullOrWhiteSpace(resultRequestPix.MENSAGEM) Then
                If Not transicao Then
                    ' If the status is 200 but QRCODE is blank, nothing is saved and the function
                    ' still returns an empty string.
                    If resultRequestPix.STATUS = 200 Then
                        If Not String.IsNullOrWhiteSpace(resultRequestPix.QRCODE) Then
                            If Not blnUsarNFTransicao Then
                                ' DBNull values fall back to defaults, "" for MESANO and 0 for
                                ' NUMNF. IIf evaluates both arms, so objPix.MESANO is read even
                                ' when it is DBNull.
                                entityNfPix.MESANO = IIf(IsDBNull(objPix.MESANO), "", objPix.MESANO)
                                entityNfPix.GRUPO = objPix.GRUPO
                                entityNfPix.NUMNF = IIf(IsDBNull(objPix.NUMNF), 0, objPix.NUMNF)
                                entityNfPix.PIXLEITURA = resultRequestPix.QRCODE
                                ' ROTA becomes "" when it is DBNull or Nothing. For example,
                                ' DBNull.Value makes the inner IIf give "", which equals Nothing,
                                ' so "" is stored. "R1" passes through as "R1".
                                entityNfPix.ROTA = IIf(IIf(IsDBNull(objPix.ROTA), "", objPix.ROTA) = Nothing, "", objPix.ROTA)
                                entityNfPix.NOSSONUMERO = resultRequestPix.NOSSONUMERO
                                ' The bank id comes from the caller, while the bank identifier is
                                ' always the literal "SICOOB".
                                entityNfPix.BANARREC = intIdBanco
                                entityNfPix.BANIDENT = "SICOOB"
                                entityNfPix.TYPESCOPE = typeScope
                                repositorioNfPix.Insert(entityNfPix)
                            Else
                                ' This mapping mirrors the entityNfPix branch field for field; a
                                ' change to one branch must be repeated in the other.
                                entityNfTransicaoPix.MESANO = IIf(IsDBNull(objPix.MESANO), "", objPix.MESANO)
                                entityNfTransicaoPix.GRUPO = objPix.GRUPO
                                entityNfTransicaoPix.NUMNF = IIf(IsDBNull(objPix.NUMNF), 0, objPix.NUMNF)
                                entityNfTransicaoPix.PIXLEITURA = resultRequestPix.QRCODE
                                entityNfTransicaoPix.ROTA = IIf(IIf(IsDBNull(objPix.ROTA), "", objPix.ROTA) = Nothing, "", objPix.ROTA)
                                entityNfTransicaoPix.NOSSONUMERO = resultRequestPix.NOSSONUMERO
                                entityNfTransicaoPix.BANARREC = intIdBanco
                                entityNfTransicaoPix.BANIDENT = "SICOOB"
                                entityNfTransicaoPix.TYPESCOPE = typeScope
                                repositorioNfTransicaoPix.Insert(entityNfTransicaoPix)
                            End If
                        End If
                    End If
                End If
            Else
                ' Only the generic failure text gains the retry hint: "Não foi possível realizar
                ' operação" becomes "Não foi possível realizar operação - Tente Novamente". Every
                ' other API message is returned unchanged.
                resultRequestPix.MENSAGEM = IIf(resultRequestPix.MENSAGEM = "Não foi possível realizar operação", $"{resultRequestPix.MENSAGEM} - Tente Novamente", resultRequestPix.MENSAGEM)
                mensagem = resultRequestPix.MENSAGEM
            End If

        Catch ex As Exception
            ' Covers failures in configuration, token, request and database insert alike. An
            ' insert that fails after Sicoob created the charge is therefore also reported as a
            ' connection failure.
            mensagem = $"Fatura não enviada por falha de conexão na api do Sicoob - Tente Novamente {Err.Description}"
        End Try

        Return mensagem
    End Function


    ''' <summary>
    ''' Uses the same setup as GerarPixSicoob but reads the alteration URL and saves nothing
    ''' locally. On success it returns the API's success text rather than an empty string, so
    ''' callers must compare against "OK - boleto alterado com sucesso".
    ''' </summary>
    Function ModificarPixSicoob(ByRef objPix As ENTIDADE.entidadePix, ByRef typeScope As String) As String
        Dim mensagem As String = String.Empty
        Dim tokenUrl As String = String.Empty
        Dim clientId As String = String.Empty
        Dim pathCertificado As String = String.Empty
        Dim passwordCertificado As String = String.Empty
        Dim pathCertificadoTrustedServer As String = String.Empty
        Dim tokenGerado As String = String.Empty
        Dim urlAPIBoleto As String = String.Empty
        Dim chavePix As String = String.Empty

        Dim regraNegocioSicoob As BLL.RegraNegocio.regraNegocioSicoob = Nothing
        Dim resultRequestPix As ENTIDADE.entidadeAlterarPixSicoob
        Dim entityNf As ENTIDADE.entidadeNf = Nothing
        Dim repositorioNf As BLL.Repositorio.repositorioNf = Nothing
        Dim entityNfTransicao As ENTIDADE.entidadeNfTransicao = Nothing
        Dim repositorioNfTransicao As BLL.Repositorio.repositorioNfTransicao = Nothing
        Dim entityNfPix As ENTIDADE.entidadeNfPix = Nothing
        Dim repositorioNfPix As BLL.Repositorio.repositorioNfPix = Nothing
        Dim entityNfTransicaoPix As ENTIDADE.entidadeNfTransicaoPix = Nothing
        Dim repositorioNfTransicaoPix As BLL.Repositorio.repositorioNfTransicaoPix = Nothing

        Try

            regraNegocioSicoob = New BLL.RegraNegocio.regraNegocioSicoob
            resultRequestPix = New ENTIDADE.entidadeAlterarPixSicoob
            entityNf = New ENTIDADE.entidadeNf
            repositorioNf = New BLL.Repositorio.repositorioNf
            entityNfTransicao = New ENTIDADE.entidadeNfTransicao
            repositorioNfTransicao = New BLL.Repositorio.repositorioNfTransicao
            entityNfPix = New ENTIDADE.entidadeNfPix
            repositorioNfPix = New BLL.Repositorio.repositorioNfPix
            entityNfTransicaoPix = New ENTIDADE.entidadeNfTransicaoPix
            repositorioNfTransicaoPix = New BLL.Repositorio.repositorioNfTransicaoPix

            tokenUrl = GetConfig("URL.TOKEN.SICOOB", Nothing, Nothing, "")
            clientId = GetConfig("CLIENTID.SICOOB", Nothing, Nothing, "")
            pathCertificado = GetConfig("PATH.CERTIFICADO.SICOOB", Nothing, Nothing, "")
            passwordCertificado = GetConfig("PASSWORD.CERTIFICADO.SICOOB", Nothing, Nothing, "")
            pathCertificadoTrustedServer = GetConfig("PATH.CERTIFICADO.TRUSTEDSERVER.SICOOB", Nothing, Nothing, "")
            urlAPIBoleto = GetConfig("URL.ALTERARPIX.SICOOB", Nothing, Nothing, "")
            chavePix = GetConfig("CHAVE.PIX.SICOOB", Nothing, Nothing, "")

            objPix.CHAVEPIX = chavePix

            tokenGerado = regraNegocioSicoob.GerarToken(tokenUrl, clientId, pathCertificado, passwordCertificado, pathCertificadoTrustedServer, typeScope)
            ' The request uses objPix after CHAVEPIX has been overwritten with the configured key.
            resultRequestPix = regraNegocioSicoob.AlterarPix(tokenGerado, clientId, pathCertificado, passwordCertificado, urlAPIBoleto, objPix)
            mensagem = resultRequestPix.MENSAGEM

            ' The exact success text skips the retry-hint rewrite. Any other message, including an
            ' empty one, goes through the same rewrite as in GerarPixSicoob.
            If mensagem <> "OK - boleto alterado com sucesso" Then
                resultRequestPix.MENSAGEM = IIf(resultRequestPix.MENSAGEM = "Não foi possível realizar operação", $"{resultRequestPix.MENSAGEM} - Tente Novamente", resultRequestPix.MENSAGEM)
                mensagem = resultRequestPix.MENSAGEM
            End If

        Catch ex As Exception
            ' Uses the same fallback message as GerarPixSicoob, so callers cannot tell from the
            ' text alone whether the failure came from generating or altering the charge.
            mensagem = $"Fatura não enviada por falha de conexão na api do Sicoob - Tente Novamente {Err.Description}"
        End Try

        Return mensagem
    End Function
End Class
