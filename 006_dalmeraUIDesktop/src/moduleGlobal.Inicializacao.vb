' Copies company, database and feature settings from configuration into module-level globals and
' runs startup checks for the desktop program. CarregaDadosVariavel must run before
' VerificarNF3eNaoGeradas, because the invoice queries read the company acronym global it sets.
' ValidaBandeira compares the tariff flag from one repository query with an online pair from
' another, and it calls BuscarTipoBandeira to turn flag type IDs into upper-case descriptions
' before comparing them. Failures surface in different ways. Some methods rethrow,
' VerificarNF3eNaoGeradas returns -1, and the Boolean checks return False.
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util
Imports System.Windows.Forms

Partial Public Module moduleGlobal

    ''' <summary>
    ''' The conversions run in order inside one Try. If a key is empty or not convertible, the load
    ''' stops there and the Catch passes the exception on to the caller.
    ''' </summary>
    Sub CarregaDadosVariavel()
        Try

            ' Set from the local machine clock, not read from configuration or the database.
            gDtBcoDados = DateTime.Now
            ' CShort only accepts values from -32768 to 32767, so a key such as "40000" overflows
            ' and ends the load here.
            gintEmpresa_Codigo = CShort(GetConfig("codigo.empresa", Nothing, Nothing, ""))
            gstrEmpresa_Nome_Sel = String.Empty
            gstrEmpresa_Nome = CStr(GetConfig("empresa.nome", Nothing, Nothing, ""))
            gstrEmpresa_0800 = CStr(GetConfig("empresa.0800", Nothing, Nothing, ""))
            gstrEmpresa_EMAIL = CStr(GetConfig("empresa.email", Nothing, Nothing, ""))
            gstrEmpresa_Cidade = CStr(GetConfig("empresa.municipio", Nothing, Nothing, ""))
            gstrEmpresa_Sigla = CStr(GetConfig("empresa.sigla", Nothing, Nothing, ""))
            gstrEmpresa_UF = CStr(GetConfig("empresa.uf", Nothing, Nothing, ""))
            gstrEmpresa_CNPJ = CStr(GetConfig("empresa.cnpj", Nothing, Nothing, ""))
            gstrEmpresa_CodRes89 = CStr(GetConfig("empresa.cod.res89", Nothing, Nothing, ""))
            gstrEmpresa_DevDuplPgtoAuto = CStr(GetConfig("empresa.devduplpgto.automatico", Nothing, Nothing, ""))
            gstrReaviso_na_fatura = CStr(GetConfig("reaviso.na.fatura", Nothing, Nothing, ""))
            gstrDBEsquema = CStr(GetConfig("database.esquema", Nothing, Nothing, ""))
            gstrDBColunas = CStr(GetConfig("database.esquema.colunas", Nothing, Nothing, ""))
            gstrDBVisao = CStr(GetConfig("database.esquema.view", Nothing, Nothing, ""))
            gstrBDCMelreLia = CStr(GetConfig("banco.comercial.lc", Nothing, Nothing, ""))
            gstrDBFatwin = CStr(GetConfig("integracao.bd.fatwin", Nothing, Nothing, ""))
            ' LCase stores this value in lower case, so any later comparison against it must use
            ' lower-case text.
            gstrBDMMelreLia = CStr(LCase(GetConfig("banco.medicao.lc", Nothing, Nothing, "")))
            gstrBDCEPNSS = CStr(GetConfig("banco.cep.selteza", Nothing, Nothing, ""))
            gstrProcessa_Desligado = CStr(GetConfig("processa.desligado", Nothing, Nothing, ""))
            gstrEmpresa_Modelo2 = CStr(GetConfig("empresa.modelo2", Nothing, Nothing, ""))
            gstrSistemaSocios = CStr(GetConfig("sistema.socios.novo", Nothing, Nothing, ""))
            gstrDataBaseSocios = CStr(GetConfig("database.socios.novo", Nothing, Nothing, ""))
            gstrEmpresa_CapSocialAutomatic = CStr(GetConfig("empresa.cap.social.automatico", Nothing, Nothing, ""))
            gstrEmpresa_ModItens = CStr(GetConfig("empresa.moditens", Nothing, Nothing, ""))
            gstrZlcMask = CStr(LCase(GetConfig("sgd.uc.mask", Nothing, Nothing, "")))
            gstrPesquisaZona999 = CStr(GetConfig("pesquisa.zona.999", Nothing, Nothing, ""))
            gstrEmpresaUsarNovoCalIlum = CStr(GetConfig("empresa.usar.novo.calc.ilum", Nothing, Nothing, ""))
            gstrEmpresa_Conjunto = CStr(GetConfig("empresa.conjunto", Nothing, Nothing, ""))
            gstrEmpresa_Endereco = CStr(GetConfig("empresa.endereco", Nothing, Nothing, ""))
            gstrEmpresa_Fone = CStr(GetConfig("empresa.fone", Nothing, Nothing, ""))
            gstrEmpresa_Site = CStr(GetConfig("empresa.site", Nothing, Nothing, ""))
            ' CDate reads the text using the current culture, so the same configured string can
            ' give different dates on machines with different regional settings.
            gdteDataBandeiraInicio = CDate(GetConfig("data.bandeira.inicio", Nothing, Nothing, ""))
            ' CDbl also follows the current culture's decimal separator, so a value written with a
            ' comma or a dot may be read differently on machines with different settings.
            gdblUfita = CDbl(GetConfig("iluminacao.publica.ufita", Nothing, Nothing, ""))
            gdblUfir = CDbl(GetConfig("iluminacao.publica.ufir", Nothing, Nothing, ""))
            gstrREN_863_2019_12_GRUPO_A = CStr(GetConfig("ren.863.2019.12.grupo.a", Nothing, Nothing, ""))
            gstrREN_863_2019_12_GRUPO_B_IP = CStr(GetConfig("ren.863.2019.12.grupo.b.ip", Nothing, Nothing, ""))
            gstrPIS_COFINS_SEM_ICMS = CStr(GetConfig("pis.cofins.sem.icms", Nothing, Nothing, ""))
            glngPortaria_Sef_344_2019 = CLng(GetConfig("PORTARIA.SEF.344.2019", Nothing, Nothing, ""))
            gstrEmpresaSistemaComercial = CStr(GetConfig("empresa.sistema.comercial", Nothing, Nothing, ""))
            gstrMsgFatLocalVotacao = CStr(GetConfig("msg.fat.local.votacao", Nothing, Nothing, ""))
            gstrMsgTexLocalVotacao = CStr(GetConfig("msg.texto.local.votacao", Nothing, Nothing, ""))
            vstrBD_Site = CStr(GetConfig("site.database", Nothing, Nothing, ""))

        Catch ObjectException As Exception
            ' Throw without an operand passes on the original exception with its stack trace
            ' intact.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Looks up flag type rows by ID and returns the description in upper case. "ONLINE" reads
    ''' through Select_1, and any other vTipo reads through Select. An empty result returns
    ''' String.Empty.
    ''' </summary>
    Public Function BuscarTipoBandeira(ByVal vId As Integer, ByVal vTipo As String) As String

        Dim objentidadeTipoBandeira As New entidadeTipoBandeira
        Dim objrepositorioTipoBandeira As New repositorioTipoBandeira
        Dim lista
        Dim tipoBandeira As String
        Dim vAplicativo As String

        Try
            tipoBandeira = String.Empty

            objentidadeTipoBandeira.ID = vId
            If vTipo = "ONLINE" Then
                lista = objrepositorioTipoBandeira.Select_1(objentidadeTipoBandeira)
            Else
                lista = objrepositorioTipoBandeira.Select(objentidadeTipoBandeira)
            End If

            If lista.Count <> 0 Then
                ' When several rows match, each one overwrites vAplicativo, so only the last row's
                ' description is returned.
                For Each itemEntidade As entidadeTipoBandeira In lista
                    ' A DBNull description becomes an empty string, so the returned value is never
                    ' DBNull.
                    vAplicativo = IIf(IsDBNull(itemEntidade.DESCRICAO), String.Empty, itemEntidade.DESCRICAO)
                Next
                ' Upper-casing lets ValidaBandeira compare descriptions from both query paths
                ' without case differences.
                tipoBandeira = vAplicativo.ToUpper
            End If

            ' On an exception this assignment is skipped and the exception is passed on to the
            ' caller.
            BuscarTipoBandeira = tipoBandeira
        Catch objectException As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a warning text when PIX.ATIVO is "True" and the configured certificate expiry date
    ''' is within ten days or already past. Otherwise it returns an empty string.
    ''' </summary>
    Public Function ValidaCertificadoDigitalEmpresa() As String

        Dim retorno As String = String.Empty
        Dim pix As Boolean = IIf(GetConfig("PIX.ATIVO", Nothing, Nothing, "") = CStr("True"), True, False)

        If pix = True Then
            Dim tempoLimiteAviso As Integer = 10

            ' This call has no Try around it, so an empty or unparsable expiry date setting throws
            ' to the caller.
            Dim dhc_empresa As DateTime = DateTime.Parse(Convert.ToDateTime(GetConfig("DATA.VENCIMENTO.CERTIFICADODIGITAL.EMPRESA", Nothing, Nothing, "")))
            Dim dataAtual As DateTime = DateTime.Now

            ' TimeSpan.Days truncates toward zero. Expiry 10.9 days ahead gives 10, which falls in
            ' the warning window. Expiry half a day in the past gives 0, which still takes the
            ' "dias de vencer" branch rather than the expired one.
            Dim diasRestantes As Integer = (dhc_empresa - dataAtual).Days

            ' The warning window is 0 to 10 days inclusive. Anything beyond 10 days returns an
            ' empty string.
            If diasRestantes <= tempoLimiteAviso And diasRestantes >= 0 Then
                retorno = $"Atenção: a data do seu certificado digital está a {diasRestantes} dias de vencer! Contate a equipe de TI imediatamente."

            ElseIf diasRestantes < 0 Then
                retorno = "Atenção: o certificado digital já venceu! Contate a equipe de TI imediatamente."
            Else
                retorno = String.Empty
            End If
        End If
        Return retorno
    End Function

    ''' <summary>
    ''' Returns True only when the approved flag in force now (Select_3) agrees with the online data
    ''' (Select_4). Both queries must return the same number of rows, and the local type and value
    ''' must match one of the two online type/value pairs.
    ''' </summary>
    Public Function ValidaBandeira() As Boolean
        Dim objentidadeBandeira As New entidadeBandeira
        Dim objrepositorioBandeira As New repositorioBandeira
        Dim vValido As Boolean
        Dim lista
        Dim qtdGeracao As Integer
        Dim qtdGeracaoOnline As Integer
        Dim itemEntidade As entidadeBandeira
        Dim vTipoBandeira As String
        Dim tipoBandeira As String
        Dim tipoBandeira2 As String
        Dim vAplicativoBx As String
        Dim vTipoBandeiraOnline As String
        Dim tipoBandeiraOnline As String
        Dim tipoBandeiraOnline2 As String
        Dim vAplicativoOnline As String

        Try
            vValido = True

            qtdGeracao = 0
            qtdGeracaoOnline = 0

            objentidadeBandeira.VIGENCIA = DateTime.Now
            objentidadeBandeira.APROVACAO = True
            ' Select_3 and Select_4 both receive this entity, so both queries use the same
            ' VIGENCIA and APROVACAO filter.
            lista = objrepositorioBandeira.Select_3(objentidadeBandeira)
            If lista.Count <> 0 Then
                ' Each row overwrites the variables, so only the last row's type and value are
                ' compared.
                For Each itemEntidade In lista
                    ' On DBNull the IIf yields 0, which is stored in the String as "0". A later
                    ' lookup then searches for type ID 0.
                    vTipoBandeira = IIf(IsDBNull(itemEntidade.IDTIPO_BANDEIRA), 0, itemEntidade.IDTIPO_BANDEIRA)
                    tipoBandeira = IIf(IsDBNull(itemEntidade.IDTIPO_BANDEIRA), 0, itemEntidade.IDTIPO_BANDEIRA)
                    vAplicativoBx = IIf(IsDBNull(itemEntidade.VALOR), 0, itemEntidade.VALOR)
                    tipoBandeira2 = IIf(IsDBNull(itemEntidade.VALOR), 0, itemEntidade.VALOR)
                Next
                qtdGeracao = lista.Count
            End If

            ' These strings stay Nothing only when Select_3 returned no rows. In that case they
            ' become empty rather than being looked up.
            If tipoBandeira Is Nothing Then
                tipoBandeira = String.Empty
                vTipoBandeira = String.Empty
            Else
                ' The ID held as text is converted to the Integer parameter. The description
                ' returned then replaces both variables, so vTipoBandeira and tipoBandeira hold
                ' the same value from here on.
                tipoBandeira = BuscarTipoBandeira(tipoBandeira, "APLICATIVO")
                vTipoBandeira = tipoBandeira
            End If

            ' Nothing here also means Select_3 was empty. Setting the value to an empty string
            ' keeps the later <> comparisons from seeing Nothing.
            If vAplicativoBx Is Nothing Then
                vAplicativoBx = String.Empty
                tipoBandeira2 = String.Empty
            End If

            lista = objrepositorioBandeira.Select_4(objentidadeBandeira)
            If lista.Count <> 0 Then
                For Each itemEntidade In lista
                    ' Each online row carries two type/value pairs: the main pair
                    ' (IDTIPO_BANDEIRA, VALOR) and the BX pair (IDTIPO_BANDEIRA_BX, VALOR_BX).
                    vTipoBandeiraOnline = IIf(IsDBNull(itemEntidade.IDTIPO_BANDEIRA), 0, itemEntidade.IDTIPO_BANDEIRA)
                    tipoBandeiraOnline = IIf(IsDBNull(itemEntidade.VALOR), 0, itemEntidade.VALOR)
                    vAplicativoOnline = IIf(IsDBNull(itemEntidade.IDTIPO_BANDEIRA_BX), 0, itemEntidade.IDTIPO_BANDEIRA_BX)
                    tipoBandeiraOnline2 = IIf(IsDBNull(itemEntidade.VALOR_BX), 0, itemEntidade.VALOR_BX)
                Next
                qtdGeracaoOnline = lista.Count
            End If

            If vTipoBandeiraOnline Is Nothing Then
                vTipoBandeiraOnline = String.Empty
                vAplicativoOnline = String.Empty
            Else
                ' Both online type IDs are resolved through the "ONLINE" path, which uses
                ' Select_1. This happens only when Select_4 returned rows.
                vTipoBandeiraOnline = BuscarTipoBandeira(vTipoBandeiraOnline, "ONLINE")
                vAplicativoOnline = BuscarTipoBandeira(vAplicativoOnline, "ONLINE")
            End If

            If tipoBandeiraOnline Is Nothing Then
                tipoBandeiraOnline = String.Empty
                tipoBandeiraOnline2 = String.Empty
            End If

            ' The local type may match either online type. Example: local type X with value 1.5,
            ' online main pair X with 1.5, BX pair Y with 2.0. The first block compares 1.5 with
            ' 1.5. The second block finds no match for X against Y, then finds X against the main
            ' type and compares 1.5 with 1.5 again, so the result stays True. If both queries
            ' return no rows, every value is empty, and the result is True.
            If qtdGeracao = qtdGeracaoOnline Then
                'VALIDA BANDEIRAS NORMAL
                If tipoBandeira = vTipoBandeiraOnline Then
                    If vAplicativoBx <> tipoBandeiraOnline Then
                        vValido = False
                    End If
                ElseIf tipoBandeira = vAplicativoOnline Then
                    If vAplicativoBx <> tipoBandeiraOnline2 Then
                        vValido = False
                    End If
                Else
                    vValido = False
                End If

                'VALIDA BANDEIRAS BX
                If vTipoBandeira = vAplicativoOnline Then
                    If tipoBandeira2 <> tipoBandeiraOnline2 Then
                        vValido = False
                    End If
                ElseIf vTipoBandeira = vTipoBandeiraOnline Then
                    If tipoBandeira2 <> tipoBandeiraOnline Then
                        vValido = False
                    End If
                Else
                    vValido = False
                End If
            Else
                vValido = False
            End If

            ' If any step throws, the empty Catch skips this assignment, and the function returns
            ' False, the Boolean default.
            ValidaBandeira = vValido
        Catch objectException As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns False only when PIX.ATIVO parses as true and the error check for service 1 at the
    ''' current time returns a row with a non-zero ID. It returns True when PIX is off, the list is
    ''' Nothing or empty, or every row has ID 0.
    ''' </summary>
    Public Function ValidaServicoAutomatico() As Boolean
        Dim objentidadeServicos As entidadeServicos
        Dim objrepositorioServicos As repositorioServicos
        Dim lista
        Dim pix As Boolean

        Try
            pix = False
            ' Boolean.TryParse accepts "true" in any letter case. On unparsable or empty text it
            ' leaves pix False, so the check is skipped.
            Boolean.TryParse(GetConfig("PIX.ATIVO", Nothing, Nothing, ""), pix)

            If pix = True Then
                objentidadeServicos = New entidadeServicos
                objentidadeServicos.IDSERVICO = 1
                objentidadeServicos.DATA = System.DateTime.Now
                objrepositorioServicos = New repositorioServicos
                lista = objrepositorioServicos.Select_Verifica_Erro(objentidadeServicos)
                If Not lista Is Nothing Then
                    If lista.Count > 0 Then
                        For Each itemEntidade As entidadeServicos In lista
                            If itemEntidade.ID <> 0 Then
                                Return False
                            End If
                        Next
                    End If
                End If
            End If

            Return True
        Catch objectException As Exception
            ' Any exception while querying counts as a failed check.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds up four counts for the current billing month: group A and group B invoices missing from
    ''' their TEMP_FATURA_NF3E table, plus those present there but not yet marked as sent.
    ''' </summary>
    Public Function VerificarNF3eNaoGeradas() As Long
        'RETORNA 0 SE NÃO EXISTIR FATURAS GERADAS
        'RETORNA -1 PARA EXCEções de sql

        Dim objentidade As New entidadeAtualizaBancoDados
        Dim objrepositorio As New repositorioAtualizaBancoDados
        Dim dtbRetorno As DataTable
        ' This value stays in place when the configuration row is missing.
        Dim AnoMesReferencia = "000000"
        Dim qtdeFatura As Long
        Dim strSQL As String

        Try

            strSQL = "Select valor "
            strSQL = strSQL & "From configuracoes "
            strSQL = strSQL & "Where nome = 'mes.ano.faturamento' "
            objentidade.QUERY_NAME = strSQL
            dtbRetorno = objrepositorio.Consultar(objentidade)
            If dtbRetorno.Rows.Count > 0 Then
                For Each row As DataRow In dtbRetorno.Rows
                    ' The stored month/year loses its slash, so "MM/AAAA" becomes "MMAAAA". Each
                    ' query then rebuilds it as "AAAAMM" with Right(…,4) & Left(…,2). If several
                    ' rows exist, the last one wins.
                    AnoMesReferencia = IIf(IsDBNull(row("valor")), "000000", row("valor")).ToString.Replace("/", "")
                Next
            End If

            ' The first count is assigned rather than added, and the next three are added to it.
            qtdeFatura = 0

            strSQL = "Select Count(1) AS QtdeFatura "
            strSQL = strSQL + "From NF nf "
            ' The emission date is compared as yyyy-MM-dd text, which keeps the date order, so
            ' every invoice issued up to today is included.
            strSQL = strSQL + "Where nf.dataem <= '" & Format(Date.Now, "yyyy-MM-dd") & "' "
            strSQL = strSQL + "And Ifnull(nf.flgst,'') <> 'C' "
            strSQL = strSQL + "And Ifnull(nf.grupo,'') = 'A' "
            strSQL = strSQL + "And nf.anomes_fat = '" & Right(AnoMesReferencia, 4) & Left(AnoMesReferencia, 2) & "' "
            strSQL = strSQL + "And Not Exists (Select 1 From TEMP_FATURA_NF3E_A a Where nf.numnf = a.numnf And nf.anomes_fat = a.anomes_fat) "
            ' For one specific company acronym, read from the global set by CarregaDadosVariavel,
            ' each of the four queries is limited to rows with UF 'RJ'.
            If gstrEmpresa_Sigla = "ALNETO" Then
                strSQL = strSQL + "And UF = 'RJ' "
            End If

            objentidade.QUERY_NAME = strSQL

            dtbRetorno = objrepositorio.Consultar(objentidade)
            If dtbRetorno.Rows.Count > 0 Then
                For Each row As DataRow In dtbRetorno.Rows
                    qtdeFatura = IIf(IsDBNull(row("QtdeFatura")), 0, row("QtdeFatura"))
                Next
            End If

            ' This query counts group A invoices already in TEMP_FATURA_NF3E_A whose enviadonf3e
            ' is null or 0. Together with the previous query, it covers every group A invoice not
            ' yet sent.
            strSQL = "Select Count(1) AS QtdeFatura "
            strSQL = strSQL + "From NF nf "
            strSQL = strSQL + "Where nf.dataem <= '" & Format(Date.Now, "yyyy-MM-dd") & "' "
            strSQL = strSQL + "And Ifnull(nf.flgst,'') <> 'C' "
            strSQL = strSQL + "And Ifnull(nf.grupo,'') = 'A' "
            strSQL = strSQL + "And nf.anomes_fat = '" & Right(AnoMesReferencia, 4) & Left(AnoMesReferencia, 2) & "' "
            strSQL = strSQL + "And Exists (Select 1 From TEMP_FATURA_NF3E_A a Where nf.numnf = a.numnf And nf.anomes_fat = a.anomes_fat And Ifnull(a.enviadonf3e,0) = 0 ) "
            If gstrEmpresa_Sigla = "ALNETO" Then
                strSQL = strSQL + "And UF = 'RJ' "
            End If

            objentidade.QUERY_NAME = strSQL

            dtbRetorno = objrepositorio.Consultar(objentidade)
            If dtbRetorno.Rows.Count > 0 Then
                For Each row As DataRow In dtbRetorno.Rows
                    qtdeFatura = qtdeFatura + IIf(IsDBNull(row("QtdeFatura")), 0, row("QtdeFatura"))
                Next
            End If

            ' The same pair of queries is repeated for group B against TEMP_FATURA_NF3E_B.
            strSQL = "Select Count(1) AS QtdeFatura "
            strSQL = strSQL + "From NF nf "
            strSQL = strSQL + "Where nf.dataem <= '" & Format(Date.Now, "yyyy-MM-dd") & "' "
            strSQL = strSQL + "And Ifnull(nf.flgst,'') <> 'C' "
            strSQL = strSQL + "And Ifnull(nf.grupo,'') = 'B' "
            strSQL = strSQL + "And nf.anomes_fat = '" & Right(AnoMesReferencia, 4) & Left(AnoMesReferencia, 2) & "' "
            strSQL = strSQL + "And Not Exists (Select 1 From TEMP_FATURA_NF3E_B a Where nf.numnf = a.numnf And nf.anomes_fat = a.anomes_fat ) "
            If gstrEmpresa_Sigla = "ALNETO" Then
                strSQL = strSQL + "And UF = 'RJ' "
            End If

            objentidade.QUERY_NAME = strSQL

            dtbRetorno = objrepositorio.Consultar(objentidade)
            If dtbRetorno.Rows.Count > 0 Then
                For Each row As DataRow In dtbRetorno.Rows
                    qtdeFatura = qtdeFatura + IIf(IsDBNull(row("QtdeFatura")), 0, row("QtdeFatura"))
                Next
            End If

            strSQL = "Select Count(1) AS QtdeFatura "
            strSQL = strSQL + "From NF nf "
            strSQL = strSQL + "Where nf.dataem <= '" & Format(Date.Now, "yyyy-MM-dd") & "' "
            strSQL = strSQL + "And Ifnull(nf.flgst,'') <> 'C' "
            strSQL = strSQL + "And Ifnull(nf.grupo,'') = 'B' "
            strSQL = strSQL + "And nf.anomes_fat = '" & Right(AnoMesReferencia, 4) & Left(AnoMesReferencia, 2) & "' "
            strSQL = strSQL + "And Exists (Select 1 From TEMP_FATURA_NF3E_B a Where nf.numnf = a.numnf And nf.anomes_fat = a.anomes_fat And Ifnull(a.enviadonf3e,0) = 0 ) "
            If gstrEmpresa_Sigla = "ALNETO" Then
                strSQL = strSQL + "And UF = 'RJ' "
            End If

            objentidade.QUERY_NAME = strSQL

            dtbRetorno = objrepositorio.Consultar(objentidade)
            If dtbRetorno.Rows.Count > 0 Then
                For Each row As DataRow In dtbRetorno.Rows
                    qtdeFatura = qtdeFatura + IIf(IsDBNull(row("QtdeFatura")), 0, row("QtdeFatura"))
                Next
            End If

            VerificarNF3eNaoGeradas = qtdeFatura
        Catch exException As Exception
            ' Any exception, including one after some counts were already added, replaces the
            ' total with -1. Callers therefore never receive a partial sum.
            VerificarNF3eNaoGeradas = -1
        End Try

    End Function
    ''' <summary>
    ''' Returns True as soon as Select_1 finds at least one municipality row for the zone, and False
    ''' for no rows.
    ''' </summary>
    Public Function ValidaZona(astrZona As String) As Boolean
        Dim vValido As Boolean
        Dim lista
        Dim objentidadeMunic As New entidadeMunic
        Dim objrepositorioMunic As New repositorioMunic
        Try

            vValido = False
            objentidadeMunic.ZONA = astrZona
            lista = objrepositorioMunic.Select_1(objentidadeMunic)
            If lista.Count > 0 Then
                For Each itemEntidade As entidadeMunic In lista
                    vValido = True
                    Exit For
                Next
            End If

            ' If the query throws, the empty Catch skips this line, and the function returns
            ' False, the Boolean default.
            ValidaZona = vValido
        Catch exException As Exception

        End Try
    End Function

End Module
