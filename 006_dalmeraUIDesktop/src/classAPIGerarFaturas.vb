' Builds and stores the invoice images for the API-driven run of the invoice generator:
' GerarFaturas clears the per-call fields, deletes the caller's temporary rows and dispatches to
' the group A or group B generator. For each invoice, the two lMontarCodBarrasEPixGrupo methods
' load the company logo, build a Pix QR code and an Interleaved 2 of 5 barcode bitmap, and save
' them with lInsert as one temporary image row. The Pix and barcode images are built only when the
' year of the invoice's month/year is the current year or the year before.
' lApagarArquivosFaturasIndividualPasta and MontaFiltroClasse read the frmImpFaturas form, so that
' field must be assigned before either is called.
Imports dalmera.BLL
Imports dalmera.BLL.RegraNegocio
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class classAPIGerarFaturas
    ''' <summary>
    ''' lClearVariaveisAPI blanks these fields, but GerarFaturas has parameters with the same names
    ''' that shadow them, so the values passed on come from the parameters and not from these
    ''' fields.
    ''' </summary>
    Dim strZona As String
    Dim strLivro As String
    Dim strConta As String

    ''' <summary>
    ''' This field is set on each API call and used to clear temporary rows. The image builders read
    ''' istrUsuarioGeradorFatura instead, both for NOMEMAQUINA and for cleanup on error.
    ''' </summary>
    Dim strUsuarioGeradorFaturaAPI As String
    Dim istrUsuarioGeradorFatura As String
    Dim istrTabela As String
    Dim istrGrupo As String

    ''' <summary>
    ''' These forms are not created here. frmImpFaturas must be set before the folder-clearing and
    ''' class-filter methods run, or they fail on a null reference.
    ''' </summary>
    Public frmImpFaturas As frmImpFaturas
    Public frmEnvioFaturaEmail_v2 As frmEnvioFaturaEmail_v2


    ''' <summary>
    ''' Resets only the API fields. istrUsuarioGeradorFatura, istrTabela and istrGrupo keep their
    ''' values between calls.
    ''' </summary>
    Private Sub lClearVariaveisAPI()
        strZona = String.Empty
        strLivro = String.Empty
        strConta = String.Empty
        strUsuarioGeradorFaturaAPI = String.Empty
    End Sub

    ''' <summary>
    ''' Returns True whenever no exception escapes, including when strGrupo is neither "A" nor "B"
    ''' and nothing is generated. Any exception is swallowed and reported only as False.
    ''' </summary>
    Public Function GerarFaturas(strGrupo As String, strZona As String, strLivro As String, strConta As String, strMesAno As String, strUsuarioAPI As String) As Boolean

        GerarFaturas = False

        Try
            ' Clears first so that a user name from an earlier call cannot carry over to this
            ' run's temporary rows.
            lClearVariaveisAPI()

            strUsuarioGeradorFaturaAPI = strUsuarioAPI

            If strGrupo = "A" Then

                '-> Apagar os arquivos temporário existente em temp_fatura_a_individual
                Call lDeleteTempAll(strUsuarioGeradorFaturaAPI)

                ' The literal zeros, empty strings and False fill generator options that the API
                ' does not expose. The "API" marker tells the generator which path it was called
                ' from.
                Call GeraFaturaGrupoA("API", strZona, strLivro, strConta, 0, strMesAno, 0, 0, "nf", 0, "", "", "", "", False)

            ElseIf strGrupo = "B" Then

                '-> Apagar os arquivos temporário existente em temp_fatura_b_individual
                Call lDeleteTempAll(strUsuarioGeradorFaturaAPI)

                Call GeraFaturaGrupoB("API", strZona, strLivro, strConta, 0, strMesAno, 0, 0, "nf", "", "", "", False)

            End If

            GerarFaturas = True

        Catch ex As Exception
            GerarFaturas = False
        End Try

    End Function

    ''' <summary>
    ''' transicao picks the Pix source. False reads the NfPix repository and True reads
    ''' NfTransicaoPix. It is passed ByRef but is never changed here. Errors are caught inside and
    ''' not rethrown, so the caller carries on with the next invoice.
    ''' </summary>
    Private Sub lMontarCodBarrasEPixGrupoA(ByRef objTempFaturaA As entidadeTempFaturaA, ByRef transicao As Boolean)

        Try
            ' This instance is only used for CaminhoLogomarcaEmpresa. GerarQRCode is called on the
            ' type itself.
            Dim objRegraNegocioQRCode = New regraNegocioQRCODE

            '-> Tempo todo limpar as imagens de boleto
            Dim objFaturaAImagePixBarras As New entidadeTempFaturaAImagePixBarras

            Dim objNfPix As New entidadeNfPix
            Dim objRespositoryNfPix As New repositorioNfPix
            Dim objRespositoryListNfPix As Object

            Dim objNfTransicaoPix As New entidadeNfTransicaoPix
            Dim objRespositoryNfTransicaoPix As New repositorioNfTransicaoPix
            Dim objRespositoryListNfTransiscaoPix As Object

            Dim objEntidadeEmpresa As New entidadeEmpresa
            Dim objRepositoryEmpresa As New repositorioEmpresa
            Dim objListEmpresa As Object

            Dim ArrayLogotipoEmpresa As Byte()

            '-> Selecionar a Logomarca da Empresa
            objListEmpresa = objRepositoryEmpresa.Select(objEntidadeEmpresa)

            ' If several company rows come back, the loop keeps the last one's logo. With no rows,
            ' ArrayLogotipoEmpresa stays Nothing and is passed on as is.
            If objListEmpresa.Count <> 0 Then
                For Each objEmpresa As entidadeEmpresa In objListEmpresa
                    ArrayLogotipoEmpresa = objEmpresa.LOGOTIPO
                Next
            End If

            '-> Gerar Codigo de Barra
            Dim Barcode As BarcodeLib.Barcode
            Dim BMP As System.Drawing.Bitmap

            Barcode = Nothing
            BMP = Nothing

            '-> Popular dados na Instancia objFaturaAImagePixBarras
            objFaturaAImagePixBarras.NOMEMAQUINA = istrUsuarioGeradorFatura
            ' These three keys are set on every path. If the year check below fails, lInsert still
            ' saves a row that has only these values and no Pix or barcode image.
            objFaturaAImagePixBarras.NUMNF = objTempFaturaA.NUMNF
            objFaturaAImagePixBarras.GRUPO = objTempFaturaA.GRUPO

            '-> Verifica se executa montagem QRCode de Pix
            If Date.Now.Year.ToString() = objTempFaturaA.MESANO.Split("/")(1) OrElse
               (Date.Now.Year - 1).ToString() = objTempFaturaA.MESANO.Split("/")(1) Then

                ' Each of these pairs forces a blocking full collection and waits for finalizers.
                ' This adds a pause at every step of every invoice.
                GC.Collect()
                GC.WaitForPendingFinalizers()

                If transicao = False Then

                    '-> Montar Instancia objNfPix
                    objNfPix.NUMNF = objTempFaturaA.NUMNF
                    objNfPix.MESANO = objTempFaturaA.MESANO
                    objNfPix.GRUPO = objTempFaturaA.GRUPO

                    '-> Buscar a posição do arquivo de imagem na bases de dados
                    objRespositoryListNfPix = objRespositoryNfPix.Select(objNfPix)

                    If objRespositoryListNfPix.Count <> 0 Then

                        ' Every row with a non-blank PIXLEITURA overwrites PIX and IMAGEPIX, so
                        ' the last such row wins. If no row qualifies, both stay unset.
                        For Each objNfPixItem As entidadeNfPix In objRespositoryListNfPix

                            If Not String.IsNullOrWhiteSpace(objNfPixItem.PIXLEITURA) Then

                                objFaturaAImagePixBarras.PIX = objNfPixItem.PIXLEITURA
                                ' The QR size comes from the resize.image.qrcode.pix.* settings.
                                ' The embedded logo is resolved from the configured logo path, the
                                ' company logo bytes and the resize.image.pix.* settings. A
                                ' non-numeric setting makes Convert.ToInt32 throw, which sends
                                ' control to the catch block.
                                objFaturaAImagePixBarras.IMAGEPIX = regraNegocioQRCODE.GerarQRCode(Convert.ToInt32(GetConfig("resize.image.qrcode.pix.width", Nothing, Nothing, "")), Convert.ToInt32(GetConfig("resize.image.qrcode.pix.height", Nothing, Nothing, "")), objFaturaAImagePixBarras.PIX, objRegraNegocioQRCode.CaminhoLogomarcaEmpresa(Convert.ToString(GetConfig("CAMINHO.LOGOMARCA.EMPRESA", Nothing, Nothing, "")), ArrayLogotipoEmpresa, Convert.ToInt32(GetConfig("resize.image.pix.width", Nothing, Nothing, "")), Convert.ToInt32(GetConfig("resize.image.pix.height", Nothing, Nothing, "")), istrUsuarioGeradorFatura))

                            End If

                        Next

                    End If

                Else

                    '-> Montar Instancia objNfTrasicaoPix
                    objNfTransicaoPix.NUMNF = objTempFaturaA.NUMNF
                    objNfTransicaoPix.MESANO = objTempFaturaA.MESANO
                    objNfTransicaoPix.GRUPO = objTempFaturaA.GRUPO

                    '-> Buscar a posição do arquivo de imagem na bases de dados
                    objRespositoryListNfTransiscaoPix = objRespositoryNfTransicaoPix.Select(objNfTransicaoPix)

                    If objRespositoryListNfTransiscaoPix.Count <> 0 Then

                        ' This follows the same last-non-blank-wins rule as the NfPix branch, but
                        ' reads from the transition table.
                        For Each objNfTransicao As entidadeNfTransicaoPix In objRespositoryListNfTransiscaoPix

                            If Not String.IsNullOrWhiteSpace(objNfTransicao.PIXLEITURA) Then

                                objFaturaAImagePixBarras.PIX = objNfTransicao.PIXLEITURA
                                objFaturaAImagePixBarras.IMAGEPIX = regraNegocioQRCODE.GerarQRCode(Convert.ToInt32(GetConfig("resize.image.qrcode.pix.width", Nothing, Nothing, "")), Convert.ToInt32(GetConfig("resize.image.qrcode.pix.height", Nothing, Nothing, "")), objFaturaAImagePixBarras.PIX, objRegraNegocioQRCode.CaminhoLogomarcaEmpresa(Convert.ToString(GetConfig("CAMINHO.LOGOMARCA.EMPRESA", Nothing, Nothing, "")), ArrayLogotipoEmpresa, Convert.ToInt32(GetConfig("resize.image.pix.width", Nothing, Nothing, "")), Convert.ToInt32(GetConfig("resize.image.pix.height", Nothing, Nothing, "")), istrUsuarioGeradorFatura))

                            End If
                        Next

                    End If

                End If

                GC.Collect()
                GC.WaitForPendingFinalizers()

                ' The barcode text is copied straight from the invoice's CODBARRA. Interleaved 2
                ' of 5 needs digits only, and in an even count, or Encode fails and the catch
                ' block runs.
                objFaturaAImagePixBarras.BARRAS = objTempFaturaA.CODBARRA

                GC.Collect()
                GC.WaitForPendingFinalizers()

                '-> Gerar Codigo de Barra
                Using ms As New IO.MemoryStream
                    Dim vCodBarras As Object

                    vCodBarras = objFaturaAImagePixBarras.BARRAS

                    Barcode = New BarcodeLib.Barcode

                    ' All five branches call Encode with the same type and the same 1030 by 400
                    ' size. AGENC and SEGVIA only decide which branch runs, not the bitmap that is
                    ' produced.
                    If String.IsNullOrWhiteSpace(objTempFaturaA.AGENC) Then
                        BMP = Barcode.Encode(BarcodeLib.TYPE.Interleaved2of5 _
                        , vCodBarras, 1030, 400) 'Código de Barras para a Agência "0000"
                    ElseIf objTempFaturaA.AGENC = "0000" Then
                        BMP = Barcode.Encode(BarcodeLib.TYPE.Interleaved2of5 _
                        , vCodBarras, 1030, 400) 'Código de Barras para a Agência "0000"
                    ElseIf objTempFaturaA.AGENC = "009" Then
                        BMP = Barcode.Encode(BarcodeLib.TYPE.Interleaved2of5 _
                        , vCodBarras, 1030, 400) 'Código de Barras para a Agência "009"
                    ElseIf objTempFaturaA.SEGVIA = 1 Then
                        BMP = Barcode.Encode(BarcodeLib.TYPE.Interleaved2of5 _
                        , vCodBarras, 1030, 400) 'Código de Barras para a 2 Vias
                    Else
                        BMP = Barcode.Encode(BarcodeLib.TYPE.Interleaved2of5 _
                        , vCodBarras, 1030, 400) 'Código de Barras para a Agência Diferente de "0000" ou diferente de 009
                    End If

                    ' The bitmap is serialized as BMP into the memory stream, and the stream's
                    ' backing buffer becomes IMAGEBARRAS. The bitmap is disposed only on success;
                    ' if Save throws, it is left for the collector.
                    BMP.Save(ms, Imaging.ImageFormat.Bmp)
                    objFaturaAImagePixBarras.IMAGEBARRAS = ms.GetBuffer
                    BMP.Dispose()
                End Using

                GC.Collect()
                GC.WaitForPendingFinalizers()

            End If

            '-> Salvar Fatura as Imagens do Pix e Código de Barras (tempFaturaAImagePixBarras)
            lInsert(objFaturaAImagePixBarras)

        Catch ex As Exception

            ' On any failure, every temporary row for istrUsuarioGeradorFatura is removed, not
            ' just this invoice's. A modal box is then shown, which blocks an unattended API run
            ' until someone dismisses it.
            lDeleteTempAll(istrUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lMontarCodBarrasePixGrupoA" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' This mirrors the group A builder field for field, with entidadeTempFatura as input and
    ''' entidadeTempFaturaBImagePixBarras as the stored row. Any change to the year check, Pix
    ''' lookup or barcode settings must be made in both methods.
    ''' </summary>
    Private Sub lMontarCodBarrasEPixGrupoB(ByRef objTempFatura As entidadeTempFatura, ByRef transicao As Boolean)

        Try

            Dim objRegraNegocioQRCode = New regraNegocioQRCODE

            '-> Tempo todo limpar as imagens de boleto
            Dim objFaturaBImagePixBarras As New entidadeTempFaturaBImagePixBarras

            Dim objNfPix As New entidadeNfPix
            Dim objRespositoryNfPix As New repositorioNfPix
            Dim objRespositoryListNfPix As Object

            Dim objNfTransicaoPix As New entidadeNfTransicaoPix
            Dim objRespositoryNfTransicaoPix As New repositorioNfTransicaoPix
            Dim objRespositoryListNfTransiscaoPix As Object

            Dim objEntidadeEmpresa As New entidadeEmpresa
            Dim objRepositoryEmpresa As New repositorioEmpresa
            Dim objListEmpresa As Object

            Dim ArrayLogotipoEmpresa As Byte()

            '-> Selecionar a Logomarca da Empresa
            objListEmpresa = objRepositoryEmpresa.Select(objEntidadeEmpresa)

            If objListEmpresa.Count <> 0 Then
                For Each objEmpresa As entidadeEmpresa In objListEmpresa
                    ArrayLogotipoEmpresa = objEmpresa.LOGOTIPO
                Next
            End If

            '-> Gerar Codigo de Barra
            Dim Barcode As BarcodeLib.Barcode
            Dim BMP As System.Drawing.Bitmap

            Barcode = Nothing
            BMP = Nothing

            '-> Popular dados na Instancia objFaturbImagePixBarras
            objFaturaBImagePixBarras.NOMEMAQUINA = istrUsuarioGeradorFatura
            objFaturaBImagePixBarras.NUMNF = objTempFatura.NUMNF
            objFaturaBImagePixBarras.GRUPO = objTempFatura.GRUPO

            '-> Verifica se executa montagem QRCode de Pix
            If Date.Now.Year.ToString() = objTempFatura.MESANO.Split("/")(1) OrElse
               (Date.Now.Year - 1).ToString() = objTempFatura.MESANO.Split("/")(1) Then

                GC.Collect()
                GC.WaitForPendingFinalizers()

                If transicao = False Then

                    '-> Montar Instancia objNfPix
                    objNfPix.NUMNF = objTempFatura.NUMNF
                    objNfPix.MESANO = objTempFatura.MESANO
                    objNfPix.GRUPO = objTempFatura.GRUPO

                    '-> Buscar a posição do arquivo de imagem na bases de dados
                    objRespositoryListNfPix = objRespositoryNfPix.Select(objNfPix)

                    If objRespositoryListNfPix.Count <> 0 Then

                        ' When several Pix rows have a reading, the last one replaces the earlier
                        ' PIX and IMAGEPIX values.
                        For Each objNfPixItem As entidadeNfPix In objRespositoryListNfPix

                            If Not String.IsNullOrWhiteSpace(objNfPixItem.PIXLEITURA) Then

                                objFaturaBImagePixBarras.PIX = objNfPixItem.PIXLEITURA
                                objFaturaBImagePixBarras.IMAGEPIX = regraNegocioQRCODE.GerarQRCode(Convert.ToInt32(GetConfig("resize.image.qrcode.pix.width", Nothing, Nothing, "")), Convert.ToInt32(GetConfig("resize.image.qrcode.pix.height", Nothing, Nothing, "")), objFaturaBImagePixBarras.PIX, objRegraNegocioQRCode.CaminhoLogomarcaEmpresa(Convert.ToString(GetConfig("CAMINHO.LOGOMARCA.EMPRESA", Nothing, Nothing, "")), ArrayLogotipoEmpresa, Convert.ToInt32(GetConfig("resize.image.pix.width", Nothing, Nothing, "")), Convert.ToInt32(GetConfig("resize.image.pix.height", Nothing, Nothing, "")), istrUsuarioGeradorFatura))

                            End If

                        Next

                    End If


                Else

                    '-> Montar Instancia objNfTrasicaoPix
                    objNfTransicaoPix.NUMNF = objTempFatura.NUMNF
                    objNfTransicaoPix.MESANO = objTempFatura.MESANO
                    objNfTransicaoPix.GRUPO = objTempFatura.GRUPO

                    '-> Buscar a posição do arquivo de imagem na bases de dados
                    objRespositoryListNfTransiscaoPix = objRespositoryNfTransicaoPix.Select(objNfTransicaoPix)

                    If objRespositoryListNfTransiscaoPix.Count <> 0 Then

                        For Each objNfTransicao As entidadeNfTransicaoPix In objRespositoryListNfTransiscaoPix

                            If Not String.IsNullOrWhiteSpace(objNfTransicao.PIXLEITURA) Then

                                objFaturaBImagePixBarras.PIX = objNfTransicao.PIXLEITURA
                                objFaturaBImagePixBarras.IMAGEPIX = regraNegocioQRCODE.GerarQRCode(Convert.ToInt32(GetConfig("resize.image.qrcode.pix.width", Nothing, Nothing, "")), Convert.ToInt32(GetConfig("resize.image.qrcode.pix.height", Nothing, Nothing, "")), objFaturaBImagePixBarras.PIX, objRegraNegocioQRCode.CaminhoLogomarcaEmpresa(Convert.ToString(GetConfig("CAMINHO.LOGOMARCA.EMPRESA", Nothing, Nothing, "")), ArrayLogotipoEmpresa, Convert.ToInt32(GetConfig("resize.image.pix.width", Nothing, Nothing, "")), Convert.ToInt32(GetConfig("resize.image.pix.height", Nothing, Nothing, "")), istrUsuarioGeradorFatura))

                            End If
                        Next
                    End If

                End If

                GC.Collect()
                GC.WaitForPendingFinalizers()

                objFaturaBImagePixBarras.BARRAS = objTempFatura.CODBARRA

                GC.Collect()
                GC.WaitForPendingFinalizers()

                '-> Gerar Codigo de Barra
                Using ms As New IO.MemoryStream

                    Dim vCodBarras As Object

                    vCodBarras = objFaturaBImagePixBarras.BARRAS
                    Barcode = New BarcodeLib.Barcode

                    ' As in group A, every agency and second-copy branch encodes with identical
                    ' parameters.
                    If String.IsNullOrWhiteSpace(objTempFatura.AGENC) Then
                        BMP = Barcode.Encode(BarcodeLib.TYPE.Interleaved2of5 _
                        , vCodBarras, 1030, 400) 'Código de Barras para a Agência "0000"
                    ElseIf objTempFatura.AGENC = "0000" Then
                        BMP = Barcode.Encode(BarcodeLib.TYPE.Interleaved2of5 _
                        , vCodBarras, 1030, 400) 'Código de Barras para a Agência "0000"
                    ElseIf objTempFatura.AGENC = "009" Then
                        BMP = Barcode.Encode(BarcodeLib.TYPE.Interleaved2of5 _
                        , vCodBarras, 1030, 400) 'Código de Barras para a Agência "009"
                    ElseIf objTempFatura.SEGVIA = 1 Then
                        BMP = Barcode.Encode(BarcodeLib.TYPE.Interleaved2of5 _
                        , vCodBarras, 1030, 400) 'Código de Barras para a 2 Vias
                    Else
                        BMP = Barcode.Encode(BarcodeLib.TYPE.Interleaved2of5 _
                        , vCodBarras, 1030, 400) 'Código de Barras para a Agência Diferente de "0000" ou diferente de 009
                    End If

                    BMP.Save(ms, Imaging.ImageFormat.Bmp)
                    objFaturaBImagePixBarras.IMAGEBARRAS = ms.GetBuffer
                    BMP.Dispose()

                End Using

                GC.Collect()
                GC.WaitForPendingFinalizers()

            End If

            '-> Salvar Fatura as Imagens do Pix e Código de Barras (tempFaturaBImagePixBarras)
            lInsert(objFaturaBImagePixBarras)

        Catch ex As Exception

            ' This cleans up all of the user's temporary rows and shows a blocking error box. The
            ' exception is not rethrown.
            lDeleteTempAll(istrUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lMontarCodBarrasePixGrupoB" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the folder has no files or the user confirms deletion. Returns False on No
    ''' or Cancel, and closing the dialog counts as Cancel. A missing folder makes GetFiles throw,
    ''' and nothing here catches that.
    ''' </summary>
    Private Function lApagarArquivosFaturasIndividualPasta(ByVal sCaminho As String) As Boolean

        Dim asFiles() As String
        Dim i As Integer

        lApagarArquivosFaturasIndividualPasta = True

        ' The empty array is replaced at once by the result of GetFiles.
        ReDim asFiles(-1)
        asFiles = IO.Directory.GetFiles(sCaminho, "*.*")

        'verifica se existe algum arquivo na pasta
        If asFiles.Length = 0 Then
            Exit Function
        Else

            '-> Verifica se deleta os dados da Tabela
            Me.frmImpFaturas.vResp = MessageBox.Show(String.Format("Deseja realmente excluir os registros que contem na pasta {0} ?", sCaminho), "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If Me.frmImpFaturas.vResp = vbYes Then
                ' Each file is deleted on its own, and errors are ignored. Locked or protected
                ' files stay behind while the method still returns True.
                For i = 0 To asFiles.Length - 1
                    Try
                        'eliminando o arquivo
                        IO.File.Delete(asFiles(i))
                    Catch ex As Exception
                    End Try
                Next
                lApagarArquivosFaturasIndividualPasta = True

            ElseIf Me.frmImpFaturas.vResp = vbNo Then

                lApagarArquivosFaturasIndividualPasta = False

            ElseIf Me.frmImpFaturas.vResp = vbCancel Then

                lApagarArquivosFaturasIndividualPasta = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds an extra SQL WHERE fragment from the checked rows of lsvClasses. Each subitem's text
    ''' is appended directly after FATURAS.CODCLAS, so that text must hold the operator and value.
    ''' For example, checked rows with "= 3" and "= 5" give " AND ( FATURAS.CODCLAS = 3 OR
    ''' FATURAS.CODCLAS = 5) ".
    ''' </summary>
    Private Function MontaFiltroClasse() As String
        Try
            Dim vClasse As String = String.Empty
            Dim vCont As Short

            With Me.frmImpFaturas.lsvClasses

                ' When the item at index 1 is checked, no filter is built and an empty string is
                ' returned. Index 0 is never read, and the list must have at least two items or
                ' this line throws.
                If Not Me.frmImpFaturas.lsvClasses.Items.Item(1).Checked = True Then

                    For vCont = 2 To .Items.Count - 1

                        If .Items.Item(vCont).Checked = True Then
                            ' " OR " is inserted only once vClasse already has text, so the first
                            ' condition has no leading separator.
                            vClasse = vClasse & IIf(Len(Trim(vClasse)) > 0, " OR ", String.Empty) & " FATURAS.CODCLAS " & .Items.Item(vCont).SubItems(1).Text
                        End If

                    Next

                    ' The AND wrapper is added only when at least one class was checked. With none
                    ' checked, the result stays empty and no class filter is applied.
                    If vClasse <> String.Empty Then vClasse = " AND (" & vClasse & ") "
                End If

            End With

            MontaFiltroClasse = vClasse
        Catch ex As Exception

            ' After an error the function returns Nothing instead of an empty string, because
            ' MontaFiltroClasse is never assigned on this path.
            lDeleteTempAll(istrUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaFiltroClasse" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

End Class
