Imports System.IO
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class frmImpFaturas

    ''' <summary>
    ''' The slip's bank block of one invoice (one row, columns in the order lPrint copies them). With a bar
    ''' code the "nosso número" is its 7 digits from position 22, followed by the check digit when there is
    ''' one; without, the configured number. The bank number is the invoice's bank when it has one.
    ''' </summary>
    Private Function FaturaBanco(ByVal vNumNF As Integer, ByVal sCodBarras As Object, ByVal sBanco As String, ByVal iDv As Integer) As DataTable
        Dim DtTable As New DataTable
        Dim lstrCodBarras As String = Convert.ToString(sCodBarras)
        Dim lstrNossoNumero As String
        Dim lbytImage() As Byte = Nothing
        Dim lstrImagem As String = GetConfig("imagem.banco.faturas.boleto", Nothing, Nothing, "")

        If lstrImagem <> "" AndAlso File.Exists(lstrImagem) Then lbytImage = File.ReadAllBytes(lstrImagem)

        DtTable.Columns.Add("NUMNF", GetType(Integer))
        DtTable.Columns.Add("ACEITE_BANCO", GetType(String))
        DtTable.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
        DtTable.Columns.Add("CARTEIRA_BANCO", GetType(String))
        DtTable.Columns.Add("ESPECIE_BANCO", GetType(String))
        DtTable.Columns.Add("ESPECIES_BANCO", GetType(String))
        DtTable.Columns.Add("IMAGE_BANCO", GetType(Byte()))
        DtTable.Columns.Add("NOME_BANCO", GetType(String))
        DtTable.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
        DtTable.Columns.Add("NUMERO_BANCO", GetType(String))

        If lstrCodBarras <> "" And lstrCodBarras <> "0" Then
            lstrNossoNumero = Mid(lstrCodBarras, 22, 7) & IIf(iDv > 0, "-" & iDv, "")
        Else
            lstrNossoNumero = GetConfig("nosso.numero.banco.faturas.boleto", Nothing, Nothing, "")
        End If

        DtTable.Rows.Add(vNumNF,
                         GetConfig("aceite.banco.faturas.boleto", Nothing, Nothing, ""),
                         GetConfig("agencia.codbeneficiario.banco.faturas.boleto", Nothing, Nothing, ""),
                         GetConfig("carteira.banco.faturas.boleto", Nothing, Nothing, ""),
                         GetConfig("especie.banco.faturas.boleto", Nothing, Nothing, ""),
                         GetConfig("especies.banco.faturas.boleto", Nothing, Nothing, ""),
                         lbytImage,
                         GetConfig("nome.banco.faturas.boleto", Nothing, Nothing, ""),
                         lstrNossoNumero,
                         IIf(sBanco <> "" And sBanco <> "0", sBanco, GetConfig("numero.banco.faturas.boleto", Nothing, Nothing, "")))

        Return DtTable
    End Function

    ''' <summary>
    ''' The overdue notices printed on the invoice (numnf, mesanoref, reaviso) from the user's print batch. The invoice and
    ''' month go to the session as parameters (one connection serves the caller's query), which the text reads.
    ''' </summary>
    Private Function QueryReavisos(ByVal adblNumNf As Object, ByVal astrMesAnoRef As Object) As String
        repositorioBase.Executar("SET @reaviso_numnf = @numnf, @reaviso_mesanoref = @mesanoref",
                                 New With {.numnf = Val(Convert.ToString(adblNumNf)), .mesanoref = Convert.ToString(astrMesAnoRef)})
        Return "SELECT `numnf`, `mesanoref`, `reaviso_mensagem` AS `reaviso` FROM `temp_fatura` " &
               " WHERE `numnf` = @reaviso_numnf AND `mesanoref` = @reaviso_mesanoref AND IFNULL(`reaviso_mensagem`, '') <> '' "
    End Function

    ''' <summary>The run's invoices as a PDF file of their own (Fatura_yyyyMMddHHmmss.pdf) in sCaminhoPDF.</summary>
    Public Function lPrintIndividual(ByVal vNomeRPT As String) As String
        Dim lstrCaminhoAnterior As String = sCaminhoPDF
        Dim lstrArquivo As String

        If String.IsNullOrEmpty(sCaminhoPDF) Then sCaminhoPDF = Path.GetTempPath()
        If Not sCaminhoPDF.EndsWith(Path.DirectorySeparatorChar) And Not sCaminhoPDF.EndsWith("\") Then sCaminhoPDF &= Path.DirectorySeparatorChar

        Try
            lPrint(vNomeRPT, True)
            lstrArquivo = sCaminhoPDF & "Fatura_" & Now.ToString("yyyyMMddHHmmssfff") & ".pdf"
            If File.Exists(sCaminhoPDF & "fatura.pdf") Then
                File.Move(sCaminhoPDF & "fatura.pdf", lstrArquivo)
                Return lstrArquivo
            End If
            Return ""
        Finally
            sCaminhoPDF = lstrCaminhoAnterior
        End Try
    End Function

    ''' <summary>
    ''' The run's invoices as a PDF (lPrintIndividual), each queued for e-mail (envio_email_faturas, not yet
    ''' sent) to its consumer's address; the e-mail screen sends the queue.
    ''' </summary>
    Public Sub lPrintEmail(ByVal vNomeRPT As String)
        Dim lstrTabela As String = IIf(opbGrupoA.Checked, "temp_fatura_a", "temp_fatura")
        Dim dtFaturas As DataTable

        If lPrintIndividual(vNomeRPT) = "" Then Exit Sub

        dtFaturas = repositorioBase.ConsultarTabela("SELECT `t`.`numnf`, `t`.`zona`, `t`.`livro`, `t`.`conta`, `t`.`rota`, `c`.`email` FROM `" & lstrTabela & "` `t` " &
                                                    " LEFT JOIN `consum` `c` ON `c`.`consreg` = `t`.`cons_id` WHERE `t`.`nomemaquina` = @usuario",
                                                    New With {.usuario = strUsuarioGeradorFatura})
        For Each linha As DataRow In dtFaturas.Rows
            Dim objEnvio As New entidadeEnvioEmailFaturas
            objEnvio.NUMNF = CInt(linha("numnf"))
            objEnvio.ZONA = Convert.ToString(linha("zona"))
            objEnvio.LIVRO = Convert.ToString(linha("livro"))
            objEnvio.CONTA = Convert.ToString(linha("conta"))
            objEnvio.ROTA = Convert.ToString(linha("rota"))
            objEnvio.EMAIL = Convert.ToString(linha("email"))
            objEnvio.ENVIOEMAIL = "0"
            objEnvio.DATAENVIO = Now
            If Not lInsert(objEnvio) Then Exit Sub
        Next
    End Sub

End Class
