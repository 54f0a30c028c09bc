' Builds the fixed parts of a landscape report broken down by consumer class, and checks which
' invoices belong in it. RelatorioPaisagemPadraoColunas fills caller-owned arrays with class
' labels and matching SQL filter fragments over CLASSE and TA. It also builds a pipe-separated
' header and resets the caller's accumulator and blank-line flag. RelatorioPaisagemSelecionaNFs
' puts status, period and micro-generation filters on an invoice entity and hands it to the
' invoice repository. RelatorioPaisagemSelecionaNFsRecebimentos writes the same kind of filter as
' SQL text on the payment date and reports whether any row matches.
Imports dalmera.UI.Desktop.frmWizard
Imports System.Data.OleDb
Imports dalmera.UI.Desktop.Reajustes
Imports dalmera.UI.Desktop.AtualizarBancoDados
Imports dalmera.UI.Desktop.ConsultarBooGrade
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.UI.Desktop.frmItemFaturada
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility.VB6

Imports dalmera.UI.Desktop.frmNotaFiscalJC
Imports dalmera.ENTIDADE

Partial Public Module moduleGlobal

#Region "Modulo RelatorioPaisagemPadraoColunas"

    ''' <summary>
    ''' Every array argument is ByRef and is replaced with a new array, so the caller's variables
    ''' end up pointing at the arrays built here. If an optional array is omitted, it is still built
    ''' and then discarded. astrTamcol and aintSomenteMicroGeradoras are not read or written here.
    ''' </summary>
    Public Sub RelatorioPaisagemPadraoColunas(ByRef astrTamcol As String, ByRef astrCabec As String, ByRef astrTemp As String, ByRef astrBranco As String, ByRef astrNomClass As Object, ByRef astrCondicao As Object, _
                                              Optional ByVal aintSomenteMicroGeradoras As Int16 = 0, _
                                              Optional ByRef astrCondicao_Contabilidade As Object = Nothing, _
                                              Optional ByRef astrCondicao_Contabilidade_itens As Object = Nothing, _
                                              Optional ByRef astrNomClass_Contabilidade_itens As Object = Nothing)

        ' New Object(12) gives 13 slots, 0 to 12. Only slots 0 to 11 are filled below, so slot 12
        ' of both arrays stays Nothing.
        astrNomClass = New Object(12) {}
        astrCondicao = New Object(12) {}

        ' These arrays have 12 slots, 0 to 11. The conditions fill 0 to 10, leaving slot 11 as
        ' Nothing, while the item names fill all 12.
        astrCondicao_Contabilidade = New Object(11) {}
        astrCondicao_Contabilidade_itens = New Object(11) {}
        astrNomClass_Contabilidade_itens = New Object(11) {}

        Try

            ' Names and conditions are filled at the same indexes, so a caller walking both arrays
            ' together gets one label per filter, for example slot 2 "Comercial" with class
            ' starting '4'.
            astrNomClass(0) = "Residencial"
            astrNomClass(1) = "Industrial"
            astrNomClass(2) = "Comercial"
            astrNomClass(3) = "Rural"
            astrNomClass(4) = "Rural Sup."
            astrNomClass(5) = "P.Público"
            astrNomClass(6) = "I.Pública"
            astrNomClass(7) = "S.Público"
            astrNomClass(8) = "Cons.P.Liv"
            astrNomClass(9) = "Cons.Livre"
            astrNomClass(10) = "Sub-Total"
            astrNomClass(11) = "C.Próprio"

            ' This list repeats the main labels, except that slot 10 is an empty string where the
            ' main list has "Sub-Total".
            astrNomClass_Contabilidade_itens(0) = "Residencial"
            astrNomClass_Contabilidade_itens(1) = "Industrial"
            astrNomClass_Contabilidade_itens(2) = "Comercial"
            astrNomClass_Contabilidade_itens(3) = "Rural"
            astrNomClass_Contabilidade_itens(4) = "Rural Sup."
            astrNomClass_Contabilidade_itens(5) = "P.Público"
            astrNomClass_Contabilidade_itens(6) = "I.Pública"
            astrNomClass_Contabilidade_itens(7) = "S.Público"
            astrNomClass_Contabilidade_itens(8) = "Cons.P.Liv"
            astrNomClass_Contabilidade_itens(9) = "Cons.Livre"
            astrNomClass_Contabilidade_itens(10) = ""
            astrNomClass_Contabilidade_itens(11) = "C.Próprio"

            ' Slots 0 to 7 all exclude TA starting with 'AL'. Those rows are counted only by slots
            ' 8 and 9, so a row is not counted both by class and by TA.
            astrCondicao(0) = " LEFT(CLASSE, 1) = '9' AND LEFT(TA, 2) <> 'AL' "
            ' Adding 0 turns the first CLASSE character into a number so that BETWEEN compares
            ' numerically; a class starting '2' falls in this range.
            astrCondicao(1) = " (LEFT(CLASSE, 1)+0) BETWEEN 0 AND 3 AND LEFT(TA, 2) <> 'AL' "
            astrCondicao(2) = " LEFT(CLASSE, 1) = '4' AND LEFT(TA, 2) <> 'AL' "
            ' Class 5 is split by TA: rows whose TA starts with 'AX' go to slot 4, and all other
            ' class-5 rows come here.
            astrCondicao(3) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) <> 'AX' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao(4) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) = 'AX'  AND LEFT(TA, 2) <> 'AL' "
            ' This filter uses two CLASSE characters, so classes 61, 62 and 63 land here, while 64
            ' is matched separately in slot 6.
            astrCondicao(5) = " (LEFT(CLASSE, 2)+0) BETWEEN 61 AND 63 AND LEFT(TA, 2) <> 'AL' "
            astrCondicao(6) = " LEFT(CLASSE, 2) = '64'  AND LEFT(TA, 2) <> 'AL' "
            astrCondicao(7) = " LEFT(CLASSE, 1) = '7'  AND LEFT(TA, 2) <> 'AL' "
            ' Slot 8 needs TA to equal 'ALS' exactly, and slot 9 needs TA to be 'AL' after
            ' trimming. Together they pick up the TA values that slots 0 to 7 exclude.
            astrCondicao(8) = " TA = 'ALS' "
            astrCondicao(9) = " TRIM(TA) = 'AL' "
            ' Slots 10 and 11 are complements on the first CLASSE character: every row other than
            ' class 8 falls under the subtotal, and class-8 rows fall under the next label.
            astrCondicao(10) = " LEFT(CLASSE, 1) <> 8"
            astrCondicao(11) = " LEFT(CLASSE, 1) = 8"

            ' The accounting conditions copy slots 0 to 9 of the main list unchanged.
            astrCondicao_Contabilidade(0) = " LEFT(CLASSE, 1) = '9' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade(1) = " (LEFT(CLASSE, 1)+0) BETWEEN 0 AND 3 AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade(2) = " LEFT(CLASSE, 1) = '4' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade(3) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) <> 'AX' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade(4) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) = 'AX'  AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade(5) = " (LEFT(CLASSE, 2)+0) BETWEEN 61 AND 63 AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade(6) = " LEFT(CLASSE, 2) = '64'  AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade(7) = " LEFT(CLASSE, 1) = '7'  AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade(8) = " TA = 'ALS' "
            astrCondicao_Contabilidade(9) = " TRIM(TA) = 'AL' "
            ' Slot 10 here selects class 8, whereas slot 10 of the main list selects everything
            ' except class 8.
            astrCondicao_Contabilidade(10) = " LEFT(CLASSE, 1) = 8"


            astrCondicao_Contabilidade_itens(0) = " LEFT(CLASSE, 1) = '9' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade_itens(1) = " (LEFT(CLASSE, 1)+0) BETWEEN 0 AND 3 AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade_itens(2) = " LEFT(CLASSE, 1) = '4' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade_itens(3) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) <> 'AX' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade_itens(4) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) = 'AX'  AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade_itens(5) = " (LEFT(CLASSE, 2)+0) BETWEEN 61 AND 63 AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade_itens(6) = " LEFT(CLASSE, 2) = '64'  AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade_itens(7) = " LEFT(CLASSE, 1) = '7'  AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade_itens(8) = " TA = 'ALS' "
            astrCondicao_Contabilidade_itens(9) = " TRIM(TA) = 'AL' "
            astrCondicao_Contabilidade_itens(10) = " LEFT(CLASSE, 1) = 8"


            ' The header has 21 pipe-separated titles with no trailing pipe, so splitting it on
            ' "|" gives 21 column titles, starting with "Classe" and ending with "Somatória".
            astrCabec = ""
            astrCabec = astrCabec & "Classe" & "|"
            astrCabec = astrCabec & "NºCons" & "|"
            astrCabec = astrCabec & "KWh Fat" & "|"
            astrCabec = astrCabec & "Forn.Liquido" & "|"
            astrCabec = astrCabec & "Bandeira" & "|"
            astrCabec = astrCabec & "ICMS" & "|"
            astrCabec = astrCabec & "Pis" & "|"
            astrCabec = astrCabec & "Cofins" & "|"
            astrCabec = astrCabec & "Reativo" & "|"
            astrCabec = astrCabec & "Importe" & "|"
            astrCabec = astrCabec & "Ilum.Pub" & "|"
            astrCabec = astrCabec & "J.Eletr." & "|"
            astrCabec = astrCabec & "Taxados" & "|"
            astrCabec = astrCabec & "Diversos" & "|"
            astrCabec = astrCabec & "Convenios" & "|"
            astrCabec = astrCabec & "ECE/Mult/icms" & "|"
            astrCabec = astrCabec & "Reverso" & "|"
            astrCabec = astrCabec & "Retenção" & "|"
            astrCabec = astrCabec & "Sub.Trib." & "|"
            astrCabec = astrCabec & "Total" & "|"
            astrCabec = astrCabec & "Somatória"

            ' Para zerar o acumulador
            astrTemp = ""
            ' Para zerar o flag de intercalação de linha branca
            astrBranco = ""

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' The function returns True once the repository call completes. A caught exception skips that
    ''' Return, and the function then yields the Boolean default, False. The declared SQL string and
    ''' DataTables are not used in this function.
    ''' </summary>
    Public Function RelatorioPaisagemSelecionaNFs(ByVal adteIni As Date, ByVal adteFim As Date, _
                                                    Optional ByVal ablnReserva As Boolean = False, _
                                                    Optional ByVal ablnSomenteMicroGeradoras As Boolean = False, _
                                                    Optional ByVal ablnSomenteMicroGeradorasSefaz As Boolean = False, _
                                                    Optional ByVal ablnSomenteMicroGeradorasNaoSefaz As Boolean = False, _
                                                    Optional ByVal sRelatorio As String = "") _
                                                    As Boolean

        Dim strSqld As String

        Dim objentidadeNf As New ENTIDADE.entidadeNf
        Dim objRepositorioNf As New BLL.Repositorio.repositorioNf

        Dim objentidadeAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
        Dim objRepositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

        Dim objentidadeAtualizaBancoDados2 As New ENTIDADE.entidadeAtualizaBancoDados
        Dim objRepositorioAtualizaBancoDados2 As New BLL.Repositorio.repositorioAtualizaBancoDados

        Dim resultado As Object

        Dim retorno As System.Data.DataTable
        Dim retorno01 As System.Data.DataTable
        Dim retorno02 As System.Data.DataTable
        Dim retorno03 As System.Data.DataTable
        Dim retorno04 As System.Data.DataTable

        Try

            ' "Em Aberto" sets only status 'P' and no date range, so the ablnReserva flag and the
            ' dates are ignored in that case.
            If sRelatorio = "Em Aberto" Then
                'Em Aberto
                objentidadeNf.FLGST = "P"
            Else
                ' With ablnReserva False the status is 'P', and with it True the status is 'R';
                ' both branches set the same period.
                If ablnReserva = False Then
                    objentidadeNf.FLGST = "P"
                    objentidadeNf.DATAINICIAL = Format(adteIni, "YYYY-MM-DD")
                    objentidadeNf.DATAFINAL = Format(adteFim, "YYYY-MM-DD")
                Else
                    objentidadeNf.FLGST = "R"
                    objentidadeNf.DATAINICIAL = Format(adteIni, "YYYY-MM-DD")
                    objentidadeNf.DATAFINAL = Format(adteFim, "YYYY-MM-DD")
                End If
            End If

            ' In micro-generation mode both micro flags are set to 1. The SEFAZ flag is set only
            ' if one of the two SEFAZ options is chosen, and the Sefaz option wins when both are
            ' true.
            If ablnSomenteMicroGeradoras = True Then
                objentidadeNf.MICRO_GERACAO = 1
                objentidadeNf.MICRO_GERACAO_DISTRIBUIDA = 1

                If ablnSomenteMicroGeradorasSefaz = True Then
                    objentidadeNf.MICRO_GERACAO_CONVENIO_SEFAZ = 1
                ElseIf ablnSomenteMicroGeradorasNaoSefaz = True Then
                    objentidadeNf.MICRO_GERACAO_CONVENIO_SEFAZ = 0
                End If
            Else
                ' Outside micro-generation mode both flags are set to 0, and
                ' MICRO_GERACAO_CONVENIO_SEFAZ is left unset.
                objentidadeNf.MICRO_GERACAO = 0
                objentidadeNf.MICRO_GERACAO_DISTRIBUIDA = 0
            End If

            'Carrega o arquivo NF
            resultado = objRepositorioNf.SelectOthersTables_9(objentidadeNf)

            ' The value returned by SelectOthersTables_9 is kept in resultado but does not affect
            ' the return value.
            Return True

        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' The function returns True only when the built query returns at least one row. An empty
    ''' result returns False, and so does a caught exception, through the Boolean default.
    ''' </summary>
    Public Function RelatorioPaisagemSelecionaNFsRecebimentos(ByVal adteIni As Date, ByVal adteFim As Date, _
                                                    Optional ByVal ablnReserva As Boolean = False, _
                                                    Optional ByVal ablnSomenteMicroGeradoras As Boolean = False, _
                                                    Optional ByVal ablnSomenteMicroGeradorasSefaz As Boolean = False, _
                                                    Optional ByVal ablnSomenteMicroGeradorasNaoSefaz As Boolean = False) _
                                                    As Boolean

        Dim strSqld As String

        Dim objentidadeNf As New ENTIDADE.entidadeNf
        Dim objRepositorioNf As New BLL.Repositorio.repositorioNf

        Dim objentidadeAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
        Dim objRepositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

        Dim objentidadeAtualizaBancoDados2 As New ENTIDADE.entidadeAtualizaBancoDados
        Dim objRepositorioAtualizaBancoDados2 As New BLL.Repositorio.repositorioAtualizaBancoDados

        Dim resultado As Object

        Dim retorno As System.Data.DataTable
        Dim retorno01 As System.Data.DataTable
        Dim retorno02 As System.Data.DataTable
        Dim retorno03 As System.Data.DataTable
        Dim retorno04 As System.Data.DataTable

        Try

            ' Every fragment starts with " AND ", so the text is meant to be appended to an
            ' existing WHERE clause. For ablnReserva False it reads " AND nf.FLGST = 'P'  AND
            ' nf.datapag between 'ini' AND 'fim'".
            strSqld = ""
            'Monta a condição para difinir se o relatório é 'Reserva (PR)' ou 'Faturado (CP)'
            If ablnReserva = False Then
                strSqld = strSqld & " AND nf.FLGST = 'P' "
                ' The dates are concatenated straight into the SQL text as quoted strings, with
                ' both ends inclusive under BETWEEN.
                strSqld = strSqld & " AND nf.datapag between '" & Format(CDate(adteIni), "YYYY-MM-DD") & "' AND '" & _
                                                  Format(CDate(adteFim), "YYYY-MM-DD") & "'"
            Else
                strSqld = strSqld & " AND nf.FLGST = 'R' "
                strSqld = strSqld & " AND nf.datapag between '" & Format(CDate(adteIni), "YYYY-MM-DD") & "' AND '" & _
                                                  Format(CDate(adteFim), "YYYY-MM-DD") & "'"
            End If

            'Monta a condição para difinir se o relatório é 'Não Somente Micro Geradores' ou 'Somente Micro Geradores'
            If ablnSomenteMicroGeradoras = True Then
                ' Unlike the entity version above, a row qualifies here if either micro flag is 1,
                ' because the two tests are joined with OR inside parentheses.
                strSqld = strSqld & " AND (nf.MICRO_GERACAO = 1"
                strSqld = strSqld & " OR nf.MICRO_GERACAO_DISTRIBUIDA = 1" & ")"

                ' As above, the Sefaz option wins when both options are set, and with neither set
                ' no SEFAZ test is added.
                If ablnSomenteMicroGeradorasSefaz = True Then
                    strSqld = strSqld & " AND nf.MICRO_GERACAO_CONVENIO_SEFAZ = 1"
                ElseIf ablnSomenteMicroGeradorasNaoSefaz = True Then
                    strSqld = strSqld & " AND nf.MICRO_GERACAO_CONVENIO_SEFAZ = 0"
                End If

            Else
                ' Outside micro-generation mode both flags must be 0, joined with AND.
                strSqld = strSqld & " AND nf.MICRO_GERACAO = 0"
                strSqld = strSqld & " AND nf.MICRO_GERACAO_DISTRIBUIDA = 0"
            End If

            ' The filter text is passed to fRetornaView_Recebimentos together with "NF" and False.
            ' The returned text becomes QUERY_NAME, which Consultar then runs to produce a
            ' DataTable.
            objentidadeAtualizaBancoDados2.QUERY_NAME = ModuloGlobal.fRetornaView_Recebimentos(strSqld, "NF", False)
            retorno = objRepositorioAtualizaBancoDados.Consultar(objentidadeAtualizaBancoDados2)

            ' Only the row count is used; the rows themselves are not returned to the caller.
            If retorno.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

        End Try

    End Function

#End Region


End Module
